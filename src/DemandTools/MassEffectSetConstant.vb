''' <summary>
''' Dialog that collects one constant value for a single field of an object, choosing its input
''' control from that field's row in the global metadata table. The caller sets ObjectType, Field,
''' UpdateMode, CurrentValue and the display options, then calls ShowValues before showing the form.
''' ShowValues rejects fields that cannot be updated or created, and showValue reveals a text box, a
''' checked list or a date picker and sizes the form. The add button looks up the same metadata row
''' again and converts the control's content by soap type into SetValue, with ReturnStatus marking
''' acceptance once the form closes. A comma-separated filter string set through the filter button
''' narrows every checked-list fill, and ShowValues rebuilds the list afterwards.
''' </summary>
Public Class MassEffectSetConstant
    Inherits System.Windows.Forms.Form
    Private m_ObjectType As String
    Private m_Field As String
    Private m_SetValue As String
    Private m_CurrentValue As String = ""
    Private m_ReturnStatus As Boolean = False
    Private comboPickValues As String = ""
    ''' <summary>
    ''' Nullable so the Load handler moves the form only when NewLocation was actually assigned;
    ''' otherwise the designer or default position is kept.
    ''' </summary>
    Private m_location As System.Drawing.Point?
    ''' <summary>
    ''' Field names that are always treated as user references, checked case-insensitively, both
    ''' when building the list and when reading the chosen value back.
    ''' </summary>
    Private OwnerSubs As String() = {"OwnerID", "CreatedById", "LastModifiedById"}
    ''' <summary>
    ''' Passed to the checked list's MultiCheck; each showValue branch that shows the list sets it
    ''' first, so a value left over from an earlier call does not leak into the next layout.
    ''' </summary>
    Private multiSelect As Boolean = True
    Private m_UpdateMode As Boolean = False
    ''' <summary>
    ''' Set when ShowValues refuses the field as not updateable or not createable, so the caller can
    ''' tell a refused field from a cancelled dialog.
    ''' </summary>
    Private m_NonValidField As Boolean = False
    ''' <summary>
    ''' Marker text handed back as SetValue by the load-date button instead of a real date;
    ''' LoadDateString can replace it.
    ''' </summary>
    Private m_loadDateString As Object = "MassEffect Load Date/Time"
    Public ErrorOnForm As Boolean = False
    Private m_minimumUI As Boolean = False
    Private m_HideLoadDateButton As Boolean = False
    Private m_ShowFilterButton As Boolean = False
    ''' <summary>
    ''' Comma-separated wildcard patterns typed through the filter button; empty means every fill
    ''' routine lists all entries.
    ''' </summary>
    Private m_filterString As String = String.Empty
    ''' <summary>
    ''' When non-null, this collection replaces the metadata pick values both in showValue and when
    ''' the value is read back on save.
    ''' </summary>
    Private m_OverridePicklistValues As Specialized.NameValueCollection = Nothing
    Private m_OverrideMultiSelect As Boolean = False
    Private m_makeFormSizeable As Boolean = False

    Public Overloads Property DontShowAllowInvalidInput As Boolean = False
    Public Overloads Property ForceFormFit As Boolean = False
    Public Overloads Property IgnoreFieldLength As Boolean = False

