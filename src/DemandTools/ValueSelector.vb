' A user control that shows one value editor at a time (text box, number box, date picker or
' checkable picklist) and turns what the user entered into a delimited value string for a
' where-clause, or loads such a string back into the editor. SetValueControl must run first: it
' hides every child control, shows the one matching the field type, fills the picklist from the
' global metadata tables when needed, and records the shown editor in m_currentValueControl.
' vs_Values, getValue, SetWhereValue and SetValue all branch on that control's name, so calling
' them before SetValueControl leaves m_currentValueControl as Nothing and they fail. The
' picklist's items are copied into originalCLBdata after each fill, and the right-click filter and
' reset actions rebuild the list from that copy.
Imports DemandTools.util
Imports DemandTools.StartupGlobals
Imports LidorSystems.IntegralUI.Style
Imports LidorSystems.IntegralUI.Lists.Style
Imports System.Text.RegularExpressions

Public Class ValueSelector
    ''' <summary>
    ''' Fallback object name used by SetValueControl when a lookup field's Key has no dotted prefix.
    ''' </summary>
    Private m_Object As String = Nothing
    ''' <summary>
    ''' When True, a picklist allows multiple checks only if SetValueControl's AllowMulti argument
    ''' is True.
    ''' </summary>
    Private m_LimitMultiSelect As Boolean = False

    ''' <summary>
    ''' The editor currently shown, set only by SetValueControl; every reader and writer selects its
    ''' branch by this control's Name.
    ''' </summary>
    Private m_currentValueControl As Windows.Forms.Control
    ''' <summary>
    ''' When False, the user-name fills skip rows whose IsActive is false.
    ''' </summary>
    Private m_ShowInactive As Boolean = True
    ''' <summary>
    ''' When True, text input is split on unescaped commas into sepChar-separated values; when
    ''' False, the text is passed through unchanged.
    ''' </summary>
    Private m_splitCommaValues As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

    ''' <summary>
    ''' Screen point of the last right-click on the picklist, used to position the input boxes it
    ''' opens.
    ''' </summary>
    Private xLocation As Point
    ''' <summary>
    ''' Snapshot of the picklist items taken after each fill; filter and reset rebuild the visible
    ''' list from it.
    ''' </summary>
    Private originalCLBdata() As CheckListBoxDT_Tree_Item

    Public Property vs_Object() As String
        Get
            Return m_Object
        End Get
        Set(ByVal Value As String)
            m_Object = Value
        End Set
    End Property

    Public Property vs_ShowInactive() As Boolean
        Get
            Return m_ShowInactive
        End Get
        Set(ByVal Value As Boolean)
            m_ShowInactive = Value
        End Set
    End Property
    Public Property vs_LimitMultiSelect() As Boolean
        Get
            Return m_LimitMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            m_LimitMultiSelect = Value
        End Set
    End Property

    Public Property vs_splitCommaValues() As Boolean
        Get
            Return m_splitCommaValues
        End Get
        Set(ByVal Value As Boolean)
            m_splitCommaValues = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes the shown editor's value into the ByRef arguments. The text and picklist branches
    ''' append to strValue with &amp;=, so the caller should pass an empty string. The combobox
    ''' branch sets only UseText and leaves strValue as passed.
    ''' </summary>
    Public Sub vs_Values(ByVal wc As WhereField, ByRef strValue As String, ByRef UseText As Boolean, ByRef strOperator As String, Optional ByVal sepChar As String = "|")
        Select Case m_currentValueControl.Name.ToLower
            Case "valuetext"
                UseText = True
                If Me.m_splitCommaValues Then
                    Dim vals() As String
                    ' Escaped commas are swapped for a placeholder before the split and restored
                    ' afterwards. With sepChar "|", the input a\,b,c becomes a<placeholder>b and
                    ' c, joins to a<placeholder>b|c| and ends as a,b|c. Line breaks are removed
                    ' first, so pasted multi-line text stays a single value.
                    vals = cleanCRLFfromText(Me.ValueText.Text).Replace("\,", "AlvoRix_Comma").Split(",")
                    For Each sVal As String In vals
                        strValue &= sVal & sepChar
                    Next
                    ' Removes the trailing separator that the loop leaves after the last value.
                    If strValue.Length > 0 Then
                        strValue = strValue.Substring(0, strValue.Length - 1)
                    End If
                    strValue = strValue.Replace("AlvoRix_Comma", ",")
                Else
                    strValue = Me.ValueText.Text
                End If
            Case "valuenumber"
                If Me.ValueNumber.Text.Length = 0 Then
                    strValue = ""
                Else
                    ' The all-optional "#" format writes no leading zero and no trailing decimal
                    ' point, so 5 becomes "5", 0.25 becomes ".25" and 0 becomes an empty string,
                    ' assuming DTCulture uses "." as its decimal separator.
                    strValue = CType(Me.ValueNumber.Value, Double).ToString(".###############", StartupGlobals.DTCulture)
                    ' Decimal-type fields need a visible fraction: "5" becomes "5.0", and the
                    ' empty string that 0 produced becomes "0.0". Values that already contain "."
                    ' are left as they are.
                    If wc.FieldType.ToLower.Equals("double") Or wc.FieldType.ToLower.Equals("currency") Or wc.FieldType.ToLower.Equals("percent") Then
                        If strValue.IndexOf(".") < 0 Then
                            If strValue.Length.Equals(0) Then
                                strValue = "0.0"
                            Else
                                strValue &= ".0"
                            End If
                        End If
                    End If
                    ' An integer 0 formats to an empty string above, so it is replaced with "0".
                    If wc.FieldType.ToLower.Equals("int") AndAlso strValue.Length.Equals(0) Then
                        strValue = "0"
                    End If
                End If
            Case "valuedate"
                ' An operator longer than three characters carries its own value. The first two
                ' characters are kept as the operator and the trimmed remainder becomes the value;
                ' the date picker is not read in this case.
                If strOperator.Length > 3 Then
                    strValue = strOperator.Substring(2).Trim 'Chop off the IN and NOT IN
                    strOperator = strOperator.Substring(0, 2).Trim
                Else
                    ' Custom format is the one SetValueControl sets for "datetime" fields. Those
                    ' are sent as UTC ISO timestamps with a Z suffix, while plain dates are sent
                    ' as yyyy-MM-dd.
                    If Me.ValueDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom Then
                        strValue = Me.ValueDate.Value.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        strValue = Me.ValueDate.Value.ToString("yyyy-MM-dd")
                    End If
                End If
            Case "valuecombobox"
                UseText = True
            Case "valuepicklist"
                ' Boolean picklists report UseText False; every other picklist reports True.
                If wc.FieldType.ToLower.Equals("boolean") Then
                    UseText = False
                Else
                    UseText = True
                End If
                strValue &= Me.ValuePicklist(sepChar)
        End Select
    End Sub

    ''' <summary>
    ''' Default indexed property that returns the shown editor's value using sepChar as the
    ''' separator, for example selector("|"). It does not report UseText or change an operator.
    ''' Unlike vs_Values, it does not remove line breaks from text, and a combobox yields an empty
    ''' string.
    ''' </summary>
    Default Public ReadOnly Property getValue(ByVal sepChar As String) As String
        Get
            Dim strValue As String = ""
            Select Case m_currentValueControl.Name.ToLower
                Case "valuetext"
                    If Me.m_splitCommaValues Then
                        Dim vals() As String
                        vals = Me.ValueText.Text.Replace("\,", "AlvoRix_Comma").Split(",")
                        For Each sVal As String In vals
                            strValue &= sVal & sepChar
                        Next
                        If strValue.Length > 0 Then
                            strValue = strValue.Substring(0, strValue.Length - 1)
                        End If
                        strValue = strValue.Replace("AlvoRix_Comma", ",")
                    Else
                        strValue = Me.ValueText.Text
                    End If
                Case "valuenumber"
                    If Me.ValueNumber.Text.Length = 0 Then
                        strValue = ""
                    Else
                        ' The "R" round-trip format keeps every digit of the parsed Text and adds
                        ' no ".0", so 5 stays "5".
                        strValue = CType(Me.ValueNumber.Text, Double).ToString("R", StartupGlobals.DTCulture)
                    End If
                Case "valuedate"
                    If Me.ValueDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom Then
                        strValue = Me.ValueDate.Value.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        strValue = Me.ValueDate.Value.ToString("yyyy-MM-dd")
                    End If
                Case "valuepicklist"
                    strValue &= Me.ValuePicklist(sepChar)
            End Select
            getValue = strValue
        End Get
    End Property

    ''' <summary>
    ''' Same as the WhereField overload, except that the caller passes whether the field is boolean.
    ''' Numbers use the round-trip format without ".0" padding, and a long date operator is moved
    ''' whole into strValue, with the operator replaced by "=".
    ''' </summary>
    Public Sub vs_Values(ByVal IsBooleanField As Boolean, ByRef strValue As String, ByRef UseText As Boolean, ByRef strOperator As String, Optional ByVal sepChar As String = "|")
        Select Case m_currentValueControl.Name.ToLower
            Case "valuetext"
                UseText = True
                If Me.m_splitCommaValues Then
                    Dim vals() As String
                    vals = cleanCRLFfromText(Me.ValueText.Text).Replace("\,", "AlvoRix_Comma").Split(",")
                    For Each sVal As String In vals
                        strValue &= sVal & sepChar
                    Next
                    If strValue.Length > 0 Then
                        strValue = strValue.Substring(0, strValue.Length - 1)
                    End If
                    strValue = strValue.Replace("AlvoRix_Comma", ",")
                Else
                    strValue = Me.ValueText.Text
                End If
            Case "valuenumber"
                If Me.ValueNumber.Text.Length = 0 Then
                    strValue = ""
                Else
                    strValue = CType(Me.ValueNumber.Text, Double).ToString("R", StartupGlobals.DTCulture)
                End If
            Case "valuedate"
                If strOperator.Length > 3 Then
                    strValue = strOperator
                    strOperator = "="
                Else
                    If Me.ValueDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom Then
                        strValue = Me.ValueDate.Value.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        strValue = Me.ValueDate.Value.ToString("yyyy-MM-dd")
                    End If
                End If
            Case "valuecombobox"
                UseText = True
            Case "valuepicklist"
                If IsBooleanField Then
                    UseText = False
                Else
                    UseText = True
                End If
                strValue &= Me.ValuePicklist(sepChar)
        End Select
    End Sub

    ''' <summary>
    ''' Removes every carriage return and line feed character anywhere in the string, not only at
    ''' its ends.
    ''' </summary>
    Private Function cleanCRLFfromText(ByVal inTxt As String) As String
        Return Regex.Replace(inTxt, "[\r\n]", "")
    End Function

    ''' <summary>
    ''' Inverse of vs_Values for loading a stored value. A pipe-separated list is shown in the text
    ''' box with commas, so "a|b" appears as "a,b" and is split back on commas when read. Picklist
    ''' items are checked from the pipe-separated parts.
    ''' </summary>
    Public Sub SetWhereValue(ByVal setVal As String)
        'Sets the value into the type of object that is currently displayed
        'So as it is going back
        'does the opposite of the above function
        Try
            Select Case m_currentValueControl.Name.ToLower
                Case "valuetext"
                    Me.ValueText.Text = setVal.Replace("|", ",")
                Case "valuedate"
                    Me.ValueDate.Value = CDate(setVal)
                Case "valuenumber"
                    Me.ValueNumber.Value = Double.Parse(setVal, StartupGlobals.DTCulture)
                Case "valuepicklist"
                    Me.ValuePicklist.SetCheckedItemValue(setVal.Split("|"))
            End Select
        Catch ex As Exception
            'Should only happend if a conversion to date or number does not work
        End Try

    End Sub

    ''' <summary>
    ''' Unlike SetWhereValue, picklist values are split on semicolons, text is taken verbatim, and
    ''' conversion errors for dates or numbers propagate to the caller.
    ''' </summary>
    Public Sub SetValue(ByVal setVal As String)
        'Sets the value into the type of object that is currently displayed
        'So as it is going back
        'does the opposite of the above function
        Select Case m_currentValueControl.Name.ToLower
            Case "valuetext"
                Me.ValueText.Text = setVal
            Case "valuedate"
                Me.ValueDate.Value = CDate(setVal)
            Case "valuenumber"
                Me.ValueNumber.Value = Convert.ToDouble(setVal, StartupGlobals.DTCulture)
            Case "valuepicklist"
                Me.ValuePicklist.SetCheckedItemValue(setVal.Split(";"c))
        End Select
    End Sub

    ''' <summary>
    ''' Hides every child editor but leaves m_currentValueControl unchanged, so the read methods
    ''' still use the hidden editor.
    ''' </summary>
    Public Sub ClearValueControl()
        For Each x As Windows.Forms.Control In Me.Controls
            x.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' An empty picklist gives ReDim an upper bound of -1, which makes an empty array, so filter
    ''' and reset then show nothing.
    ''' </summary>
    Private Sub storeOriginalCLBdata()
        Dim I As Integer = 0
        ReDim Me.originalCLBdata(Me.ValuePicklist.Nodes.Count - 1)
        For Each vItem As CheckListBoxDT_Tree_Item In Me.ValuePicklist.Nodes
            Me.originalCLBdata(I) = vItem
            I += 1
        Next
    End Sub

    ''' <summary>
    ''' A ShowType that matches no case leaves every editor hidden and keeps the previous
    ''' m_currentValueControl. Date editors start at the current time, and text and number editors
    ''' start empty.
    ''' </summary>
    Public Sub SetValueControl(ByVal ShowType As String, ByVal AllowMulti As Boolean, ByVal wd As WhereField)
        'sets the Value Element, may need extra parameters as you add to the list
        'for instance some type of enumeration import for a enum input box
        Dim oldName As String
        For Each x As Windows.Forms.Control In Me.Controls
            x.Visible = False
        Next
        Select Case ShowType.ToLower
            Case "date"
                Me.ValueDate.Visible = True
                Me.ValueDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Short
                Me.ValueDate.Value = Now()
                Me.m_currentValueControl = Me.ValueDate
            Case "datetime"
                Me.ValueDate.Visible = True
                Me.ValueDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
                Me.ValueDate.Value = Now()
                Me.ValueDate.CustomFormat = "MMM dd yyyy  HH:mm tt"
                Me.m_currentValueControl = Me.ValueDate
            Case "text"
                Me.ValueText.Text = ""
                Me.ValueText.Visible = True
                Me.m_currentValueControl = Me.ValueText
            Case "number"
                Me.ValueNumber.Text = ""
                Me.ValueNumber.Visible = True
                Me.m_currentValueControl = Me.ValueNumber
            Case "picklist"
                Me.ValuePicklist.Nodes.Clear()
                ' Single-check mode applies only when LimitMultiSelect is True and AllowMulti is
                ' False; every other combination allows multiple checks.
                Me.ValuePicklist.MultiCheck = (AllowMulti Or (Me.m_LimitMultiSelect = False))
                Me.m_currentValueControl = Me.ValuePicklist
                ' The picklist source is chosen in order: boolean fields get True/False, then
                ' pipe-delimited DisplayValue, then a lookup through RefTo. A lookup whose
                ' ParentObject is none of the listed types leaves the list empty.
                If wd.FieldType.ToLower.Equals("boolean") Then
                    fillTrueFalse()
                ElseIf wd.DisplayValue.Length > 0 Then
                    fillPickList(wd.DisplayValue)
                ElseIf wd.RefTo.Length > 0 Then 'IsALookup
                    ' The lookup name is the second-to-last dotted segment of Key: "Owner.Alias"
                    ' gives "Owner". A Key without a dot uses m_Object.
                    Dim t() As String = wd.Key.Split(".")
                    If t.Length = 1 Then
                        oldName = m_Object
                    Else
                        oldName = t(UBound(t) - 1)
                    End If
                    Select Case wd.ParentObject.ToLower
                        Case "user", "group"
                            ' For user and group lookups, the Key suffix picks aliases or full
                            ' names. A RefTo of powergrid also picks full names; any other case
                            ' adds no items.
                            If wd.Key.ToLower.EndsWith("_alias") Then
                                fillAliasNames(oldName)
                            ElseIf wd.Key.ToLower.EndsWith("_activename") Then
                                fillLongUserNames(oldName)
                            ElseIf wd.RefTo.ToLower.Equals("powergrid") = True Then
                                fillLongUserNames(oldName)
                            End If
                        Case "recordtype"
                            fillRecordTypes(oldName)
                        Case "userrole"
                            fillRoleNames()
                    End Select
                End If
                Me.ValuePicklist.Visible = True
                Me.ValuePicklist.Update()
                ' The snapshot is taken only after the list is filled, so filter and reset work
                ' against these items.
                storeOriginalCLBdata()
        End Select
    End Sub

