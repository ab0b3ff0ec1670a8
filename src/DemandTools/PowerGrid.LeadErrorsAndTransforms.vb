' Logs the outcome of mass lead conversions and applies text transforms to grid cells, either to
' the selected cells or to one column across every filtered row. Both transform handlers follow
' the same path. They stage new values in a temporary "merge_data" table keyed on Id and relate it
' to the main object table. With grid events and binding suspended, they copy the staged values
' onto the parent rows through GetParentRow, then drop the relation and the table. A revert also
' runs ResetChangedRowsRepair so that rows matching their original values stop counting as
' changed. The checked transform names are saved to and restored from a user setting, and
' UpdateStatusDisplay refreshes the row-count label and group icons after changes.
Imports Janus.Windows
Imports Janus.Windows.GridEX
Imports salesforce.Sforce
Imports System.Text

Partial Public Class PowerGrid
    Inherits UserControl

#Region "Class level variables"

#End Region

#Region "Lead Events"


    ''' <summary>
    ''' The two If tests are mutually exclusive, so each LeadConvertResult produces exactly one log
    ''' write: a success entry or the Salesforce errors keyed on the lead Id.
    ''' </summary>
    Private Sub RowEvents_AddConvertErrorsWarnings(ByRef lcRes() As LeadConvertResult)
        ' Successful conversions are logged, and failed conversions have their Salesforce errors
        ' written.
        For Each lErr As LeadConvertResult In lcRes
            If lErr.success Then DTGlobalLogFile.WriteLog(RowEvents_GetLeadConvDat(lErr))
            If Not lErr.success Then DTGlobalLogFile.WriteSalesforceErrors(lErr.errors, "Mass Lead Convert", "Convert", lErr.leadId, "")
        Next
    End Sub
    ''' <summary>
    ''' Builds one log entry per successful conversion, with the lead as FromID and the new contact
    ''' as ToID. For example, the Action text reads "LeadID: L1 was converted to ContactId: C1 with
    ''' AccountId: A1 Opportunity: O1", and it ends with "Opportunity: " when no opportunity Id is
    ''' returned.
    ''' </summary>
    Private Function RowEvents_GetLeadConvDat(ByRef lErr As LeadConvertResult) As DTGlobals.LogFileEntry
        'format the results and log them
        Dim lf As New DTGlobals.LogFileEntry
        Dim sb As New System.Text.StringBuilder
        sb.Length = 0
        sb.Append("LeadID: ")
        sb.Append(lErr.leadId)
        sb.Append(" was converted to ContactId: " & lErr.contactId)
        sb.Append(" with AccountId: " & lErr.accountId)
        sb.Append(" Opportunity: " & lErr.opportunityId)
        lf.DemandToolsComponent = "Lead conversion"
        lf.Action = sb.ToString()
        lf.FromID = lErr.leadId
        lf.ToID = lErr.contactId
        'no Name available for contact - would otherwise use that as the ToName
        lf.SalesforceObject = "Lead"
        lf.SalesforceOperation = "LeadConvert"
        Return lf
    End Function
#End Region