#Region "Form Properties"

    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme of the style manager is changed.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public Property LoadDateString As String
        Set(ByVal value As String)
            m_loadDateString = value
        End Set
        Get
            Return m_loadDateString
        End Get
    End Property
    Public Property MakeFormSizeable As Boolean
        Set(ByVal value As Boolean)
            m_makeFormSizeable = value
        End Set
        Get
            Return m_makeFormSizeable
        End Get
    End Property
    Public WriteOnly Property OverrideMultiSelect As Boolean
        Set(ByVal value As Boolean)
            m_OverrideMultiSelect = value
        End Set
    End Property
    Public WriteOnly Property OverridePicklistValues As Specialized.NameValueCollection
        Set(ByVal value As Specialized.NameValueCollection)
            m_OverridePicklistValues = value
        End Set
    End Property
    Public Property MinimumUI As Boolean
        Set(ByVal value As Boolean)
            m_minimumUI = value
            ' Minimum UI removes the border entirely; showValue also trims 35 pixels from each
            ' layout height to make up for it.
            If m_minimumUI Then
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Else
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            End If
        End Set
        Get
            Return m_minimumUI
        End Get
    End Property
    Public Property HideLoadDateButton As Boolean
        Set(ByVal value As Boolean)
            m_HideLoadDateButton = value
        End Set
        Get
            Return m_HideLoadDateButton
        End Get
    End Property
    Public Property ShowFilterButton As Boolean
        Set(ByVal value As Boolean)
            m_ShowFilterButton = value
        End Set
        Get
            Return m_ShowFilterButton
        End Get
    End Property
    Public WriteOnly Property FormText() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    Public WriteOnly Property ButtonText() As String
        Set(ByVal value As String)
            Me.UiButtonAddConstant.Text = value
        End Set
    End Property
    Public ReadOnly Property NonValidField() As Boolean
        Get
            Return m_NonValidField
        End Get
    End Property
    Public WriteOnly Property ObjectType() As String
        Set(ByVal value As String)
            m_ObjectType = value
        End Set
    End Property
    Public Property UpdateMode() As Boolean
        Get
            Return m_UpdateMode
        End Get
        Set(ByVal value As Boolean)
            m_UpdateMode = value
        End Set
    End Property
    Public Property Field() As String
        Get
            Return m_Field
        End Get
        Set(ByVal value As String)
            m_Field = value
        End Set
    End Property
    Public WriteOnly Property NewLocation() As System.Drawing.Point
        Set(ByVal value As System.Drawing.Point)
            m_location = value
        End Set
    End Property
    Public ReadOnly Property SetValue() As String
        Get
            Return m_SetValue
        End Get
    End Property
    Public Property CurrentValue() As String
        Get
            Return m_CurrentValue
        End Get
        Set(ByVal value As String)
            m_CurrentValue = value
        End Set
    End Property
    Public Property ReturnStatus() As Boolean
        Get
            Return m_ReturnStatus
        End Get
        Set(ByVal value As Boolean)
            m_ReturnStatus = value
        End Set
    End Property

#End Region

