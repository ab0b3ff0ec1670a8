' Sets up the ownership-reassignment control for a chosen object, and saves and restores its
' settings as scenario files. Choosing an object, or loading a scenario, first resets the control.
' fillControl then loads metadata, builds a one-table DataSet of child relationships that carry an
' owner field, binds it to the ownership grid, and rebuilds the match tabs with a final match tab
' last. Match tabs added later go in front of that final tab, and getCurrentScenario relies on
' this by treating every tab except the last as a match step. Loading a data file refills the ID
' and owner-field combos, and choosing an owner column checks its values before the final step may
' take owners from it.
Imports System.IO
Imports Janus.Windows.GridEX
Imports Janus.Windows.UI.Tab


Partial Public Class ReassignOwnerCtl
    Inherits UserControl


#Region " Functions "

#Region " Setup Control "
    ''' <summary>
    ''' Rebuilds the whole control for the object named in UiComboBoxRoObject. The order matters:
    ''' metadata is read first, then the ownership DataSet is created with a table named after
    ''' m_RoObject, then rows are added to it, and only then is the grid bound to that table.
    ''' </summary>
    Private Sub fillControl()

        Dim m_objectName As String

        m_RoObject = UiComboBoxRoObject.Text
        m_objectName = m_RoObject

        MetaDataTable = DTGlobalMetaData.MetaDataTable(RoObject)
        DescribeObjectResults = DTGlobalMetaData(RoObject)

        Dim m_updateable As Boolean = DescribeObjectResults.updateable



        ChildObjectDataTable = DTGlobalMetaData.ChildTable(m_RoObject, DescribeObjectResults)

        ' The DataSet must exist before InitializeOwnershipData adds rows to its object-named
        ' table, and before setupOwnershipGrid binds to that table.
        ReassignOwnerDataSet = setupOwnershipDataSet()

        InitializeOwnershipData(ChildObjectDataTable)



        ' These inputs were disabled by resetControl and are only usable once an object has been
        ' set up here.
        UiGroupBoxIDFields.Enabled = True
        DataFileLoader20081.Enabled = True
        UiGroupBoxUseAllConditions.Enabled = True
        FieldSelectionRO.FieldObject = UiComboBoxRoObject.Text
        FieldSelectionRO.SetupControl()

        WhereCond31.wc_Object = m_RoObject
        WhereCond31.SetupWhere()

        setupOwnershipGrid()

        ' After clearing, the final match tab is the only page, so it stays last; AddGroup and
        ' loadScenario insert match tabs in front of it.
        UiTabMatch.TabPages.Clear()

        Dim resultsTab As New UITabPage
        resultsTab.Key = "Final"

        newFinalMatch = New RO_Final

        newFinalMatch.ROObject = RoObject

        newFinalMatch.Dock = DockStyle.Fill
        DTGlobalPrims.VisualStyleInformationDT.setVisualStyleManager(newFinalMatch)

        resultsTab.Controls.Add(newFinalMatch)

        resultsTab.Text = "Final Use Match"
        resultsTab.StateStyles.SelectedFormatStyle.BackColor = Color.Gold

        UiTabMatch.TabPages.Insert(0, resultsTab)
        UiTabMatch.SelectedTab = resultsTab

    End Sub

    ''' <summary>
    ''' Rejects the choice and leaves the current setup untouched when no object is chosen, the
    ''' placeholder is shown, the object is not updateable, or its metadata has no OwnerId field.
    ''' Only a fully valid object triggers the reset and rebuild.
    ''' </summary>
    Private Sub UiButtonUseObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonUseObject.Click

        ' The text is lowercased, so the "Select Object" placeholder set by clearScenario matches
        ' the second case.
        Select Case UiComboBoxRoObject.Text.ToLower
            Case Is = ""
                MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools")
                Exit Sub
            Case Is = "select object"
                MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools")
                Exit Sub
        End Select

        If Not DTGlobalMetaData.IsUpdateable(UiComboBoxRoObject.Text) Then
            MsgBox("This object can not be updated", MsgBoxStyle.Information, "Update Object")
            Exit Sub
        End If

        Dim ownerFields() As DataRow = DTGlobalMetaData.MetaDataTable(UiComboBoxRoObject.Text).Select("Field = 'OwnerId'")

        If ownerFields.Length = 0 Then
            MsgBox("This object does not contain an Owner", MsgBoxStyle.Information, "No Ownership")
            Exit Sub
        End If

        ' Resetting the count makes the next match added through UiButtonAddMatch number 1.
        resetControl()
        CurrentMatchTabCount = 0

        fillControl()

        RadioButtonLeadUseAll.Checked = True
    End Sub