#Region " Picklist Management "
    ''' <summary>
    ''' Lists user aliases, prefixing inactive users with "z_" so they can be told apart, then adds
    ''' the queues whose Object matches ParentObject as "Queue:" entries. Each item's id column
    ''' becomes its value.
    ''' </summary>
    Private Sub fillAliasNames(ByVal ParentObject As String)
        ValuePicklist.SuspendUpdate()
        Dim ListItem As CheckListBoxDT_Tree_Item
        Dim iName As String
        For Each usex As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Rows
            If m_ShowInactive Or usex.Item("IsActive") Then
                iName = DbVarAsString(usex.Item("Alias"))
                If Not usex.Item("IsActive") Then
                    iName = "z_" & iName
                End If
                ListItem = New CheckListBoxDT_Tree_Item(CStr(usex.Item("id")), iName)
                ValuePicklist.Nodes.Add(ListItem)
            End If
        Next
        ' Single quotes are doubled for the DataTable.Select filter expression, so O'Brien is
        ' matched as 'O''Brien'.
        For Each usex As DataRow In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & Replace(ParentObject, "'", "''") & "'")
            ListItem = New CheckListBoxDT_Tree_Item(CStr(usex.Item("id")), CStr("Queue:" & usex.Item("QueueName")))
            ValuePicklist.Nodes.Add(ListItem)
        Next
        ValuePicklist.ResumeUpdate()
    End Sub

    Private Sub fillRoleNames()
        ValuePicklist.SuspendUpdate()
        Dim ListItem As CheckListBoxDT_Tree_Item
        Dim iName As String
        ' Roles with an empty Name are excluded by the Select filter.
        For Each usex As DataRow In DTGlobalMetaData.UserRoleMetaData.Tables("UserRole").Select("Name <> ''")
            iName = DbVarAsString(usex.Item("Name"))
            ListItem = New CheckListBoxDT_Tree_Item(CStr(usex.Item("id")), iName)
            ValuePicklist.Nodes.Add(ListItem)
        Next
        ValuePicklist.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Same as fillAliasNames, but shows each user as "LastName, FirstName" and marks inactive
    ''' users with an " [Inactive]" suffix instead of a prefix.
    ''' </summary>
    Private Sub fillLongUserNames(ByVal ParentObject As String)
        ValuePicklist.SuspendUpdate()
        Dim ListItem As CheckListBoxDT_Tree_Item
        Dim iName As String
        For Each usex As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Rows
            If m_ShowInactive Or usex.Item("IsActive") Then
                iName = DbVarAsString(usex.Item("LastName")) & ", " & DbVarAsString(usex.Item("FirstName"))
                If Not usex.Item("IsActive") Then
                    iName &= " [Inactive]"
                End If
                ListItem = New CheckListBoxDT_Tree_Item(CStr(usex.Item("id")), iName)
                ValuePicklist.Nodes.Add(ListItem)
            End If
        Next
        For Each qx As DataRow In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & Replace(ParentObject, "'", "''") & "'")
            ListItem = New CheckListBoxDT_Tree_Item(CStr(qx.Item("id")), CStr("Queue:" & qx.Item("QueueName")))
            ValuePicklist.Nodes.Add(ListItem)
        Next
        ValuePicklist.ResumeUpdate()
    End Sub

    Private Sub fillRecordTypes(ByVal ParentObject As String)
        ValuePicklist.SuspendUpdate()
        Dim ListItem As CheckListBoxDT_Tree_Item
        ' Record types are filtered on the Table column and sorted by name. A final item with an
        ' empty id lets the user match records that have no record type.
        For Each rt As DataRow In DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & Replace(ParentObject, "'", "''") & "'", "name")
            ListItem = New CheckListBoxDT_Tree_Item(CStr(rt.Item("id")), CStr(rt.Item("Name")))
            ValuePicklist.Nodes.Add(ListItem)
        Next
        ListItem = New CheckListBoxDT_Tree_Item("", "**Empty Value**")
        ValuePicklist.Nodes.Add(ListItem)
        ValuePicklist.ResumeUpdate()
    End Sub

    Private Sub fillTrueFalse()
        ' The two-element array holds exactly "True" and "False", loaded as the picklist items.
        Dim fieldList(1) As String
        fieldList(0) = "True"
        fieldList(1) = "False"
        ValuePicklist.LoadItemArray = fieldList
    End Sub

    Private Sub fillPickList(ByVal pickValues As String)
        'list was alphabetized
        ValuePicklist.Nodes.Clear()
        ' DisplayValue is pipe-delimited. The empty-value entry is added after the sorted load,
        ' with its own SortTag and an empty id.
        ValuePicklist.LoadItemArraySortByItem = pickValues.Split("|")
        Dim eList As New CheckListBoxDT_Tree_Item("", "**Empty Value**")
        eList.SortTag = "999999"
        ValuePicklist.Nodes.Add(eList)
    End Sub

    Private Sub ValuePicklist_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim p As Point
        ' Only the right button opens the menu. The menu is rebuilt on each click, so handlers do
        ' not pile up, and the click point is converted to screen coordinates for the input boxes.
        If e.Button = MouseButtons.Right Then
            p.X = e.X
            p.Y = e.Y
            xLocation = ValuePicklist.PointToScreen(p)
            popupMenu.MenuItems.Clear()
            popupMenu.MenuItems.Add("Add Value To List", New EventHandler(AddressOf addValue_Click))
            popupMenu.MenuItems.Add("Filter List", New EventHandler(AddressOf filterList_Click))
            popupMenu.MenuItems.Add("Reset", New EventHandler(AddressOf reset_Click))
            popupMenu.Show(ValuePicklist, p)
        End If
    End Sub

    Protected Sub addValue_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The typed text becomes both the item's value and its label. An empty result, as on
        ' Cancel, adds nothing. Added items are not in originalCLBdata, so a later filter or reset
        ' drops them.
        Dim newValue As String = InputBox("Add value to list", "", "", xLocation.X, xLocation.Y)
        If newValue.Length > 0 Then
            Dim eList As New CheckListBoxDT_Tree_Item(newValue, newValue)
            ValuePicklist.Nodes.Add(eList)
        End If
    End Sub

    ''' <summary>
    ''' Matches each snapshot item's label against the entered text as a case-insensitive regular
    ''' expression. For example, ^z_ keeps only inactive users in an alias list. An invalid pattern
    ''' shows a message and leaves the list unchanged.
    ''' </summary>
    Protected Sub filterList_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim newValue As String
        Dim filterRegEx As Regex
        Dim regExOption As RegexOptions
        regExOption = New RegexOptions
        regExOption = RegexOptions.IgnoreCase
        newValue = InputBox("Filter Value", "", "", xLocation.X, xLocation.Y)
        If newValue.Length > 0 Then
            Try
                filterRegEx = New Regex(newValue, regExOption)
            Catch ex As ArgumentException
                MsgBox("Invalid filter value")
                Exit Sub
            End Try
            ValuePicklist.SuspendUpdate()
            ValuePicklist.Nodes.Clear()
            ' Filters always start from the snapshot, not from the visible list, so a second
            ' filter replaces the first rather than narrowing it.
            For Each lItem As CheckListBoxDT_Tree_Item In originalCLBdata
                If filterRegEx.Match(lItem.Text).Success Then
                    ValuePicklist.Nodes.Add(lItem)
                End If
            Next
            ValuePicklist.ResumeUpdate()
            If ValuePicklist.Nodes.Count.Equals(0) Then
                MsgBox("No matches found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores every snapshot item, undoing any filter and dropping any values added through the
    ''' menu.
    ''' </summary>
    Protected Sub reset_Click(ByVal sender As Object, ByVal e As EventArgs)
        ValuePicklist.Nodes.Clear()
        For Each lItem As CheckListBoxDT_Tree_Item In originalCLBdata
            ValuePicklist.Nodes.Add(lItem)
        Next
    End Sub

#End Region

    Private Sub ValueNumber_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ValueNumber.MouseDoubleClick

    End Sub

    ''' <summary>
    ''' These defaults apply when the control loads; SetValueControl later sets MultiCheck again for
    ''' each picklist.
    ''' </summary>
    Private Sub ValueSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.ValuePicklist.MultiCheck = True
        Me.ValuePicklist.EnableRightClickEvent = True
    End Sub

    Private Sub ValueText_TextChanged(sender As Object, e As EventArgs) Handles ValueText.TextChanged

    End Sub

End Class
