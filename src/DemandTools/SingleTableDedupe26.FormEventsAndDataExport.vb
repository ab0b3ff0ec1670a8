' Handles this dedupe control's form events and exports its results. Most handlers show, hide,
' enable or disable explorer-bar groups, group boxes and combo boxes from one checkbox or radio
' button, then call AlignHelpIcons to re-place the help icons. CustomMergeParse turns a serialized
' custom-merge set into parallel field and value arrays holding the changes to apply to the master
' record. The export button branches three ways: a formatted grid file through SaveXlsGridEx, a
' master/non-master pair file through SaveMasterSlaveData, or a delimited copy of the linked data
' table. The pair file's column names are the ones the data-file loader handlers look for when
' preselecting the ID fields.
Imports VistaDB.Provider
Imports Janus.Windows.GridEX
Imports RallaRex

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl


#Region " Local Utility Methods "

    ''' <summary>
    ''' Deserializes a custom-merge set and fills fList and dList in step: fList(k) names a field
    ''' and dList(k) holds the value to write to the master for it. A field is listed only when the
    ''' chosen value differs from the master's own value. nList is not filled here; it is only
    ''' handed on to cleanFlistDlistNlist. The arrays are resized from index 0, so whatever the
    ''' caller passed in is cut to the new length. If nothing differs, they are left as passed.
    ''' </summary>
    Private Sub CustomMergeParse(ByRef inXml As String, ByRef masterId As String, ByRef masterOwnerId As String, _
                                         ByRef fList() As String, ByRef dList() As String, ByRef nList() As String)

        '//Setup the new custom merge structure
        Dim newMergeStructure As New DTdataStore.STD_CustomMerge
        Dim o As Object = Nothing
        Dim serializer As New DTdataStore
        ' Shared next-free index for every branch below, so fList and dList always grow together
        ' and stay aligned.
        Dim i As Integer = 0

        '//Deserialize the old dataStore
        serializer.DeSerialize(inXml, o, newMergeStructure.GetType)

        ' STD_ObjectIDs lists the records in the set. The storage set holds one row per field,
        ' with a Use_<id> flag and a Reference_<id> value for each record.
        newMergeStructure = CType(o, DTdataStore.STD_CustomMerge)
        masterId = newMergeStructure.STD_MasterAccount
        Dim ssDedupeLookupsDataSet As DataSet = newMergeStructure.STD_StorageSet
        Dim objDRarr() As DataRow
        Dim objDR As DataRow
        Dim idStr As String
        Dim valueStr As String

        '//First get the owner ID
        Try
            ' Reads the master's value in the OwnerID row. If that row or the column is missing,
            ' Select(...)(0) or Item throws, and the owner ID becomes an empty string.
            masterOwnerId = CStr(ssDedupeLookupsDataSet.Tables(_dedupeObject).Select("Field = 'OwnerID'")(0).Item("Reference_" & masterId))
        Catch ex As Exception
            masterOwnerId = ""
        End Try

        ' The _Master row is skipped. Every other row describes one field.
        objDRarr = ssDedupeLookupsDataSet.Tables(_dedupeObject).Select("Field <> '_Master'")

        '//Now populate the field list
        For Each objDR In objDRarr
            ' Reset for each field, because the combine branches append to it.
            valueStr = ""

            '//Check whether its multiselect
            If CBool(objDR.Item("Merge")) Then

                ' A field whose Merge flag is set combines the values of all its used records.
                ' Multi-select picklists join their options with semicolons, while other fields
                ' join with the text-area separator.
                If getMetaFieldType(_metaDataSet, _dedupeObject, CStr(objDR.Item("Field"))).ToLower.Equals("multipicklist") Then

                    '//Deal with multi select by comma delimiting all the sub option choices
                    For Each idStr In newMergeStructure.STD_ObjectIDs
                        ' For example, with records A and B both used, holding "x;y" and "y;z",
                        ' valueStr becomes ";x;y;y;z" before cleanMultiSelect runs.
                        If CBool(objDR.Item("Use_" & idStr)) Then
                            ' Records are visited in STD_ObjectIDs order, so the combined text
                            ' follows that order.
                            valueStr &= ";" & DbVarAsString(objDR.Item("Reference_" & idStr))
                        End If
                    Next

                    '//Now append all options
                    valueStr = cleanMultiSelect(valueStr)

                    '//Add the AlvoRix field
                    If Not valueStr.ToLower.Equals(DbVarAsString(objDR.Item("Reference_" & masterId)).ToLower) Then
                        ' The comparison is case-insensitive for picklists, so a result that
                        ' differs from the master's value only in letter case is not listed.
                        ReDim Preserve fList(i), dList(i)
                        fList(i) = CStr(objDR.Item("Field"))
                        dList(i) = valueStr
                        i += 1
                    End If

                Else

                    '//Deal with a non-multi select
                    For Each idStr In newMergeStructure.STD_ObjectIDs
                        ' Empty values are left out of the combined text. Unlike the picklist
                        ' branch, each appended value is preceded by the separator, including the
                        ' first.
                        If (objDR.Item("Use_" & idStr) And DbVarAsString(objDR.Item("Reference_" & idStr)).Length > 0) Then
                            valueStr &= _mergeTextAreaSep & DbVarAsString(objDR.Item("Reference_" & idStr))
                        End If
                    Next

                    '//Adding the look-up field
                    If Not valueStr.Equals(DbVarAsString(objDR.Item("Reference_" & masterId))) Then
                        ' The comparison here is case-sensitive, unlike the picklist branch above.
                        ReDim Preserve fList(i), dList(i)
                        fList(i) = CStr(objDR.Item("Field"))
                        dList(i) = valueStr
                        i += 1
                    End If

                End If

            Else

                '//For Non-Combined fields
                For Each idStr In newMergeStructure.STD_ObjectIDs
                    ' Without Merge, only the first used record in STD_ObjectIDs order counts, and
                    ' Exit For stops the search either way. Example: with records A (master), B
                    ' and C, where Use_B and Use_C are both set and B's value differs from A's,
                    ' the field gets B's value and C is ignored.
                    If CBool(objDR.Item("Use_" & idStr)) Then
                        ' If the chosen record is the master itself, or holds the same value as
                        ' the master, the master already has the right value and nothing is added.
                        If idStr = masterId OrElse DbVarAsString(objDR.Item("Reference_" & idStr)).Equals(DbVarAsString(objDR.Item("Reference_" & masterId))) Then
                            Exit For
                        Else

                            '//Add the new data to the mergeFields
                            ReDim Preserve fList(i), dList(i)
                            fList(i) = CStr(objDR.Item("Field"))
                            dList(i) = DbVarAsString(objDR.Item("Reference_" & idStr))
                            i += 1
                            Exit For

                        End If
                    End If
                Next

            End If

        Next

        ' Runs after the arrays are built so that the clean-up calls see the complete lists. The
        ' date pass uses the metadata table of the object being deduped.
        Call cleanFlistDlistNlist(fList, dList, nList)
        Call cleanFlistDates(fList, dList, DTGlobalMetaData.MetaDataTable(_dedupeObject))

    End Sub

#End Region

#Region " Form-wide Events "

    ''' <summary>
    ''' Rename is kept only while the field combo has entries. Otherwise the choice falls back to
    ''' Delete, whose handler then disables the field combo and prefix box.
    ''' </summary>
    Private Sub UiRadioButtonRenameCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonRename.CheckedChanged

        If UiRadioButtonRename.Checked And UiComboBoxField.Items.Count > 0 Then
            UiComboBoxField.Enabled = UiRadioButtonRename.Checked
            TextBoxPrefix.Enabled = UiRadioButtonRename.Checked
        Else
            UiRadioButtonDelete.Checked = True
        End If

    End Sub

    Private Sub UiCheckBoxExtraFieldCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiCheckBoxExtraField.CheckedChanged

        ' With no log fields to choose from, the extra-field checkbox is forced off. Setting
        ' Checked here raises this handler once more, and that pass takes the same branch again.
        If UiComboBoxLogField.Items.Count > 0 Then
            UiComboBoxLogField.Enabled = UiCheckBoxExtraField.Checked
        Else
            UiComboBoxLogField.Enabled = False
            UiCheckBoxExtraField.Checked = False
        End If

    End Sub

    Private Sub UiRadioButtonDeleteCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonDelete.CheckedChanged

        UiComboBoxField.Enabled = Not UiRadioButtonDelete.Checked
        TextBoxPrefix.Enabled = Not UiRadioButtonDelete.Checked

    End Sub

    ''' <summary>
    ''' Salesforce merge and the local merge options are mutually exclusive on screen. Sub-object,
    ''' campaign and two other group boxes show only without it, while batch size and task creation
    ''' apply only with it.
    ''' </summary>
    Private Sub UiCheckBoxUseSalesforceMergeCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiCheckBoxUseSalesforceMerge.CheckedChanged
        '//Uncheck these if we are not using SF merge
        ExplorerBarDedupe.Groups("GroupSubObjects").Visible = Not UiCheckBoxUseSalesforceMerge.Checked
        UiGroupBox4.Visible = Not UiCheckBoxUseSalesforceMerge.Checked
        UiGroupBox5.Visible = Not UiCheckBoxUseSalesforceMerge.Checked
        UiGroupBoxCampaign.Visible = Not UiCheckBoxUseSalesforceMerge.Checked
        IntegerUpDownMergeBatchSize.Enabled = UiCheckBoxUseSalesforceMerge.Checked
        UiGroupBoxTaskCreation.Visible = UiCheckBoxUseSalesforceMerge.Checked

        ' The warning is only shown interactively. It is skipped during batch runs and for objects
        ' not in _sfMergeObjects.
        If Not UiCheckBoxUseSalesforceMerge.Checked And InListArray(UiComboBoxDedupeObject.Text, _sfMergeObjects, False) And Not BatchProcess Then
            DMsgBox("Warning.... Not using Salesforce merge on Lead/Contact/Account objects can have negative effects." & ControlChars.NewLine & ControlChars.NewLine & "Please read the following for more information" & ControlChars.NewLine & "http://help.example/DemandTools/?pageid=Salesforce_Merge_-_Unchecked", "DemandTools")
        End If

    End Sub

    Private Sub ExplorerBarDedupe_ClientSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExplorerBarDedupe.ClientSizeChanged
        ' The bar is repainted before AlignHelpIcons so the icons are placed against the new
        ' layout. DoEvents then lets the resulting paint messages run.
        ExplorerBarDedupe.Update()
        ExplorerBarDedupe.Refresh()
        AlignHelpIcons()
        Application.DoEvents()
    End Sub

    Private Sub ExplorerBarDedupeGroupClosedExpanded(ByVal sender As Object, ByVal e As Janus.Windows.ExplorerBar.GroupEventArgs) Handles ExplorerBarDedupe.GroupExpanded, ExplorerBarDedupe.GroupClosed

        ExplorerBarDedupe.Update()
        ExplorerBarDedupe.Refresh()
        AlignHelpIcons()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The field-rules group replaces the update-fields and merge-fields groups when this box is
    ''' checked. Any exception, such as a missing group key, is swallowed.
    ''' </summary>
    Private Sub UiCheckBoxFieldRules_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiCheckBoxFieldRules.CheckedChanged

        Try

            ExplorerBarDedupe.Groups("FieldRules").Visible = UiCheckBoxFieldRules.Checked
            ExplorerBarDedupe.Groups("FieldRules").Expanded = UiCheckBoxFieldRules.Checked

            ExplorerBarDedupe.Groups("GroupUpdateFields").Visible = Not (UiCheckBoxFieldRules.Checked)
            ExplorerBarDedupe.Groups("GroupMergeFields").Visible = Not (UiCheckBoxFieldRules.Checked)

            If Not IsNothing(ExplorerBarContainerControl10) Then
                ' The container gets a fixed height of 120 each time the box is toggled, whichever
                ' way.
                ExplorerBarContainerControl10.Height = 120
            End If

            AlignHelpIcons()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub SingleTableDedupe26_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        ' The click only reacts when the Alt key is held during a right-click.
        If e.Button.Equals(System.Windows.Forms.MouseButtons.Right) AndAlso My.Computer.Keyboard.AltKeyDown Then

            MsgBox("Alt Rightclick")

        End If

    End Sub

    Private Sub SingleTableDedupe26_SingleTableDedupeBatchDone() Handles Me.SingleTableDedupeBatchDone

    End Sub

    ''' <summary>
    ''' One handler realigns the help icons after any resize, region change, group collapse or
    ''' expand, or mouse-up on the bar. On group expand it runs alongside
    ''' ExplorerBarDedupeGroupClosedExpanded.
    ''' </summary>
    Private Sub ExplorerBarDedupe_RegionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExplorerBarDedupe.Resize, Me.SizeChanged, ExplorerBarDedupe.RegionChanged, ExplorerBarDedupe.GroupCollapsed, ExplorerBarDedupe.GroupExpanded, ExplorerBarDedupe.MouseUp
        AlignHelpIcons()
    End Sub

    Private Sub TextBoxSubject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSubject.TextChanged

        ' The subject may never be left empty. Clearing it shows a message and puts the default
        ' text back, which raises this event again with a non-empty value.
        If TextBoxSubject.Text.Length = 0 Then
            MsgBox("Subject must have a value")
            TextBoxSubject.Text = "Records Merged"
        End If

    End Sub

#End Region

#Region " Local Grid: Choose Columns Section "

    ''' <summary>
    ''' Clears every checked merge field together with the three select-all boxes, so those boxes do
    ''' not stay ticked over an empty list.
    ''' </summary>
    Private Sub UiButtonDeleteCombineFields_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonDeleteCombineFields.Click

        checkListBoxDT_MergeFields.ClearChecks()
        UiCheckBoxAllBoolean.Checked = False
        UiCheckBoxAllTextArea.Checked = False
        UiCheckBoxAllMultiSelect.Checked = False

    End Sub

#End Region

#Region " Local Grid: Grid Display Filter Section "

    ''' <summary>
    ''' Applies the filter chosen through the button's AssociatedUICommand to the duplicates grid:
    ''' rows whose Use is True, rows whose Use is False, or no filter. An unrecognised command
    ''' leaves the current filter in place. The count label is refreshed in every case.
    ''' </summary>
    Private Sub Griddisplay_uIButtonGridDisplayClick()

        If uIButtonGridDisplay.AssociatedUICommand.ToLower.Equals("gridchecked") Then
            Dim c As GridEXColumn = GridEXDupes.RootTable.Columns("Use")
            Dim FilterDisplay As New GridEXFilterCondition(c, ConditionOperator.Equal, True)
            GridEXDupes.RootTable.FilterCondition = FilterDisplay

        ElseIf uIButtonGridDisplay.AssociatedUICommand.ToLower.Equals("gridunchecked") Then
            Dim c As GridEXColumn = GridEXDupes.RootTable.Columns("Use")
            Dim FilterDisplay As New GridEXFilterCondition(c, ConditionOperator.Equal, False)
            GridEXDupes.RootTable.FilterCondition = FilterDisplay

        ElseIf uIButtonGridDisplay.AssociatedUICommand.ToLower.Equals("gridall") Then
            GridEXDupes.RootTable.FilterCondition = Nothing

        End If
        SetLabelNumberDupesText()

    End Sub

    Private Sub UiContextMenu2_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles gridcontrol.CommandClick

        ' Stores the chosen command on the button first, because
        ' Griddisplay_uIButtonGridDisplayClick reads the filter choice back from the button.
        If e.Command.Key.ToLower.Equals("gridchecked") Then
            uIButtonGridDisplay.Text = "Show Checked"
            uIButtonGridDisplay.AssociatedUICommand = "gridchecked"
        ElseIf e.Command.Key.ToLower.Equals("gridunchecked") Then
            uIButtonGridDisplay.Text = "Show Unchecked"
            uIButtonGridDisplay.AssociatedUICommand = "gridunchecked"
        ElseIf e.Command.Key.ToLower.Equals("gridall") Then
            uIButtonGridDisplay.Text = "Show All"
            uIButtonGridDisplay.AssociatedUICommand = "gridall"
        End If

        Griddisplay_uIButtonGridDisplayClick()

    End Sub

