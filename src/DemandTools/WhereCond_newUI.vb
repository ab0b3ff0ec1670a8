' Provides a Windows Forms control for building a SOQL WHERE clause from a metadata table of
' filterable fields. After metaDataTable is set, fillMetaData fills the field combo. Picking a
' field rebuilds the operator list and, through showValue and the fill routines, shows one value
' control: a text box, a checked list or a date picker. The Add button turns the field, operator
' and value into a SOQL fragment with makePickOr, makePickOrMulti, makeLike or the number helpers,
' and stores it in the conditions list. buildSOQL joins the stored items into SOQLstring,
' expanding relative date items at that point, and the user, role, queue and record-type lists
' come from StartupGlobals.DTGlobalMetaData.
Imports salesforce

Public Class WhereCond_newUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Field metadata for one object, read through the columns field, label, filterable, soapType,
    ''' displayType and displayValue; its TableName is compared to "lead" and used to filter record
    ''' types. It must be set before fillMetaData runs or a field is picked, because those methods
    ''' select from it without a null check.
    ''' </summary>
    Private m_metaTable As DataTable
    ''' <summary>
    ''' Holds the last clause built by buildSOQL or buildSOQLbad; it stays empty until one of them
    ''' runs and is reset to "" when the list is empty.
    ''' </summary>
    Private m_SOQLstring As String = ""

    ''' <summary>
    ''' Mirrors the OR radio button; RBorCondition_CheckedChanged resyncs it after every change,
    ''' including a change the user declines.
    ''' </summary>
    Private m_ORcondition As Boolean
    Private m_SuppressPrompts As Boolean = False


    ''' <summary>
    ''' Id fields that get the extra Role and Alias choices (and, for OwnerID, FullName) in place of
    ''' a plain text box; the same array picks the checked-list path in BtnAddCond_Click and
    ''' showValue.
    ''' </summary>
    Private OwnerSubs() As String = New String() {"OwnerID", "CreatedById", "LastModifiedById"}
    ''' <summary>
    ''' Only the fields listed here get the FullName variant in fillMetaData.
    ''' </summary>
    Private OwnerAddFullName() As String = New String() {"OwnerID"}

    ''' <summary>
    ''' Set by showValue before each value list is filled; when False, ClbValue_ItemCheck keeps at
    ''' most one item checked, which the true/false list relies on.
    ''' </summary>
    Private multiSelect As Boolean = True

    ''' <summary>
    ''' When True, checking the OR button skips the confirmation box, so code that sets ORcondition
    ''' without user action should set this first.
    ''' </summary>
    Public Property SuppressPrompts() As Boolean
        Get
            SuppressPrompts = m_SuppressPrompts
        End Get
        Set(ByVal value As Boolean)
            m_SuppressPrompts = value
        End Set
    End Property


    ''' <summary>
    ''' The setter pushes the value into the radio button, which raises
    ''' RBorCondition_CheckedChanged. That handler may prompt and switch back to AND, overwriting
    ''' m_ORcondition.
    ''' </summary>
    Public Property ORcondition() As Boolean
        Get
            ORcondition = m_ORcondition
        End Get
        Set(ByVal Value As Boolean)
            m_ORcondition = Value
            RBorCondition.Checked = m_ORcondition
        End Set
    End Property

    ''' <summary>
    ''' Adds the text as-is; buildSOQL later wraps it in parentheses, and any item containing "
    ''' -&gt; " is treated as a relative date literal.
    ''' </summary>
    Public Sub AddWhereItem(wItem As String)
        'Clients want ability to include where items in CheckForChanges
        lbCurrentConds.Items.Add(wItem)
    End Sub

    ''' <summary>
    ''' Reflects only the last call to buildSOQL; adding or removing conditions afterwards does not
    ''' update it.
    ''' </summary>
    Public ReadOnly Property SOQLstring() As String
        Get
            SOQLstring = m_SOQLstring
        End Get
    End Property

    ''' <summary>
    ''' Setting this does not refill the field combo; fillMetaData has to be called afterwards.
    ''' </summary>
    Public Property metaDataTable() As DataTable
        Get
            metaDataTable = m_metaTable
        End Get
        Set(ByVal ds As DataTable)
            m_metaTable = ds
        End Set
    End Property

    ''' <summary>
    ''' Provides a human readable list of conditions separated by ...line breaks.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public ReadOnly Property WhereItems() As String
        Get
            ' Starts as Nothing, so an empty list returns Nothing rather than "". Each item,
            ' including the last, is followed by a CRLF.
            Dim wString As String = Nothing
            For z As Integer = 0 To (lbCurrentConds.Items.Count - 1)
                wString &= lbCurrentConds.Items(z) & vbCrLf
            Next
            WhereItems = wString
        End Get
    End Property

    ''' <summary>
    ''' Provides a list of human readable Conditions
    ''' </summary>
    ''' <returns>String</returns>
    Public ReadOnly Property WhereLineItems() As String()
        Get
            ' With no items the upper bound is -1, which gives a zero-length array instead of
            ' Nothing.
            Dim wString() As String = New String(lbCurrentConds.Items.Count - 1) {}
            For z As Integer = 0 To (lbCurrentConds.Items.Count - 1)
                wString(z) = lbCurrentConds.Items(z)
            Next
            WhereLineItems = wString
        End Get
    End Property

    Public ReadOnly Property WhereCount() As Integer
        Get
            WhereCount = lbCurrentConds.Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the field combo from filterable rows sorted by label. Most fields get one entry
    ''' with their label. Each owner-type id field gets a Role entry, then a FullName entry (OwnerID
    ''' only), then an Alias entry. All of these carry the same field name as Value, so later code
    ''' tells them apart only by the suffix of the display text. RecordTypeId is shown as "Record
    ''' Type".
    ''' </summary>
    Public Sub fillMetaData()
        'seeds the displayed controls with the Sforce data
        Dim aliasItem As Janus.Windows.EditControls.UIComboBoxItem
        Dim roleItem As Janus.Windows.EditControls.UIComboBoxItem
        Dim fullnameItem As Janus.Windows.EditControls.UIComboBoxItem = Nothing
        Dim drow As DataRow
        Dim dName As String

        ' The Select filter is the bare column name "filterable", so only rows where that column
        ' is true are used, and "label" gives the sort order.
        CbField.Items.Clear()
        'default where conditions
        For Each drow In m_metaTable.Select("filterable", "label")
            'Add Alias condition for owner fields
            If util.InListArray(drow("field"), OwnerSubs) Then
                ' Drops the last three characters of the label before adding the suffix; labels of
                ' three characters or fewer keep their full text and just get the suffix.
                dName = util.DbVarAsString(drow("label"))
                If dName.Length > 3 Then
                    dName = dName.Substring(0, dName.Length - 3) & " Alias"
                Else
                    dName = dName & " Alias"
                End If
                aliasItem = New Janus.Windows.EditControls.UIComboBoxItem(dName, CStr(drow("field")))

                dName = util.DbVarAsString(drow("label"))
                If dName.Length > 3 Then
                    dName = dName.Substring(0, dName.Length - 3) & " Role"
                Else
                    dName = dName & " Role"
                End If
                roleItem = New Janus.Windows.EditControls.UIComboBoxItem(dName, CStr(drow("field")))
                ' The Role item is added here, but the Alias item is added only after the If
                ' block, so each owner field appears as Role, FullName, then Alias in the combo.
                CbField.Items.Add(roleItem)

                ' FullName is offered only for the fields listed in OwnerAddFullName.
                If util.InListArray(drow("field"), OwnerAddFullName) Then
                    dName = util.DbVarAsString(drow("label"))
                    If dName.Length > 3 Then
                        dName = dName.Substring(0, dName.Length - 3) & " FullName"
                    Else
                        dName = dName & " FullName"
                    End If
                    fullnameItem = New Janus.Windows.EditControls.UIComboBoxItem(dName, CStr(drow("field")))
                    CbField.Items.Add(fullnameItem)
                End If

            ElseIf CStr(drow("field")).ToLower = "recordtypeid" Then
                ' RecordTypeId gets a fixed caption; showValue and BtnAddCond_Click recognize it
                ' by field name, not by this text.
                dName = "Record Type"
                aliasItem = New Janus.Windows.EditControls.UIComboBoxItem(dName, CStr(drow("field")))
            Else
                aliasItem = New Janus.Windows.EditControls.UIComboBoxItem(CStr(drow("label")), CStr(drow("field")))
            End If
            ' Shared by all three branches; for owner fields it adds the Alias item built at the
            ' top of the branch.
            CbField.Items.Add(aliasItem)
        Next
    End Sub

    Public Sub clearWhere()
        'wipes the conditions
        'used when clearing a search
        lbCurrentConds.Items.Clear()
        ' Only the visible text and the value controls are reset. The operator items and
        ' checked-list items stay until the next field selection rebuilds them.
        CbField.Text = ""
        CbCompare.Text = ""
        TbValue.Visible = False
        ClbValue.Visible = False
        DtValue.Visible = False
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Validates the selections, then builds one SOQL fragment according to the field's soapType
    ''' and displayType and appends it to the conditions list. Choice lists go through makePickOr or
    ''' makePickOrMulti, free text through makeLike, and numbers are normalized before use. A blank
    ''' text value is allowed only after a Yes to the prompt; the prompt applies only while the text
    ''' box is visible.
    ''' </summary>
    Private Sub BtnAddCond_Click(sender As Object, e As EventArgs) Handles BtnAddCond.Click
        Dim soqlOut As String = ""

        If IsNothing(CbField.SelectedItem) Then
            MsgBox("You must select a field to use", MsgBoxStyle.Information, "Build where conditions")
            Exit Sub
        ElseIf IsNothing(CbCompare.SelectedItem) Then
            MsgBox("You must provide a comparison operator", MsgBoxStyle.Information, "Build where conditions")
            Exit Sub
        ElseIf CbField.SelectedItem.Value.ToString.Length = 0 Then
            MsgBox("You must select a field to use", MsgBoxStyle.Information, "Build where conditions")
            Exit Sub
        ElseIf CbCompare.SelectedItem.ToString.Length = 0 Then
            MsgBox("You must provide a comparison operator", MsgBoxStyle.Information, "Build where conditions")
            Exit Sub
        ElseIf TbValue.Visible AndAlso TbValue.Text.Length = 0 Then
            If MsgBox("Your value is blank.  Continue with a blank value?", MsgBoxStyle.YesNo, "Build where conditions") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        'Process the fields

        'Add the items to the list

        Dim fName As String = CStr(CbField.SelectedItem.Value)
        ' Takes the first metadata row whose field matches the selected value, assuming the combo
        ' was filled from the same m_metaTable.
        Dim drow As DataRow = m_metaTable.Select("field = '" & CbField.SelectedItem.Value & "'")(0)
        Dim soapType As salesforce.Sforce.soapType = CType(drow("soapType"), salesforce.Sforce.soapType)
        Dim returnString As String

        ' Any soapType without a case here, for example one whose operator list holds only "Not
        ' Supported", leaves soqlOut empty, so nothing is added.
        Select Case soapType
            Case salesforce.Sforce.soapType.xsdstring
                Select Case util.DbVarAsString(drow("displayType")).ToLower
                    Case "picklist"
                        returnString = makePickOr(fName, CbCompare.SelectedItem.Text, ClbValue)
                        soqlOut = returnString
                    Case "combobox"
                        returnString = makePickOr(fName, CbCompare.SelectedItem.Text, ClbValue)
                        soqlOut = returnString
                    Case "multipicklist"
                        returnString = makePickOrMulti(fName, CbCompare.SelectedItem.Text, ClbValue)
                        soqlOut = returnString

                    Case Else
                        ' Any other string display type is free text. makeLike splits it on commas
                        ' and joins one Like/compare term per value.
                        soqlOut = makeLike(fName, CbCompare.SelectedItem.Text, TbValue.Text)
                End Select

            Case salesforce.Sforce.soapType.xsddouble
                ' The value comes from the text box. For example, "1,200" with ">" gives "Amount >
                ' 1200.0" after makeRealNumber.
                soqlOut = fName & " " & CbCompare.SelectedItem.Text & " " & makeRealNumber(TbValue.Text)

            Case salesforce.Sforce.soapType.xsdint
                soqlOut = fName & " " & CbCompare.SelectedItem.Text & " " & makeNumber(TbValue.Text)

            Case salesforce.Sforce.soapType.xsdboolean
                ' Passing True makes makePickOr leave the True/False value unquoted, as SOQL
                ' booleans need.
                soqlOut = makePickOr(fName, CbCompare.SelectedItem.Text, ClbValue, True)

            Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime
                Select Case util.DbVarAsString(drow("displayType")).ToLower
                    Case "date"
                        ' Relative date operators are stored as readable text such as "CloseDate
                        ' -> Last 30 Days". buildSOQL finds the " -> " and expands them through
                        ' TextDatesToSOQL, so the range is computed at build time, not when the
                        ' item is added.
                        If CbCompare.SelectedItem.Text.Trim.ToLower.StartsWith("->") Then
                            soqlOut = fName & " " & CbCompare.SelectedItem.Text
                        Else
                            ' Date fields get a bare date with no time part.
                            soqlOut = fName & " " & CbCompare.SelectedItem.Text & " " & DtValue.Value.ToString("yyyy-MM-dd")
                        End If
                    Case "datetime"
                        If CbCompare.SelectedItem.Text.Trim.ToLower.StartsWith("->") Then
                            soqlOut = fName & " " & CbCompare.SelectedItem.Text
                        Else
                            ' The zzz specifier appends the local UTC offset, for example +02:00,
                            ' so the server can place the picker's local time correctly.
                            soqlOut = fName & " " & CbCompare.SelectedItem.Text & " " & DtValue.Value.ToString("yyyy-MM-ddTHH:mm:sszzz")
                        End If
                End Select

            Case salesforce.Sforce.soapType.tnsID

                ' Owner fields take their ids from the checked list, whether the list shows
                ' aliases, full names or roles; makePickOr detects the role case by the ids
                ' themselves.
                If util.InListArray(fName, OwnerSubs, False) Then
                    soqlOut = makePickOr(fName, CbCompare.SelectedItem.Text, ClbValue)
                ElseIf fName.ToLower = "recordtypeid" Then
                    soqlOut = makePickOr(fName, CbCompare.SelectedItem.Text, ClbValue)
                Else
                    soqlOut = makeLike(fName, CbCompare.SelectedItem.Text, TbValue.Text)
                End If

        End Select

        'ensure we add a character
        If soqlOut.Length > 2 Then
            ' The length test keeps out the empty string that the list builders return when
            ' nothing was checked.
            lbCurrentConds.Items.Add(soqlOut)
        End If
    End Sub

    ''' <summary>
    ''' Characters outside the kept set are stripped before Val. Empty input comes out as 0.
    ''' Example: "1,200" becomes "1200" and then 1200.
    ''' </summary>
    Private Function makeNumber(TextNum As String) As String
        Dim tempexpr As New System.Text.RegularExpressions.Regex("[^/.0123456789-]")
        ' Val always reads "." as the decimal point, and the invariant culture keeps "." on
        ' output, so the SOQL number does not depend on the user's regional settings.
        Return Val(tempexpr.Replace(TextNum, "")).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Same cleanup as makeNumber, but adds a decimal part so double fields get a real literal.
    ''' </summary>
    Private Function makeRealNumber(TextNum As String) As String
        Dim tempexpr As New System.Text.RegularExpressions.Regex("[^/.0123456789-]")
        Dim newNum As String = Val(tempexpr.Replace(TextNum, "")).ToString(System.Globalization.CultureInfo.InvariantCulture)
        'convert non decimals to real numbers
        If TextNum.IndexOf(".") < 0 Then
            ' The check uses the original text, not the parsed number: "42" becomes "42.0", while
            ' "1.5" stays "1.5".
            newNum &= ".0"
        End If
        Return newNum
    End Function

    ''' <summary>
    ''' Builds one parenthesized term per checked item, joined with OR, or with AND when the
    ''' operator is "!=". For example, checking A and B with "=" gives " (Type = 'A') OR (Type =
    ''' 'B')", with a leading space. Nothing checked returns "". The first item's value picks the
    ''' mode, so the list must have at least one item.
    ''' </summary>
    Private Function makePickOr(fieldName As String, condOp As String, ByRef clBox As CheckedListBox, Optional isBool As Boolean = False) As String
        'creates multiple conditions based on the CheckListBox contents
        'check if we are getting OwnerIDs
        Dim soqlFragment As String = ""
        Dim l As Integer
        Dim rowWritten As Boolean = False
        Dim aSep As String = "OR"

        ' "!=" over several values has to exclude all of them, so the terms are joined with AND.
        If condOp.Equals("!=") Then aSep = "AND"

        ' Following the code's own comment, a first value starting with "00e" marks the list as
        ' the role list filled by fillRoleNames; checked roles are then expanded into the users
        ' who hold them.
        If clBox.Items(0).field.ToString.ToLower.StartsWith("00e") Then
            'Is a UserRoleId then make some arrays
            Dim UserIds() As String = Nothing
            Dim tc As Integer = 0
            For l = 0 To (clBox.Items.Count - 1)
                'check to make sure it is checked
                If clBox.GetItemCheckState(l) = CheckState.Checked Then
                    ' Looks up every cached user whose UserRoleId equals the checked role id.
                    Dim dr() As DataRow = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("UserRoleId = '" & clBox.Items(l).field & "'")

                    For Each drs As DataRow In dr
                        ' Skips ids already collected, since the same user can be reached through
                        ' more than one check. ReDim Preserve grows the array one slot at a time.
                        If Not util.InListArray(drs("id"), UserIds) Then
                            ReDim Preserve UserIds(tc)
                            UserIds(tc) = drs("id")
                            tc = tc + 1
                        End If
                    Next
                End If
            Next
            If Not IsNothing(UserIds) Then
                For Each uid As String In UserIds
                    ' Compares the owner field to each user id, for example " (OwnerID ='id') OR".
                    ' No space is written between the operator and the quote. A checked role with
                    ' no users adds nothing, and if no role has users the result is "", which
                    ' BtnAddCond_Click then ignores.
                    soqlFragment &= " (" & fieldName & " " & condOp & "'" & uid & "') " & aSep
                Next
                rowWritten = True
            End If
        Else
            For l = 0 To (clBox.Items.Count - 1)
                'check to make sure it is checked
                If clBox.GetItemCheckState(l) = CheckState.Checked Then
                    If isBool Then
                        ' Boolean values stay unquoted, giving for example " (IsActive = True)".
                        soqlFragment &= " (" & fieldName & " " & condOp & " " & util.escapeSingleQuotes(clBox.Items(l).field, True) & ") " & aSep
                    Else
                        ' The "**Empty Value**" entry has an empty value, so it produces a
                        ' comparison with ''.
                        soqlFragment &= " (" & fieldName & " " & condOp & " '" & util.escapeSingleQuotes(clBox.Items(l).field, True) & "') " & aSep
                    End If
                    rowWritten = True
                End If
            Next
        End If

        If rowWritten Then
            ' Each term ends in a space plus the separator, so aSep.Length + 1 characters removes
            ' exactly the last " OR" or " AND".
            soqlFragment = soqlFragment.Substring(0, soqlFragment.Length - (aSep.Length + 1))
        End If

        Return soqlFragment
    End Function

    ''' <summary>
    ''' Builds multi-select picklist terms such as " (Colors Includes('Red')) OR (Colors
    ''' Includes('Blue'))". Excludes is joined with AND so every checked value must be absent.
    ''' Nothing checked returns "".
    ''' </summary>
    Private Function makePickOrMulti(fieldName As String, condOp As String, ByRef clBox As CheckedListBox) As String
        'creates the condition based on the CheckListBox contents
        Dim soqlFragment As String = ""
        Dim l As Integer
        Dim rowWritten As Boolean = False
        Dim aSep As String = "OR"
        ' The operator text comes from the combo as "Includes" or "Excludes", so the comparison is
        ' lowercased first.
        If condOp.ToLower.Equals("excludes") Then aSep = "AND"
        For l = 0 To (clBox.Items.Count - 1)
            'check to make sure it is checked
            If clBox.GetItemCheckState(l) = CheckState.Checked Then
                ' Each value is written as a one-element list inside its own Includes/Excludes
                ' call.
                soqlFragment &= " (" & fieldName & " " & condOp & "('" & util.escapeSingleQuotes(clBox.Items(l).field, True) & "')) " & aSep
                rowWritten = True
            End If
        Next
        If rowWritten Then
            ' Removes the trailing space and separator, the same way as makePickOr.
            soqlFragment = soqlFragment.Substring(0, soqlFragment.Length - (aSep.Length + 1))
        End If
        Return soqlFragment
    End Function

    ''' <summary>
    ''' Splits the text on commas, trims and escapes each piece, and builds one term per piece from
    ''' the operator. Positive operators are joined with " OR " and negative ones with " AND ". For
    ''' example, "Acme, Beta" with Contains gives "(Name Like '%Acme%') OR (Name Like '%Beta%')".
    ''' Blank text still yields one piece, so "=" on "" gives "Name = ''".
    ''' </summary>
    Private Function makeLike(fieldName As String, condOp As String, fieldValue As String) As String
        'create multiple conditions for Like comparisons
        Dim valArray() As String = Split(fieldValue, ",")
        'insert bound search
        Dim singleField As String
        Dim soqlFragment As String = ""
        Dim aSep As String = " OR "
        Dim trimArray() As Char = New Char() {"(", ")"}
        ' Negated forms must exclude every piece, so they are joined with AND; "!=" falls through
        ' to Case Else below.
        If condOp = "!=" Or condOp.ToLower.Equals("not starts with") Or condOp.ToLower.Equals("not contains") Then
            aSep = " AND "
        End If

        For Each singleField In valArray
            Select Case condOp.ToLower
                'all need to be CHECKED Due to Space to Underscore change...
                Case "contains"
                    soqlFragment &= "(" & fieldName & " Like '%" & util.escapeSingleQuotes(singleField.Trim, True) & "%')" & aSep
                Case "starts with"
                    soqlFragment &= "(" & fieldName & " Like '" & util.escapeSingleQuotes(singleField.Trim, True) & "%')" & aSep
                Case "ends with"
                    soqlFragment &= "(" & fieldName & " Like '%" & util.escapeSingleQuotes(singleField.Trim, True) & "')" & aSep

                Case "not starts with"
                    soqlFragment &= "(NOT " & fieldName & " Like '" & util.escapeSingleQuotes(singleField.Trim, True) & "%')" & aSep
                Case "not contains"
                    soqlFragment &= "(NOT " & fieldName & " Like '%" & util.escapeSingleQuotes(singleField.Trim, True) & "%')" & aSep
                Case Else
                    ' Covers "=" and "!=", and any operator text not matched above, writing it
                    ' between the field and the quoted value.
                    soqlFragment &= "(" & fieldName & " " & condOp & " '" & util.escapeSingleQuotes(singleField.Trim, True) & "')" & aSep
            End Select
        Next

        'strip off the last & or operator
        soqlFragment = soqlFragment.Substring(0, (soqlFragment.Length - 4))
        ' With one piece, the outer parentheses are trimmed: "(NOT Name Like 'A%')" becomes "NOT
        ' Name Like 'A%'". The Trim also removes the space left behind when the removed separator
        ' was " AND ", because only four characters were cut.
        If UBound(valArray) = 0 Then
            soqlFragment = soqlFragment.Trim.Trim(trimArray)
        End If
        Return soqlFragment
    End Function

    ''' <summary>
    ''' Runs on every field pick. It hides all value controls, refills the operator combo according
    ''' to the field's soapType and displayType, then lets showValue show and fill the matching
    ''' value control.
    ''' </summary>
    Private Sub CbField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbField.SelectedIndexChanged
        'changes the Compare operations and fills the valuecontrol when a new fieldname is selected
        Dim fName As String
        Dim fTitle As String
        If Not IsNothing(CbField.SelectedItem) Then
            TbValue.Visible = False
            ClbValue.Visible = False
            DtValue.Visible = False
            fName = CStr(CbField.SelectedItem.Value)
            fTitle = CbField.SelectedItem.Text
            ' An item with an empty Value leaves all value controls hidden and the operator list
            ' unchanged.
            If fName = "" Then
                Exit Sub
            Else
                Dim drow As DataRow = m_metaTable.Select("field = '" & CbField.SelectedItem.Value & "'")(0)
                ' Clearing here keeps operators from an earlier field out of the new list.
                CbCompare.Items.Clear()
                CbCompare.Text = ""
                Dim soapType As salesforce.Sforce.soapType = CType(drow("soapType"), salesforce.Sforce.soapType)

                Select Case soapType
                    Case salesforce.Sforce.soapType.xsdstring
                        Select Case util.DbVarAsString(drow("displayType")).ToLower
                            Case "picklist"
                                CbCompare.Items.Add("=")
                                CbCompare.Items.Add("!=")
                            Case "multipicklist"
                                CbCompare.Items.Add("Includes")
                                CbCompare.Items.Add("Excludes")
                            Case "combobox"
                                CbCompare.Items.Add("=")
                                CbCompare.Items.Add("!=")
                            Case Else
                                ' These operator texts are what makeLike matches after
                                ' lowercasing, so changing their wording changes which branch
                                ' builds the SOQL.
                                CbCompare.Items.Add("=")
                                CbCompare.Items.Add("!=")
                                CbCompare.Items.Add("Starts with")
                                CbCompare.Items.Add("Ends with")
                                CbCompare.Items.Add("Contains")
                                CbCompare.Items.Add("NOT Starts with")
                                CbCompare.Items.Add("NOT Contains")
                        End Select

                    Case salesforce.Sforce.soapType.xsddouble, salesforce.Sforce.soapType.xsdint
                        CbCompare.Items.Add("=")
                        CbCompare.Items.Add("!=")
                        CbCompare.Items.Add("<")
                        CbCompare.Items.Add("<=")
                        CbCompare.Items.Add(">")
                        CbCompare.Items.Add(">=")

                    Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime
                        CbCompare.Items.Add("=")
                        CbCompare.Items.Add("!=")
                        CbCompare.Items.Add("<")
                        CbCompare.Items.Add("<=")
                        CbCompare.Items.Add(">")
                        CbCompare.Items.Add(">=")

                        'added date literals
                        CbCompare.Items.Add("-> Empty")
                        ' Each "-> " entry must, after the prefix and lowercasing, match a case in
                        ' TextDatesToSOQL; an unmatched text expands to an empty condition.
                        CbCompare.Items.Add("-> Current FQ")
                        CbCompare.Items.Add("-> Last FQ")
                        CbCompare.Items.Add("-> Next FQ")
                        CbCompare.Items.Add("-> Today")
                        CbCompare.Items.Add("-> Yesterday")
                        CbCompare.Items.Add("-> Tomorrow")
                        CbCompare.Items.Add("-> Before Today")
                        CbCompare.Items.Add("-> After Today")
                        CbCompare.Items.Add("-> Last Week")
                        CbCompare.Items.Add("-> This Week")
                        CbCompare.Items.Add("-> Next Week")
                        CbCompare.Items.Add("-> Last Month")
                        CbCompare.Items.Add("-> This Month")
                        CbCompare.Items.Add("-> Next Month")
                        CbCompare.Items.Add("-> Current & Prev Month")
                        CbCompare.Items.Add("-> Current & Next Month")
                        CbCompare.Items.Add("-> Last 7 Days")
                        CbCompare.Items.Add("-> Last 30 Days")
                        CbCompare.Items.Add("-> Last 60 Days")
                        CbCompare.Items.Add("-> Last 90 Days")
                        CbCompare.Items.Add("-> Next 7 Days")
                        CbCompare.Items.Add("-> Next 30 Days")
                        CbCompare.Items.Add("-> Next 60 Days")
                        CbCompare.Items.Add("-> Next 90 Days")

                    Case salesforce.Sforce.soapType.xsdboolean
                        CbCompare.Items.Add("=")
                        CbCompare.Items.Add("!=")

                    Case salesforce.Sforce.soapType.tnsID
                        CbCompare.Items.Add("=")
                        CbCompare.Items.Add("!=")

                    ' BtnAddCond_Click has no case for these types, so picking "Not Supported"
                    ' never adds a condition.
                    Case Else
                        'do not support this yet
                        CbCompare.Items.Add("Not Supported")
                End Select

                ' displayValue holds the pipe-separated picklist values, and may be empty.
                showValue(fName, fTitle, CStr(drow("displayValue")), CInt(drow("soapType")), CStr(drow("displayType")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the one value control that BtnAddCond_Click will read for this field and fills it when
    ''' it is a checked list. Strings and numbers with picklist values get a checklist, otherwise a
    ''' text box. Id fields get user, role or record type lists, booleans a single-choice True/False
    ''' list, and dates a picker. It also sets multiSelect before filling, which ClbValue_ItemCheck
    ''' reads.
    ''' </summary>
    Private Sub showValue(ByVal fieldName As String, ByVal fieldText As String, ByVal pickValues As String, ByVal soapType As Integer, ByVal displayType As String)
        'ie the valueControl

        Select Case soapType

            Case salesforce.Sforce.soapType.xsddouble, salesforce.Sforce.soapType.xsdint, salesforce.Sforce.soapType.xsdstring
                ' A non-empty displayValue means the field has fixed choices, so a checklist is
                ' shown even for numeric types.
                If pickValues.Length > 0 Then
                    multiSelect = True
                    ClbValue.Visible = True
                    fillPickList(pickValues)
                Else
                    TbValue.Text = ""
                    TbValue.Visible = True
                End If


            Case salesforce.Sforce.soapType.tnsID    'probably need to make OR statements for PickList Values but only in a Record Type Context
                If util.InListArray(fieldName, OwnerSubs, False) Then
                    ' All owner variants share the same field name, so the display-text suffix
                    ' added in fillMetaData decides which list is loaded. An owner field whose
                    ' text matches none of the suffixes shows no value control.
                    If fieldText.ToLower.EndsWith(" fullname") Then
                        ClbValue.Visible = True
                        multiSelect = True
                        fillLongUserNames(fieldName)
                    ElseIf fieldText.ToLower.EndsWith("alias") Then
                        ClbValue.Visible = True
                        multiSelect = True
                        fillAliasNames(fieldName)
                    ElseIf fieldText.ToLower.EndsWith("role") Then
                        ClbValue.Visible = True
                        multiSelect = True
                        fillRoleNames()
                    End If
                ElseIf fieldName.ToLower = "recordtypeid" Then
                    ClbValue.Visible = True
                    multiSelect = True
                    fillRecordTypes()
                Else
                    TbValue.Text = ""
                    TbValue.Visible = True
                End If

            Case salesforce.Sforce.soapType.xsdboolean
                ClbValue.Visible = True
                ' Boolean fields allow a single checked value.
                multiSelect = False
                fillTrueFalse()

            Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime
                If displayType.ToLower.Equals("date") Then
                    ' Date-only fields use a short date picker; datetime fields use a custom
                    ' format with hours, minutes and AM/PM.
                    DtValue.DateFormat = Janus.Windows.CalendarCombo.DateFormat.ShortDate
                    DtValue.Visible = True
                Else
                    DtValue.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
                    DtValue.CustomFormat = "MMM dd yyyy  hh:mm tt"
                    DtValue.Visible = True
                End If


            Case Else
                'Just show nothing
        End Select
    End Sub

    ''' <summary>
    ''' Fills the single-choice list with True and False. Their values pass into makePickOr unquoted
    ''' because BtnAddCond_Click sets isBool.
    ''' </summary>
    Private Sub fillTrueFalse()
        ClbValue.Items.Clear()
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"

        ClbValue.Items.Add(New clbObject("True", "True", ""))
        ClbValue.Items.Add(New clbObject("False", "False", ""))
    End Sub

    ''' <summary>
    ''' Lists every cached user by alias, with the user id passed first and the alias as display
    ''' text. Inactive users get a "z_" prefix on the alias.
    ''' </summary>
    Private Sub fillAliasNames(fName As String)
        ClbValue.Items.Clear()
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"

        Dim dr As DataRow
        Dim tempcbObj As clbObject
        Dim dName As String

        For Each dr In StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Rows
            dName = util.DbVarAsString(dr("Alias"))
            If Not dr("IsActive") Then dName = "z_" & dName
            tempcbObj = New clbObject(CStr(dr("id")), dName, "")
            ClbValue.Items.Add(tempcbObj)
        Next

        'check for Queues if a Lead
        If (m_metaTable.TableName.ToLower = "lead" And fName.ToLower = "ownerid") Then
            ' For Lead OwnerID, queues are appended with a "Queue:" label, since lead owners can
            ' be queues.
            For Each dr In StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Rows
                tempcbObj = New clbObject(CStr(dr("id")), "Queue:" & dr("QueueName"), "")
                ClbValue.Items.Add(tempcbObj)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Lists the cached roles by name with their role ids. The ids cause makePickOr to expand the
    ''' checked roles into user-id conditions.
    ''' </summary>
    Private Sub fillRoleNames()
        'fill role names from MetaData given a set of owner subs
        ClbValue.Items.Clear()
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"

        Dim dr As DataRow
        Dim tempcbObj As clbObject
        Dim dName As String

        ' Roles with an empty Name are left out of the list.
        For Each dr In StartupGlobals.DTGlobalMetaData.UserRoleMetaData.Tables("UserRole").Select("Name <> ''")
            dName = util.DbVarAsString(dr("Name"))
            tempcbObj = New clbObject(CStr(dr("id")), dName, "")
            ClbValue.Items.Add(tempcbObj)
        Next

    End Sub

    ''' <summary>
    ''' Same user list as fillAliasNames, but labelled "LastName, FirstName", with " [Inactive]"
    ''' appended for inactive users.
    ''' </summary>
    Private Sub fillLongUserNames(ByVal fName As String)
        'fill Long user name list given an array of owners
        ClbValue.Items.Clear()
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"


        Dim dr As DataRow
        Dim tempcbObj As clbObject
        Dim dName As String

        For Each dr In StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Rows
            ' DbVarAsString is used for both name parts so that missing names still join into
            ' text.
            dName = util.DbVarAsString(dr("LastName")) & ", " & util.DbVarAsString(dr("FirstName"))
            If Not dr("IsActive") Then dName = dName & " [Inactive]"
            tempcbObj = New clbObject(CStr(dr("id")), dName, "")
            ClbValue.Items.Add(tempcbObj)
        Next

        ' Lead OwnerID also lists queues, as in fillAliasNames.
        If m_metaTable.TableName.ToLower = "lead" And fName.ToLower = "ownerid" Then
            For Each dr In StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Rows
                tempcbObj = New clbObject(CStr(dr("id")), "Queue:" & dr("QueueName"), "")
                ClbValue.Items.Add(tempcbObj)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists the record types whose Table column equals this object's table name, then adds an
    ''' "**Empty Value**" entry with an empty id so records with no record type can be matched.
    ''' </summary>
    Private Sub fillRecordTypes()
        'fill recordtypes from MetaData given a Recordtpe id
        ClbValue.Items.Clear()
        ClbValue.Text = ""
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"

        Dim dr As DataRow
        Dim tempcbObj As clbObject
        ' The table name is placed directly inside the filter expression's quotes.
        For Each dr In StartupGlobals.DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & m_metaTable.TableName & "'")
            tempcbObj = New clbObject(CStr(dr("id")), CStr(dr("name")), "")
            ClbValue.Items.Add(tempcbObj)
        Next
        ' The empty id makes makePickOr produce a comparison with ''.
        tempcbObj = New clbObject("", "**Empty Value**", "")
        ClbValue.Items.Add(tempcbObj)
    End Sub

    ''' <summary>
    ''' Splits displayValue on "|" and adds each piece as both value and label, then adds an
    ''' "**Empty Value**" entry with an empty value. An empty pickValues never reaches here, because
    ''' showValue routes it to the text box.
    ''' </summary>
    Private Sub fillPickList(ByVal pickValues As String)
        ClbValue.Items.Clear()
        ClbValue.Text = ""
        ClbValue.ValueMember = "field"
        ClbValue.DisplayMember = "label"

        Dim pckItALL As String() = Split(pickValues, "|")
        Dim pickText As String
        Dim tempcbObj As clbObject

        For Each pickText In pckItALL

            tempcbObj = New clbObject(pickText, pickText, "")
            ClbValue.Items.Add(tempcbObj)
        Next
        ' Lets the user match records whose picklist is blank.
        ClbValue.Items.Add(New clbObject("", "**Empty Value**", ""))


    End Sub

    ''' <summary>
    ''' In single-choice mode, unchecks every item except the one whose state is changing, so only
    ''' one stays checked; multi-select lists are left alone.
    ''' </summary>
    Private Sub ClbValue_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ClbValue.ItemCheck
        If Not multiSelect Then
            Dim l As Integer
            'Cascade value display

            For l = 0 To (ClbValue.Items.Count - 1)
                'check to make sure it is checked
                If Not l = e.Index Then
                    ClbValue.SetItemChecked(l, False)

                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' On a right click over an item, selects that item and shows a one-entry context menu to
    ''' remove it; right clicks on empty space do nothing.
    ''' </summary>
    Private Sub lbCurrentConds_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbCurrentConds.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As Point
            p.X = e.X
            p.Y = e.Y
            Dim itemIndex As Integer = 0

            ' IndexFromPoint returns -1 when the point is not over an item, which the next test
            ' filters out.
            itemIndex = lbCurrentConds.IndexFromPoint(p)

            If itemIndex >= 0 Then
                lbCurrentConds.SetSelected(itemIndex, True)
                ' The menu is cleared before the entry is re-added, so each right click registers
                ' the handler only once.
                removeMenu.MenuItems.Clear()
                removeMenu.MenuItems.Add("Remove Condition", AddressOf Me.removeListItem)
                removeMenu.Show(lbCurrentConds, p)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Removes the first selected item, which the MouseDown handler has just selected.
    ''' </summary>
    Private Sub removeListItem(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l As Integer = 0
        For l = 0 To (lbCurrentConds.Items.Count - 1)
            If lbCurrentConds.GetSelected(l) Then
                lbCurrentConds.Items.RemoveAt(l)
                ' The loop stops after one removal, because the indices shift once an item is
                ' removed.
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Joins all stored conditions into "WHERE (...)", wrapping each item in its own parentheses
    ''' and separating them with AND or, when the OR button is checked, OR. For example, "Name Like
    ''' 'A%'" and " (Type = 'x') OR (Type = 'y')" joined with AND give "WHERE ((Name Like 'A%') AND
    ''' ( (Type = 'x') OR (Type = 'y')))". The per-item parentheses keep each item's internal OR
    ''' apart from the outer AND. An empty list leaves SOQLstring as "".
    ''' </summary>
    Public Sub buildSOQL()
        'builds the SOQL statement to search for matches
        Dim aSep As String = " AND "
        If RBorCondition.Checked Then aSep = " OR "

        Dim ccount As Integer = lbCurrentConds.Items.Count
        m_SOQLstring = ""

        If ccount <> 0 Then
            Dim s As Integer
            'changes made to conditions for NOT LIKE statements that break if we just do LIKE
            m_SOQLstring = "WHERE ("
            For s = 0 To (ccount - 1)
                ' Items holding " -> " are relative date literals and are expanded now, using the
                ' current clock.
                If CStr(lbCurrentConds.Items(s)).IndexOf(" -> ") >= 0 Then
                    'We have a date literal
                    m_SOQLstring &= "(" & TextDatesToSOQL(CStr(lbCurrentConds.Items(s))) & ")" & aSep
                Else
                    m_SOQLstring = m_SOQLstring & "(" & lbCurrentConds.Items(s) & ")" & aSep
                End If
            Next

            'solved the 'OR AND' issue
            m_SOQLstring = m_SOQLstring.Substring(0, (m_SOQLstring.Length - aSep.Length))

            ' The preceding Substring removes exactly one trailing separator, and this line closes
            ' the parenthesis opened after WHERE.
            m_SOQLstring = m_SOQLstring & ")"

        End If
    End Sub

    ''' <summary>
    ''' Same join as buildSOQL, but items are not wrapped in their own parentheses. An item's
    ''' internal OR or AND terms therefore combine directly with the outer separator under SOQL's
    ''' operator precedence.
    ''' </summary>
    Public Sub buildSOQLbad()
        'builds the SOQL statement to search for matches
        Dim aSep As String = " AND "
        If RBorCondition.Checked Then aSep = " OR "

        Dim ccount As Integer = lbCurrentConds.Items.Count
        m_SOQLstring = ""

        If ccount <> 0 Then
            Dim s As Integer
            'changes made to conditions for NOT LIKE statements that break if we just do LIKE
            m_SOQLstring = "WHERE ("
            For s = 0 To (ccount - 1)
                If CStr(lbCurrentConds.Items(s)).IndexOf(" -> ") >= 0 Then
                    'We have a date literal
                    m_SOQLstring &= TextDatesToSOQL(CStr(lbCurrentConds.Items(s))) & aSep
                Else
                    m_SOQLstring &= lbCurrentConds.Items(s) & aSep
                End If
            Next

            'solved the 'OR AND' issue
            m_SOQLstring = m_SOQLstring.Substring(0, (m_SOQLstring.Length - aSep.Length))

            m_SOQLstring = m_SOQLstring & ")"

        End If
    End Sub

    ''' <summary>
    ''' Turns "Field -&gt; Literal" into a SOQL range condition. The field name is taken from before
    ''' " -&gt; ", the literal from after it, and the literal is matched case-insensitively. Most
    ''' literals produce a half-open [start, end) range through getReturnString, built from local
    ''' midnights. An unknown literal returns "".
    ''' </summary>
    Private Function TextDatesToSOQL(inStr As String) As String
        'Convert Human readable DateLiterals back to text
        'Ie. LASTMODIFIEDDATE -> Last 30 Days
        Dim fName As String
        Dim dType As String
        Dim outDate As String = ""
        ' The text is split on the first " -> ", and the four-character separator is skipped to
        ' reach the literal.
        fName = inStr.Substring(0, inStr.IndexOf(" -> "))
        dType = inStr.Substring(inStr.IndexOf(" -> ") + 4)

        Dim isTime As Boolean
        Try
            ' The field's metadata row decides whether the bounds are written as UTC datetimes or
            ' bare dates.
            If m_metaTable.Select("field = '" & fName & "'")(0)("soapType") = salesforce.Sforce.soapType.xsddateTime Then
                isTime = True
            Else
                isTime = False

            End If
        Catch ex As Exception
            ' If the field is not found in the metadata, it is treated as datetime.
            isTime = True
        End Try


        Dim sDate As Date
        Dim eDate As Date
        Dim fq As Integer
        Select Case dType.ToLower
            Case "empty"
                ' "Empty" tests for null rather than a range.
                outDate = fName & " = null"

            Case "current fq"
                ' The quarter start comes from QuarterStartDate using the user's fiscal start
                ' month; "last" and "next" shift the current date by three months first. Each
                ' range spans three months.
                sDate = QuarterStartDate(Now, StartupGlobals.DTGlobalUserVars.FiscalQuarterStart)
                eDate = sDate.AddMonths(3)
                outDate = getReturnString(fName, sDate, eDate, isTime)
            Case "last fq"
                sDate = QuarterStartDate(Now.AddMonths(-3), StartupGlobals.DTGlobalUserVars.FiscalQuarterStart)
                eDate = sDate.AddMonths(3)
                outDate = getReturnString(fName, sDate, eDate, isTime)
            Case "next fq"
                sDate = QuarterStartDate(Now.AddMonths(3), StartupGlobals.DTGlobalUserVars.FiscalQuarterStart)
                eDate = sDate.AddMonths(3)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "yesterday"
                ' Yesterday runs from the local midnight that starts it to today's midnight.
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(-1)
                eDate = sDate.AddDays(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "today"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                eDate = sDate.AddDays(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "tomorrow"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(1)
                eDate = sDate.AddDays(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            ' Compares against a bare date for date fields and against local midnight in UTC for
            ' datetime fields, and excludes today itself.
            Case "before today"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                If isTime Then
                    outDate = "(" & fName & " < " & sDate.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") & ")"
                Else
                    outDate = "(" & fName & " < " & sDate.ToString("yyyy-MM-dd") & ")"
                End If
            Case "after today"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                If isTime Then
                    outDate = "(" & fName & " >= " & sDate.AddDays(1).ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") & ")"
                Else
                    outDate = "(" & fName & " > " & sDate.ToString("yyyy-MM-dd") & ")"
                End If

            Case "last week"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(-7)
                ' DayOfWeek is 0 for Sunday, so subtracting it moves back to the Sunday that
                ' starts the week. For example, on a Wednesday (3), "this week" runs from Sunday
                ' to the following Sunday, exclusive.
                fq = sDate.DayOfWeek
                'set back to Sunday
                sDate = sDate.AddDays(fq * -1)
                ' Each week range is seven days, starting from that Sunday.
                eDate = sDate.AddDays(7)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "this week"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                fq = sDate.DayOfWeek
                'set back to Sunday
                sDate = sDate.AddDays(fq * -1)
                eDate = sDate.AddDays(7)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next week"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(7)
                fq = sDate.DayOfWeek
                'set back to Sunday
                sDate = sDate.AddDays(fq * -1)
                eDate = sDate.AddDays(7)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "last month"
                ' Month ranges start on the first of a month. "Current & Prev" and "Current &
                ' Next" cover two months.
                sDate = New Date(Now.Year, Now.Month, 1)
                sDate = sDate.AddMonths(-1)
                eDate = sDate.AddMonths(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "this month"
                sDate = New Date(Now.Year, Now.Month, 1)
                eDate = sDate.AddMonths(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next month"
                sDate = New Date(Now.Year, Now.Month, 1)
                sDate = sDate.AddMonths(1)
                eDate = sDate.AddMonths(1)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "current & prev month"
                sDate = New Date(Now.Year, Now.Month, 1)
                sDate = sDate.AddMonths(-1)
                eDate = sDate.AddMonths(2)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "current & next month"
                sDate = New Date(Now.Year, Now.Month, 1)
                eDate = sDate.AddMonths(2)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "last 7 days"
                ' The range ends at tomorrow's midnight and starts six days before today, so "last
                ' 7 days" includes today. The 30, 60 and 90 day cases follow the same pattern.
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                eDate = sDate.AddDays(1)
                sDate = eDate.AddDays(-7)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "last 30 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                eDate = sDate.AddDays(1)
                sDate = eDate.AddDays(-30)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "last 60 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                eDate = sDate.AddDays(1)
                sDate = eDate.AddDays(-60)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "last 90 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                eDate = sDate.AddDays(1)
                sDate = eDate.AddDays(-90)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next 7 days"
                ' "Next N days" starts at tomorrow's midnight, so today is excluded, and runs N
                ' days.
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(1)
                eDate = sDate.AddDays(7)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next 30 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(1)
                eDate = sDate.AddDays(30)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next 60 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(1)
                eDate = sDate.AddDays(60)
                outDate = getReturnString(fName, sDate, eDate, isTime)

            Case "next 90 days"
                sDate = New Date(Now.Year, Now.Month, Now.Day)
                sDate = sDate.AddDays(1)
                eDate = sDate.AddDays(90)
                outDate = getReturnString(fName, sDate, eDate, isTime)

        End Select
        Return outDate
    End Function

    ''' <summary>
    ''' Builds "(field &gt;= start AND field &lt; end)". For datetime fields the bounds are local
    ''' midnights converted to UTC with a Z suffix. Dates built from year, month and day have no
    ''' kind set, so ToUniversalTime treats them as local time. Date fields get plain yyyy-MM-dd
    ''' bounds.
    ''' </summary>
    Private Function getReturnString(fName As String, startDate As Date, endDate As Date, isTime As Boolean) As String
        'return a standardized string
        Dim retStr As String

        If isTime Then
            ' The end bound is exclusive, so a range ending at tomorrow's midnight covers all of
            ' today.
            retStr = "(" & fName & " >= " & startDate.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") & " AND " & fName & " < " & endDate.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") & ")"
        Else
            retStr = "(" & fName & " >= " & startDate.ToString("yyyy-MM-dd") & " AND " & fName & " < " & endDate.ToString("yyy-MM-dd") & ")"
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Returns the first day of the fiscal quarter that contains curDate. Quarters start at FYStart
    ''' and every third month after it. For example, with FYStart 2 and curDate in April, (4 - 2)
    ''' mod 3 = 2, so the result is the first of February.
    ''' </summary>
    Private Function QuarterStartDate(curDate As Date, FYStart As Integer) As Date
        'returns the first day of the quarter for a date based on FYstart
        Dim remain As Integer
        Dim retDate As Date = New Date(curDate.Year, curDate.Month, 1)
        ' DivRem's remainder takes the sign of the dividend, so months before FYStart give a
        ' negative remainder.
        Math.DivRem(curDate.Month - FYStart, 3, remain)


        ' A negative remainder is moved into 0..2. For example, January with FYStart 2 gives -1,
        ' which becomes 2, so the result is the first of November of the previous year.
        If remain < 0 Then remain = 3 + remain
        retDate = retDate.AddMonths(Math.Abs(remain) * -1)
        Return retDate
    End Function


    ''' <summary>
    ''' Asks for confirmation when OR is selected, unless prompts are suppressed, then copies the
    ''' final button state into m_ORcondition.
    ''' </summary>
    Private Sub RBorCondition_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBorCondition.CheckedChanged
        If RBorCondition.Checked And Not m_SuppressPrompts Then
            If (MsgBox("By using an OR operator between all conditions you will find more objects with each condition.  Are you sure you want to change this value?", MsgBoxStyle.YesNo, "DemandTools") <> MsgBoxResult.Yes) Then
                ' Declining switches the group back to AND, which clears the OR button and raises
                ' this handler again with OR unchecked.
                RBandCondition.Checked = True
            End If
        End If
        ' Runs on every change, so m_ORcondition also follows a switch back that the user caused
        ' by declining.
        m_ORcondition = RBorCondition.Checked
    End Sub

    Private Sub CbCompare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbCompare.SelectedIndexChanged

    End Sub
End Class