#Region "Grid Scrubbers"

    ''' <summary>
    ''' Context-menu handler for the selected cells. Clipboard commands return early; every other
    ''' menu text is treated as a transform name and applied only to selected cells in editable
    ''' columns.
    ''' </summary>
    Protected Sub customTransform_click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem
        mi = CType(sender, MenuItem)
        Dim cellValue As String = ""
        Dim newVal As String = ""
        Dim storeOriginalValue As String = ""
        Dim cellDelta As String

        Dim dRow As DataRow
        Dim bRow As DataRow
        ' Only cells whose column is in this list are transformed, and the staging table gets one
        ' string column for each entry.
        Dim cols() As String = GridUtil_EditableColumnsFromSelection(pGrid)
        Dim myTable As DataTable
        ' The first visible row is restored at the end, so the view does not jump after binding is
        ' resumed.
        Dim SavedTopFirst As Integer = pGrid.FirstRow

        ' Menu text is compared in lower case, so matching ignores the case of the menu captions.
        Select Case mi.Text.ToLower
            Case "copy"
                CopyPaste_SetClipboardData()
                Exit Sub
            Case "cut"
                CopyPaste_SetClipboardData()
                CopyPaste_ClearSelectedCells()
                Exit Sub
            Case "paste"
                CopyPaste_PasteClipboardData()
                Exit Sub
            Case "clear" 'undocumented because it can be confusing: do not put clear on menu to avoid a method to remove data
                CopyPaste_ClearSelectedCells()
                Exit Sub
            Case Else
        End Select

        Dim newKeys(0) As DataColumn

        ' The relation must be removed before the table, because a DataSet will not remove a table
        ' that still takes part in a relation. This clears anything a previous run left behind.
        If Not IsNothing(GRIDdataSet.Relations("merge_data")) Then GRIDdataSet.Relations.Remove("merge_data")

        If sfUtility.tabExists(GRIDdataSet, "merge_data") = True Then GRIDdataSet.Tables.Remove("merge_data")
        myTable = GRIDdataSet.Tables.Add("merge_data")

        myTable.Columns.Add("Id", GetType(System.String))
        For Each enableCol As String In cols
            myTable.Columns.Add(enableCol, GetType(System.String))
        Next
        ' Id is the primary key, so each grid row can be staged only once; a second row with the
        ' same Id would make Rows.Add throw.
        newKeys(0) = GRIDdataSet.Tables("merge_data").Columns("Id")
        GRIDdataSet.Tables("merge_data").PrimaryKey = newKeys

        'NOTE: we're using a relatively complex approach here because we're trying to allow for the possibility of a user
        '   using a filter and applying the same mass change to many/all rows
        SuspendGridEvents()
        'go through each cell selected
        For Each row As GridEXSelectedItem In pGrid.SelectedItems

            ' One staging row per selected grid row. Columns left unset stay DBNull, and the merge
            ' below skips them.
            bRow = myTable.NewRow
            bRow("id") = row.SelectedCells(0).Row.DataRow("Id")
            ' For a revert, every editable column is first marked with the sentinel so that
            ' unselected columns in the row are left alone; each selected cell then overwrites its
            ' own sentinel.
            If mi.Text.ToLower.Equals("revert to original value") Then
                For Each stagedCol As String In cols
                    bRow(stagedCol) = "CRMfusion__DoNotUpdate"
                Next
            End If
            For Each cell As GridEXCell In row.SelectedCells
                If util.InListArray(cell.Column.DataMember, cols, False) Then
                    cellValue = cell.Value.ToString
                    Select Case mi.Text.ToLower   'these cases are treated exactly the same as in grid
                        Case "normalize us address"
                            newVal = TransformFunctions.Normalized_US_Address(cellValue)
                            ' A result starting with "error" in any case is treated as a failed
                            ' normalization and not staged, so the cell keeps its value.
                            If Not newVal.ToLower.StartsWith("error") And Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "country match 2char"
                            newVal = TransformFunctions.CountryMatchReturn2CharacterName(cellValue, False)
                            ' Only values that actually change are staged; an unchanged cell stays
                            ' DBNull in the staging row and is skipped by the merge.
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "country match 3char"
                            newVal = TransformFunctions.CountryMatchReturn3CharacterName(cellValue, False)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "country match long"
                            newVal = TransformFunctions.CountryMatchReturnLongName(cellValue, False)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "propercase name ic"
                            newVal = TransformFunctions.ProperCaseNameForceAll(cellValue)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "propercase name"
                            newVal = TransformFunctions.ProperCaseName(cellValue)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "revert to original value"
                            ' When GetCellValuesAreSame returns False, storeOriginalValue as it
                            ' stands afterwards is staged, with an empty string staged as DBNull
                            ' so that an originally null cell goes back to null. Otherwise the
                            ' sentinel keeps the cell untouched.
                            If GetCellValuesAreSame(newVal, storeOriginalValue, cell) = False Then
                                If storeOriginalValue.Length = 0 Then
                                    bRow(cell.Column.DataMember) = DBNull.Value
                                Else
                                    bRow(cell.Column.DataMember) = util.DbVarAsString(storeOriginalValue)
                                End If
                            Else
                                bRow(cell.Column.DataMember) = "CRMfusion__DoNotUpdate"
                            End If
                        Case "clear"
                            newVal = ""
                            If Not newVal.Equals(cellValue) And cellValue.Length > 0 Then
                                cell.Row.DataRow(cell.Column.DataMember) = DBNull.Value
                            End If
                        Case "cut"
                            newVal = ""
                            If Not newVal.Equals(cellValue) And cellValue.Length > 0 Then
                                cell.Row.DataRow(cell.Column.DataMember) = DBNull.Value
                            End If
                        Case "upper case"
                            newVal = cellValue.ToUpper
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "lower case"
                            newVal = cellValue.ToLower
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "na phone fix"
                            newVal = TransformFunctions.NaPhoneFix(cellValue)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "zip code clean"
                            newVal = TransformFunctions.ZipCodeClean(cellValue)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "state match long"
                            newVal = TransformFunctions.StateMatchLongName(cellValue, False)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                        Case "state match short"
                            newVal = TransformFunctions.StateMatchShortName(cellValue, False)
                            If Not newVal.Equals(cellValue) Then bRow(cell.Column.DataMember) = newVal
                    End Select
                End If
            Next
            ' Clear and cut write straight to the grid's DataRow, so only the other transforms add
            ' a staging row.
            If Not (mi.Text.ToLower.Equals("clear") Or mi.Text.ToLower.Equals("cut")) Then myTable.Rows.Add(bRow)
        Next
        myTable.AcceptChanges()
        ' The relation is created with constraints off and serves only so that GetParentRow can
        ' find the main-table row with the same Id.
        GRIDdataSet.Relations.Add("merge_data", GRIDdataSet.Tables(m_Object).Columns("Id"), GRIDdataSet.Tables("merge_data").Columns("Id"), False)

        SuspendGridExBinding()

        ' For clear and revert, empty staged values are applied too. For example, a cell that was
        ' null and then edited to "Acme" is staged as DBNull by a revert, and this flag lets that
        ' DBNull overwrite "Acme".
        Dim allCellsShouldBeCleared As Boolean = mi.Text.ToLower.Equals("clear") Or mi.Text.ToLower.Equals("revert to original value")

        For Each dRow In GRIDdataSet.Tables("merge_data").Rows
            bRow = dRow.GetParentRow("merge_data")
            For Each enableCol As String In cols
                cellDelta = util.DbVarAsString(dRow(enableCol))
                If allCellsShouldBeCleared OrElse cellDelta.Length > 0 Then
                    If Not cellDelta.Equals("CRMfusion__DoNotUpdate") Then
                        ' The parent is assigned only when its text differs from the staged value,
                        ' so equal values do not add extra row changes.
                        If Not util.DbVarAsString(bRow(enableCol)).Equals(dRow(enableCol)) Then bRow(enableCol) = dRow(enableCol)
                    End If
                End If
            Next
        Next
        GRIDdataSet.Relations.Remove("merge_data")
        GRIDdataSet.Tables.Remove("merge_data")

        If mi.Text.ToLower.Equals("revert to original value") Then
            ' After a revert, rows can still be flagged as modified even though their values match
            ' the originals again; this clears those flags.
            ResetChangedRowsRepair(GRIDdataSet.Tables(m_Object))
        End If

        ResumeGridExBinding()
        ResumeGridEvents()
        'have to call this add/remove the * for rows changed...but clearing and then applying could cause a null value not to display as *
        ForceGridUpdate(pGrid)
        pGrid.Refresh()

        UpdateStatusDisplay()
        ' Restores the scroll position saved before the transform.
        pGrid.FirstRow = SavedTopFirst

    End Sub
    ''' <summary>
    ''' Uses every editable column in the grid, not just the selection, so a row with another
    ''' still-changed column stays modified. Rows are taken from a Select snapshot array, so calling
    ''' AcceptChanges inside the loop does not disturb the iteration.
    ''' </summary>
    Private Sub ResetChangedRowsRepair(ByRef dTable As DataTable)
        'Accept changes on modified rows whose editable columns all match their original values again,
        'so that they are no longer flagged as changed
        Dim cols() As String = GridUtil_EditableColumnsFromGrid(pGrid)
        Dim allColumnsMatchOriginal As Boolean
        'check any row - 
        For Each row As DataRow In dTable.Select("", "", DataViewRowState.ModifiedCurrent)
            allColumnsMatchOriginal = True
            For Each col As String In cols
                ' Both versions are compared as text through DbVarAsString, so the comparison does
                ' not depend on the column's data type.
                If Not util.DbVarAsString(row(col)).Equals(util.DbVarAsString(row.Item(col, DataRowVersion.Original))) Then
                    allColumnsMatchOriginal = False
                    Exit For
                End If
            Next
            ' AcceptChanges makes the current values the new originals for this row only.
            If allColumnsMatchOriginal Then row.AcceptChanges()
        Next
    End Sub
    ''' <summary>
    ''' The shared find/replace component is pointed at this grid and object type on each click
    ''' before it is shown. The column-specific option uses the column under the context menu; any
    ''' other text opens the general form.
    ''' </summary>
    Protected Sub FindInGrid_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem
        mi = CType(sender, MenuItem)
        FindReplaceGridEx1.ObjectType = m_Object
        FindReplaceGridEx1.GridExToSearch = pGrid

        If mi.Text.ToLower.Equals("find/replace in column") Then
            Dim colName As String = pGrid.CurrentTable.Columns.GetColumnInPosition(_selectedMenuColumn).DataMember
            FindReplaceGridEx1.ShowFindFormForColumn(colName)
        Else
            FindReplaceGridEx1.ShowFindForm(True)
        End If
    End Sub
    ''' <summary>
    ''' Applies one transform to a single column for every row that passes the view's row filter,
    ''' whether selected or not. Only rows whose value changes are staged.
    ''' </summary>
    Protected Sub customTransformSingleColumn_click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem
        mi = CType(sender, MenuItem)
        Dim cellValue As String = ""
        Dim newVal As String = ""
        Dim storeOriginalValue As String = ""
        Dim bRow As DataRow
        Dim dRow As DataRow
        Dim colName As String = pGrid.CurrentTable.Columns.GetColumnInPosition(_selectedMenuColumn).DataMember
        Dim newRowChanged As Boolean
        Dim newKeys(0) As DataColumn
        Dim myTable As DataTable

        'MASS CHANGE ACROSS ALL - do not reference actual grid view (however the order may be different!
        If Not IsNothing(GRIDdataSet.Relations("merge_data")) Then GRIDdataSet.Relations.Remove("merge_data")

        If sfUtility.tabExists(GRIDdataSet, "merge_data") = True Then GRIDdataSet.Tables.Remove("merge_data")
        myTable = GRIDdataSet.Tables.Add("merge_data")

        myTable.Columns.Add("Id", GetType(System.String))
        myTable.Columns.Add(colName, GetType(System.String))
        newKeys(0) = GRIDdataSet.Tables("merge_data").Columns("Id")
        GRIDdataSet.Tables("merge_data").PrimaryKey = newKeys

        SuspendGridEvents()
        ' Select with the view's RowFilter returns matching table rows in table order, so rows
        ' hidden by the filter are never touched.
        For Each dRow In GRIDdataSet.Tables(m_Object).Select(GRIDdataView.RowFilter)
            bRow = myTable.NewRow
            bRow("Id") = dRow("Id")
            ' The cell is read as text first, so every transform works on a string even when the
            ' field is null.
            cellValue = util.DbVarAsString(dRow(colName))
            newRowChanged = False
            Select Case mi.Text.ToLower
                Case "normalize us address"
                    newVal = TransformFunctions.Normalized_US_Address(cellValue)
                    If Not newVal.ToLower.StartsWith("error") And Not newVal.Equals(cellValue) Then
                        ' In a single-line If, every colon-separated statement after Then belongs
                        ' to the condition, so newRowChanged is set only when a value is staged.
                        bRow(colName) = newVal : newRowChanged = True
                    End If
                Case "country match 2char"
                    newVal = TransformFunctions.CountryMatchReturn2CharacterName(cellValue, False)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "country match 3char"
                    newVal = TransformFunctions.CountryMatchReturn3CharacterName(cellValue, False)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "country match long"
                    newVal = TransformFunctions.CountryMatchReturnLongName(cellValue, False)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "propercase name ic"
                    newVal = TransformFunctions.ProperCaseNameForceAll(cellValue)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "propercase name"
                    newVal = TransformFunctions.ProperCaseName(cellValue)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "revert to original value"
                    If GetCellValuesAreSame(newVal, storeOriginalValue, colName, dRow) = False Then
                        If storeOriginalValue.Length = 0 Then
                            bRow(colName) = DBNull.Value
                        Else
                            ' Unlike the multi-cell path, the original value is converted through
                            ' DbVarStringAsSObject using the field's soapType from the metadata.
                            bRow(colName) = util.DbVarStringAsSObject(storeOriginalValue, util.getMetaFieldValue(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), colName, "soapType"))
                        End If
                        newRowChanged = True
                    End If
                Case "clear"
                    newVal = ""
                    ' Clear and cut change the row directly and never set newRowChanged, so they
                    ' stage nothing and skip the merge.
                    If Not newVal.Equals(cellValue) Then dRow(colName) = DBNull.Value
                Case "cut"
                    newVal = ""
                    If Not newVal.Equals(cellValue) Then dRow(colName) = DBNull.Value
                Case "upper case"
                    newVal = cellValue.ToUpper
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "lower case"
                    newVal = cellValue.ToLower
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "na phone fix"
                    newVal = TransformFunctions.NaPhoneFix(cellValue)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "zip code clean"
                    newVal = TransformFunctions.ZipCodeClean(cellValue)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "state match long"
                    newVal = TransformFunctions.StateMatchLongName(cellValue, False)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
                Case "state match short"
                    newVal = TransformFunctions.StateMatchShortName(cellValue, False)
                    If Not newVal.Equals(cellValue) Then bRow(colName) = newVal : newRowChanged = True
            End Select
            If newRowChanged Then myTable.Rows.Add(bRow)
        Next
        'MASS CHANGE ACROSS ALL
        myTable.AcceptChanges()
        ' The merge, binding suspension and revert repair run only when at least one row was
        ' staged.
        If myTable.Rows.Count > 0 Then
            SuspendGridExBinding()
            GRIDdataSet.Relations.Add("merge_data", GRIDdataSet.Tables(m_Object).Columns("Id"), GRIDdataSet.Tables("merge_data").Columns("Id"), False)
            For Each bRow In GRIDdataSet.Tables("merge_data").Rows
                dRow = bRow.GetParentRow("merge_data")
                If Not util.DbVarAsString(dRow(colName)).Equals(util.DbVarAsString(bRow(colName))) Then
                    'only assign values where they differ
                    dRow(colName) = bRow(colName)
                End If
            Next
            GRIDdataSet.Relations.Remove("merge_data")
            GRIDdataSet.Tables.Remove("merge_data")

            If mi.Text.ToLower.Equals("revert to original value") Then
                ResetChangedRowsRepair(GRIDdataSet.Tables(m_Object))
            End If

            ResumeGridExBinding()
            pGrid.Row = -3
            pGrid.Refresh()
        End If

        UpdateStatusDisplay()
        ResumeGridEvents()
    End Sub

    ''' <summary>
    ''' Saves the checked transform names as one comma-joined string in the user settings every time
    ''' a check changes. For example, "Upper Case" and "Zip Code Clean" are stored as "Upper
    ''' Case,Zip Code Clean", and an empty string is stored when nothing is checked.
    ''' </summary>
    Private Sub CLBtransform_ItemCheck() Handles checkListBoxDT_Transforms.ItemCheck
        Dim transforms As String = String.Empty
        Dim t As String()
        Dim s As String
        If checkListBoxDT_Transforms.ItemsChecked Then
            t = checkListBoxDT_Transforms.CheckedItemTextArray
            For Each s In t
                transforms &= s & ","
            Next
        Else
            transforms = ""
        End If
        ' Trims the comma that the loop appends after the last name.
        transforms = transforms.TrimEnd(CChar(","))
        SaveSetting("DemandTools", "Globals", "GridSavedTransforms", transforms)
    End Sub
    ''' <summary>
    ''' Reads the saved comma-joined names back and checks the matching items. An empty setting
    ''' splits into a one-element array holding "", so arrSel is never Nothing when it is passed on.
    ''' </summary>
    Private Sub LoadTransforms()
        Dim arrSel() As String = Nothing
        Dim ix As Integer = 0
        Dim items() As String = GetSetting("DemandTools", "Globals", "GridSavedTransforms", "").Split(CChar(","))
        For Each s As String In items
            ReDim Preserve arrSel(ix)
            arrSel(ix) = s
            ix += 1
        Next
        checkListBoxDT_Transforms.SetCheckedItemValue(arrSel)
    End Sub
