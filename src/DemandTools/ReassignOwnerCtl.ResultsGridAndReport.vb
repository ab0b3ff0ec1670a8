' Builds and drives the results grid for an ownership reassignment, and the child "Sub__" tables
' tied to it. BuildSubStorageTables creates one Sub__ table per chosen child object, each related
' to the main RoObject table by relations named Rel__Sub__<object>__<field>.
' ProcessTopSubObjectInQueue then starts one download per queued sub-object, and
' GetSubObjTimer_Tick polls each download and calls back into it until the queue is empty and
' DoneReceivedMainData runs. setupGrid lays out the grid, and the check, export and report
' routines share MainDataSet, subQue with its indexes, and the AlvoRix_Use and AlvoRix__NewUser
' columns.
Option Strict Off
Option Explicit On

Imports salesforce
Imports Janus.Data
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX.Export

Imports Newtonsoft

Imports Microsoft.VisualBasic.FileIO
Imports System.Text.RegularExpressions
Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Builds a name prefix in the restore folder of the form
    ''' RORestore_&lt;MMMddyyyy&gt;_&lt;5-digit counter&gt;_ and raises the counter until no file
    ''' with that prefix and the restore extension exists. For example, if files for counters 00001
    ''' and 00002 exist today, the result ends in "_00003_". The trailing underscore is left for the
    ''' caller to extend.
    ''' </summary>
    Private Function getRestoreFileName() As String
        Dim tmpROFileName As String
        Dim tmpFileCounter As Integer = 1
        tmpROFileName = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "RORestore_" & Now.ToString("MMMddyyyy") & "_" & tmpFileCounter.ToString("00000") & "_"
        ' Dir with a wildcard returns an empty string when nothing matches, which ends the loop.
        Do While Not Dir(tmpROFileName & "*." & StartupGlobals.DTGlobalPrims.RestoreFileExtension, FileAttribute.Normal) = ""
            tmpFileCounter += 1
            tmpROFileName = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "RORestore_" & Now.ToString("MMMddyyyy") & "_" & tmpFileCounter.ToString("00000") & "_"
        Loop
        Return tmpROFileName
    End Function

#Region "GridEX Routines"
    ''' <summary>
    ''' Takes the next queue entry and starts an asynchronous pull of that child object's records
    ''' into Sub__&lt;tableName&gt;. It fetches only rows whose inField value is one of
    ''' masterObjectIDs. When the queue is exhausted, it stops polling, runs CleanSubTables, hides
    ''' the status display and hands control to DoneReceivedMainData.
    ''' </summary>
    Private Sub ProcessTopSubObjectInQueue()
        Dim curSubObject As RoQueue = GetTopSubObjectQueue()
        If Not IsNothing(curSubObject) Then

            StatusCtl.Stat_ShowStatus()
            StatusCtl.Stat_Status = "Downloading " & curSubObject.Description & " Records"
            ' This is only a first estimate; each timer tick replaces it with IDS_totalCount.
            StatusCtl.Stat_max = masterObjectIDs.Length

            getsubRecords = New sForceDT.SelectINIntoDataSetX
            getsubRecords.IDS_IDlist = masterObjectIDs
            getsubRecords.IDS_InDataSet = MainDataSet
            getsubRecords.IDS_INField = curSubObject.inField
            getsubRecords.IDS_inTable = "Sub__" & curSubObject.tableName
            ' CSVFields is split on commas, so each comma-separated piece becomes one pulled field
            ' name.
            getsubRecords.IDS_pullFields = curSubObject.CSVFields.Split(","c)
            getsubRecords.IDS_SqlString = curSubObject.baseSOQL
            getsubRecords.IDS_startTime = Now
            getsubRecords.SelectIntoDataSet()
            ' The timer watches IDS_Done. Without it, the chain would stop after this object and
            ' DoneReceivedMainData would never run.
            GetSubObjTimer.Enabled = True

        Else
            GetSubObjTimer.Enabled = False
            CleanSubTables()

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            DoneReceivedMainData()
        End If
    End Sub
    ''' <summary>
    ''' Returns a clone of the entry at currentQueIDX and advances the index. subQueIDX acts as the
    ''' count of filled entries, so Nothing comes back once the index reaches it.
    ''' </summary>
    Private Function GetTopSubObjectQueue() As RoQueue
        Dim tmpQueue As New RoQueue
        If currentQueIDX < subQueIDX Then
            tmpQueue = subQue(currentQueIDX).Clone
            currentQueIDX += 1
        Else
            tmpQueue = Nothing
        End If
        Return tmpQueue
    End Function
    ''' <summary>
    ''' Refreshes progress and shows elapsed time as hh:mm:ss, so 1 h 2 min 5 s displays as
    ''' "01:02:05". On cancel it stops polling and reloads page 1 through nextPrevAsync(0). Any
    ''' queue entries left over are not processed.
    ''' </summary>
    Private Sub GetSubObjTimer_Tick(sender As Object, e As EventArgs) Handles GetSubObjTimer.Tick
        Dim timeSpent As TimeSpan = DateTime.Now.Subtract(getsubRecords.IDS_startTime)
        StatusCtl.Stat_max = getsubRecords.IDS_totalCount
        StatusCtl.Stat_currentValue = getsubRecords.IDS_curCount
        StatusCtl.Stat_totalTime = timeSpent.Hours.ToString("00") & ":" & timeSpent.Minutes.ToString("00") & ":" & timeSpent.Seconds.ToString("00")
        If StatusCtl.IsCancelled Then
            GetSubObjTimer.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentPage = 1
            nextPrevAsync(0)
            ' The cancel flag is cleared last so the status control is ready for the next run.
            StatusCtl.IsCancelled = False

        Else
            ' The timer is disabled before moving on so that no tick fires against the finished
            ' loader while the next one is being configured.
            If getsubRecords.IDS_Done Then
                GetSubObjTimer.Enabled = False
                ProcessTopSubObjectInQueue()
            End If
        End If
    End Sub


