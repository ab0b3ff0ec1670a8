' Turns the search panel's choices into DataTable filter expressions, keeps them on SearchStack,
' and shows only the rows that match all of them. GridSearch1_LimitRecords builds one expression
' per search and pushes it. SearchThroughStack joins the stack with AND, flags matching rows in
' the AlvoRix__Limit column through GridSearch1_SetLimitRecords, and filters the DataView on that
' flag. GridSearch1_CleanStack, ShowAllRecords and ShowChangedRows shrink or reset the stack and
' FieldsUsedInLimit and keep GridSearch1 in step. The remaining helpers read the GridEX selection,
' and the event handlers style changed rows and apply one resize or autosize to every selected
' column.
Imports Janus.Windows.GridEX
Imports salesforce
Imports FentaLio
Imports System.Text
Imports AlvoRix.sforceHelpers

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    '---TESTING CODE---

#Region "Grid Search Routines"
    ''' <summary>
    ''' Reads the field, template and value from GridSearch1, builds one filter expression, adds it
    ''' to SearchStack and reapplies every stacked filter. Several values are separated by "|". Any
    ''' exception shows a generic message and leaves the stack as it was.
    ''' </summary>
    Private Sub GridSearch1_LimitRecords() Handles GridSearch1.LimitRecords
        Dim tmpString As New StringBuilder
        Dim limitOperator As String = "OR"
        Dim fieldStr As String
        Dim limitRecordSyntax As String
        Dim MatchValue As String
        Dim fieldDataType As salesforce.Sforce.soapType

        Try
            ' 1.  Get the field and select limit for searching
            fieldStr = GridSearch1.Field
            limitRecordSyntax = GridSearch1.SelectLimit
            MatchValue = GridSearch1.Value

            ' The field's soap type picks between the Id IN-list path and the LIKE path below.
            fieldDataType = CType(util.getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), fieldStr), Sforce.soapType)

            ' An empty value is accepted only for the Is Populated / Is Not Populated matches,
            ' because their templates need no value.
            If MatchValue.Length.Equals(0) And Not (GridSearch1.SelectMatch.ToLower().Contains("populated")) Then
                MsgBox("You must provide a value to search on.  To search for blank/non-blank values use Is Not Populated/Is Populated. ")
                Exit Sub
            End If

            ' 2.  Get the stating syntax
            limitRecordSyntax = limitRecordSyntax.Replace("#FIELD#", fieldStr)

            ' 3.  Add the first part of the expression.
            If GridSearch1.UseAnd Then limitOperator = "AND"

            ' A ALVORIX_ marker means the expression is built here from the values. Otherwise the
            ' syntax is a template with #VALUE# substituted once per value.
            If limitRecordSyntax.IndexOf("ALVORIX_", StringComparison.Ordinal) >= 0 Then
                ' Id fields become an IN list. For example, "a|b" gives "Id IN ('a','b')", or "Id
                ' NOT IN ('a','b')" when the template carries ALVORIX_NOT. Single quotes are
                ' doubled so a value cannot end the literal early.
                If fieldDataType.Equals(Sforce.soapType.tnsID) Then
                    ' Id:  IN list built from the pipe-separated values
                    tmpString.Append(fieldStr & " ")
                    If limitRecordSyntax.IndexOf("ALVORIX_NOT", StringComparison.Ordinal) >= 0 Then tmpString.Append("NOT ")
                    tmpString.Append("IN (")
                    For Each str As String In MatchValue.Split("|"c)
                        tmpString.Append("'" & str.Replace("'", "''") & "',")
                    Next
                    ' Drops the trailing comma. Split always returns at least one element, so
                    ' there is always a comma to remove.
                    tmpString.Length -= 1
                    tmpString.Append(")")
                Else
                    Dim limitAtom As String = " OR "
                    Dim notAtom As String = " "
                    ' An EQUALS template on a multipicklist field joins its values with AND, so
                    ' every value must be present. Other cases join them with OR.
                    If (limitRecordSyntax.IndexOf("EQUALS ", StringComparison.Ordinal) >= 0 And util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), fieldStr, "displayType").ToLower().Equals("multipicklist")) Then limitAtom = " AND "
                    If limitRecordSyntax.IndexOf("ALVORIX_NOT", StringComparison.Ordinal) >= 0 Then notAtom = " NOT "
                    For Each str As String In MatchValue.Split("|"c)
                        If str.Length.Equals(0) Then
                            tmpString.Append("(" & fieldStr & " IS NULL)" & limitAtom)
                        Else
                            ' Each value becomes a "*value*" LIKE wildcard. An empty value between
                            ' pipes becomes an IS NULL test.
                            tmpString.Append("(" & fieldStr & " LIKE '*" & str.Replace("'", "''") & "*')" & limitAtom)
                        End If
                    Next
                    ' Removes the last joiner, " OR " or " AND ", whose length is exactly
                    ' limitAtom.Length.
                    tmpString.Length -= limitAtom.Length
                    ' For a multipicklist EQUALS, the field length must also equal the values'
                    ' combined length plus one per separator. For "A|BC" that is LEN = 4, so extra
                    ' values in the field fail the match.
                    If limitAtom.Equals(" AND ") And getRequiredLen(MatchValue.Split("|"c)) > 0 Then tmpString.Append(" AND LEN(" & fieldStr & ") = " & getRequiredLen(MatchValue.Split("|"c)))
                    ' Wraps the whole expression in NOT. Unless a blank value was already
                    ' searched, the wrapper also keeps rows whose field is null. For example, "x"
                    ' gives "NOT ((Name LIKE '*x*')) OR Name IS NULL".
                    If notAtom.Equals(" NOT ") Then
                        tmpString.Insert(0, "NOT (")
                        If tmpString.ToString().IndexOf("IS NULL") < 0 Then
                            tmpString.Append(") OR " & fieldStr & " IS NULL")
                        Else
                            tmpString.Append(")")
                        End If
                    End If
                End If
            Else
                ' This is an atom only.
                If GridSearch1.SelectMatch.ToLower().Contains("populated") Then
                    ' Populated templates already form a complete expression with no #VALUE# in
                    ' them.
                    tmpString.Append(limitRecordSyntax)
                Else
                    Dim limitAtom As String = " "
                    ' Each value fills the template and the results are joined with AND or OR,
                    ' following GridSearch1.UseAnd. With the template "Name = '#VALUE#'" and OR,
                    ' "a|b" gives "( Name = 'a') OR ( Name = 'b') ".
                    For Each str As String In MatchValue.Split("|"c)
                        tmpString.Append("(" & limitAtom)
                        If str.Length.Equals(0) Then
                            tmpString.Append("(" & fieldStr & " IS NULL)")
                        Else
                            tmpString.Append(limitRecordSyntax.Replace("#VALUE#", str.Replace("'", "''")))
                        End If
                        tmpString.Append(") " & limitOperator & " ")
                    Next
                    ' Cuts the operator and its trailing space from the last ") OR ", leaving that
                    ' value's closing parenthesis in place.
                    tmpString.Length -= (limitOperator.Length + 1)
                End If
            End If

            ' Each stack entry is one search. SearchThroughStack ANDs all entries, so every new
            ' search narrows the rows already shown.
            SearchStack.Add(tmpString.ToString)

            GridSearch1.SearchStack = SearchStack
            ' Records the field so GridSearch1_CleanStack can later remove its filters.
            If Not (GridSearch1.FieldsUsedInLimit.Contains(fieldStr)) Then GridSearch1.FieldsUsedInLimit.Add(fieldStr)
            SearchThroughStack()
        Catch ex As Exception
            MsgBox("Error performing search")
        End Try
    End Sub

    ''' <summary>
    ''' Length of the values joined with a single separator: one separator between each pair of
    ''' values plus every value's own length. For example, {"A","BC"} gives 1 + 1 + 2 = 4.
    ''' </summary>
    Private Function getRequiredLen(ByVal strArr As String()) As Integer
        getRequiredLen = strArr.Length - 1
        For Each str As String In strArr
            getRequiredLen += str.Length
        Next
    End Function

    ''' <summary>
    ''' Drops each stacked filter whose text contains fieldRemoved, ignoring case, and reapplies
    ''' what remains. Because this is a substring test, a filter on another field whose name
    ''' contains fieldRemoved is dropped as well.
    ''' </summary>
    Private Sub GridSearch1_CleanStack(ByVal fieldRemoved As String)

        Dim removeFilter As Boolean = False
        Dim newSearchStack As New ArrayList

        If SearchStack.Count = 0 Then Exit Sub

        For Each filter As String In SearchStack
            If filter.IndexOf(fieldRemoved, StringComparison.OrdinalIgnoreCase) < 0 Then
                newSearchStack.Add(filter)
            Else
                removeFilter = True
            End If
        Next

        ' Nothing matched, so the stack and the grid are left untouched.
        If Not (removeFilter) Then Exit Sub

        ' If we get here, we have found the search criteria to remove
        If GridSearch1.FieldsUsedInLimit.Contains(fieldRemoved) Then GridSearch1.FieldsUsedInLimit.Remove(fieldRemoved)

        SearchStack = newSearchStack
        GridSearch1.SearchStack = SearchStack

        ' An empty stack must go through ShowAllRecords, because SearchThroughStack trims five
        ' characters from its joined text and would fail on an empty string.
        If SearchStack.Count = 0 Then
            GridSearch1_ShowAllRecords()
        Else
            SearchThroughStack()
        End If

    End Sub

    ''' <summary>
    ''' Needs a non-empty SearchStack. Each filter is wrapped in parentheses and the filters are
    ''' joined with " AND ". Because the view filters on a boolean column rather than the raw
    ''' expression, the matching is done once per apply.
    ''' </summary>
    Private Sub SearchThroughStack()
        Dim rowFilter As New StringBuilder
        For Each filterStr As String In SearchStack
            rowFilter.Append("(")
            rowFilter.Append(filterStr)
            rowFilter.Append(")")
            rowFilter.Append(" AND ")
        Next
        ' Removes the final " AND ", which is exactly five characters.
        rowFilter.Length -= 5

        SuspendGridExBinding()
        GridSearch1_SetLimitRecords(rowFilter.ToString())
        ' A RowFilter made of just a boolean column name keeps the rows where that column is True.
        GRIDdataView.RowFilter = "AlvoRix__Limit"
        GRIDdataView.RowStateFilter = DataViewRowState.CurrentRows
        ResumeGridExBinding()

        ' True only when the filter hides at least one row of the table.
        LimitFoundRowsUsed = (GRIDdataView.Count < GRIDdataSet.Tables.Item(m_Object).Rows.Count)
        pGrid.Refresh()
        If pGrid.RowCount >= 1 Then pGrid.FirstRow = 0

        UpdateStatusDisplay()
    End Sub

    ''' <summary>
    ''' Clears AlvoRix__Limit on every row, sets it on the rows the filter selects, then accepts
    ''' those flag writes on rows the user had not edited. Those rows therefore stay Unchanged,
    ''' which keeps ShowChangedRows and the changed-cell styling accurate. The Hashtable is keyed on
    ''' Id, so two modified rows with the same Id would make Add throw.
    ''' </summary>
    Private Sub GridSearch1_SetLimitRecords(ByVal filterStr As String)
        ' Helper function to set the Limit True/False column value from the filter

        Dim tmpTable As New Hashtable
        Dim dRow As DataRow

        For Each dRow In GRIDdataSet.Tables(m_Object).Rows
            ' Only rows already Modified before the flag writes are remembered, so their pending
            ' edits survive AcceptChanges.
            If dRow.RowState.Equals(DataRowState.Modified) Then
                ' Remember rows already changed by the user
                tmpTable.Add(dRow.Item("Id"), dRow.Item("Id"))
            End If
            dRow.Item("AlvoRix__Limit") = False
        Next dRow

        ' Set the limit flag on the rows matching the filter
        For Each filteredRow As DataRow In GRIDdataSet.Tables(m_Object).Select(filterStr)
            filteredRow.Item("AlvoRix__Limit") = True
        Next filteredRow

        ' Accept the flag change on rows the user had not changed
        For Each filteredRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
            ' AcceptChanges makes the current values the original ones, so it is skipped for the
            ' user's edited rows.
            If Not (tmpTable.ContainsKey(filteredRow.Item("Id"))) Then filteredRow.AcceptChanges()
        Next filteredRow

    End Sub

    ''' <summary>
    ''' Clears the view filter and all search state. SearchStack is passed back to GridSearch1 so
    ''' both refer to the same emptied list.
    ''' </summary>
    Private Sub GridSearch1_ShowAllRecords() Handles GridSearch1.ShowAllRecords
        SuspendGridExBinding()
        GRIDdataView.RowFilter = ""
        GRIDdataView.RowStateFilter = DataViewRowState.CurrentRows
        ResumeGridExBinding()

        Me.SearchStack.Clear()
        GridSearch1.SearchStack = SearchStack
        GridSearch1.FieldsUsedInLimit.Clear()

        LimitFoundRowsUsed = False
        SelectionSetFoundRowsUsed = False

        UpdateStatusDisplay()
    End Sub

    ''' <summary>
    ''' Drops all searches and shows only rows whose state is Modified. The flag writes are excluded
    ''' because GridSearch1_SetLimitRecords accepts them on unedited rows.
    ''' </summary>
    Private Sub GridSearch1_ShowChangedRows() Handles GridSearch1.ShowChangedRows
        Me.SearchStack.Clear()
        GridSearch1.SearchStack = SearchStack
        GridSearch1.FieldsUsedInLimit.Clear()

        SuspendGridExBinding()
        GRIDdataView.RowFilter = ""
        GRIDdataView.RowStateFilter = DataViewRowState.ModifiedCurrent
        ResumeGridExBinding()

        pGrid.Refresh()

        LimitFoundRowsUsed = (GRIDdataView.Count < GRIDdataSet.Tables.Item(m_Object).Rows.Count)
        If pGrid.RowCount >= 1 Then pGrid.FirstRow = 0
        UpdateStatusDisplay()
    End Sub
#End Region

#Region "Buttons, Dialogs, and Screen Helpers"

    ''' <summary>
    ''' Sizes the button container to the total height of its visible buttons. For example, two
    ''' visible 30-pixel buttons give 60.
    ''' </summary>
    Private Sub setDataContainerSize()

        UiButtonExportData.BringToFront()
        Dim tmpHeight As Integer = 0
        If UiButtonGetData.Visible Then tmpHeight += UiButtonGetData.Height
        If UiButtonGetMoreData.Visible Then tmpHeight += UiButtonGetMoreData.Height
        If UiButtonMoreFields.Visible Then tmpHeight += UiButtonMoreFields.Height
        If UiButtonPostData.Visible Then tmpHeight += UiButtonPostData.Height
        If UiButtonPostDataExit.Visible Then tmpHeight += UiButtonPostDataExit.Height
        If UiButtonExportData.Visible Then tmpHeight += UiButtonExportData.Height

        Me.ExplorerBarContainerControl1.Height = tmpHeight

    End Sub

#End Region

#Region "Utility Functions"

    ''' <summary>
    ''' True when a cell in the first selected item of pGrid is bound to an updateable field.
    ''' Columns whose DataMember contains "." are skipped. Any exception, such as an empty
    ''' selection, gives False.
    ''' </summary>
    Private Function GridUtil_EditableColumnInSelection(ByRef checkGrid As GridEX) As Boolean
        Dim colName As String

        Try
            For Each gxCell As Janus.Windows.GridEX.GridEXCell In pGrid.SelectedItems(0).SelectedCells
                colName = gxCell.Column.DataMember
                If colName.IndexOf(".", StringComparison.Ordinal) < 0 AndAlso sfUtility.getFieldUpdateable(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), colName) Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

        Return False

    End Function

    ''' <summary>
    ''' True when the record row at position selRow has a selected cell whose column key matches
    ''' selColKey, ignoring case.
    ''' </summary>
    Private Function GridUtil_CellInSelection(ByRef checkGrid As GridEX, ByVal selColKey As String, ByVal selRow As Integer) As Boolean

        For Each gxSelRow As Janus.Windows.GridEX.GridEXSelectedItem In checkGrid.SelectedItems
            If gxSelRow.RowType = RowType.Record Then
                If gxSelRow.Position.Equals(selRow) Then
                    For Each gxCell As Janus.Windows.GridEX.GridEXCell In gxSelRow.SelectedCells
                        If gxCell.Column.Key.ToLower.Equals(selColKey.ToLower) Then Return True
                    Next
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' False as soon as any record row has more than one selected cell. An empty selection counts
    ''' as a single column.
    ''' </summary>
    Private Function GridUtil_SingleColumnSelected(ByRef checkGrid As GridEX) As Boolean

        For Each gxSelRow As Janus.Windows.GridEX.GridEXSelectedItem In checkGrid.SelectedItems
            If gxSelRow.RowType = RowType.Record AndAlso gxSelRow.SelectedCells.Count > 1 Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns the DataMembers of the first selected item's cells. If requiredNumberColumns is
    ''' larger than that, it adds columns to the right by grid position. For example, "Name" with 3
    ''' required adds the next two columns. The list stops early at the last column, and any
    ''' exception returns Nothing.
    ''' </summary>
    Private Function GridUtil_ColumnsFromSelection(ByRef checkGrid As GridEX, Optional ByVal requiredNumberColumns As Integer = -1) As String()
        Dim tmpSelectedColumns() As String
        Dim tmpGridExColumn As Janus.Windows.GridEX.GridEXColumn
        Dim selCount As Integer

        Try
            ReDim tmpSelectedColumns(checkGrid.SelectedItems(0).SelectedCells.Count - 1)
            For selCount = 0 To checkGrid.SelectedItems(0).SelectedCells.Count - 1
                tmpSelectedColumns(selCount) = checkGrid.SelectedItems(0).SelectedCells(selCount).Column.DataMember
            Next

            Do While requiredNumberColumns > tmpSelectedColumns.Length
                tmpGridExColumn = pGrid.CurrentTable.Columns.Item(tmpSelectedColumns(UBound(tmpSelectedColumns)))
                tmpGridExColumn = pGrid.CurrentTable.Columns.GetColumnInPosition(tmpGridExColumn.Position + 1)
                ' No column to the right, so -1 ends the loop with fewer columns than asked for.
                If IsNothing(tmpGridExColumn) Then
                    requiredNumberColumns = -1
                Else
                    ReDim Preserve tmpSelectedColumns(tmpSelectedColumns.Length)
                    tmpSelectedColumns(UBound(tmpSelectedColumns)) = tmpGridExColumn.DataMember
                End If
            Loop
        Catch ex As Exception
            'Return null, it will throw it's own error
            Return Nothing
        End Try

        Return tmpSelectedColumns

    End Function

    Private Function GridUtil_EditableColumnsFromGrid(ByRef checkGrid As GridEX) As String()

        Dim tmpSelectedColumns() As String = Nothing
        Dim colCount As Integer = 0

        For Each gxCol As Janus.Windows.GridEX.GridEXColumn In checkGrid.CurrentTable.Columns
            ' Read-only columns and internal alvorix_ columns are left out. The function returns
            ' Nothing when no column qualifies.
            If Not gxCol.EditType.Equals(Janus.Windows.GridEX.EditType.NoEdit) And Not gxCol.DataMember.ToLower.StartsWith("alvorix_") Then
                ReDim Preserve tmpSelectedColumns(colCount)
                tmpSelectedColumns(colCount) = gxCol.DataMember()
                colCount += 1
            End If
        Next

        Return tmpSelectedColumns

    End Function

    ''' <summary>
    ''' Keeps only the first selected item's cells whose fields are updateable by metadata. Returns
    ''' Nothing when none qualify or when reading the selection fails.
    ''' </summary>
    Private Function GridUtil_EditableColumnsFromSelection(ByRef checkGrid As GridEX) As String()
        Dim tmpSelectedColumns() As String = Nothing
        Dim colCount As Integer = 0

        Try

            For selCount As Integer = 0 To checkGrid.SelectedItems(0).SelectedCells.Count - 1
                If sfUtility.getFieldUpdateable(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), checkGrid.SelectedItems(0).SelectedCells(selCount).Column.DataMember) Then
                    ReDim Preserve tmpSelectedColumns(colCount)
                    tmpSelectedColumns(colCount) = checkGrid.SelectedItems(0).SelectedCells(selCount).Column.DataMember
                    colCount += 1
                End If

            Next
        Catch ex As Exception
            'Return null, it will throw it's own error
            Return Nothing
        End Try

        Return tmpSelectedColumns
    End Function

    Private Function GridUtil_SingleRowSelected(ByRef checkGrid As GridEX) As Boolean
        Return (checkGrid.SelectedItems.Count = 1)
    End Function

    ''' <summary>
    ''' Column of the first selected cell, or Nothing when nothing is selected.
    ''' </summary>
    Private Function GridUtil_SingleColumnSelectedCol(ByRef checkGrid As GridEX) As Janus.Windows.GridEX.GridEXColumn

        Try
            Return checkGrid.SelectedCells.Item(0).Column
        Catch ex As Exception
            'Return null, it will throw it's own error
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Selects a whole column over every row. Ctrl adds the column to the current selection. Shift
    ''' selects the range from the first selected cell's column to columnToSelect. Neither clears
    ''' the selection first. Grid events are suspended throughout and always resumed in Finally, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub GridUtil_SelectSingleColumn(ByVal columnToSelect As Integer, Optional ByVal ctlPressed As Boolean = False, Optional ByVal shiftPressed As Boolean = False)

        Dim tmpRow As Integer = pGrid.FirstRow
        pGrid.Row = tmpRow

        Try
            SuspendGridEvents()
            If ctlPressed Then
                pGrid.SelectCellRange(0, columnToSelect, pGrid.RowCount - 1, columnToSelect)
            ElseIf shiftPressed Then
                Dim startSelCol As Integer = pGrid.SelectedItems(0).SelectedCells(0).Column.Position
                pGrid.SelectCellRange(0, startSelCol, pGrid.RowCount - 1, columnToSelect)
            Else
                pGrid.ClearCellSelection()
                pGrid.Col = columnToSelect
                pGrid.SelectCellRange(0, columnToSelect, pGrid.RowCount() - 1, columnToSelect)
            End If
        Catch ex As Exception
        Finally
            ResumeGridEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Probes 4 pixels to each side of the point. A different column on either side means the
    ''' pointer is on a column border. For example, x = 100 over Name with Phone at 104 gives True.
    ''' </summary>
    Private Function GridUtil_IsBetweenColumns(ByVal x As Integer, ByVal y As Integer) As Boolean

        Dim tmpColumnBefore As GridEXColumn = pGrid.ColumnFromPoint(x - 4, y)
        Dim tmpRightColumn As GridEXColumn = pGrid.ColumnFromPoint(x, y)
        Dim tmpColumnAfter As GridEXColumn = pGrid.ColumnFromPoint(x + 4, y)

        Try

            If IsNothing(tmpRightColumn) Then Return False

            If Not IsNothing(tmpColumnBefore) Then
                If Not tmpColumnBefore.DataMember.Equals(tmpRightColumn.DataMember) Then
                    Return True
                End If

            End If

            If Not IsNothing(tmpColumnAfter) Then
                If Not tmpColumnAfter.DataMember.Equals(tmpRightColumn.DataMember) Then
                    Return True
                End If
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Gridex Events"
    ''' <summary>
    ''' Sets each record's header text from AlvoRix__Index. The header image shows
    ''' marked-for-deletion (image 0) or the row's selection set. On Modified rows, each visible
    ''' editable cell whose text differs from the original value is styled as changed and gets a
    ''' tooltip with that original value. Does nothing while _suspendGridExEvents is set, and
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub GridExEvents_PGridFormattingrow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs)
        ' Conditionally format the row style

        Try
            If _suspendGridExEvents Then Exit Sub
            If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
                e.Row.RowHeaderText = e.Row.DataRow("AlvoRix__Index").ToString()

                If CBool(e.Row.DataRow("AlvoRix__MarkForDeletion")) Then
                    e.Row.RowStyle = gridStyle_Delete
                    e.Row.RowHeaderImageIndex = 0
                ElseIf e.Row.DataRow("AlvoRix__SelectionSet") > 0 Then
                    e.Row.RowHeaderImageIndex = CInt(e.Row.DataRow("AlvoRix__SelectionSet"))
                End If

                If e.Row.DataRow.row.rowstate.Equals(DataRowState.Modified) Then
                    For Each gxColumn As Janus.Windows.GridEX.GridEXColumn In Me.pGrid.CurrentTable.Columns
                        If gxColumn.Visible Then
                            If Not gxColumn.EditType.Equals(EditType.NoEdit) Then
                                Dim CurrentValue As String = util.DbVarAsString(e.Row.Cells.Item(gxColumn.DataMember).Value)
                                Dim OriginalValue As String = util.DbVarAsString(e.Row.DataRow.row.item(gxColumn.DataMember, DataRowVersion.Original))
                                If Not CurrentValue.Equals(OriginalValue, StringComparison.Ordinal) Then
                                    e.Row.Cells.Item(gxColumn.DataMember).FormatStyle = gridStyle_ChangedStyle
                                    ' Columns shown with this number format show their original
                                    ' value as a double in the same format, instead of the raw
                                    ' text.
                                    If gxColumn.FormatString.Equals(".###############") Then
                                        e.Row.Cells.Item(gxColumn.DataMember).ToolTipText = "Original Value: " & util.DbVarAsDouble(e.Row.DataRow.row.item(gxColumn.DataMember, DataRowVersion.Original)).ToString(".###############")
                                    Else
                                        e.Row.Cells.Item(gxColumn.DataMember).ToolTipText = "Original Value: " & e.Row.DataRow.row.item(gxColumn.DataMember, DataRowVersion.Original).ToString()
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub pGrid_CancelingCellEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionCancelEventArgs) Handles pGrid.CancelingCellEdit
    End Sub

    Private Sub pGrid_CellEditCanceled(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles pGrid.CellEditCanceled
    End Sub

    ''' <summary>
    ''' The grid's own message is shown only for errors raised while editing is on.
    ''' </summary>
    Private Sub pGrid_Error(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.ErrorEventArgs) Handles pGrid.Error
        '-----------------DESCRIPTION---------------------
        'Handles grid error conditions

        If pGrid.EditMode.Equals(Janus.Windows.GridEX.EditMode.EditOn) Then
            e.DisplayErrorMessage = True   'Display the message
        End If

    End Sub

    ''' <summary>
    ''' When the resized column is part of the selection, every other selected column gets the same
    ''' ProposedWidth. The handler detaches itself while doing this, so setting those widths cannot
    ''' re-enter it. eventOrder logs each call with a running number.
    ''' </summary>
    Private Sub pGrid_SizingColumn(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.SizingColumnEventArgs) Handles pGrid.SizingColumn
        If _suspendGridExEvents Then
            eventOrder.Add((eventOrder.Count + 1).ToString & " - SizingColumn Unused")
            Exit Sub
        End If
        eventOrder.Add((eventOrder.Count + 1).ToString & " - SizingColumn")
        RemoveHandler pGrid.SizingColumn, AddressOf pGrid_SizingColumn
        Dim selectedColumns() As String = GridUtil_ColumnsFromSelection(pGrid)
        If util.InListArray(e.Column.DataMember, selectedColumns, False) Then
            For Each Str As String In GridUtil_ColumnsFromSelection(pGrid)
                If Not Str.ToLower.Equals(e.Column.DataMember.ToLower) Then
                    pGrid.CurrentTable.Columns.Item(Str).Width = e.ProposedWidth
                End If
            Next
        End If

        AddHandler pGrid.SizingColumn, AddressOf pGrid_SizingColumn
    End Sub

    ''' <summary>
    ''' Autosizes every other selected column. _suspendGridExEvents stops the row-formatting handler
    ''' from running during the resizes. Errors are ignored, but the flag is still cleared
    ''' afterwards.
    ''' </summary>
    Private Sub pGrid_ColumnAutoSize(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles pGrid.ColumnAutoSize
        '-----------------DESCRIPTION-------------------------
        'Autosize selected columns.

        _suspendGridExEvents = True

        Try

            For Each Str As String In GridUtil_ColumnsFromSelection(pGrid)
                If Not Str.ToLower.Equals(e.Column.DataMember.ToLower) Then
                    pGrid.CurrentTable.Columns.Item(Str).AutoSize()
                End If
            Next
        Catch ex As Exception
        End Try

        _suspendGridExEvents = False

    End Sub
#End Region

    Private Sub pGrid_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pGrid.MouseWheel
    End Sub

End Class