#End Region

#Region "Misc Grid Actions"

    ''' <summary>
    ''' Shows a red "40 of 250 Rows" when the grid displays fewer rows than the table holds (for
    ''' example under a filter), and a plain "250 Rows" in the default color when the counts match.
    ''' </summary>
    Private Sub UpdateStatusDisplay()
        Dim tableRowCount As Integer = GRIDdataSet.Tables(m_Object).Rows.Count
        Dim gridRowCount As Integer = pGrid.RowCount
        If tableRowCount.Equals(gridRowCount) Then
            LabelRecordCount.Text = tableRowCount & " Rows"
            LabelRecordCount.ForeColor = Nothing
        Else
            LabelRecordCount.Text = gridRowCount.ToString & " of " & CStr(tableRowCount) & " Rows"
            LabelRecordCount.ForeColor = Color.Red
        End If

        ' The forbidden icon marks groups 4 and 7 while their found-rows flags are set, and it is
        ' cleared otherwise.
        If LimitFoundRowsUsed Then
            ExplorerBar1.Groups(4).Icon = My.Resources.forbidden
        Else
            ExplorerBar1.Groups(4).Icon = Nothing
        End If
        If SelectionSetFoundRowsUsed Then
            ExplorerBar1.Groups(7).Icon = My.Resources.forbidden
        Else
            ExplorerBar1.Groups(7).Icon = Nothing
        End If

    End Sub


#End Region

End Class