#End Region

#Region "Dataset routines"


    ''' <summary>
    ''' Builds one Sub__ table per distinct object among the scenario rows whose Use is true.
    ''' Sorting by Object makes repeats adjacent, so comparing each row with the previous one
    ''' (ignoring case) is enough to skip duplicates.
    ''' </summary>
    Private Sub BuildSubStorageTables()
        ' This sentinel only has to differ from the first object name, so the first row always
        ' builds a table.
        Dim lastAdded As String = "ZZZZZZZZZZ"
        For Each rObj As DataRow In CurrentScenerio.ReassignObjDataSet.Tables(RoObject).Select("Use", "Object")
            If Not CType(rObj("Object"), String).ToLower.Equals(lastAdded.ToLower) Then
                BuildSubObjectData("Sub__" & CType(rObj("Object"), String), getSubRefFields(CType(rObj("Object"), String)))
            End If
            lastAdded = CType(rObj("Object"), String)
        Next
    End Sub
    ''' <summary>
    ''' Collects the Field names of child-object rows that are Updateable and ContainsOwnerID for
    ''' objName, and passes them to util.strArray2CSV with a comma separator. BuildSubObjectData
    ''' splits that string back on commas.
    ''' </summary>
    Private Function getSubRefFields(ByVal objName As String) As String
        Dim refFieldsArray() As String = Nothing
        Dim fIDX As Integer = 0
        For Each fieldRow As DataRow In ChildObjectDataTable.Select("Updateable AND ContainsOwnerID AND (ChildSObject = '" & objName & "')")
            ReDim Preserve refFieldsArray(fIDX)
            refFieldsArray(fIDX) = CType(fieldRow("Field"), String)
            fIDX += 1
        Next
        Return util.strArray2CSV(refFieldsArray, ",", "", "", "")
    End Function
    ''' <summary>
    ''' Recreates the table from scratch: any existing table with that name is removed first. It
    ''' adds the fixed columns AlvoRix_Use (default False), Id, OwnerId and ParentOwner, plus one
    ''' string column per reference field. Each reference column becomes the child side of a
    ''' relation from the main table's Id.
    ''' </summary>
    Private Sub BuildSubObjectData(ByVal tabName As String, ByVal refField As String)
        If Not sfUtility.tabExists(MainDataSet, tabName) Then
        Else
            MainDataSet.Tables.Remove(tabName)
        End If

        Dim NewDTab As DataTable
        NewDTab = MainDataSet.Tables.Add(tabName)
        Dim NewCol As DataColumn

        NewCol = NewDTab.Columns.Add("AlvoRix_Use", GetType(Boolean))
        NewCol.DefaultValue = False
        NewCol = NewDTab.Columns.Add("Id", GetType(String))
        NewCol = NewDTab.Columns.Add("OwnerId", GetType(String))
        NewCol = NewDTab.Columns.Add("ParentOwner", GetType(Int16))

        For Each siRef As String In refField.Split(","c)
            NewCol = NewDTab.Columns.Add(siRef, GetType(String))
            ' Passing True creates constraints, so each reference value must be null or match an
            ' Id in the main table. The relation name is rebuilt character for character in
            ' subCount's filter.
            MainDataSet.Relations.Add("Rel__" & tabName & "__" & siRef, MainDataSet.Tables(RoObject).Columns("Id"),
                                                                            NewCol, True)
        Next

        ' Accepting changes leaves the new, empty table with no pending row state.
        NewDTab.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid layout on every call. The fixed columns come first (Use, View button,
    ''' hidden Id, Current Owner), then the user-selected fields in their Order, then the two match
    ''' columns. The result is saved as a layout keyed by RoObject and bound to MainDataSet. On any
    ''' exception it shows a message and returns before search is wired and the counts are
    ''' refreshed.
    ''' </summary>
    Private Sub setupGrid()
        Try
            ' These four styles are applied per cell in GridEXResults_formattingrow according to
            ' each owner's active status.
            inactiveUserStyle.BackColor = Color.Pink
            activeUserStyle.BackColor = Color.PaleGreen
            groupUserStyle.BackColor = Color.LemonChiffon
            unknownStyle.BackColor = Color.Thistle

            GridEXResults.Layouts.Clear()
            GridEXResults.Tables.Clear()

            Dim MainTable As New GridEXTable
            MainTable.DataMember = RoObject
            MainTable.Key = RoObject

            Dim curGridEXLayout As GridEXLayout

            Dim curColumn As GridEXColumn
            curColumn = MainTable.Columns.Add("AlvoRix_Use")
            curColumn.DataMember = "AlvoRix_Use"
            curColumn.EditType = EditType.CheckBox
            curColumn.ColumnType = ColumnType.CheckBox
            curColumn.Caption = "Use"
            curColumn.UseHeaderSelector = True
            curColumn.Width = 40

            curColumn = MainTable.Columns.Add("AlvoRix_View")
            curColumn.Caption = ""
            curColumn.BoundMode = ColumnBoundMode.UnBound
            curColumn.ButtonStyle = ButtonStyle.RowSelector
            curColumn.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.MouseOverCell
            curColumn.ButtonText = "View"
            curColumn.Width = 40
            curColumn.TextAlignment = TextAlignment.Center
            curColumn.EditType = EditType.NoEdit

            ' The hidden Id column is added only when Id is not already one of the selected
            ' fields, which avoids a duplicate column. saveXLSGridEx and the View button rely on
            ' an Id column being present.
            If Not sfUtility.colExists(FieldSelectionRO.FieldSelectTable, "id") Then
                curColumn = MainTable.Columns.Add("Id")
                curColumn.DataMember = "Id"
                curColumn.EditType = EditType.NoEdit
                curColumn.Visible = False
                curColumn.Width = 100
            End If

            '=======================================================================
            curColumn = MainTable.Columns.Add("Display__OwnerId")
            ' This column is bound to OwnerId, but FormattingRow replaces its text with the
            ' owner's full name.
            curColumn.DataMember = "OwnerId"
            curColumn.Caption = "Current Owner"
            curColumn.EditType = EditType.NoEdit
            curColumn.Visible = True

            '=======================================================================
            For Each fieldRow As DataRow In FieldSelectionRO.FieldSelectTable.Select("Field <> ''", "Order")

                curColumn = MainTable.Columns.Add(fieldRow.Item("Field"))
                curColumn.DataMember = fieldRow.Item("Field")
                curColumn.Key = fieldRow.Item("Field")
                curColumn.Caption = fieldRow.Item("Field")
                curColumn.AllowSize = True
                curColumn.EditType = EditType.NoEdit
                ' Double fields use up to 15 optional decimals, so 2.5 shows as "2.5" with no
                ' trailing zeros.
                If fieldRow("SoapType") = salesforce.Sforce.soapType.xsddouble Then
                    curColumn.FormatString = "0.###############"
                End If

                curColumn.AllowSort = True
                curColumn.Width = 120
            Next

            '=======================================================================
            curColumn = MainTable.Columns.Add("AlvoRix__MatchStep")
            curColumn.DataMember = "AlvoRix__MatchStep"
            curColumn.Key = "AlvoRix__MatchStep"
            curColumn.Caption = "Match Step"
            curColumn.AllowSize = True
            curColumn.EditType = EditType.NoEdit
            curColumn.AllowSort = True
            curColumn.CellStyle.BackColor = Color.LightGoldenrodYellow
            curColumn.Width = 120
            curColumn = MainTable.Columns.Add("AlvoRix__NewUser")
            curColumn.DataMember = "AlvoRix__NewUser"
            curColumn.Key = "AlvoRix__NewUser"
            curColumn.Caption = "New Owner"
            curColumn.AllowSize = True
            curColumn.EditType = EditType.NoEdit
            curColumn.AllowSort = True
            curColumn.CellStyle.BackColor = Color.LightGoldenrodYellow
            curColumn.Width = 120

            '=======================================================================
            GridEXResults.RootTable = MainTable

            ' GetLayout captures the root table just assigned. Giving that layout the data source
            ' means selecting it also binds the data.
            curGridEXLayout = GridEXResults.GetLayout
            curGridEXLayout.Key = RoObject
            curGridEXLayout.DataSource = MainDataSet
            curGridEXLayout.DataMember = RoObject

            GridEXResults.Layouts.Add(curGridEXLayout)
            GridEXResults.VisualStyleAreas.ScrollBarsStyle = VisualStyle.Office2003

            GridEXResults.CurrentLayout = GridEXResults.Layouts.Item(RoObject)

            GridEXResults.AllowAddNew = InheritableBoolean.False
            GridEXResults.AllowDelete = InheritableBoolean.False

            GridEXResults.GroupByBoxVisible = CheckBoxShowGroup.Checked
            GridEXResults.SelectionMode = SelectionMode.MultipleSelection
            GridEXResults.RowHeaders = InheritableBoolean.True
        Catch ex As Exception
            util.dtBatchMsgBox(ShowPrompts, "Could not set up the grid: " & ex.Message, "Reassign Ownership", "Grid", RoObject)
            Return
        End Try
        FindGridEx1.GridExToSearch = GridEXResults
        ' These two columns display names set in FormattingRow rather than their bound values, so
        ' they are kept out of searches.
        FindGridEx1.NoFindFields = {"AlvoRix__NewUser", "Display__OwnerId"}

        displayCheckResults()
    End Sub
    ''' <summary>
    ''' Returns the DataMember of each bound root column in grid order. The unbound View column has
    ''' no DataMember and is skipped, and Current Owner contributes "OwnerId". The result is Nothing
    ''' when no column is bound.
    ''' </summary>
    Private Function gridOrder() As String()
        Dim col() As String = Nothing
        Dim cIDX As Integer = 0
        For Each c As GridEXColumn In GridEXResults.RootTable.Columns
            If c.DataMember.Length > 0 Then
                ReDim Preserve col(cIDX)
                col(cIDX) = c.DataMember
                cIDX += 1
            End If
        Next
        Return col
    End Function

    ''' <summary>
    ''' "n0" adds thousands grouping with no decimals, so 12345 shows as "12,345". The second label
    ''' counts rows whose AlvoRix_Use is true.
    ''' </summary>
    Private Sub displayCheckResults()
        LabelObjectsFound.Text = "Records found: " & MainDataSet.Tables(RoObject).Rows.Count.ToString("n0")
        LabelObjectsChange.Text = "Records to change: " & MainDataSet.Tables(RoObject).Select("AlvoRix_Use").Length.ToString("n0")
    End Sub
    ''' <summary>
    ''' For record rows, colours the New Owner and Current Owner cells by active status and shows
    ''' full names instead of stored values. New Owner text is left unchanged when it starts with
    ''' "no" in any case, as "No Match" does. Errors are swallowed, so a row that cannot be read
    ''' just keeps its default look.
    ''' </summary>
    Private Sub GridEXResults_formattingrow(sender As Object, e As RowLoadEventArgs) Handles GridEXResults.FormattingRow
        Try
            If e.Row.RowType = RowType.Record Then
                Dim nUser As String = e.Row.DataRow.Item("AlvoRix__NewUser")
                Dim ownerID As String = e.Row.DataRow.Item("OwnerId")

                Select Case ROuserInformation.GetActiveStatus(nUser)
                    Case DTConstants.ActiveStatus.Active
                        e.Row.Cells.Item("AlvoRix__NewUser").FormatStyle = activeUserStyle
                    Case DTConstants.ActiveStatus.Inactive
                        e.Row.Cells.Item("AlvoRix__NewUser").FormatStyle = inactiveUserStyle
                    Case DTConstants.ActiveStatus.Group
                        e.Row.Cells.Item("AlvoRix__NewUser").FormatStyle = groupUserStyle
                    Case DTConstants.ActiveStatus.Unknown
                        e.Row.Cells.Item("AlvoRix__NewUser").FormatStyle = unknownStyle
                End Select
                If Not nUser.ToLower.StartsWith("no") Then
                    e.Row.Cells.Item("AlvoRix__NewUser").Text = ROuserInformation.GetFullName(nUser)
                End If

                Select Case ROuserInformation.GetActiveStatus(ownerID)
                    Case DTConstants.ActiveStatus.Active
                        e.Row.Cells.Item("Display__OwnerId").FormatStyle = activeUserStyle
                    Case DTConstants.ActiveStatus.Inactive
                        e.Row.Cells.Item("Display__OwnerId").FormatStyle = inactiveUserStyle
                    Case DTConstants.ActiveStatus.Group
                        e.Row.Cells.Item("Display__OwnerId").FormatStyle = groupUserStyle
                    Case DTConstants.ActiveStatus.Unknown
                        e.Row.Cells.Item("Display__OwnerId").FormatStyle = unknownStyle
                End Select
                e.Row.Cells.Item("Display__OwnerId").Text = ROuserInformation.GetFullName(ownerID)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A left click on a Use cell while several rows are selected sets all selected rows to the
    ''' opposite of the clicked row's value. A right click on a group row offers Check and UnCheck
    ''' for that whole group.
    ''' </summary>
    Private Sub GridEXResults_MouseDown(sender As Object, e As MouseEventArgs) Handles GridEXResults.MouseDown
        Dim ga As GridArea = GridEXResults.HitTest(e.X, e.Y)
        Select Case e.Button
            Case MouseButtons.Left
                If ga = GridArea.Cell Then
                    Dim selRowIDX As Integer
                    If GridEXResults.ColumnFromPoint(e.X, e.Y).Key.ToLower.Equals("alvorix_use") Then

                        If GridEXResults.SelectedItems.Count > 1 Then
                            selRowIDX = GridEXResults.RowPositionFromPoint(e.X, e.Y)
                            CheckSelectedRows(selRowIDX)
                        End If
                    End If
                End If
            Case MouseButtons.Right
                If ga = GridArea.GroupRow Then
                    ' Making the clicked group row current matters because both menu handlers act
                    ' on CurrentRow.
                    GridEXResults.Row = GridEXResults.RowPositionFromPoint(e.X, e.Y)
                    MasterMenu.MenuItems.Clear()
                    MasterMenu.MenuItems.Add("Check Group", AddressOf CheckGroupAll_Click)
                    MasterMenu.MenuItems.Add("UnCheck Group", AddressOf CheckGroupNone_Click)
                    MasterMenu.Show(GridEXResults, New Point(e.X, e.Y))
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Refuses to check rows whose new owner is "no match" (compared ignoring case). Both the data
    ''' row and the cell are reset so that the display matches the data.
    ''' </summary>
    Private Sub GridEXResults_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles GridEXResults.CellValueChanged
        If e.Column.Key.ToLower.Equals("alvorix_use") Then
            If GridEXResults.CurrentRow.DataRow.Item("AlvoRix__NewUser").ToString.ToLower.Equals("no match") Then
                GridEXResults.CurrentRow.DataRow.Item("AlvoRix_use") = False
                GridEXResults.CurrentRow.Cells.Item("AlvoRix_Use").Value = False
            End If
        End If
    End Sub

    Private Sub GridEXResults_CellUpdated(sender As Object, e As ColumnActionEventArgs) Handles GridEXResults.CellUpdated

    End Sub
    ''' <summary>
    ''' The target value is the opposite of the clicked row's current Use value. For example, if the
    ''' clicked row is checked, every selected record row becomes unchecked. BeginEdit and EndEdit
    ''' push each cell change through to the bound data.
    ''' </summary>
    Protected Sub CheckSelectedRows(ByVal selRow As Integer)
        Dim checkallSelected As Boolean = Not GridEXResults.GetRow(selRow).Cells.Item("AlvoRix_Use").Value
        Dim curRecord As Janus.Windows.GridEX.GridEXRow
        For Each si As Janus.Windows.GridEX.GridEXSelectedItem In GridEXResults.SelectedItems
            If si.RowType.Equals(Janus.Windows.GridEX.RowType.Record) Then
                curRecord = si.GetRow
                curRecord.BeginEdit()
                curRecord.Cells.Item("AlvoRix_Use").Value = checkallSelected
                curRecord.EndEdit()
            End If
        Next
    End Sub

    Protected Sub CheckGroupNone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckGroupExtended(GridEXResults.CurrentRow, False)
    End Sub

    Protected Sub CheckGroupAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckGroupExtended(GridEXResults.CurrentRow, True)
    End Sub
    ''' <summary>
    ''' Walks a group's children, recursing into nested group headers, and sets Use on record rows
    ''' other than "No Match" ones. Each level of recursion also runs AcceptChanges and the count
    ''' refresh, so these happen once per group level.
    ''' </summary>
    Private Sub CheckGroupExtended(ByRef geRow As Janus.Windows.GridEX.GridEXRow, ByVal checkVal As Boolean)
        For Each row As Janus.Windows.GridEX.GridEXRow In geRow.GetChildRecords(GridEXResults.RootTable)
            If row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                CheckGroupExtended(row, checkVal)
            Else
                If row.RowType = Janus.Windows.GridEX.RowType.Record Then
                    If Not util.DbVarAsString(row.DataRow.Item("AlvoRix__NewUser")).ToLower.Equals("no match") Then
                        row.DataRow.Item("AlvoRix_Use") = checkVal
                    End If
                End If
            End If
        Next
        ' AcceptChanges commits pending edits across the whole dataset, not just this group.
        MainDataSet.AcceptChanges()
        displayCheckResults()
    End Sub

    ''' <summary>
    ''' Opens the clicked row's record by its id. The View column is the grid's only cell button.
    ''' </summary>
    Private Sub GridEXResults_ColumnButtonClick(sender As Object, e As ColumnActionEventArgs) Handles GridEXResults.ColumnButtonClick
        util.ShowSalesforceData(GridEXResults.GetRow.DataRow.Item("id"), False)
    End Sub

    Private Sub GridEXResults_RecordUpdated(sender As Object, e As System.EventArgs) Handles GridEXResults.RecordUpdated
        displayCheckResults()
    End Sub

    ''' <summary>
    ''' Clears every row, including "No Match" rows, while Check All below skips them.
    ''' </summary>
    Private Sub ButtonUnCheckAll_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUnCheckAll.Click
        For Each r As DataRow In MainDataSet.Tables(RoObject).Rows
            r.Item("AlvoRix_Use") = False
        Next
        displayCheckResults()
    End Sub

    Private Sub ButtonCheckAll_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCheckAll.Click
        ' DataTable filter comparisons ignore case unless CaseSensitive is set, so any casing of
        ' "No Match" is excluded here.
        For Each r As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix__NewUser <> 'No Match'")
            r.Item("AlvoRix_Use") = True
        Next
        displayCheckResults()
    End Sub
    ''' <summary>
    ''' Blocked in trial mode. Otherwise the user chooses between a formatted grid export
    ''' (saveXLSGridEx) and a delimited export of the whole RoObject table. The delimited export
    ''' uses the global delimiter, qualifier and encoding settings, with columns in the order from
    ''' gridOrder. Spaces in the reported path are shown as "~".
    ''' </summary>
    Private Sub ButtonExportGrid_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonExportGrid.Click
        Dim cda As RallaRex.DataTableExporter
        If StartupGlobals.DTGlobalUserVars.IsTrial Then
            MsgBox("The trial version of the tool does not allow you to export duplicates.", MsgBoxStyle.Information, "Trial Version")
        Else
            Dim scForm As New SaveGridChoice
            util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, scForm, scForm.officeFormAdornerDT)
            scForm.ShowDialog()
            If Not scForm.Cancel Then
                If scForm.FormattedOutput Then
                    saveXLSGridEx()

                Else
                    cda = New RallaRex.DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
                    cda.DefaultFileExtension = StartupGlobals.DTGlobalPrims.RestoreFileExtension
                    cda.ShowFileDialog()

                    If Not cda.Cancel Then
                        If cda.FileName.Length() = 0 Then
                            MsgBox("You must provide a file name")
                        Else
                            cda.dataTable = MainDataSet.Tables(RoObject)
                            cda.XlsGridOrder = gridOrder()

                            cda.saveData()
                            If Not cda.exportError Then
                                util.DMsgBox("Grid has been saved in the file: " & _
                                      " file://" & cda.FileName.Replace(" ", "~"), "DemandTools")
                            End If
                        End If

                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exports the grid, including child tables, headers, styles and collapsed rows, to a new file.
    ''' Id is made visible only for the export, and the Finally block closes the stream and hides Id
    ''' again even if the export fails. Any failure, including being unable to create the file, ends
    ''' in a single message.
    ''' </summary>
    Private Sub saveXLSGridEx()
        Try
            SaveGrid.DefaultExt = "xls"
            SaveGrid.Filter = "Excel files|*.xls"
            If SaveGrid.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim gridEX_Exporter As New GridEXExporter
                GridEXResults.Tables(RoObject).Columns("Id").Visible = True
                gridEX_Exporter.IncludeChildTables = True
                gridEX_Exporter.IncludeHeaders = True
                gridEX_Exporter.IncludeFormatStyle = True
                gridEX_Exporter.IncludeCollapsedRows = True
                gridEX_Exporter.GridEX = GridEXResults
                Dim sGrid As New System.IO.FileStream(SaveGrid.FileName, IO.FileMode.Create)
                Try
                    gridEX_Exporter.Export(sGrid)
                Finally
                    sGrid.Close()
                    GridEXResults.Tables(RoObject).Columns("Id").Visible = False
                End Try
                util.DMsgBox("Grid has been saved in the file: " & _
                  " file://" & SaveGrid.FileName.Replace(" ", "~"), "DemandTools")
            End If
        Catch ex As Exception
            MsgBox("Could not save that file.  Make sure the file is not open or readonly", MsgBoxStyle.Information, "Export")
        End Try
    End Sub


#End Region


    Private Sub CheckBoxShowGroup_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBoxShowGroup.CheckedChanged
        GridEXResults.GroupByBoxVisible = CheckBoxShowGroup.Checked
    End Sub

    Private Sub CheckBoxGridFit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxGridFit.CheckedChanged
        ' With ColumnAutoResize on, columns are sized to fit the grid's width.
        GridEXResults.ColumnAutoResize = CheckBoxGridFit.Checked
    End Sub
    ''' <summary>
    ''' An empty list means no data file or table has been chosen yet, so the user gets a hint
    ''' instead of an empty dropdown.
    ''' </summary>
    Private Sub UiComboBoxIDField_DropDown(sender As System.Object, e As System.EventArgs) Handles UiComboBoxIDField.DropDown
        If UiComboBoxIDField.Items.Count = 0 Then
            MsgBox("You must first load a Data File and then select a Table/Worksheet to use", MsgBoxStyle.Information, "No table or data selected")
        Else

        End If
    End Sub

    Private Sub UiButtonStats_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonStats.Click
        Dim reportScreen As New ReportForm
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, reportScreen, reportScreen.officeFormAdornerDT)
        reportScreen.ReportText = getReportText()
        reportScreen.ShowDialog()
    End Sub
    ''' <summary>
    ''' Commits pending edits first so that the filters see the current check state. The report has
    ''' three parts: main-record totals, a count per sub-object table and field, and then, for each
    ''' new owner, the number of main records and sub-object records moving to them.
    ''' </summary>
    Private Function getReportText() As String
        Dim rs As New System.Text.StringBuilder()
        Dim lastTab As String = "ZZZ"

        MainDataSet.AcceptChanges()


        rs.Append("User distribution report for " & RoObject & " reassignment" & vbCrLf & vbCrLf)
        rs.Append("Total " & RoObject & " records selected to update: ")
        rs.Append(MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND AlvoRix__NewUser <> 'No Match'").Length)
        rs.Append(vbCrLf)

        rs.Append("Total " & RoObject & " records that will have a new owner: ")
        ' This total counts checked rows whose new owner differs from the current owner. A row
        ' already owned by its target is excluded.
        rs.Append(MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND (AlvoRix__NewUser <> OwnerID)").Length)
        rs.Append(vbCrLf)


        rs.Append(vbCrLf)
        rs.Append("Sub-Object to be updated" & vbCrLf)
        If Not IsNothing(subQue) Then
            For Each sh As RoQueue In subQue
                ' Only consecutive entries with the same table and field are merged, so a pair
                ' that appears again later is listed again.
                If Not lastTab.Equals(sh.tableName & sh.inField) Then
                    rs.Append(sh.tableName & " records: " & subCount(sh) & vbCrLf)
                End If
                lastTab = sh.tableName & sh.inField
            Next
            rs.Append(vbCrLf)
        End If

        Dim allUsers As String()
        allUsers = getUserNameFromROData()
        If Not IsNothing(allUsers) Then
            For Each uname As String In allUsers
                rs.Append(ROuserInformation.GetFullName(uname) & ": ")
                rs.Append(MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND AlvoRix__NewUser = '" & uname & "'").Length)
                rs.Append(" " & RoObject & "'s" & vbCrLf)

                ' The sentinel is reset for each owner so that the first sub-object line is always
                ' written.
                lastTab = "ZZZZZZ"
                If Not IsNothing(subQue) Then
                    For Each sh As RoQueue In subQue
                        If Not lastTab.Equals(sh.tableName & sh.inField) Then
                            rs.Append("    " & getRelationshipDisplayName(sh.tableName, sh.inField) & " records: " & subCount(sh, uname))
                            rs.Append(vbCrLf)
                        End If
                        lastTab = sh.tableName & sh.inField
                    Next
                Else
                    rs.Append("None")
                End If
                rs.Append(vbCrLf)
            Next
            rs.Append(vbCrLf)
        End If


        Return rs.ToString


    End Function
    ''' <summary>
    ''' Returns the distinct new owners of checked rows other than "No Match". Sorting makes repeats
    ''' adjacent, so [A, A, B] yields [A, B]. The result is Nothing when no rows qualify, which
    ''' skips the per-owner section of the report.
    ''' </summary>
    Private Function getUserNameFromROData() As String()
        Dim userID() As String = Nothing
        Dim uIDX As Integer = 0
        Dim lastOwner As String = "ZZZZZZZZZZZZ"
        For Each fopp As DataRow In MainDataSet.Tables(RoObject).Select("AlvoRix_Use AND (AlvoRix__NewUser <> 'No Match')", "AlvoRix__NewUser")
            If Not lastOwner.Equals(fopp("AlvoRix__NewUser")) Then
                ReDim Preserve userID(uIDX)
                userID(uIDX) = fopp("AlvoRix__NewUser")
                uIDX += 1
            End If
            lastOwner = fopp("AlvoRix__NewUser")
        Next
        Return userID
    End Function
    ''' <summary>
    ''' Counts child rows whose parent, reached through Rel__Sub__&lt;table&gt;__&lt;inField&gt;, is
    ''' checked, is not "No Match", and has UserID as its new owner. Only children whose own OwnerID
    ''' differs from that new owner are counted. For example, a matching parent with three children,
    ''' one already owned by UserID, adds 2. A missing table or relation makes Select throw, and the
    ''' count falls back to 0.
    ''' </summary>
    Private Function subCount(ByVal q As RoQueue, ByVal UserID As String) As String
        Try
            Return MainDataSet.Tables("Sub__" & q.tableName).Select("Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix_Use " & _
                                                               "AND (Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix__NewUser <> 'No Match') " & _
                                                               "AND (OwnerID <> Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix__NewUser) " & _
                                                               "AND (Parent(Rel__Sub__" & q.tableName & "__" & q.inField & ").AlvoRix__NewUser = '" & UserID & "')").Length
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