#End Region

#Region " Local Grid: Search Grid Section "

    Private Sub UiCheckBox2CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxShowGridScroll.CheckedChanged

        ' Fixing every data column at 100 pixels makes the child table wider than the grid, so a
        ' horizontal scroll bar can appear. Columns whose DataMember starts with alvorix_, and the
        ' view column, keep their width.
        If UiCheckBoxShowGridScroll.Checked Then
            GridEXDupes.ColumnAutoResize = False
            For Each gc As Janus.Windows.GridEX.GridEXColumn In GridEXDupes.Tables("ChildTable").Columns
                If Not gc.DataMember.ToLower.StartsWith("alvorix_") And Not gc.DataMember.ToLower.Equals("view") Then
                    gc.Width = 100
                End If
            Next
        Else
            ' Turning the option off only restores auto-resize and does not set widths explicitly.
            GridEXDupes.ColumnAutoResize = True
        End If

    End Sub

#End Region

#Region "Choose Objects to Select "

    ''' <summary>
    ''' Copies each object node's checked state onto the Show flag of every reassign-owner row whose
    ''' Object matches the node's Tag. Nothing happens until _reassignOwnerDataSet exists. Errors
    ''' are swallowed.
    ''' </summary>
    Private Sub CheckedListBoxChildObjectsItemCheck() Handles checkListBoxDT_MergeObjects.AfterCheck

        If Not IsNothing(_reassignOwnerDataSet) Then
            '//Cycle through the objects displayed and check or uncheck them as neccessary

            Try

                Dim dr2 As DataRow
                For Each item As CheckListBoxDT_Tree_Item In checkListBoxDT_MergeObjects.Nodes
                    For Each dr2 In _reassignOwnerDataSet.Tables(_dedupeObject).Select("Object = '" & item.Tag & "'")

                        If item.Checked Then
                            dr2("Show") = True
                        Else
                            dr2("Show") = False
                        End If

                    Next
                Next

                ' With Salesforce merge every row stays visible whatever the Show flags say.
                ' Otherwise only rows with Show set to True are displayed.
                If UiCheckBoxUseSalesforceMerge.Checked Then
                    GridEXReassignOwners.RootTable.FilterCondition = Nothing
                Else
                    GridEXReassignOwners.RootTable.FilterCondition = New GridEXFilterCondition(GridEXReassignOwners.RootTable.Columns("Show"), ConditionOperator.Equal, True)
                End If

            Catch ex As System.Exception
            End Try

        End If

    End Sub

    Private Sub UiRadioButtonKeepOwnershipCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonKeepOwnership.CheckedChanged

        ' AndAlso ensures the prompt appears only when Keep Ownership was just checked, prompts
        ' are on, Salesforce merge is off and updates with inactive owners are not already
        ' allowed. Any answer other than Yes switches the choice to Reassign To Master.
        If UiRadioButtonKeepOwnership.Checked AndAlso (_mShowPrompts And Not UiCheckBoxUseSalesforceMerge.Checked And Not DTGlobalUserVars.UpdateWithInactiveOwner) AndAlso MsgBox("In order to keep ownership of Accounts/Contacts/Opportunities/Cases owned by inactive users you must have a spare salesforce.com license.  Continue? ", MsgBoxStyle.YesNo, "Reassign Ownership") <> MsgBoxResult.Yes Then
            UiRadioButtonReassignToMaster.Checked = True
        End If
    End Sub

#End Region

#Region "Search Results Datagrid Handlers"

    Private Sub GridExDupesDoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridEXDupes.DoubleClick
        ' Expands the current row of the grid on double-click.
        GridEXDupes.GetRow.Expanded = True

    End Sub

#End Region

#Region " Scenario Handlers "

    Private Sub UiButtonClearScenarioClick(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonClearScenario.Click
        Scenario_ClearScenario(True)
    End Sub

#End Region

#Region " //End Vista Data File Loader Events Handlers "

    ''' <summary>
    ''' A new file or table has been chosen, so the ID field lists are emptied and reset to
    ''' placeholder text until its columns load.
    ''' </summary>
    Private Sub DataFileLoader20081_FileAndTableProvide() Handles DataFileLoader20081.FileAndTableProvide

        UiComboBoxMasterIDField.Items.Clear()
        UiComboBoxServantField.Items.Clear()
        UiComboBoxMasterIDField.Text = "Select Master ID Field"
        UiComboBoxServantField.Text = "Select Non-Master ID Field"

    End Sub

    ''' <summary>
    ''' Both combos get the same column list. Master and Non-Master are preselected when present;
    ''' these are the column names that SaveMasterSlaveData writes, so a pair file exported there
    ''' reloads with both fields already chosen.
    ''' </summary>
    Private Sub DataFileLoader20081_DataLoaded() Handles DataFileLoader20081.DataLoaded

        UiComboBoxMasterIDField.Items.Clear()
        For Each i As String In DataFileLoader20081.DataColumnsLoadOrNoLoad
            UiComboBoxMasterIDField.Items.Add(i)
        Next

        UiComboBoxServantField.Items.Clear()
        For Each i As String In DataFileLoader20081.DataColumnsLoadOrNoLoad
            UiComboBoxServantField.Items.Add(i)
        Next

        If InListArray("Master", DataFileLoader20081.DataColumnsLoadOrNoLoad, False) Then
            UiComboBoxMasterIDField.Text = "Master"
        Else
            UiComboBoxMasterIDField.Text = "Select Master ID Field"
        End If
        If InListArray("Non-Master", DataFileLoader20081.DataColumnsLoadOrNoLoad, False) Then
            UiComboBoxServantField.Text = "Non-Master"
        Else
            UiComboBoxServantField.Text = "Select Non-Master ID Field"
        End If

    End Sub

