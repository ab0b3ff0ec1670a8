' Handles mouse and keyboard input on the record grid and builds the layout records that describe
' its columns. Each right-click rebuilds the shared context menu from scratch. Its items depend on
' the hit area, the number of selected rows and cells, the current object name in m_Object, and
' whether the clicked or selected columns can be edited. The layout methods turn either the grid's
' columns or the columns of GRIDdataSet into a DataSet with one row per field, wrap it in a
' GridLayout with the selection-set names and sort settings, and store it in CurrentLayout.
' Building, appending and updating all read GRIDdataSet and the field metadata for m_Object, so
' both must be loaded before any of them runs.
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX
Imports Salesforce

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

#Region "pGrid events"

    ''' <summary>
    ''' Acts only while Ctrl is held. Ctrl+R and Ctrl+F open the same find form. Ctrl+X copies
    ''' before it clears, so the clipboard gets the values and not the emptied cells; swapping the
    ''' two calls would copy blanks.
    ''' </summary>
    Private Sub GridExEvents_pGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pGrid.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode
                Case Keys.C
                    CopyPaste_SetClipboardData()
                Case Keys.R
                    FindReplaceGridEx1.ShowFindForm(True)
                Case Keys.V
                    CopyPaste_PasteClipboardData()
                Case Keys.X
                    CopyPaste_SetClipboardData()
                    CopyPaste_ClearSelectedCells()
                Case Keys.F
                    FindReplaceGridEx1.ShowFindForm(True)
            End Select
        End If
    End Sub

    'RIGHT MOUSE MENU
    Private Sub GridExEvents_PGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pGrid.MouseDown

        ' Code that changes the grid itself sets this flag, so no menu is built and no selection
        ' changes while it is set.
        If _suspendGridExEvents Then
            Exit Sub
        End If

        ' This is read before the right-click changes the selection. The cell menu resets it
        ' when the click replaces the selection with the clicked cell.
        Dim editableInSelection As Boolean = GridUtil_EditableColumnInSelection(Me.pGrid)
        ' The hit area picks the menu branch below. Any area not handled there shows nothing.
        Dim hitAreas As Janus.Windows.GridEX.GridArea = pGrid.HitTest(e.X, e.Y)


        Select Case e.Button

            Case MouseButtons.Right


                Select Case hitAreas
                    Case GridArea.Row
                        ' One menu object serves every branch, so it is cleared first; otherwise
                        ' items from an earlier click would pile up.
                        gMenu.MenuItems.Clear()
                        Dim selRows As Integer = pGrid.SelectedItems.Count
                        ' Single-record actions appear only when exactly one row is selected. With
                        ' zero or several rows the menu starts at "Remove from view set".
                        If selRows = 1 Then
                            gMenu.MenuItems.Add("Show Record in Salesforce", AddressOf RowEvents_rowEvents_click)
                            gMenu.MenuItems.Add("Delete Record Now", AddressOf RowEvents_delNow_click)
                            ' When no URL names are configured this is Nothing, and the Research
                            ' submenu is left out.
                            Dim URLNames() As String = AvailableURLNames
                            If Not IsNothing(URLNames) Then
                                Dim menuURL As New MenuItem
                                menuURL = gMenu.MenuItems.Add("Research")
                                For Each newLink As String In URLNames
                                    menuURL.MenuItems.Add("Open URL: " & newLink, AddressOf showURL_click)
                                Next
                            End If
                        End If

                        gMenu.MenuItems.Add("Remove from view set", AddressOf RowEvents_rowEvents_click)
                        ' Mark and unmark items depend on whether the current object allows
                        ' deletion.
                        If objectCanBeDeleted Then
                            gMenu.MenuItems.Add("Mark for deletion", AddressOf RowEvents_rowEvents_click)
                            gMenu.MenuItems.Add("Unmark for deletion", AddressOf RowEvents_rowEvents_click)
                        End If

                        gMenu.MenuItems.Add("-")
                        ' Object names are compared in lower case, so "Lead", "lead" and "LEAD"
                        ' all match.
                        If m_Object.ToLower.Equals("lead") Or m_Object.ToLower.Equals("contact") Then
                            gMenu.MenuItems.Add("Add to Campaign", AddressOf RowEvents_rowEvents_click)
                        End If
                        gMenu.MenuItems.Add("Update Rows", AddressOf RowEvents_rowEvents_click)
                        ' Merge is offered only for 2 to 8 selected rows of accounts, contacts or
                        ' leads. For example, 9 selected contacts, or 3 selected opportunities,
                        ' give no Merge item.
                        If selRows > 1 And selRows < 9 And (m_Object.ToLower.Equals("account") Or m_Object.ToLower.Equals("contact") Or m_Object.ToLower.Equals("lead")) Then
                            gMenu.MenuItems.Add("Merge Rows", AddressOf CustomMerge_Click)
                        End If

                        If m_Object.ToLower.Equals("contact") Then
                            gMenu.MenuItems.Add("Assign to different Account", AddressOf RowEvents_rowEvents_click)
                        End If
                        If m_Object.ToLower.Equals("lead") Then
                            gMenu.MenuItems.Add("Convert Leads", AddressOf RowEvents_rowEvents_click)
                            If selRows = 1 Then
                                gMenu.MenuItems.Add("Convert to Existing Contact/Account", AddressOf RowEvents_rowEvents_click)
                            End If
                        End If

                        gMenu.MenuItems.Add("-")

                        Dim menuSets As New MenuItem
                        ' The five set names are read from the globals each time the menu is
                        ' built, so renamed sets show their current names.
                        menuSets = gMenu.MenuItems.Add("Selection Sets")
                        menuSets.MenuItems.Add("Add to " & StartupGlobals.DTGlobalPrims.SelectionSetName1, AddressOf RowEvents_rowEvents_click)
                        menuSets.MenuItems.Add("Add to " & StartupGlobals.DTGlobalPrims.SelectionSetName2, AddressOf RowEvents_rowEvents_click)
                        menuSets.MenuItems.Add("Add to " & StartupGlobals.DTGlobalPrims.SelectionSetName3, AddressOf RowEvents_rowEvents_click)
                        menuSets.MenuItems.Add("Add to " & StartupGlobals.DTGlobalPrims.SelectionSetName4, AddressOf RowEvents_rowEvents_click)
                        menuSets.MenuItems.Add("Add to " & StartupGlobals.DTGlobalPrims.SelectionSetName5, AddressOf RowEvents_rowEvents_click)
                        menuSets.MenuItems.Add("Clear From Selection Set", AddressOf RowEvents_rowEvents_click)

                        ' The menu opens at the click point, in coordinates relative to the grid.
                        gMenu.Show(Me.pGrid, New Point(e.X, e.Y))

                    Case GridArea.Cell
                        ' Determine what column the user clicked on. 
                        Dim c1 As GridEXColumn = pGrid.ColumnFromPoint(e.X, e.Y)
                        ' The clicked row and column go into fields that outlive this handler, so
                        ' the menu click handlers can tell which cell the menu was raised on.
                        Dim r1 As Integer = pGrid.RowPositionFromPoint(e.X, e.Y)
                        _selectedMenuRow = r1
                        _selectedMenuColumn = c1.Position
                        ' Select the row and position to allow inline editing. 
                        Dim isSelected As Boolean = GridUtil_CellInSelection(Me.pGrid, c1.Key, r1)
                        ' A right-click outside the current selection replaces it with the clicked
                        ' cell alone. Editability is then judged from that column only, because
                        ' the earlier value described the discarded selection. A click inside a
                        ' multi-cell selection keeps it, so menu actions apply to the whole
                        ' selection.
                        If Not isSelected Then
                            editableInSelection = Not c1.EditType.Equals(EditType.NoEdit)
                            pGrid.SelectedItems.Clear()
                            pGrid.SelectCellRange(r1, c1.Position, r1, c1.Position)
                        End If

                        'Raise single cell Context Menu
                        If c1.Table.Key.ToLower.Equals("childtable") Then
                            ' The cell menu is shown only for columns of the table keyed
                            ' "childtable". In other tables the selection change above still
                            ' happens, but no menu appears.
                            gMenu.MenuItems.Clear()

                            ' The edit block needs a single selected column, plus either an
                            ' editable column in the selection or an editable clicked column. The
                            ' Edit items themselves also need the clicked column to be editable.
                            If (editableInSelection Or Not c1.EditType.Equals(EditType.NoEdit)) AndAlso GridUtil_SingleColumnSelected(Me.pGrid) Then
                                If Not c1.EditType.Equals(EditType.NoEdit) Then
                                    gMenu.MenuItems.Add("Edit", AddressOf SalesforceEdit_Click)
                                    ' The field type comes from the metadata for m_Object.
                                    ' Multipicklist and textarea fields get "Edit Append", and
                                    ' only textarea fields also get "Edit Prepend".
                                    Dim fieldDataType As String = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), c1.DataMember, "type")
                                    If fieldDataType.ToLower.Equals("multipicklist") Or fieldDataType.ToLower.Equals("textarea") Then
                                        gMenu.MenuItems.Add("Edit Append", AddressOf SalesforceEdit_Click)
                                        If fieldDataType.ToLower.Equals("textarea") Then
                                            gMenu.MenuItems.Add("Edit Prepend", AddressOf SalesforceEdit_Click)
                                        End If
                                    End If
                                End If
                                gMenu.MenuItems.Add("Clear", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("Revert to original value", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("-")
                                If GridUtil_SingleColumnSelected(Me.pGrid) Then
                                    ' Enrichment choices are looked up by the column's data
                                    ' member. Nothing means the Enrich submenu is left out.
                                    Dim tmpEnrichmentList() As String = EnrichmentNames(c1.DataMember)
                                    If Not IsNothing(tmpEnrichmentList) Then
                                        Dim menuEnrichment As New MenuItem
                                        menuEnrichment = gMenu.MenuItems.Add("Enrich")
                                        For Each enrichment As String In tmpEnrichmentList
                                            menuEnrichment.MenuItems.Add(enrichment, AddressOf EnrichField_click)
                                        Next
                                    End If

                                    ' Research and "Add to Filter" need a single row as well as a
                                    ' single column, so they appear only when the selection fits
                                    ' one row and one column.
                                    If GridUtil_SingleRowSelected(Me.pGrid) Then
                                        Dim URLNames() As String = AvailableURLNames
                                        If Not IsNothing(URLNames) Then
                                            Dim menuURL As New MenuItem
                                            menuURL = gMenu.MenuItems.Add("Research")
                                            For Each newLink As String In URLNames
                                                menuURL.MenuItems.Add("Open URL: " & newLink, AddressOf showURL_click)
                                            Next
                                        End If
                                        Dim filterSubMenu As MenuItem = gMenu.MenuItems.Add("Add to Filter")
                                        For Each filterItem As String In JunkFilterUI1.junkFilterTableNames
                                            filterSubMenu.MenuItems.Add(filterItem, AddressOf addToJunkFilter_click)
                                        Next
                                    End If

                                    ' When neither submenu was added, the last item is already the
                                    ' separator added after "Revert to original value". This check
                                    ' stops two separators in a row.
                                    If Not gMenu.MenuItems(gMenu.MenuItems.Count - 1).Text.Equals("-") Then
                                        gMenu.MenuItems.Add("-")
                                    End If
                                End If
                            End If

                            ' Copy is always offered. Cut, Paste and the transforms appear only
                            ' when something editable is involved.
                            gMenu.MenuItems.Add("Copy", AddressOf customTransform_click)

                            If editableInSelection Or Not c1.EditType.Equals(EditType.NoEdit) Then
                                gMenu.MenuItems.Add("Cut", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("Paste", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("-")
                                ' Each item checked in the transforms list becomes a menu entry of
                                ' its own, in the list's order.
                                If checkListBoxDT_Transforms.ItemsChecked Then
                                    For Each tmpitem As String In checkListBoxDT_Transforms.CheckedItemTextArray
                                        gMenu.MenuItems.Add(tmpitem, AddressOf customTransform_click)
                                    Next
                                End If
                            End If

                            gMenu.Show(Me.pGrid, New Point(e.X, e.Y))
                        End If


                    Case GridArea.ColumnHeader
                        ' A header right-click selects the whole column alone (no Ctrl or Shift
                        ' extension) and uses the first row as the menu row.
                        Dim c1 As GridEXColumn = pGrid.ColumnFromPoint(e.X, e.Y)
                        _selectedMenuColumn = c1.Position
                        ' Editability is reset from this column alone, because the header click
                        ' has just replaced the selection with this column.
                        editableInSelection = Not c1.EditType.Equals(EditType.NoEdit)
                        Dim r1 As Integer = pGrid.FirstRow
                        _selectedMenuRow = r1
                        GridUtil_SelectSingleColumn(_selectedMenuColumn, False, False)

                        If c1.Table.Key.ToLower.Equals("childtable") Then
                            gMenu.MenuItems.Clear()
                            ' The score column cannot be deleted or moved from this menu, though
                            ' it can still be searched.
                            If Not c1.DataMember.ToLower.Equals("pg_score") Then
                                gMenu.MenuItems.Add("Delete Column", AddressOf DeleteColumn_click)
                                gMenu.MenuItems.Add("Move Column", AddressOf MoveColumn_click)
                                gMenu.MenuItems.Add("-")
                            End If
                            gMenu.MenuItems.Add("Find/Replace in Column", AddressOf FindInGrid_Click)
                            gMenu.MenuItems.Add("Find/Replace in Grid", AddressOf FindInGrid_Click)
                            gMenu.MenuItems.Add("-")

                            ' The edit items here depend only on this column, since the header
                            ' click has made it the whole selection.
                            If (editableInSelection) AndAlso GridUtil_SingleColumnSelected(Me.pGrid) Then
                                If Not c1.EditType.Equals(EditType.NoEdit) Then
                                    gMenu.MenuItems.Add("Edit", AddressOf SalesforceEdit_Click)
                                    Dim fieldDataType As String = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), c1.DataMember, "type")
                                    If fieldDataType.ToLower.Equals("multipicklist") Or fieldDataType.ToLower.Equals("textarea") Then
                                        gMenu.MenuItems.Add("Edit Append", AddressOf SalesforceEdit_Click)
                                        If fieldDataType.ToLower.Equals("textarea") Then
                                            gMenu.MenuItems.Add("Edit Prepend", AddressOf SalesforceEdit_Click)
                                        End If
                                    End If
                                End If

                                gMenu.MenuItems.Add("Clear", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("Revert to original value", AddressOf customTransform_click)
                                gMenu.MenuItems.Add("-")
                            End If

                            ' The filter submenu appears on headers only when more than one filter
                            ' table name exists.
                            If JunkFilterUI1.junkFilterTableNames.Length > 1 Then
                                Dim filterSubMenu As MenuItem = gMenu.MenuItems.Add("Add to Filter")
                                For Each filterItem As String In JunkFilterUI1.junkFilterTableNames
                                    filterSubMenu.MenuItems.Add(filterItem, AddressOf addToJunkFilter_click)
                                Next
                            End If

                            If editableInSelection Then
                                If checkListBoxDT_Transforms.ItemsChecked Then
                                    For Each tmpitem As String In checkListBoxDT_Transforms.CheckedItemTextArray
                                        gMenu.MenuItems.Add(tmpitem, AddressOf customTransform_click)
                                    Next
                                End If
                            End If

                            gMenu.Show(Me.pGrid, New Point(e.X, e.Y))

                        End If

                    ' Any other hit area, such as the group-by box or blank space, shows no menu.
                    Case Else
                        Exit Sub
                End Select

            Case MouseButtons.Left


                Select Case e.Clicks

                    Case 1
                        ' A single left-click on a header selects the column, extending the
                        ' selection when Ctrl or Shift is held down at that moment. Clicks on the
                        ' divider between headers are excluded, so resize drags do not select a
                        ' column.
                        If (hitAreas = GridArea.ColumnHeader) AndAlso (Not GridUtil_IsBetweenColumns(e.X, e.Y)) Then
                            Dim c4 As GridEXColumn = pGrid.ColumnFromPoint(e.X, e.Y)
                            _selectedMenuColumn = c4.Position
                            GridUtil_SelectSingleColumn(c4.Position, My.Computer.Keyboard.CtrlKeyDown, My.Computer.Keyboard.ShiftKeyDown)
                        End If

                    Case 2

                        If (hitAreas = GridArea.ColumnHeader) Then
                            GridUtil_IsBetweenColumns(e.X, e.Y)
                        ElseIf (hitAreas = GridArea.Cell) Then
                            ' Determine what column the user clicked on.
                            Dim c4 As GridEXColumn = pGrid.ColumnFromPoint(e.X, e.Y)
                            ' A double-click on a cell moves the current column and row to that
                            ' cell, then turns edit mode on, so editing starts in the clicked
                            ' cell.
                            _selectedMenuColumn = c4.Position
                            _selectedMenuRow = pGrid.RowPositionFromPoint(e.X, e.Y)
                            pGrid.Col = _selectedMenuColumn
                            pGrid.Row = _selectedMenuRow
                            pGrid.EditMode = EditMode.EditOn
                        End If
                End Select


        End Select
    End Sub

    Private Sub pGrid_LinkClicked(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles pGrid.LinkClicked
        ' The value is read from the current row's bound data, using the clicked column's key, and
        ' converted to a string.
        Dim nStr As String = util.DbVarAsString(pGrid.CurrentRow.DataRow(e.Column.Key))
        ' Only values exactly 18 characters long are opened. Any other length is ignored without a
        ' message.
        If nStr.Length = 18 Then
            util.ShowSalesforceData(nStr, False)
        End If
    End Sub


#End Region

#Region "explorerbar events"

    ''' <summary>
    ''' Help icons are realigned whenever the bar's region changes or a group closes, so they stay
    ''' next to their groups.
    ''' </summary>
    Private Sub ExplorerBar1_RegionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerBar1.RegionChanged, ExplorerBar1.GroupClosed
        alignHelpIcons()
    End Sub

    Private Sub ExplorerBar1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExplorerBar1.MouseUp
        ' Clicking outside any group returns Nothing. The toggle is then left alone, but the icons
        ' are still realigned.
        Dim eGroup As Janus.Windows.ExplorerBar.ExplorerBarGroup = ExplorerBar1.GetGroupAt(e.X, e.Y)
        If Not IsNothing(eGroup) Then
            ' The group keyed "0" turns the today view off, and any other group turns it on.
            If eGroup.Key.ToLower = "0" Then
                TogglePowerGridToday(False)
            Else
                TogglePowerGridToday(True)
            End If
        End If

        alignHelpIcons()
    End Sub

    ''' <summary>
    ''' Resizing the bar moves the groups, so the icons are realigned.
    ''' </summary>
    Private Sub ExplorerBar1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerBar1.Resize
        alignHelpIcons()
    End Sub