#Region "Form Functions"
    Public Sub ShowValues()
        ' Hiding all three inputs first matters because the filter button reruns ShowValues, and
        ' only the branch for the current field type should leave a control visible.
        Me.TbValue.Visible = False
        Me.checkListBoxDT_Value.Visible = False
        Me.DtValue.Visible = False
        Try
            Dim drow As DataRow()
            ' A field with no matching metadata row makes drow(0) throw, which ends in the catch
            ' below rather than in an unhandled error.
            drow = DTGlobalMetaData.MetaDataTable(m_ObjectType).Select("field = '" & m_Field & "'")
            If m_UpdateMode Then
                ' Update mode checks the updateable flag and create mode the createable flag; a
                ' stored "false" in either case stops here with ReturnStatus false.
                If util.DbVarAsString(drow(0).Item("updateable")).ToLower.Equals("false") Then
                    MsgBox("Field can not be updated", MsgBoxStyle.Information)
                    m_ReturnStatus = False
                    m_NonValidField = True
                    Return
                End If
            Else
                If util.DbVarAsString(drow(0).Item("createable")).ToLower.Equals("false") Then
                    MsgBox("Field can not be created", MsgBoxStyle.Information)
                    m_ReturnStatus = False
                    m_NonValidField = True
                    Return
                End If
            End If
            Dim fieldType As String = drow(0).Item("type")
            Dim soapType As Integer = drow(0).Item("soapType")
            Dim displayType As String = drow(0).Item("displayValue")
            Dim stringLength As Integer = drow(0).Item("length")
            ' The metadata "displayValue" column is passed as the pick-value string and the "type"
            ' column as the display type that showValue switches on.
            showValue(m_Field, displayType, soapType, fieldType)
        Catch ex As Exception
            ' Any failure while reading metadata or laying out controls lands here and sets
            ' ErrorOnForm.
            MsgBox("You can not use a constant for this object.  If this is a reference object (i.e. Alias) try setting the constant to the Id object", MsgBoxStyle.Information, "Can not use as constant")
            ErrorOnForm = True
        End Try
    End Sub
    Private Sub showValue(ByVal fieldName As String, ByVal pickValues As String, ByVal soapType As Integer, ByVal displayType As String)
        Dim singleHeight As Integer = 90
        Dim comboHeight As Integer = 180
        Dim textAreaHeight As Integer = 190
        Dim checkBoxHeight As Integer = 105
        ' With MinimumUI each height drops by 35, for example the list layout goes from 180 to 145
        ' and the single-line layout from 90 to 55.
        If Me.MinimumUI Then
            singleHeight = singleHeight - 35
            comboHeight = comboHeight - 35
            textAreaHeight = textAreaHeight - 35
            checkBoxHeight = checkBoxHeight - 35
        End If
        Me.Height = singleHeight
        Me.TbValue.Multiline = False
        ' Kept for the right-click menu on the text box, which offers these pipe-separated values
        ' as quick choices.
        comboPickValues = pickValues
        ' An override collection skips the soap-type logic entirely and always shows the checked
        ' list at a fixed height of 165, unaffected by MinimumUI.
        If Not IsNothing(m_OverridePicklistValues) Then
            Me.checkListBoxDT_Value.Visible = True
            multiSelect = m_OverrideMultiSelect
            Me.checkListBoxDT_Value.MultiCheck = multiSelect
            Me.UiButtonFilterData.Visible = ShowFilterButton
            fillPickList(m_OverridePicklistValues)
            Me.Height = 165
        Else
            Select Case soapType
                ' A Case range matching every soapType enum value from xsddouble through xsdstring
                ' inclusive.
                Case salesforce.Sforce.soapType.xsddouble To salesforce.Sforce.soapType.xsdstring 'Double, Integer, String
                    ' A non-empty pick string means the field has fixed values; "combobox" still
                    ' uses free text (with the right-click menu), "multipicklist" allows several
                    ' checks and anything else allows one.
                    If pickValues.Length > 0 Then
                        Select Case displayType.ToLower
                            Case "combobox"
                                TbValue.Text = CurrentValue
                                TbValue.Visible = True
                            Case "multipicklist"
                                multiSelect = True
                                Me.checkListBoxDT_Value.Visible = True
                                Me.checkListBoxDT_Value.MultiCheck = multiSelect
                                Me.UiButtonFilterData.Visible = ShowFilterButton
                                fillPickList(pickValues)
                                Me.Height = comboHeight
                            Case Else
                                multiSelect = False
                                Me.checkListBoxDT_Value.Visible = True
                                Me.checkListBoxDT_Value.MultiCheck = multiSelect
                                Me.UiButtonFilterData.Visible = ShowFilterButton
                                fillPickList(pickValues)
                                Me.Height = comboHeight
                        End Select
                    Else
                        If displayType.ToLower.Equals("textarea") Then
                            Me.Height = textAreaHeight
                            Me.TbValue.Multiline = True
                            ' Stored values use bare line feeds; converting to CR LF makes the
                            ' multiline text box show the breaks, and the save path turns them
                            ' back into LF.
                            TbValue.Text = CurrentValue.Replace(vbLf, vbCrLf)
                            TbValue.Visible = True
                        Else
                            TbValue.Text = CurrentValue
                            TbValue.Visible = True
                        End If
                    End If
                Case salesforce.Sforce.soapType.tnsID
                    ' Owner-type fields and any field whose metadata reference is "user" get a
                    ' list of active users plus the object's queues instead of a typed Id.
                    If util.InListArray(fieldName, OwnerSubs, False) Or util.DbVarAsString(util.getMetaFieldValue(DTGlobalMetaData.MetaDataTable(m_ObjectType), fieldName, "reference")).ToLower.Equals("user") Then
                        Me.checkListBoxDT_Value.Visible = True
                        multiSelect = False
                        Me.checkListBoxDT_Value.MultiCheck = multiSelect
                        Me.UiButtonFilterData.Visible = ShowFilterButton
                        fillLongUserNames()
                        Me.Height = comboHeight
                    Else
                        ' Record type Ids are picked from the object's record types by name; any
                        ' other Id field is typed by hand.
                        If fieldName.ToLower.Equals("recordtypeid") Then
                            Me.checkListBoxDT_Value.Visible = True
                            multiSelect = False
                            Me.checkListBoxDT_Value.MultiCheck = multiSelect
                            Me.UiButtonFilterData.Visible = ShowFilterButton
                            fillRecordTypes()
                            Me.Height = comboHeight
                        Else
                            TbValue.Text = CurrentValue
                            TbValue.Visible = True
                        End If
                    End If
                Case salesforce.Sforce.soapType.xsdboolean
                    Me.checkListBoxDT_Value.Visible = True
                    multiSelect = False
                    Me.checkListBoxDT_Value.MultiCheck = multiSelect
                    fillTrueFalse()
                    Me.Height = checkBoxHeight
                Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime
                    ' The load-date button appears for both date and date-time fields unless
                    ' HideLoadDateButton is set.
                    If Not m_HideLoadDateButton Then
                        Me.UiButtonLoadDate.Visible = True
                    End If
                    If displayType.ToLower.Equals("date") Then
                        Me.DtValue.Format = DateTimePickerFormat.Long
                        Me.DtValue.Visible = True
                    Else
                        Me.DtValue.Format = DateTimePickerFormat.Custom
                        ' Date-time fields show time as well; the save path converts this value to
                        ' UTC.
                        Me.DtValue.CustomFormat = "MMM dd yyyy  hh:mm tt"
                        Me.DtValue.Visible = True
                    End If
            End Select
        End If
        ' Applied last so it overrides the border style chosen by MinimumUI.
        If MakeFormSizeable Then Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
    End Sub
    ''' <summary>
    ''' Builds the list from an override collection: each key becomes the label and its first value
    ''' the item value, so extra values under the same key are ignored.
    ''' </summary>
    Private Sub fillPickList(ByVal pvData As Specialized.NameValueCollection)
        Dim pickLabel As String = String.Empty
        Dim pickValue As String = String.Empty
        Me.checkListBoxDT_Value.Nodes.Clear()
        Dim lvitem As CheckListBoxDT_Tree_Item
        If m_filterString.Length > 0 Then
            Dim filters() As String = m_filterString.Split(",")
            For Each pickLabel In pvData.AllKeys
                pickValue = pvData.GetValues(pickLabel)(0)
                ' An entry is kept only when util.inListWildCards matches its value against one of
                ' the comma-split filter patterns.
                If util.inListWildCards(filters, pickValue) Then
                    lvitem = New CheckListBoxDT_Tree_Item(pickLabel, pickValue)
                    Me.checkListBoxDT_Value.Nodes.Add(lvitem)
                End If
            Next
        Else
            For Each pickLabel In pvData.AllKeys
                pickValue = pvData.GetValues(pickLabel)(0)
                lvitem = New CheckListBoxDT_Tree_Item(pickLabel, pickValue)
                Me.checkListBoxDT_Value.Nodes.Add(lvitem)
            Next
        End If

        ' Every pick list ends with this entry so the user can choose a blank constant.
        lvitem = New CheckListBoxDT_Tree_Item("", "**Empty Value**")
        Me.checkListBoxDT_Value.Nodes.Add(lvitem)
    End Sub
    ''' <summary>
    ''' Splits the pipe-separated metadata string, for example "A|B|C" gives three items, each using
    ''' the same text as label and value.
    ''' </summary>
    Private Sub fillPickList(ByVal pickValues As String)
        Dim pickList() As String = Split(pickValues, "|")
        Dim pickValue As String
        Me.checkListBoxDT_Value.Nodes.Clear()
        Dim lvitem As CheckListBoxDT_Tree_Item
        If m_filterString.Length > 0 Then
            Dim filters() As String = m_filterString.Split(",")
            For Each pickValue In pickList
                If util.inListWildCards(filters, pickValue) Then
                    lvitem = New CheckListBoxDT_Tree_Item(pickValue, pickValue)
                    Me.checkListBoxDT_Value.Nodes.Add(lvitem)
                End If
            Next
        Else
            For Each pickValue In pickList
                lvitem = New CheckListBoxDT_Tree_Item(pickValue, pickValue)
                Me.checkListBoxDT_Value.Nodes.Add(lvitem)
            Next
        End If

        lvitem = New CheckListBoxDT_Tree_Item("", "**Empty Value**")
        Me.checkListBoxDT_Value.Nodes.Add(lvitem)
    End Sub
    Private Sub fillRecordTypes()
        Dim pickList As DataRow
        Me.checkListBoxDT_Value.Nodes.Clear()
        Dim lvitem As CheckListBoxDT_Tree_Item
        If m_filterString.Length > 0 Then
            Dim filters() As String = m_filterString.Split(",")
            ' Only record types whose Table column equals the current object are listed; the item
            ' carries the Id and shows the Name, which is also what the filter tests.
            For Each pickList In DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & m_ObjectType & "'")
                If util.inListWildCards(filters, pickList.Item("Name")) Then
                    lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), pickList.Item("Name"))
                    Me.checkListBoxDT_Value.Nodes.Add(lvitem)
                End If
            Next
        Else
            For Each pickList In DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("Table = '" & m_ObjectType & "'")
                lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), pickList.Item("Name"))
                Me.checkListBoxDT_Value.Nodes.Add(lvitem)
            Next
        End If

        lvitem = New CheckListBoxDT_Tree_Item("", "**Empty Value**")
        Me.checkListBoxDT_Value.Nodes.Add(lvitem)
    End Sub
    Private Sub fillLongUserNames()
        Dim pickList As DataRow
        Dim lvitem As CheckListBoxDT_Tree_Item
        Dim userName As String
        Me.checkListBoxDT_Value.Nodes.Clear()
        If m_filterString.Length > 0 Then
            Dim filters() As String = m_filterString.Split(",")
            ' Select("IsActive") keeps only rows whose IsActive column is true; each user shows as
            ' "LastName, FirstName" and is pre-checked when its Id equals CurrentValue.
            For Each pickList In DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive")
                userName = util.DbVarAsString(pickList.Item("LastName")) & ", " & util.DbVarAsString(pickList.Item("FirstName"))
                If util.inListWildCards(filters, userName) Then
                    lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), userName, m_CurrentValue.Equals(pickList.Item("id")))
                    Me.checkListBoxDT_Value.Nodes.Add(lvitem)
                End If
            Next
            ' Queues for the current object follow the users, labelled with a "Queue:" prefix so
            ' the filter can match them separately; unlike the other fill routines no empty-value
            ' entry is appended.
            For Each pickList In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & m_ObjectType & "'")
                userName = "Queue:" & pickList.Item("QueueName")
                If util.inListWildCards(filters, userName) Then
                    lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), userName, m_CurrentValue.Equals(pickList.Item("id")))
                    Me.checkListBoxDT_Value.Nodes.Add(lvitem)
                End If
            Next
        Else
            For Each pickList In DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive")
                userName = util.DbVarAsString(pickList.Item("LastName")) & ", " & util.DbVarAsString(pickList.Item("FirstName"))
                lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), userName, m_CurrentValue.Equals(pickList.Item("id")))
                Me.checkListBoxDT_Value.Nodes.Add(lvitem)
            Next
            For Each pickList In DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & m_ObjectType & "'")
                userName = "Queue:" & pickList.Item("QueueName")
                lvitem = New CheckListBoxDT_Tree_Item(pickList.Item("Id"), userName, m_CurrentValue.Equals(pickList.Item("id")))
                Me.checkListBoxDT_Value.Nodes.Add(lvitem)
            Next
        End If
    End Sub
    Private Sub fillTrueFalse()
        Dim myArray() As String = {"True", "False"}
        Me.checkListBoxDT_Value.LoadItemArray = myArray
    End Sub