#End Region

#Region " Save the Data "

    ''' <summary>
    ''' Trial use blocks every export. Otherwise the choice dialog picks among the master/non-master
    ''' pairs, the formatted grid file and the delimited export below.
    ''' </summary>
    Private Sub UiButtonExportDataClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonExportData.Click

        If DTGlobalUserVars.IsTrial Then
            MsgBox("The trial version of the tool does not allow you to export duplicates.", MsgBoxStyle.Information, "Trial Version")
        Else

            Dim chooseForm As New SaveGridChoice
            SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, chooseForm, chooseForm.officeFormAdornerDT)
            chooseForm.ShowMasterNonMasterExportOption = True
            chooseForm.ShowDialog()

            If Not chooseForm.Cancel Then
                If chooseForm.MasterServantOutput Then
                    Call SaveMasterSlaveData()

                ElseIf chooseForm.FormattedOutput Then

                    Call SaveXlsGridEx("")

                Else

                    Dim dataTableExportClass As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
                    dataTableExportClass.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension

                    dataTableExportClass.ShowFileDialog()

                    If Not dataTableExportClass.Cancel Then

                        If dataTableExportClass.FileName.Length = 0 Then
                            MsgBox("You must provide a file name")
                            Exit Sub
                        End If

                        '//Get the data
                        Dim dt As DataTable = _vistaLinkedDataSet.Tables(_dedupeObject).Copy
                        '//Lets re-arrange the grid so the master icon is the first column we see
                        Dim oldPosition As Integer = dt.Columns("AlvoRix_Icon").Ordinal
                        ' The export works on a copy of the linked table, so this extra text
                        ' column never reaches the data bound to the grid.
                        dt.Columns.Add(New DataColumn("AlvoRix_MasterIcon", GetType(System.String)))


                        For Each row As DataRow In dt.Rows

                            Dim masterIconValue = row("AlvoRix_Icon")

                            ' Translates the icon index into readable text. Any index other than
                            ' the master, slave or override constants becomes "Not Set".
                            If masterIconValue = DTConstants.ImageIdx.STD_Master Then
                                row.Item("AlvoRix_MasterIcon") = "Master"
                            ElseIf masterIconValue = DTConstants.ImageIdx.STD_Slave Then
                                row.Item("AlvoRix_MasterIcon") = "Non Master"
                            ElseIf masterIconValue = DTConstants.ImageIdx.STD_Override Then
                                row.Item("AlvoRix_MasterIcon") = "Custom Merge Set"
                            Else
                                row.Item("AlvoRix_MasterIcon") = "Not Set"
                            End If

                        Next

                        ' The text column takes the position the icon column had, pushing the icon
                        ' column one place to the right.
                        dt.Columns("AlvoRix_MasterIcon").SetOrdinal(oldPosition)

                        dt.AcceptChanges()

                        dataTableExportClass.dataTable = dt

                        '//Reorder the fields to match the current grid order
                        Dim order As String() = GridOrder()
                        Dim newOrder As New ArrayList
                        ' Assumes GridOrder returns at least five names. For example, grid order
                        ' a,b,c,d,e,f,g becomes a,b,c,d,e,AlvoRix_MasterIcon,f,g.
                        For i As Int32 = 0 To 4
                            newOrder.Add(order(i))
                        Next
                        newOrder.Add("AlvoRix_MasterIcon")

                        For i As Integer = 5 To UBound(order)
                            newOrder.Add(order(i))
                        Next

                        dataTableExportClass.XlsGridOrder = DirectCast(newOrder.ToArray(GetType(String)), String())

                        dataTableExportClass.saveData()
                        dt = Nothing
                        If Not CBool(dataTableExportClass.exportError) Then
                            ' Spaces in the path are replaced with "~" in the message text only;
                            ' the file name itself is unchanged.
                            DMsgBox("Grid has been saved in the file:  file://" & dataTableExportClass.FileName.Replace(" ", "~"), "DemandTools")
                        End If


                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region " Save the Master/Non-master data: Had to keep his old code in the event that it is used again in the future "

    ''' <summary>
    ''' Writes one row per master and non-master pair within each duplicate group, read from the
    ''' VistaDB file rather than from the grid. A log field can optionally be added for both sides
    ''' of the pair.
    ''' </summary>
    Private Sub SaveMasterSlaveData()

        '********************************************************************
        'this process will need to be revised to account for an array of servants
        '********************************************************************

        Dim masterServantDT As System.Data.DataTable
        ' Sentinel for the previous group key, so the first row read starts a new group unless its
        ' key equals this string.
        Dim _lastKey As String = "ZZZZZZZZZZZZZZZZZZZZZZZ"
        Dim thisKey As String
        Dim _thisMaster As String = ""
        Dim _thisServant As String
        Dim _saveLogData As Boolean = False
        Dim _logField As String = ""
        Dim _logFieldMaster As String = ""
        Dim _logFieldServant As String = ""
        Dim newRow As DataRow
        Dim sSql As String
        ' Rows are sorted by the key cast to varbinary, which keeps each group's rows together,
        ' and then by icon, which decides which row of a group comes first.
        sSql = "SELECT Id, AlvoRix_dupeKey, AlvoRix_Icon, cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & _dedupeObject & "] " & _
               "WHERE AlvoRix_Use = True AND AlvoRix_Icon IN (28,29) ORDER BY AlvoRix_dupeKeySorted, AlvoRix_Icon"

        ' Called before the count and the query, so both run after it.
        Vista_ADO_Bridge_UpdateViaDda()

        ' The count uses the same filter as the query. When it finds nothing, the method returns
        ' before any file dialog is shown.
        If VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "AlvoRix_Use = True AND AlvoRix_Icon IN (28,29)") <= 0 Then
            MsgBox("There are no master records selected.  No export file created")
            Exit Sub
        End If

        _saveLogData = UiCheckBoxExtraField.Checked
        If _saveLogData Then
            _logField = UiComboBoxLogField.Text
            ' Any "]" in the field name is doubled so the name stays a single bracketed identifier
            ' in the SQL.
            sSql = "SELECT Id, [" & _logField.Replace("]", "]]") & "], AlvoRix_dupeKey, AlvoRix_Icon, cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted FROM [" & _dedupeObject & "] " & _
               "WHERE AlvoRix_Use = True AND AlvoRix_Icon IN (28,29) ORDER BY AlvoRix_dupeKeySorted, AlvoRix_Icon"
            '//Add the log field to the data

            AddFieldsToMainVistaData(New String() {_logField}, _dedupeObject, True, False)

        End If

        '//We may need multiple servant fields/ the init here can continue to loop for each valid servant type#
        Dim dst As New DataSet
        masterServantDT = dst.Tables.Add("MasterRecords")
        masterServantDT.Columns.Add("Master", GetType(System.String))
        masterServantDT.Columns.Add("Non-Master", GetType(System.String))


        If _saveLogData Then
            masterServantDT.Columns.Add("LogFieldMaster", GetType(System.String))
            masterServantDT.Columns.Add("LogFieldNon-Master", GetType(System.String))

        End If
        masterServantDT.AcceptChanges()


        ' Single quotes in the file path are escaped because the path sits inside a quoted
        ' data-source value.
        Using vistaDb As New VistaDBConnection("data source = '" & escapeSingleQuotes(_vistaDbFileName, False) & "'")

            vistaDb.Open()

            Using myCmd As New VistaDBCommand

                myCmd.CommandText = sSql
                myCmd.Connection = vistaDb

                '//Now push the data from the new table to the grid table
                Using reader As VistaDBDataReader = myCmd.ExecuteReader()

                    While reader.Read

                        thisKey = CStr(reader("AlvoRix_dupeKey"))
                        ' The first row of each key group decides the master. If that row lacks
                        ' the master icon, _thisMaster is cleared and the whole group yields no
                        ' rows.
                        If Not _lastKey.Equals(thisKey) Then

                            If DbVarAsInteger(reader("alvorix_Icon")).Equals(DTConstants.ImageIdx.STD_Master) Then

                                _thisMaster = CStr(reader("id"))
                                If _saveLogData Then
                                    _logFieldMaster = DbVarAsString(reader(_logField))
                                End If

                            Else
                                _thisMaster = ""
                                If _saveLogData Then
                                    _logFieldMaster = ""
                                End If
                            End If

                        Else

                            ' Every later row in the group pairs with the remembered master when
                            ' it carries the slave icon. For example, a group of M1 (master), S1
                            ' and S2 (both slave) gives the rows M1/S1 and M1/S2.
                            If DbVarAsInteger(reader("alvorix_Icon")).Equals(DTConstants.ImageIdx.STD_Slave) Then

                                _thisServant = CStr(reader("id"))
                                If _saveLogData Then
                                    _logFieldServant = DbVarAsString(reader(_logField))
                                End If

                            Else
                                _thisServant = ""
                                If _saveLogData Then
                                    _logFieldServant = ""
                                End If
                            End If

                            If _thisMaster.Length > 0 And _thisServant.Length > 0 Then
                                newRow = masterServantDT.NewRow
                                newRow("Master") = _thisMaster
                                newRow("Non-Master") = _thisServant
                                If _saveLogData Then
                                    newRow("LogFieldMaster") = _logFieldMaster
                                    newRow("LogFieldNon-Master") = _logFieldServant
                                End If
                                masterServantDT.Rows.Add(newRow)
                            End If

                        End If

                        ' Updated after each row, so a change of key marks the start of the next
                        ' group.
                        _lastKey = thisKey

                    End While
                End Using
            End Using

        End Using

        masterServantDT.AcceptChanges()

        Dim dataTableExportClass As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        dataTableExportClass.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension

        dataTableExportClass.ShowFileDialog()

        ' A cancelled file dialog ends the export silently, after the pair table has already been
        ' built.
        If dataTableExportClass.Cancel Then
            Exit Sub
        End If

        dataTableExportClass.dataTable = dst.Tables("MasterRecords")
        dataTableExportClass.saveData()

        If Not CBool(dataTableExportClass.exportError) Then
            DMsgBox("Reload data has been saved in the file:  file://" & dataTableExportClass.FileName.Replace(" ", "~"), "DemandTools")
        End If

    End Sub

#End Region

#Region " Save Gridex Data "

    ''' <summary>
    ''' Exports the duplicates grid, child rows and formatting included, as an Excel file. With no
    ''' file name it asks for one and reports the result in a message box. With a name it skips the
    ''' dialog and the success message, and a failure is only written to the log.
    ''' </summary>
    Private Sub SaveXlsGridEx(Optional ByVal fileName As String = "")

        Dim strError As String = ""

        Try

            SaveGrid.DefaultExt = "xls"
            SaveGrid.Filter = My.Resources.SingleTableDedupe_SaveXlsGridEx_Excel_files___xls
            If fileName.Length.Equals(0) Then
                If SaveGrid.ShowDialog = DialogResult.OK Then
                    ' strError holds the output path here, not an error text.
                    strError = SaveGrid.FileName
                Else
                    Exit Sub
                End If
            Else
                strError = fileName
            End If

            Dim gridEXExporter1 As New Janus.Windows.GridEX.Export.GridEXExporter
            ' AlvoRix_Id is shown for the export so the IDs appear in the file, and its earlier
            ' visibility is restored afterwards.
            Dim origColumnState As Boolean = GridEXDupes.Tables("ChildTable").Columns("AlvoRix_Id").Visible
            GridEXDupes.Tables("ChildTable").Columns("AlvoRix_Id").Visible = True
            Try
                gridEXExporter1.IncludeChildTables = True
                gridEXExporter1.IncludeHeaders = True
                gridEXExporter1.IncludeFormatStyle = True
                gridEXExporter1.IncludeCollapsedRows = True
                gridEXExporter1.GridEX = GridEXDupes
                ' FileMode.Create overwrites any existing file at that path.
                Using outStream As New IO.FileStream(strError, IO.FileMode.Create)
                    gridEXExporter1.Export(outStream)
                End Using
            Finally
                GridEXDupes.Tables("ChildTable").Columns("AlvoRix_Id").Visible = origColumnState
            End Try

            If fileName.Length.Equals(0) Then
                DMsgBox("Grid has been saved in the file:  file://" & strError.Replace(" ", "~"), "DemandTools")
            End If


        Catch ex As Exception

            ' The error text depends on whether the call was interactive; a caller that passed a
            ' file name gets only a log entry.
            If fileName.Length.Equals(0) Then
                MsgBox("Could not save that file.  Make sure the file is not open or readonly", MsgBoxStyle.Information, "Export")
            Else
                DTGlobalLogFile.QuickWriteLogEntry("Could not save the formatted file: " & strError, "", "", "")
            End If

        End Try

    End Sub

#End Region


End Class