#End Region


#Region " Setup Ownership Lead and Dataset "

    ''' <summary>
    ''' Builds the grid's root table by hand, with DataMember and Key equal to the object name so
    ''' that they line up with the DataSet table made by setupOwnershipDataSet. Only Use and
    ''' ParentOwner are editable, and rows cannot be added or deleted.
    ''' </summary>
    Private Sub setupOwnershipGrid()


        GridEXReassignOwners.Layouts.Clear()
        GridEXReassignOwners.Tables.Clear()

        Dim ownTbl As New GridEXTable
        Dim ownCol As GridEXColumn

        ownTbl.DataMember = m_RoObject
        ownTbl.Key = m_RoObject



        ownCol = ownTbl.Columns.Add("Label")
        ownCol.DataMember = "Label"
        ownCol.Caption = "Label"
        ownCol.ActAsSelector = False
        ownCol.EditType = EditType.NoEdit
        ownCol.AllowSort = False

        ownCol = ownTbl.Columns.Add("Use")
        ownCol.DataMember = "Use"
        ownCol.Caption = "Use"
        ownCol.ColumnType = ColumnType.CheckBox
        ownCol.EditType = EditType.CheckBox
        ownCol.Width = 36
        ownCol.ActAsSelector = False
        ownCol.AllowSize = False
        ownCol.AllowSort = False

        ownCol = ownTbl.Columns.Add("ParentOwner")
        ownCol.DataMember = "ParentOwner"
        ownCol.Caption = "Match Parent OwnerShip"
        ownCol.ColumnType = ColumnType.Text
        ownCol.EditType = EditType.DropDownList
        ownCol.HasValueList = True
        ' ParentOwner stores 0 or 1; new rows default to 0, which displays as "Match Parent
        ' Owner".
        ownCol.ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem(0, "Match Parent Owner"))
        ownCol.ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem(1, "All Records"))
        ownCol.Width = 120
        ownCol.AllowSize = False
        ownCol.Visible = True
        ownCol.AllowSort = False

        ' Show is hidden and used only as a filter, so a row with Show set to False stays in the
        ' DataSet but is not displayed.
        ownCol = ownTbl.Columns.Add("Show")
        ownCol.DataMember = "Show"
        ownCol.Visible = False
        ownCol.ColumnType = ColumnType.CheckBox
        Dim ownItemFilterCondition As New GridEXFilterCondition(ownCol, ConditionOperator.Equal, True)
        ownTbl.FilterCondition = ownItemFilterCondition

        GridEXReassignOwners.RootTable = ownTbl

        Dim ownLayout As GridEXLayout = GridEXReassignOwners.GetLayout()
        ownLayout.Key = m_RoObject

        GridEXReassignOwners.Layouts.Add(ownLayout)
        GridEXReassignOwners.CurrentLayout = ownLayout

        GridEXReassignOwners.GroupByBoxVisible = False
        GridEXReassignOwners.ColumnAutoResize = True

        GridEXReassignOwners.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXReassignOwners.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False


        ' Binds straight to the object's table with an empty data member, which matches the root
        ' table set up above.
        GridEXReassignOwners.SetDataBinding(ReassignOwnerDataSet.Tables(m_RoObject), "")

        GridEXReassignOwners.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003

    End Sub


    ''' <summary>
    ''' Adds one grid row per child relationship that is updateable and carries an owner field. Rows
    ''' are sorted by childSObject, and a row is skipped only when its object-and-field pair equals
    ''' the pair of the row just before it. For example, (Case, AccountId), (Case, AccountId),
    ''' (Contact, AccountId) adds rows for the first Case entry and the Contact entry only.
    ''' </summary>
    Private Sub InitializeOwnershipData(ByRef childTable As DataTable)
        Dim lastObjectName As String = "ZZZZZZZZZZZZZZZ"
        Dim parTable As String

        Dim childRelationships() As DataRow
        Dim foundConfig As Boolean
        Dim configRows() As DataRow
        Dim newOwnershipRow As DataRow
        Dim foundName As String

        childRelationships = childTable.Select("Updateable AND ContainsOwnerID", "childSObject")
        For Each m_row As DataRow In childRelationships
            parTable = m_row.Item("childSObject")
            foundName = m_row.Item("field")
            If Not (parTable + " - " + foundName).Equals(lastObjectName) Then
                foundConfig = False
                ' Each saved ReassignOwner configuration row for this child table yields its own
                ' grid row, carrying that configuration's SOQL, Field, SoapType and Display.
                configRows = DTGlobalPrims.SavedGlobals.Tables("ReassignOwner").Select("Table = '" & parTable & "'")
                For Each m_configRow As DataRow In configRows
                    foundConfig = True
                    newOwnershipRow = ReassignOwnerDataSet.Tables(m_RoObject).NewRow
                    newOwnershipRow("Object") = parTable
                    newOwnershipRow("Label") = getRelationshipDisplayName(m_configRow("Display"), foundName)

                    newOwnershipRow("SOQL") = m_configRow("SOQL_RO")
                    newOwnershipRow("Use") = False
                    newOwnershipRow("ParentOwner") = 0
                    newOwnershipRow("Show") = True
                    newOwnershipRow("Field") = m_configRow("Field")
                    newOwnershipRow("ReferenceField") = foundName
                    newOwnershipRow("SoapType") = m_configRow("SoapType")
                    newOwnershipRow("Display") = m_configRow("Display")

                    ' Use is pre-checked only when the configuration defaults to 1 and its
                    ' ParentField contains the reference field, ignoring case. For example,
                    ' ParentField "AccountId" with reference field "accountid" is checked. Because
                    ' And does not short-circuit, both sides are always evaluated.
                    If DbVarAsInteger(m_configRow("RO_Default")) = 1 And DbVarAsString(m_configRow("ParentField")).ToLower.Contains(foundName.ToLower) Then
                        newOwnershipRow("Use") = True
                    End If

                    ReassignOwnerDataSet.Tables(m_RoObject).Rows.Add(newOwnershipRow)

                Next

                ' With no configuration, a plain row is added that has no SOQL, Field or SoapType,
                ' and the child object name is used as Display.
                If foundConfig = False Then
                    newOwnershipRow = ReassignOwnerDataSet.Tables(m_RoObject).NewRow
                    newOwnershipRow("Object") = parTable
                    newOwnershipRow("Label") = getRelationshipDisplayName(parTable, foundName)

                    newOwnershipRow("SOQL") = Nothing
                    newOwnershipRow("ReferenceField") = foundName
                    newOwnershipRow("Use") = False
                    newOwnershipRow("ParentOwner") = 0
                    newOwnershipRow("Show") = True
                    newOwnershipRow("Display") = m_row.Item("childSObject")

                    ReassignOwnerDataSet.Tables(m_RoObject).Rows.Add(newOwnershipRow)

                End If

            End If

            lastObjectName = parTable + " - " + foundName

        Next

        ' Marks every row added above as unchanged, so the freshly built table starts with no
        ' pending changes.
        ReassignOwnerDataSet.AcceptChanges()


    End Sub

    ''' <summary>
    ''' Cuts the field name at its first "__" when that marker comes after the first character. For
    ''' example, ("Invoice", "Account__c") gives "Invoice - Account", and ("Case", "AccountId")
    ''' gives "Case - AccountId". A field starting with "__" is kept whole, because IndexOf returns
    ''' 0.
    ''' </summary>
    Private Function getRelationshipDisplayName(ByVal curObj As String, ByVal curField As String) As String

        If curField.IndexOf("__") > 0 Then
            Return curObj + " - " + curField.Substring(0, curField.IndexOf("__"))
        Else
            Return curObj + " - " + curField
        End If

    End Function

    ''' <summary>
    ''' Creates a DataSet with one table named after m_RoObject, so m_RoObject must already be set.
    ''' ParentOwner defaults to 0 and Show to True for rows that do not set them.
    ''' </summary>
    Private Function setupOwnershipDataSet() As DataSet
        Dim retDataSet As New DataSet
        Dim curTable As DataTable

        curTable = retDataSet.Tables.Add(m_RoObject)
        curTable.Columns.Add("Object", GetType(String))
        curTable.Columns.Add("Label", GetType(String))
        curTable.Columns.Add("Use", GetType(Boolean))
        curTable.Columns.Add("Display", GetType(String))
        curTable.Columns.Add("ParentOwner", GetType(Long)).DefaultValue = 0
        curTable.Columns.Add("SOQL", GetType(String))
        curTable.Columns.Add("Show", GetType(Boolean)).DefaultValue = True
        curTable.Columns.Add("Field", GetType(String))
        curTable.Columns.Add("SoapType", GetType(Long))
        curTable.Columns.Add("ReferenceField", GetType(String))
        curTable.AcceptChanges()

        retDataSet.AcceptChanges()

        Return retDataSet

    End Function

    Private Sub UiButtonAddMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddMatch.Click

        ' The count is incremented before use, so tabs are numbered 1, 2, 3 in the order they are
        ' added.
        CurrentMatchTabCount += 1
        AddGroup(CurrentMatchTabCount)

    End Sub

    ''' <summary>
    ''' Inserting at Count - 1 places the new match tab just before the last tab, which fillControl
    ''' makes the final match tab. The RO_Match inside is told its number, its name and the current
    ''' object.
    ''' </summary>
    Private Sub AddGroup(ByVal gNumber As Integer)

        Dim matchTabPage As New UITabPage
        Dim matchControl As RO_Match

        matchTabPage.Key = "match" & gNumber
        matchTabPage.StateStyles.SelectedFormatStyle.BackColor = Color.Gold

        UiTabMatch.TabPages.Insert(UiTabMatch.TabPages.Count - 1, matchTabPage)

        matchControl = New RO_Match()
        matchControl.MatchNumber = gNumber
        matchControl.MatchName = "Match: " & gNumber.ToString
        matchControl.ROObject = RoObject
        matchControl.Dock = DockStyle.Fill

        DTGlobalPrims.VisualStyleInformationDT.setVisualStyleManager(matchControl)

        matchTabPage.Controls.Add(matchControl)

        matchTabPage.Text = "Match " & gNumber
        UiTabMatch.SelectedTab = matchTabPage

    End Sub