#End Region

#Region "Form Button Clicks"

    Private Sub ButtonNow_Click(sender As Object, e As EventArgs) Handles UiButtonLoadDate.Click
        ' Returns the marker text rather than a date and closes as accepted.
        m_SetValue = m_loadDateString
        ReturnStatus = True
        Me.Close()
    End Sub
    Private Sub ButtonAddConstant_Click(sender As Object, e As EventArgs) Handles UiButtonAddConstant.Click
        Try
            Dim drow() As DataRow
            ' The metadata row is fetched again because ShowValues keeps no reference to it; a
            ' missing row throws into the catch below.
            drow = DTGlobalMetaData.MetaDataTable(m_ObjectType).Select("field = '" & m_Field & "'")
            Dim stringLength As Integer = drow(0).Item("length")

            If Not IsNothing(m_OverridePicklistValues) Then
                m_SetValue = makePickOr(Me.checkListBoxDT_Value)
            Else
                Select Case CType(drow(0).Item("soapType"), salesforce.Sforce.soapType)
                    Case salesforce.Sforce.soapType.xsdstring
                        ' Plain string fields take the text box; picklist and multipicklist
                        ' display types take the checked values instead.
                        If Not util.inList(util.DbVarAsString(drow(0).Item("displayType")), "picklist,multipicklist") Then
                            If IgnoreFieldLength Then
                                m_SetValue = Me.TbValue.Text
                            Else
                                ' Truncates to the metadata length unless IgnoreFieldLength is
                                ' set, for example "Hello World" with length 5 becomes "Hello".
                                m_SetValue = Me.TbValue.Text.Substring(0, Math.Min(Me.TbValue.Text.Length, stringLength))
                            End If
                            ' Reverses the CR LF conversion done for text areas so the stored
                            ' value uses bare line feeds.
                            m_SetValue = m_SetValue.Replace(vbCrLf, vbLf)
                        Else
                            m_SetValue = makePickOr(Me.checkListBoxDT_Value)
                        End If
                    Case salesforce.Sforce.soapType.xsddouble
                        m_SetValue = makeDouble(Me.TbValue.Text)
                    Case salesforce.Sforce.soapType.xsdint
                        m_SetValue = makeInteger(Me.TbValue.Text)
                    Case salesforce.Sforce.soapType.xsdboolean
                        m_SetValue = makePickOr(Me.checkListBoxDT_Value)
                    Case salesforce.Sforce.soapType.xsddateTime, salesforce.Sforce.soapType.xsddate
                        If CStr(drow(0).Item("displayType")).ToLower.Equals("date") Then
                            ' Date fields keep the local calendar date; date-time fields are
                            ' converted to UTC first, so 10:00 local at UTC+2 is written as
                            ' "T08:00:00Z".
                            m_SetValue = Me.DtValue.Value.ToString("yyyy-MM-dd")
                        Else
                            m_SetValue = Me.DtValue.Value.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                        End If
                    Case salesforce.Sforce.soapType.tnsID
                        If util.InListArray(Me.m_Field, OwnerSubs, False) Or util.DbVarAsString(util.getMetaFieldValue(DTGlobalMetaData.MetaDataTable(m_ObjectType), m_Field, "reference")).ToLower.Equals("user") Then
                            m_SetValue = makePickOr(Me.checkListBoxDT_Value)
                        Else
                            If m_Field.ToLower.Equals("recordtypeid") Then
                                m_SetValue = makePickOr(Me.checkListBoxDT_Value)
                            Else
                                ' Free-typed Id values are always cut to the metadata length,
                                ' whatever IgnoreFieldLength says.
                                m_SetValue = Me.TbValue.Text.Substring(0, Math.Min(Me.TbValue.Text.Length, stringLength))
                            End If
                        End If
                End Select
            End If
            Me.ReturnStatus = True
            ' An empty result while the text box holds text means the conversion helpers rejected
            ' the input and returned "".
            If m_SetValue.Length = 0 And TbValue.Text.Length > 0 Then
                ' With DontShowAllowInvalidInput the bad input is reported and the result
                ' rejected; otherwise the user may answer Yes to accept the empty constant.
                If DontShowAllowInvalidInput Then
                    MsgBox("The fieldtype [" & drow(0).Item("displayType") & "] does not support the value typed [" & Me.TbValue.Text & "]", MsgBoxStyle.Information, "Conversion error")
                    Me.ReturnStatus = False
                Else
                    If Not MsgBox("The fieldtype [" & drow(0).Item("displayType") & "] does not support the value typed [" & Me.TbValue.Text & "]" & vbCrLf & vbCrLf & "Continue with constant value = " & m_SetValue, MsgBoxStyle.YesNo, "Conversion warning") = MsgBoxResult.Yes Then
                        Me.ReturnStatus = False
                    End If
                End If
            End If
            Me.Close()
        Catch ex As Exception
            Me.ReturnStatus = False
            MsgBox("The constant value could not be set: " & ex.Message, MsgBoxStyle.Information, "Can not use as constant")
        End Try
    End Sub
    Private Function makeDouble(ByVal inText As String) As String
        ' An invariant en-us culture is created on first use so the decimal separator in the
        ' output is always a period.
        If IsNothing(DTCulture) Then DTCulture = New System.Globalization.CultureInfo("en-us")
        Try
            ' The custom format drops trailing zeros and uses no integer placeholder, so 2.5 gives
            ' "2.5" while 12 gives "12", which the next step turns into "12.0".
            Dim tmpValue As String = util.Convert2Double(inText).ToString(".###############", DTCulture)
            If tmpValue.IndexOf(".") < 0 Then
                tmpValue = tmpValue & ".0"
            End If
            Return tmpValue
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Private Function makeInteger(ByVal inText As String) As String
        Try
            ' CInt rounds half to even, so "2.5" gives "2" and "3.5" gives "4"; text that cannot
            ' convert throws and yields "".
            Return CInt(inText).ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Joins the tags of all checked items with semicolons, for example checks on A and B build
    ''' "A;B;", and the trim leaves "A;B"; with nothing checked the result is empty.
    ''' </summary>
    Private Function makePickOr(ByRef clBox As CheckListBoxDT_Tree) As String
        Dim valString As String = ""
        If checkListBoxDT_Value.ItemsChecked Then
            For Each lvitem As String In checkListBoxDT_Value.CheckedItemTagArray
                valString = valString & lvitem & ";"
            Next
        End If
        Return valString.Trim(";")
    End Function
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click
        Me.ReturnStatus = False
        Me.Close()
    End Sub