#End Region


#Region "DataTable Resolution functions"
    ''' <summary>
    ''' Handles keys on the user control itself, apart from the grid handler above. Only Ctrl+C is
    ''' handled, and it shows a message box.
    ''' </summary>
    Private Sub PowerGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    MsgBox("control c in main controls")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Resizing the control moves the bar, so the icons are realigned here too.
    ''' </summary>
    Private Sub PowerGRID_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        alignHelpIcons()
    End Sub


    ''' <summary>
    ''' Builds a table named after m_Object with eight columns. The defaults (Visible True, Width
    ''' 120, ReadOnly False) fill any row where those values are not set. With doNotPopulate True it
    ''' returns only this empty schema for the caller to fill. Otherwise it adds one row for every
    ''' column of the grid's current table, hidden ones included.
    ''' </summary>
    Public Function GridSetup_GetLayoutDataSet(Optional ByVal doNotPopulate As Boolean = False) As DataSet
        'Purpose: Creates the data structure to contain 
        '         one row per column per table 
        '
        'ASSUMES: m_Object AND GRIDdataSet are
        '         already filled and setup
        '
        'Returns: DataSet (skipping the grid data)

        Dim dsStruct As New DataSet

        'create the datarow structure

        Dim dtGrid0 As DataTable = dsStruct.Tables.Add(m_Object)
        Dim colGrid0 As New DataColumn("Field", GetType(System.String))
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("Index", GetType(System.Int32))
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("Visible", GetType(System.Boolean))
        colGrid0.DefaultValue = True
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("Width", GetType(System.Int32))
        colGrid0.DefaultValue = 120
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("ReadOnly", GetType(System.Boolean))
        colGrid0.DefaultValue = False
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("AlvoRixField", GetType(System.Boolean))
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("SoapType", GetType(System.Int32))
        dtGrid0.Columns.Add(colGrid0)

        colGrid0 = New DataColumn("DisplayType", GetType(System.String))
        dtGrid0.Columns.Add(colGrid0)

        If Not doNotPopulate Then

            'load the datarows from pgrid

            For Each tmpColumn As GridEXColumn In pGrid.CurrentTable.Columns

                Dim dtGridRow0 As DataRow
                dtGridRow0 = dtGrid0.NewRow
                dtGridRow0.Item("Field") = tmpColumn.DataMember
                dtGridRow0.Item("Index") = tmpColumn.Position
                dtGridRow0.Item("Visible") = tmpColumn.Visible
                dtGridRow0.Item("Width") = tmpColumn.Width
                ' ReadOnly is taken from the grid column's edit type, not from the metadata, so it
                ' reflects the grid as currently configured.
                dtGridRow0.Item("ReadOnly") = tmpColumn.EditType.Equals(EditType.NoEdit)
                If tmpColumn.DataMember.ToLower.StartsWith("alvorix__") Then
                    dtGridRow0.Item("AlvoRixField") = True
                Else
                    dtGridRow0.Item("AlvoRixField") = False
                End If

                ' Prefixed fields and the score column skip the metadata lookup, so their SoapType
                ' and DisplayType stay DBNull.
                If Not dtGridRow0.Item("AlvoRixField") AndAlso Not tmpColumn.DataMember.ToLower.Equals("pg_score") Then
                    dtGridRow0.Item("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpColumn.DataMember, "soapType"))
                    dtGridRow0.Item("DisplayType") = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpColumn.DataMember, "displayType")
                End If

                dtGrid0.Rows.Add(dtGridRow0)

            Next

        End If

        ' Accepting changes marks every row as Unchanged, so the returned layout starts with no
        ' pending edits.
        dtGrid0.AcceptChanges()
        dsStruct.AcceptChanges()


        Return dsStruct


    End Function


    ''' <summary>
    ''' Each read builds a new layout from the grid's current columns and the global selection-set
    ''' names. It does not assign CurrentLayout; callers store it when they need to.
    ''' </summary>
    Public ReadOnly Property GridSetup_GetCurrentLayout As DTdataStore.GridLayout

        Get

            Dim newLayout As New DTdataStore.GridLayout

            Dim tmpDS As DataSet = GridSetup_GetLayoutDataSet(False)

            newLayout.sfdcObject = m_Object

            newLayout.ColumnDataSet = tmpDS

            newLayout.SelectionSetName1 = StartupGlobals.DTGlobalPrims.SelectionSetName1
            newLayout.SelectionSetName2 = StartupGlobals.DTGlobalPrims.SelectionSetName2
            newLayout.SelectionSetName3 = StartupGlobals.DTGlobalPrims.SelectionSetName3
            newLayout.SelectionSetName4 = StartupGlobals.DTGlobalPrims.SelectionSetName4
            newLayout.SelectionSetName5 = StartupGlobals.DTGlobalPrims.SelectionSetName5

            newLayout.SortOrder = CurrentSortOrder
            newLayout.CurrentSortAscending = CurrentSortAscending


            Return newLayout

        End Get

    End Property



    ''' <summary>
    ''' Makes sure a score column sits first in the grid and is 45 pixels wide and visible. A newly
    ''' added one is also read-only, unsortable, gray and centered. An existing one only has its
    ''' visibility, width and position reset, and its other styling is left as it is.
    ''' </summary>
    Private Sub GridSetup_AddScoreColumn()
        'check to see if the current table contains a score column
        If IsNothing(pGrid.CurrentTable.Columns("pg_Score")) Then
            Dim tmpColumn As GridEXColumn = pGrid.CurrentTable.Columns.Add("pg_score")
            tmpColumn.Visible = True
            tmpColumn.Width = 45
            tmpColumn.Caption = "Score"
            tmpColumn.DataMember = "pg_score"
            tmpColumn.AllowSort = False
            tmpColumn.EditType = EditType.NoEdit
            tmpColumn.CellStyle.BackColor = Color.LightGray
            tmpColumn.TextAlignment = TextAlignment.Center
            tmpColumn.Position = 0
        Else
            pGrid.CurrentTable.Columns("pg_Score").Visible = True
            pGrid.CurrentTable.Columns("pg_Score").Width = 45
            pGrid.CurrentTable.Columns("pg_Score").Position = 0
        End If

    End Sub


    ''' <summary>
    ''' Adds a grid column and a layout row for each column of GRIDdataSet that the grid lacks, and
    ''' leaves existing grid columns untouched. It ends by rebuilding CurrentLayout from the grid,
    ''' so the final layout reflects the grid's actual column state.
    ''' </summary>
    Private Sub GridSetup_AppendLayoutFromData()

        Dim newLayout As DTdataStore.GridLayout = CurrentLayout
        Dim curlayoutTable As DataTable = newLayout.ColumnDataSet.Tables(m_Object)
        Dim newGridColumnRow As DataRow
        Dim newGridColumn As GridEXColumn

        'Add new columns doing a Union on Columns then merge
        'in any changed values
        Dim positionincrementer As Integer = pGrid.CurrentTable.Columns.Count - 3

        For Each tmpDataColumn As DataColumn In GRIDdataSet.Tables(m_Object).Columns

            If IsNothing(pGrid.CurrentTable.Columns(tmpDataColumn.ColumnName)) Then
                newGridColumnRow = curlayoutTable.NewRow

                newGridColumnRow.Item("Field") = tmpDataColumn.ColumnName
                newGridColumnRow.Item("Index") = tmpDataColumn.Ordinal
                newGridColumnRow.Item("Width") = Me.defaultWidth
                ' For appended columns, ReadOnly comes from the metadata's updateable flag, not
                ' from the grid.
                newGridColumnRow.Item("ReadOnly") = Not sfUtility.getFieldUpdateable(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpDataColumn.ColumnName)
                ' Prefixed fields and the score column are added hidden; every other new field is
                ' visible.
                If tmpDataColumn.ColumnName.ToLower.StartsWith("alvorix__") Or tmpDataColumn.ColumnName.ToLower.Equals("pg_score") Then
                    newGridColumnRow.Item("AlvoRixField") = True
                    newGridColumnRow.Item("Visible") = False
                Else
                    newGridColumnRow.Item("AlvoRixField") = False
                    newGridColumnRow.Item("Visible") = True
                End If

                newGridColumnRow.Item("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpDataColumn.ColumnName, "soapType"))
                newGridColumnRow.Item("DisplayType") = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpDataColumn.ColumnName, "displayType")

                curlayoutTable.Rows.Add(newGridColumnRow)

                newGridColumn = pGrid.CurrentTable.Columns.Add(tmpDataColumn.ColumnName)

                newGridColumn.Caption = tmpDataColumn.ColumnName
                newGridColumn.DataMember = tmpDataColumn.ColumnName
                newGridColumn.Visible = newGridColumnRow.Item("Visible")
                newGridColumn.Width = newGridColumnRow.Item("Width")
                newGridColumn.AllowSort = False
                newGridColumn.Position = positionincrementer
                positionincrementer = positionincrementer + 1
                ' Read-only columns get no editor and italic text. Field type code 0 shows as
                ' plain text, and any other code shows as a link, whose clicks reach
                ' pGrid_LinkClicked.
                If newGridColumnRow.Item("ReadOnly") Then
                    newGridColumn.EditType = EditType.NoEdit
                    newGridColumn.CellStyle.FontItalic = Janus.Windows.GridEX.TriState.True
                    Dim tmpType As Integer = GridSetup_GetCellDataTypeFromField(newGridColumnRow.Item("Field"))
                    If tmpType.Equals(0) Then
                        newGridColumn.ColumnType = ColumnType.Text
                    Else
                        newGridColumn.ColumnType = ColumnType.Link
                    End If
                Else
                    ' Editable columns get an editor chosen by type code: 2 is a checkbox, 6 or 7
                    ' a combo, 8 a multi-column combo, and 3 a text box with up to fifteen
                    ' optional decimal digits. Every other code gets a plain text box.
                    Dim bounds As Integer = GridSetup_GetCellDataTypeFromField(newGridColumnRow.Item("Field"))
                    Select Case bounds

                        Case 2
                            newGridColumn.ColumnType = ColumnType.CheckBox
                            newGridColumn.EditType = EditType.CheckBox
                        Case 6, 7
                            newGridColumn.ColumnType = ColumnType.Text
                            newGridColumn.EditType = EditType.Combo
                        Case 8
                            newGridColumn.ColumnType = ColumnType.Text
                            newGridColumn.EditType = EditType.MultiColumnCombo
                        Case 3
                            newGridColumn.ColumnType = ColumnType.Text
                            newGridColumn.FormatString = ".###############"
                            newGridColumn.EditTarget = EditTarget.Text
                        Case Else
                            newGridColumn.EditType = EditType.TextBox
                    End Select

                End If

            End If

        Next


        ' Rebuilds the stored layout from the grid, so it includes the appended columns with their
        ' actual positions.
        CurrentLayout = GridSetup_GetCurrentLayout

    End Sub

    ''' <summary>
    ''' Rebuilds the layout from the current data, then carries over only the column widths and the
    ''' sort settings from the old layout. A field that exists only in the new data keeps the
    ''' default width. A field that exists only in the old layout is dropped.
    ''' </summary>
    Private Sub GridSetup_UpdateCurrentLayoutToMatchData()

        Dim DataOriginalLayout As DTdataStore.GridLayout = GridSetup_BuildCurrentLayoutFromData()
        ' Only rows with AlvoRixField false pass this filter. Their widths carry over, and every
        ' other setting, including the width of hidden prefixed columns, comes from the fresh
        ' layout.
        Dim tmpRowArray() As DataRow = CurrentLayout.ColumnDataSet.Tables(m_Object).Select("NOT AlvoRixField")

        Dim newWidth As DataRow()

        'populate new layout column optomize time by processing column width only, currently
        For Each newCurrentRow As DataRow In tmpRowArray

            ' Matches rows by field name. No match means the field is no longer in the data, so
            ' its width is dropped. For example, an old width of 200 for "Phone" is copied only if
            ' "Phone" is still a column of GRIDdataSet.
            newWidth = DataOriginalLayout.ColumnDataSet.Tables(m_Object).Select("Field = '" & newCurrentRow.Item("Field") & "'")

            For Each newPreRow As DataRow In newWidth
                newPreRow.Item("Width") = newCurrentRow.Item("Width")
            Next

        Next

        ' Sort order and direction survive the rebuild, unlike in
        ' GridSetup_BuildCurrentLayoutFromData, which clears them.
        DataOriginalLayout.SortOrder = CurrentLayout.SortOrder

        DataOriginalLayout.CurrentSortAscending = CurrentLayout.CurrentSortAscending

        ' The width edits above are accepted so the stored layout starts with no pending changes.
        DataOriginalLayout.ColumnDataSet.AcceptChanges()
        CurrentLayout = DataOriginalLayout

    End Sub

    ''' <summary>
    ''' Creates a layout with one row for each column of GRIDdataSet, in ordinal order, all with the
    ''' default width. Prefixed fields and the score column are hidden, and read-only status comes
    ''' from metadata. It reads nothing from the grid or from the existing CurrentLayout.
    ''' </summary>
    Private Function GridSetup_BuildCurrentLayoutFromData() As DTdataStore.GridLayout

        Dim DataOriginalLayoutDS As DataSet = GridSetup_GetLayoutDataSet(True)

        Dim originalTable As DataTable = DataOriginalLayoutDS.Tables(m_Object)
        Dim tmpRow As DataRow

        For Each tmpColumn As DataColumn In GRIDdataSet.Tables(m_Object).Columns

            tmpRow = originalTable.NewRow
            tmpRow.Item("Field") = tmpColumn.ColumnName
            tmpRow.Item("Index") = tmpColumn.Ordinal
            tmpRow.Item("Width") = Me.defaultWidth
            tmpRow.Item("ReadOnly") = Not sfUtility.getFieldUpdateable(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpColumn.ColumnName)
            If tmpColumn.ColumnName.ToLower.StartsWith("alvorix__") Or tmpColumn.ColumnName.ToLower.Equals("pg_score") Then
                tmpRow.Item("AlvoRixField") = True
                tmpRow.Item("Visible") = False
            Else
                tmpRow.Item("AlvoRixField") = False
                tmpRow.Item("Visible") = True
            End If

            ' The score column is flagged as AlvoRixField above, so here it also gets no
            ' metadata lookup.
            If Not tmpRow.Item("AlvoRixField") Then
                tmpRow.Item("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpColumn.ColumnName, "soapType"))
                tmpRow.Item("DisplayType") = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), tmpColumn.ColumnName, "displayType")
            End If

            originalTable.Rows.Add(tmpRow)

        Next

        ' Accepting changes after the loop marks all the new rows as Unchanged.
        DataOriginalLayoutDS.AcceptChanges()

        Dim newLayout As New DTdataStore.GridLayout
        newLayout.sfdcObject = m_Object

        newLayout.ColumnDataSet = DataOriginalLayoutDS
        newLayout.SelectionSetName1 = StartupGlobals.DTGlobalPrims.SelectionSetName1
        newLayout.SelectionSetName2 = StartupGlobals.DTGlobalPrims.SelectionSetName2
        newLayout.SelectionSetName3 = StartupGlobals.DTGlobalPrims.SelectionSetName3
        newLayout.SelectionSetName4 = StartupGlobals.DTGlobalPrims.SelectionSetName4
        newLayout.SelectionSetName5 = StartupGlobals.DTGlobalPrims.SelectionSetName5


        ' A layout built from data carries no sort. Callers that want to keep the sort copy it
        ' back afterwards, as GridSetup_UpdateCurrentLayoutToMatchData does.
        newLayout.SortOrder = Nothing
        newLayout.CurrentSortAscending = Nothing
        Return newLayout

    End Function


    ''' <summary>
    ''' Replaces the stored layout outright, throwing away earlier widths and sort settings. To keep
    ''' widths and sort, use GridSetup_UpdateCurrentLayoutToMatchData instead.
    ''' </summary>
    Private Sub GridSetup_BuildLayoutFromData()

        CurrentLayout = GridSetup_BuildCurrentLayoutFromData()

    End Sub

#End Region

End Class