#End Region


#End Region

#Region " Control Events "

    ''' <summary>
    ''' The where conditions can only be edited while the "use conditions" option is selected.
    ''' </summary>
    Private Sub RadioButtonLeadUseConditions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLeadUseConditions.CheckedChanged
        WhereCond31.Enabled = RadioButtonLeadUseConditions.Checked
    End Sub

#End Region


#Region " Set Owner Combo Change Event "

    ''' <summary>
    ''' Checks the chosen import column before letting the final step take owners from it. The
    ''' column must be string or object typed, and at least one value must start with 005 or 00G.
    ''' Problems are summed up in one prompt, and only a Yes answer sets OwnerFromKey.
    ''' </summary>
    Private Sub UiComboBoxSetOwnerField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiComboBoxSetOwnerField.SelectedIndexChanged

        Dim ownerIdRows As Integer
        Dim totalRows As Integer
        Dim nonStandardCount As Integer = 0
        Dim inActiveCount As Integer = 0
        Dim msgText As String = ""

        ' Empty text occurs while the combo is being cleared, and is ignored.
        If UiComboBoxSetOwnerField.Text.Length = 0 Then Exit Sub

        If UiComboBoxSetOwnerField.Text.ToLower.Equals("select ownerid field") Then
            newFinalMatch.OwnerFromKey = False
            Exit Sub
        End If

        If Not (DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Columns(UiComboBoxSetOwnerField.Text).DataType.ToString.ToLower.Equals("system.string") Or DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Columns(UiComboBoxSetOwnerField.Text).DataType.ToString.ToLower.Equals("system.object")) Then
            MsgBox("This is not a text field")
            Exit Sub
        End If


        ' The column name is wrapped in brackets so that names with spaces or symbols still parse
        ' in the DataTable Select expression.
        ownerIdRows = DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Select("([" & UiComboBoxSetOwnerField.Text & "] like '005%') OR ([" & UiComboBoxSetOwnerField.Text & "] like '00G%')").Length
        totalRows = DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Rows.Count

        If ownerIdRows = 0 Then
            MsgBox("This field DOES NOT contain any OwnerID's", MsgBoxStyle.Information, "No Owner ID's")
            newFinalMatch.OwnerFromKey = False
            UiComboBoxSetOwnerField.Text = "Select OwnerID Field"
            Exit Sub
        Else
            ' Only values starting with 005 are checked for status. With non-standard owners
            ' shown, isActive counts only inactive owners; otherwise GetActiveStatus also
            ' separates Unknown owners into nonStandardCount.
            If UiCheckBoxShowNonStandard.Checked = True Then
                For Each foundRow As DataRow In DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Select("[" & UiComboBoxSetOwnerField.Text & "] like '005%'")
                    If Not ROuserInformation.isActive(foundRow.Item(UiComboBoxSetOwnerField.Text), False) Then
                        inActiveCount += 1
                    End If
                Next
            Else
                For Each foundRow As DataRow In DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Select("[" & UiComboBoxSetOwnerField.Text & "] like '005%'")
                    Select Case ROuserInformation.GetActiveStatus(foundRow.Item(UiComboBoxSetOwnerField.Text))
                        Case DTConstants.ActiveStatus.Inactive
                            inActiveCount += 1
                        Case DTConstants.ActiveStatus.Unknown
                            nonStandardCount += 1
                        Case Else
                    End Select
                Next
            End If
        End If

        ' For example, 80 matching rows out of 100 adds "Only 80 of 100 ..." to the prompt.
        If Not ownerIdRows = totalRows Then
            msgText = msgText & "Only " & ownerIdRows & " of " & totalRows & " OwnerID rows have potential OwnerID fields" & vbCrLf & vbCrLf
        End If


        If nonStandardCount > 0 Then
            msgText = msgText & "There are " & nonStandardCount & " OwnerID's that reference non-standard owners (Partner, Chatter, etc.) " & vbCrLf & vbCrLf
        End If

        If inActiveCount > 0 Then
            msgText = msgText & "There are " & inActiveCount & " OwnerID's that reference owners that are inactive" & vbCrLf & vbCrLf
        End If


        ' No or Cancel both turn off OwnerFromKey and put the combo back on its placeholder.
        If Not ownerIdRows = totalRows Or inActiveCount > 0 Or nonStandardCount > 0 Then
            If MsgBox(msgText & "Continue?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                newFinalMatch.OwnerFromKey = True
            Else
                newFinalMatch.OwnerFromKey = False
                UiComboBoxSetOwnerField.Text = "Select OwnerID Field"
            End If
        Else
            newFinalMatch.OwnerFromKey = True
        End If

    End Sub


#End Region

#Region " Batch Del File Change Events "

    ''' <summary>
    ''' A new file or table choice invalidates the old column names, so both combos are emptied and
    ''' shown with placeholders until DataLoaded refills them.
    ''' </summary>
    Private Sub DataFileLoader20081_FileAndTableProvide() Handles DataFileLoader20081.FileAndTableProvide

        UiComboBoxIDField.Items.Clear()
        UiComboBoxSetOwnerField.Items.Clear()
        UiComboBoxIDField.Text = "Select ID Field"
        UiComboBoxSetOwnerField.Text = "Select OwnerID Field"


    End Sub


    ''' <summary>
    ''' Both combos list only string or object columns. The owner combo also gets its placeholder as
    ''' the first item, so selecting it later turns OwnerFromKey off.
    ''' </summary>
    Private Sub DataFileLoader20081_DataLoaded() Handles DataFileLoader20081.DataLoaded

        UiComboBoxIDField.Items.Clear()
        For Each m_column As DataColumn In DataFileLoader20081.DataImportColumns
            If m_column.DataType.ToString.ToLower.Equals("system.string") Or m_column.DataType.ToString.ToLower.Equals("system.object") Then
                UiComboBoxIDField.Items.Add(m_column.ColumnName)
            End If
        Next

        UiComboBoxSetOwnerField.Items.Clear()
        UiComboBoxSetOwnerField.Items.Add("Select OwnerID Field")
        For Each m_column As DataColumn In DataFileLoader20081.DataImportColumns
            If m_column.DataType.ToString.ToLower.Equals("system.string") Or m_column.DataType.ToString.ToLower.Equals("system.object") Then
                UiComboBoxSetOwnerField.Items.Add(m_column.ColumnName)
            End If
        Next

        UiComboBoxIDField.Text = "Select ID Field"
        UiComboBoxSetOwnerField.Text = "Select OwnerID Field"

        RadioButtonLeadUseAll.Checked = True

    End Sub

#End Region

    Private Sub UiButtonClearScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearScenario.Click

        clearScenario()

    End Sub

    ''' <summary>
    ''' Returns the control to its pre-object state: inputs disabled, task options defaulted, grid
    ''' rows and match tabs removed, conditions and field selection cleared. The DataSet is cleared
    ''' only when it exists, since it is created by the first fillControl.
    ''' </summary>
    Private Sub resetControl()
        UiGroupBoxIDFields.Enabled = False
        DataFileLoader20081.Enabled = False

        UiGroupBoxUseAllConditions.Enabled = False

        UiCheckBoxCreateSummerEmail.Checked = False
        UiCheckBoxCreateSummeryEvent.Checked = False

        UiRadioButtonNoTask.Checked = True
        TextBoxSubject.Text = "Ownership reassigned"
        TextBoxComments.Text = ""

        If Not IsNothing(ReassignOwnerDataSet) Then ReassignOwnerDataSet.Tables(0).Clear()

        UiCheckBoxShowNonStandard.Checked = False

        UiTabMatch.TabPages.Clear()

        WhereCond31.wc_ClearWhere()
        RadioButtonLeadUseAll.Checked = True

        CheckBoxGridFit.Checked = False
        CheckBoxShowGroup.Checked = False

        FieldSelectionRO.Clear()

    End Sub


    ''' <summary>
    ''' Goes further than resetControl by also clearing the object choice, description, data file
    ''' and current scenario file, then refreshing the form caption and paging from page 1.
    ''' </summary>
    Private Sub clearScenario()

        resetControl()
        UiComboBoxRoObject.Text = "Select Object"

        TextBoxShortScenarioDescription.Text = ""

        UiComboBoxIDField.Text = "Select ID Field"
        UiComboBoxSetOwnerField.Text = "Select OwnerID Field"

        DataFileLoader20081.Clear()

        CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()

        CurrentMatchTabCount = 0
        CurrentPage = 1
        nextPrevAsync(0)

    End Sub

    Private Sub UiButtonLoadScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click

        ' Opens in the scenario folder and shows only .ROxml files.
        OpenFileScenario.InitialDirectory = DTGlobalFiles.baseDirROScenario(False)
        OpenFileScenario.DefaultExt = "Roxml"
        OpenFileScenario.Filter = "Reassign Scenarios|*.ROxml"
        OpenFileScenario.FileName = ""

        If OpenFileScenario.ShowDialog() = Windows.Forms.DialogResult.OK Then
            loadScenario(OpenFileScenario.FileName)
            CurrentPage = 1
            nextPrevAsync(0)
        End If

    End Sub

    ''' <summary>
    ''' Restores a saved RO_Store. On a failed checkScenario in batch mode, it logs the error, may
    ''' create a task, and then the End statement stops the program. Interactively, it asks whether
    ''' to continue. fillControl rebuilds the object and its final tab before the saved settings,
    ''' grid DataSet and match steps are applied.
    ''' </summary>
    Public Sub loadScenario(ByVal fName As String)

        Dim newDataStore As New DTdataStore
        Dim fldRecord As New DTdataStore.RO_Store
        Dim newTabPage As UITabPage
        Dim myObjStore As Object = Nothing

        batchScenarioName = fName

        Dim newMatch As RO_Match

        UiTabMatch.TabPages.Clear()

        newDataStore.DeSerializeFromFile(fName, myObjStore, fldRecord.GetType)

        fldRecord = DirectCast(myObjStore, DTdataStore.RO_Store)

        If Not checkScenario(fldRecord) Then
            ' Batch mode has no user to ask, so the failure goes to the log file, which is written
            ' at once before the program ends.
            If BatchMode Then
                'Logfile stuff
                Dim logEntry As New DTGlobals.LogFileEntry
                logEntry.Action = "Load Scenario"
                logEntry.DemandToolsComponent = "Reassign Owners"
                logEntry.ErrorMessage = fldRecord.ErrorMessage
                DTGlobalLogFile.WriteLog(logEntry)
                DTGlobalLogFile.ForceWriteLog()

                If DTGlobalPrims.CreateBatchTasks Then MakeTask("Batch Reassign Ownership Error", "Scenario: " + fName + "  " + fldRecord.ErrorMessage, 1)

                End
            Else
                If MsgBox("Error Loading Scenario: " & fldRecord.ErrorMessage & vbCrLf & vbCrLf & "Continue?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub
            End If
        End If

        TextBoxShortScenarioDescription.Text = fldRecord.ShortDescription

        RoObject = fldRecord.sfdcObject
        UiComboBoxRoObject.Text = RoObject

        fillControl()

        FieldSelectionRO.FieldObject = RoObject
        FieldSelectionRO.SetFieldSelectData(fldRecord.FieldsToShow)

        ' Keys from a data file are loaded only when the scenario was saved with the data-file tab
        ' selected rather than the where tab.
        If fldRecord.TabUseWhere Then
            UiTab1.SelectedIndex = 0
        Else
            UiTab1.SelectedIndex = 1
            DataFileLoader20081.loadBatchData(fldRecord.KeysDataFile, fldRecord.KeysDataTable)
            UiComboBoxIDField.Text = fldRecord.KeysIDField
            UiComboBoxSetOwnerField.Text = fldRecord.KeysSetUserIDField
        End If

        WhereCond31.wc_Object = RoObject
        WhereCond31.wc_WhereDataSet = fldRecord.WhereDataSet
        WhereCond31.wc_LoadWhere(fldRecord.WhereExpertMode)

        If fldRecord.WhereUseAll Then
            RadioButtonLeadUseAll.Checked = True
        Else
            RadioButtonLeadUseConditions.Checked = True
        End If

        ' The saved DataSet replaces the one fillControl just built. The grid is rebound by
        ' DataSet and object name, so the saved table must be named after the object.
        ReassignOwnerDataSet = fldRecord.ReassignObjDataSet


        GridEXReassignOwners.SetDataBinding(ReassignOwnerDataSet, RoObject)

        UiRadioButtonSingleTask.Checked = fldRecord.CreateTasksForEachChange
        UiRadioButtonNoTask.Checked = Not fldRecord.CreateTasksForEachChange
        TextBoxSubject.Text = fldRecord.TaskSubject
        TextBoxComments.Text = fldRecord.TaskComments
        UiCheckBoxCreateSummeryEvent.Checked = fldRecord.OptionsCreateSummeryEvent
        UiCheckBoxCreateSummerEmail.Checked = fldRecord.OptionsSendSummerEmail

        UiCheckBoxShowNonStandard.Checked = fldRecord.ShowNonStandardUsers

        ' Matching the saved step count makes later added matches continue the numbering; two
        ' loaded steps mean the next AddGroup is number 3.
        CurrentMatchTabCount = fldRecord.MatchingStepCount


        If fldRecord.MatchingStepCount > 0 Then
            For i As Integer = 0 To fldRecord.MatchingStepCount - 1

                newTabPage = New UITabPage
                newTabPage.Key = "match" & i
                newTabPage.Text = fldRecord.MatchingSteps(i).StepName
                newTabPage.StateStyles.SelectedFormatStyle.BackColor = Color.Gold

                ' Inserting at index i keeps loaded steps in saved order, ahead of the final tab
                ' that fillControl added.
                UiTabMatch.TabPages.Insert(i, newTabPage)


                newMatch = New RO_Match
                newMatch.MatchName = i
                newMatch.MatchStore = fldRecord.MatchingSteps(i)
                newMatch.Dock = DockStyle.Fill
                newTabPage.Controls.Add(newMatch)

            Next
        End If

        CurrentMatchTabCount = fldRecord.MatchingStepCount

        newFinalMatch.FinalStore = fldRecord.FinalStep

        m_CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()


        ' Takes a snapshot of the state just built from the file, after every setting has been
        ' applied.
        CurrentScenerio = getCurrentScenario()

        If BatchMode Then RaiseEvent BatchScenarioLoaded()

    End Sub

    Private Sub UiButtonSaveScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveScenario.Click

        SaveFileScenario.DefaultExt = "ROxml"
        SaveFileScenario.Filter = "Reassign Scenarios|*.ROxml"

        ' When started with the load-only option, the dialog starts at the scenario file given on
        ' the command line.
        If DTGlobalPrims.commandLineParse.LoadOnly Then
            SaveFileScenario.InitialDirectory = Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
            SaveFileScenario.FileName = DTGlobalPrims.commandLineParse.ScenarioFile


        Else

            SaveFileScenario.InitialDirectory = DTGlobalFiles.baseDirROScenario(False)
            SaveFileScenario.FileName = ""
        End If

        If SaveFileScenario.ShowDialog() = Windows.Forms.DialogResult.OK Then saveScenario(SaveFileScenario.FileName)


    End Sub
    ''' <summary>
    ''' Collects the control's current settings into an RO_Store. Every tab but the last is taken as
    ''' a match step, so three tabs give two steps at indexes 0 and 1. Each of those tabs must hold
    ''' an RO_Match as its first control.
    ''' </summary>
    Private Function getCurrentScenario() As DTdataStore.RO_Store
        Dim savedScenario As New DTdataStore.RO_Store

        savedScenario.ShortDescription = TextBoxShortScenarioDescription.Text
        savedScenario.CreateTasksForEachChange = UiRadioButtonSingleTask.Checked
        savedScenario.FieldsToShow = FieldSelectionRO.FieldSelectDataSet
        savedScenario.FinalStep = newFinalMatch.FinalStore

        savedScenario.MatchingStepCount = UiTabMatch.TabPages.Count - 1
        If savedScenario.MatchingStepCount >= 1 Then
            Dim matchData As DTdataStore.RO_MatchStore
            ReDim savedScenario.MatchingSteps(savedScenario.MatchingStepCount - 1)

            For i As Integer = 0 To savedScenario.MatchingStepCount - 1
                matchData = DirectCast(UiTabMatch.TabPages(i).Controls(0), RO_Match).MatchStore
                ' Filter conditions are added to each match table before the step is stored.
                addFilterConditions(matchData.MatchDataSet.Tables(0))
                savedScenario.MatchingSteps(i) = New DTdataStore.RO_MatchStore
                savedScenario.MatchingSteps(i) = matchData
            Next
        End If

        savedScenario.OptionsCreateSummeryEvent = UiCheckBoxCreateSummeryEvent.Checked
        savedScenario.OptionsSendSummerEmail = UiCheckBoxCreateSummerEmail.Checked

        savedScenario.ShowNonStandardUsers = UiCheckBoxShowNonStandard.Checked
        savedScenario.ReassignObjDataSet = ReassignOwnerDataSet
        savedScenario.sfdcObject = RoObject
        savedScenario.TaskComments = TextBoxComments.Text
        savedScenario.TaskSubject = TextBoxSubject.Text
        savedScenario.WhereDataSet = WhereCond31.wc_WhereDataSet
        savedScenario.WhereExpertMode = WhereCond31.wc_ExpertMode

        savedScenario.WhereUseAll = RadioButtonLeadUseAll.Checked
        ' The where tab is identified by its key, ignoring case.
        If UiTab1.SelectedTab.Key.ToLower.Equals("where") Then
            savedScenario.TabUseWhere = True
        Else
            savedScenario.TabUseWhere = False
        End If

        savedScenario.KeysDataFile = DataFileLoader20081.DataFileNameFull
        savedScenario.KeysDataTable = DataFileLoader20081.DataImportTable
        savedScenario.KeysIDField = UiComboBoxIDField.SelectedValue
        savedScenario.KeysSetUserIDField = UiComboBoxSetOwnerField.SelectedValue

        Return savedScenario

    End Function
    ''' <summary>
    ''' Builds the scenario from the current state and validates it before anything is written. On
    ''' failure it only shows the error message. On success it serializes the scenario to fName,
    ''' records fName as the current scenario file and refreshes the form caption.
    ''' </summary>
    Private Sub saveScenario(ByVal fName As String)

        Dim newDataStore As New DTdataStore

        Dim savedScenario As DTdataStore.RO_Store = getCurrentScenario()

        If Not checkScenario(savedScenario) Then
            MsgBox("Error saving scenario" & vbCrLf & vbCrLf & "Error: " & savedScenario.ErrorMessage)
            Exit Sub
        End If

        newDataStore.SerializeToFile(savedScenario, fName, savedScenario.GetType)
        m_CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()

    End Sub



End Class