#End Region

#Region "Form Control Click Events"

    Private Sub TbValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbValue.KeyUp
        ' In a multiline text area Enter must insert a newline, so only single-line mode submits
        ' on Enter.
        If Me.TbValue.Multiline Then Return
        If e.KeyCode = Keys.Enter Then
            ' Calls the add handler directly, so Enter goes through the same conversion,
            ' validation and close as the button.
            ButtonAddConstant_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub ClbValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub TbValue_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TbValue.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim menuLocation As New System.Drawing.Point
            menuLocation.X = e.X
            menuLocation.Y = e.Y
            ' The menu is rebuilt from the stored pick values on every right click, one item per
            ' pipe-separated value, and opens at the click point.
            If comboPickValues.Length > 1 Then
                Me.ComboMenu.MenuItems.Clear()
                Dim sortedLIst() As String = comboPickValues.Split("|")
                Dim aValue As String
                For Each aValue In sortedLIst
                    Me.ComboMenu.MenuItems.Add(aValue, AddressOf Me.menuClick_Click)
                Next
                Me.ComboMenu.Show(Me.TbValue, menuLocation)
            End If
        End If
    End Sub
    Protected Sub menuClick_Click(sender As System.Object, e As System.EventArgs)
        Dim mComboItem As MenuItem = CType(sender, MenuItem)
        ' Choosing a menu entry only fills the text box; the user still has to confirm with the
        ' add button or Enter.
        Me.TbValue.Text = mComboItem.Text
    End Sub

#End Region

#Region "Form Events"

    Private Sub MassEffectSetConstant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If m_location.HasValue Then
            Me.Location = m_location.Value
        End If
    End Sub

    Private Sub UiButtonFilterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonFilterData.Click
        ' VB InputBox returns an empty string on cancel, which clears the filter; ShowValues then
        ' rebuilds the list with the new filter applied.
        m_filterString = InputBox("Filter string: ", "Select Filter String", m_filterString)
        ShowValues()
    End Sub

    Private Sub UiGroupBox1_Click(sender As Object, e As EventArgs) Handles UiGroupBox1.Click
        ' Each click on the group box shrinks the form by one pixel.
        Me.Height = Me.Height - 1
    End Sub

    Private Sub MassEffectSetConstant_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If ForceFormFit Then
            ' Only horizontal placement is corrected: a negative X is moved to 0, and a right edge
            ' past the tools control is pulled back, for example with bounds X 0 and width 1000, a
            ' 300-wide form at X 900 moves to X 700.
            If Not StartupGlobals.DTGlobalPrims.ToolsControl.Bounds.Contains(Me.Bounds) Then
                If Me.Bounds.X < 0 Then
                    Me.Location = New Drawing.Point(0, Me.Location.Y)
                End If
                If (Me.Bounds.X + Me.Bounds.Width) > (StartupGlobals.DTGlobalPrims.ToolsControl.Bounds.X + StartupGlobals.DTGlobalPrims.ToolsControl.Bounds.Width) Then
                    Me.Location = New Drawing.Point((StartupGlobals.DTGlobalPrims.ToolsControl.Bounds.X + StartupGlobals.DTGlobalPrims.ToolsControl.Bounds.Width) - Me.Bounds.Width, Me.Location.Y)
                End If
            End If
        End If
    End Sub

#End Region

End Class
