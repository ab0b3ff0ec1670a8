' Builds and writes the Find IDs export, handles the review grid's check, expand and grouping
' actions, steps the three-page wizard and starts and polls the match download.
' FindMatchingObjects copies the imported data into InputData, hands it to doData and starts
' TimerShowStatus, which polls doData until it reports "done" or "error". The export then reads
' InputData.Tables(MainTable) and the m_Object & "DisplayMulti" table, either streaming rows to a
' CSV file or building a DataSet for the general exporter. InputData, MainTable and m_Object are
' shared by nearly every method here, so InputData must hold MainTable before the export or grid
' actions run.
Imports DemandTools.sFDCObjectFieldCollection
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb

Imports System.Web.UI

Partial Public Class FindIDs_2
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Builds an empty schema only, one row per input record: the kept input columns followed by one
  ''' "Match__" copy of each DisplayMulti column. Example: input columns Name, CRMfusionField_Use,
  ''' CRMfusionField_MatchCount and DisplayMulti columns Id, Name give Name,
  ''' CRMfusionField_MatchCount, Match__Id, Match__Name. No rows are added here;
  ''' LoadSingleLinePerMatchExportDataSet fills them.
  ''' </summary>
  Private Function BuildSingleLineExportData(ByVal tabName As String) As DataSet
    Dim results As New DataSet

    Dim dTable As DataTable = results.Tables.Add(tabName)
    Dim dCol As DataColumn

    ' add the original fields and the match count columns here
    For Each dc As DataColumn In InputData.Tables(MainTable).Columns
      ' Not binds tighter than Or, so only the prefix test is negated: a column is kept if it
      ' lacks the "crmfusion" prefix or is exactly one of the two count columns, compared
      ' case-insensitively.
      If Not dc.ColumnName.ToLower.StartsWith("crmfusion") _
              Or dc.ColumnName.ToLower.Equals("crmfusionfield_matchcount") _
              Or dc.ColumnName.ToLower.Equals("crmfusionfield_uniquematchcount") Then  '  use all the original fields here
        dCol = New DataColumn(dc.ColumnName, dc.DataType)
        dTable.Columns.Add(dCol)
      End If

    Next

    For Each dc As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns
      dCol = New DataColumn("Match__" & dc.ColumnName, dc.DataType)
      dTable.Columns.Add(dCol)
    Next

    dTable.AcceptChanges()
    results.AcceptChanges()

    Return results
  End Function

  ''' <summary>
  ''' Same layout as the single-line schema, but the match columns repeat once per allowed match,
  ''' numbered from 1. The two count tests here use StartsWith, so any column whose name begins with
  ''' those names is kept, and "fentaliokey_" columns are kept only when showMatchKeys is True.
  ''' </summary>
  Private Function buildMultiLineExportData(ByVal tabName As String, Optional showMatchKeys As Boolean = False) As DataSet
    Dim results As New DataSet
    Dim dTable As DataTable = results.Tables.Add(tabName)
    Dim dCol As DataColumn

    For Each dc As DataColumn In InputData.Tables(MainTable).Columns
      If Not dc.ColumnName.ToLower.StartsWith("crmfusion") _
                Or dc.ColumnName.ToLower.StartsWith("crmfusionfield_matchcount") _
                Or dc.ColumnName.ToLower.StartsWith("crmfusionfield_uniquematchcount") _
                Or (dc.ColumnName.ToLower.StartsWith("fentaliokey_") And showMatchKeys) _
                Then  ' ok to add the CRMfusion identifier fields now
        dCol = New DataColumn(dc.ColumnName, dc.DataType)
        dTable.Columns.Add(dCol)
      End If
    Next

    ' Example: IntegerMultiNumberMatches at 2 with DisplayMulti columns Id and Name gives
    ' Match_1_Id, Match_1_Name, Match_2_Id, Match_2_Name. A value below 1 adds no match columns.
    For i As Integer = 1 To IntegerMultiNumberMatches.Value
      For Each dc As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns
        dCol = New DataColumn("Match_" & i.ToString & "_" & dc.ColumnName, dc.DataType)
        dTable.Columns.Add(dCol)
      Next
    Next

    dTable.AcceptChanges()
    results.AcceptChanges()

    Return results
  End Function

  ''' <summary>
  ''' Inserts "_yyyyMMdd" and/or "_HHmmss" between the base name and the extension, date first, so
  ''' "C:\out\ids.csv" becomes "C:\out\ids_&lt;date&gt;_&lt;time&gt;.csv". Path.GetDirectoryName of
  ''' a bare file name is empty, so the result then begins with a backslash.
  ''' </summary>
  Private Function appendDateTime(ByVal inFileName As String, ByVal useDate As Boolean, ByVal useTime As Boolean) As String
    Dim tmp As String
    Dim results As String
    tmp = Path.GetFileNameWithoutExtension(inFileName)
    If useDate Then
      tmp = tmp & Now.ToString("_yyyyMMdd")
    End If
    If useTime Then
      tmp = tmp & Now.ToString("_HHmmss")
    End If
    results = Path.GetDirectoryName(inFileName) & "\" & tmp & Path.GetExtension(inFileName)
    Return results
  End Function

  ''' <summary>
  ''' Writes the export for the current results. The Single or Multi radio picks the layout, the
  ''' settings radios pick which matches go in, and a ".csv" extension picks the streaming CsvWriter
  ''' path over the DataSet plus DataTableExporter path. Only the single layout can also write a
  ''' non-match file. Afterwards it logs, may create a batch task, and either raises
  ''' BatchFindIDsFinalSave or shows a message.
  ''' </summary>
  Private Sub ExportDataBatch(Optional ByVal FileName As String = "")
    ' Keeps the enum's default value if none of the settings radios for the chosen layout is
    ' checked.
    Dim exportType As DTConstants.FindIDsExportType

    Dim fields() As String
    Dim nonMatchFields() As String
    Dim exportDt As System.Data.DataSet
    Dim exportTable As String

    Dim exWriter As RallaRex.DataTableExporter
    exWriter = New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter,
                                                 DTGlobalPrims.CSV_TextQualifier,
                                                 DTGlobalPrims.CSV_Encoding,
                                                 DTGlobalPrims.WrapCSVtextInDoubleQuotes,
                                                 False)
    ' that's it we have the exporter object now lets set it up to run

    ' reset the file ext if necessary
    exWriter.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension

    ' A passed-in FileName or batch mode skips the dialog; the date and time suffix is still
    ' applied to whichever name is used.
    If Not BatchMode And FileName.Length = 0 Then  ' only do this if not in batch mode nd we did not pass a file name in
      exWriter.ShowFileDialog()
      ' A cancelled dialog exits quietly; an empty name exits with a message, and nothing is
      ' written in either case.
      If exWriter.Cancel Then
        Exit Sub
      End If
      If exWriter.FileName.Length = 0 Then
        MsgBox("You must provide a file name")
        Exit Sub
      End If
      FileName = exWriter.FileName
    End If

    Dim msg As String
    If UiRadioButtonSingleMatch.Checked Then
      ' Each test overwrites exportType, so if more than one box were checked the last one tested
      ' would win.
      If UiRadioButtonSettingsSingleMatch.Checked Then
        exportType = DTConstants.FindIDsExportType.OnlyWriteFirstMatch
      End If

      If UiRadioButtonSettingsFirstMatchStep.Checked Then
        exportType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep
      End If
      If UiRadioButtonSettingsAllMatchSteps.Checked Then
        exportType = DTConstants.FindIDsExportType.WriteAllMatchesFromAllSteps
      End If

      exWriter.FileName = FileName
      If UiCheckBoxAppendDate.Checked Or UiCheckBoxAppendTime.Checked Then
        exWriter.FileName = appendDateTime(exWriter.FileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)
      End If

      ' The extension test is case-insensitive, so ".CSV" also takes the streaming path.
      If exWriter.FileName.ToLower.EndsWith(".csv") Then

        ' The delimiter comes from the exporter's CSVcomma, and the qualifier settings come from
        ' the same globals the exporter was built with.
        Dim exFile As DataStreams.Csv.CsvWriter = New DataStreams.Csv.CsvWriter(exWriter.FileName, exWriter.CSVcomma, DTGlobalPrims.CSV_Encoding)

        exFile.Settings.TextQualifier = DTGlobalPrims.CSV_TextQualifier
        exFile.Settings.ForceQualifier = DTGlobalPrims.WrapCSVtextInDoubleQuotes

        Dim outFields As New ArrayList
        Dim outColumns As New ArrayList
        Dim outParentIDs As New ArrayList

        Try
        ' fields and nonMatchFields are declared without values; the header rows written below use
        ' what this call puts in them, together with the three lists the row writer needs.
        BuildSingleLineExportDataCsvHeader(fields, nonMatchFields, outFields, outColumns, outParentIDs)
        ' add the header row
        exFile.WriteRecord(fields)

        LoadSingleLinePerMatchExportDataSetToCsv(exFile, outFields, outColumns, exportType)

        Finally
        ' Closing in Finally releases the file even when a write throws; the exception still
        ' reaches the Catch in UiButtonExportData_Click.
        exFile.Close()
        End Try
        msg = "Find ID's export is complete and the results have been saved in the file:  file://" & exWriter.FileName.Replace(" ", "~")
        If UiCheckBoxSaveNonMatches.Checked Then
          Dim NonFname As String
          ' The name comes from the main file's name after any date and time suffix, so both files
          ' carry the same stamp.
          NonFname = getUniqueNonMatchFileName(exWriter.FileName)
          Dim nfExFile As DataStreams.Csv.CsvWriter = New DataStreams.Csv.CsvWriter(NonFname, exWriter.CSVcomma, DTGlobalPrims.CSV_Encoding)
          Try
          nfExFile.Settings.TextQualifier = DTGlobalPrims.CSV_TextQualifier
          nfExFile.Settings.ForceQualifier = DTGlobalPrims.WrapCSVtextInDoubleQuotes

          nfExFile.WriteRecord(nonMatchFields)
          ' Only rows still flagged for use that found no match are written; each row is closed
          ' with EndRecord.
          For Each r As DataRow In InputData.Tables(MainTable).Select("CRMfusionField_Use AND CRMfusionField_MatchCount = 0")
            CopyRowsToCsv(nfExFile, r, outParentIDs)
            nfExFile.EndRecord()
          Next
          Finally
          nfExFile.Close()
          End Try
          msg = msg & vbCrLf & vbCrLf & "Non-Matches have been saved in the file:  file://" & NonFname.Replace(" ", "~")
        End If
      Else
        ' Non-CSV path: the whole result is built in memory as a DataSet before the exporter saves
        ' it under the chosen name.
        exportTable = "FoundIDs_" & m_Object
        exportDt = BuildSingleLineExportData(exportTable)
        ' need to have the custom load routine to take the first match data or all match data
        LoadSingleLinePerMatchExportDataSet(exportDt, exportTable, exportType)

        exWriter.dataTable = exportDt.Tables(exportTable)
        exWriter.TableName = exportTable
        exWriter.saveData()
        msg = "Find ID's export is complete and the results have been saved in the file:  file://" & exWriter.FileName.Replace(" ", "~")
        If UiCheckBoxSaveNonMatches.Checked Then
          Dim nonExportTable As String
          Dim nonExportDt As DataSet
          Dim nonExWriter As RallaRex.DataTableExporter

          nonExportTable = "NonMatches_" & m_Object
          ' The non-match table is built and filled by its own routines and saved by a second
          ' exporter beside the main file, using the same "_NonMatch_" naming.
          nonExportDt = buildNonMatchData(nonExportTable)

          loadNonMatchDataSet(nonExportDt, nonExportTable)

          nonExWriter = New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter,
                                                 DTGlobalPrims.CSV_TextQualifier,
                                                 DTGlobalPrims.CSV_Encoding,
                                                 DTGlobalPrims.WrapCSVtextInDoubleQuotes,
                                                 False)

          nonExWriter.FileName = getUniqueNonMatchFileName(exWriter.FileName)
          nonExWriter.dataTable = nonExportDt.Tables(nonExportTable)
          nonExWriter.saveData()

          msg = msg & vbCrLf & vbCrLf & "Non-Matches have been saved in the file:  file://" & nonExWriter.FileName.Replace(" ", "~")

          ' Dropping these references lets the non-match DataSet be reclaimed by the GC.Collect
          ' call at the end.
          nonExWriter = Nothing
          nonExportDt = Nothing

        End If
      End If

    Else  ' multi match export is slightly different

      ' multi does NOT DO single match settings!

      If UiRadioButtonSettingsMultiFirstMatchStep.Checked Then
        ' Only the two multi settings are read; the single-match "first match only" option has no
        ' effect on this layout.
        exportType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep
      End If
      If UiRadioButtonSettingsMultiAllMatchSteps.Checked Then
        exportType = DTConstants.FindIDsExportType.WriteAllMatchesFromAllSteps
      End If

      exWriter.FileName = FileName
      If UiCheckBoxAppendDate.Checked Or UiCheckBoxAppendTime.Checked Then
        exWriter.FileName = appendDateTime(exWriter.FileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)
      End If

      ' The multi layout writes no non-match file on either path.
      If exWriter.FileName.ToLower.EndsWith(".csv") Then

        Dim exFile As DataStreams.Csv.CsvWriter
        exFile = New DataStreams.Csv.CsvWriter(exWriter.FileName, exWriter.CSVcomma, DTGlobalPrims.CSV_Encoding)


        exFile.Settings.TextQualifier = DTGlobalPrims.CSV_TextQualifier
        exFile.Settings.ForceQualifier = DTGlobalPrims.WrapCSVtextInDoubleQuotes

        Try
        ' get the base field arraylists for the fist two parts of the export
        Dim outFields As New ArrayList
        Dim outMultiFields As New ArrayList

        ' Fills the header array and the two column lists that the row writer uses to lay out the
        ' base fields and the repeated match fields.
        BuildMultiLineExportDataCsvHeader(fields, outFields, outMultiFields)

        ' add the header row
        exFile.WriteRecord(fields)

        LoadMultiLinePerMatchExportDataSetToCsv(exFile, outFields, outMultiFields, exportType)

        Finally
        exFile.Close()
        End Try
      Else

        exportTable = "FoundIDs_" & m_Object
        ' hiddenGlobalShowKeysInOutput decides whether the "fentaliokey_" columns are included.
        exportDt = buildMultiLineExportData(exportTable, hiddenGlobalShowKeysInOutput)
        ' need to have the custom load routine to take the first match data or all match data
        LoadMultiLinePerMatchExportDataSet(exportDt, exportTable, exportType)

        exWriter.dataTable = exportDt.Tables(exportTable)
        exWriter.saveData()
      End If

      msg = "Find ID's export is complete and the results have been saved in the file:  file://" & exWriter.FileName.Replace(" ", "~")

    End If

    ' Batch runs get a "Batch " prefix on the log text so they can be told apart from manual
    ' exports.
    If BatchMode Then
      ' this for a batch run, in a sequence
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Batch " & msg, m_Object, "")

    Else
      ' this for a manual run
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", msg, m_Object, "")

    End If

    ' A task is only created when the global setting is on and the run is a batch.
    If DTGlobalPrims.CreateBatchTasks And BatchMode Then
      util.MakeTask("FindID's Batch Results", msg & " Scenario:" & batchScenarioName, 1)
    End If

    ' The log is flushed before the large export objects are released and collected.
    DTGlobalLogFile.ForceWriteLog()
    exportDt = Nothing
    exWriter = Nothing
    GC.Collect()
    ' Batch runs raise an event instead of showing a message box, so a sequence can continue
    ' without user input.
    If BatchMode Then
      'again special handling for a batch
      RaiseEvent BatchFindIDsFinalSave()
    Else
      ' this is jsut a manual run
      util.DMsgBox(msg, "DemandTools")
    End If
  End Sub

  '************  Button Click Handlers for maniulation buttons **************
  Private Sub UiButtonExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonExportData.Click
    ' Any exception from the bulk run or the export, including file write errors, is caught here,
    ' shown as a short message and logged with its stack trace.
    Try
      If IsBulk Then

        ' Bulk mode needs a file chosen before matching starts, and only a ".csv" name is
        ' accepted.
        Dim dr As DialogResult = SaveFileFids.ShowDialog()
        If dr <> DialogResult.OK Then
          MsgBox("You must select an export file")
          Exit Sub
        End If
        If SaveFileFids.FileName.ToLower.EndsWith(".csv") Then
          'to csv
          FindMatchingObjectsBulk()
        Else
          MsgBox("You can only save to a CSV file")
          Exit Sub
        End If
      Else
        ' Non-bulk export needs the results table that Find Matches puts into InputData.
        If sfUtility.tabExists(InputData, MainTable) Then
          ExportDataBatch()
        Else
          MsgBox("You must first find the matching data by selecting the Find Matches button")
        End If
      End If

    Catch ex As Exception
      MsgBox("An error occurred writing the export file.  Check the log file for error details")
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Export Data", m_Object, ex.Message & "|" & ex.StackTrace)
      DTGlobalLogFile.ForceWriteLog()
    End Try

  End Sub

  ''' <summary>
  ''' Adds "_NonMatch_" before the extension: "C:\out\ids.csv" becomes "C:\out\ids_NonMatch_.csv".
  ''' The same base name always gives the same result.
  ''' </summary>
  Private Function getUniqueNonMatchFileName(ByVal baseName As String) As String
    Dim tmp As String
    Dim tmp2 As String
    tmp = Path.GetDirectoryName(baseName) & "\" & Path.GetFileNameWithoutExtension(baseName) & "_NonMatch_"
    tmp2 = Path.GetExtension(baseName)
    Return tmp & tmp2
  End Function

  'We can turn the use conditions on and off
  Private Sub WhereUseConditions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUseConditions.CheckedChanged
    ' The conditions editor is usable only while "use conditions" is selected.
    wc3.Enabled = RadioButtonUseConditions.Checked
  End Sub

  ''' <summary>
  ''' Starts a new scenario for the selected object. The scenario is cleared before the object name
  ''' is checked, so an empty selection still leaves a cleared scenario. With a valid object it sets
  ''' up field selection and the where clause, adds a default condition for leads, then adds the
  ''' first match group.
  ''' </summary>
  Private Sub ButtonUse_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles UiButtonUseObject.Click
    If __DataImport1.CheckIfDataLoaded Then
      clearScenario(True)  'just like a new one
      ' Lowercasing makes the "none selected" test case-insensitive.
      Select Case UiComboBoxChangeObject.Text.ToLower
        Case ""
          MsgBox("You must first select an object that you want to compare against", MsgBoxStyle.Information, "DemandTools")
          Exit Sub
        Case "none selected"
          MsgBox("You must first select an object that you want to compare against", MsgBoxStyle.Information, "DemandTools")
          Exit Sub
        Case Else
          If __DataImport1.DataImportTable.Length = 0 Then
            MsgBox("You must first load your input data set")
          Else
            FieldSelection1.FieldObject = UiComboBoxChangeObject.Text
            m_Object = UiComboBoxChangeObject.Text

            FieldSelection1.SetupControl()

            wc3.wc_Object = m_Object
            wc3.SetupWhere()

            If UiComboBoxChangeObject.Text.ToLower.Equals("lead") Then
              RadioButtonUseConditions.Checked = True
              ' Leads get isconverted = false and conditions switched on by default.
              wc3.AddToWhere("isconverted", "=", "false", False, 1) 'default behavior for leads
            End If

            CurrentMatchTabCount += 1
            AddGroup(CurrentMatchTabCount, Nothing) 'add one and we are off and running, activate page one
            ' Called directly because setting a radio that is already checked raises no
            ' CheckedChanged, which would leave wc3's Enabled state out of step.
            WhereUseConditions_CheckedChanged(Nothing, Nothing)
          End If
      End Select
    Else
      MsgBox("You must first load data")
    End If
  End Sub

  '************  Button Click Handler sub routines for buttons **************

  Private Sub UiButtonExpand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonExpand.Click
    GridEXFIDS.ExpandRecords()
  End Sub

  Private Sub UiButtonCollapse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonCollapse.Click
    GridEXFIDS.CollapseRecords()
  End Sub

  Private Sub UiButtonCheckAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonCheckAll.Click
    ' The grid is unbound while every row's flag changes so it does not redraw per row; rebinding
    ' restores the scroll position.
    DupeGrid_SuspendBinding()
    For Each dr As DataRow In InputData.Tables(MainTable).Rows
      dr("CRMfusionField_Use") = True
    Next
    DupeGrid_ResumeBinding()
  End Sub

  Private Sub UiButtonCheckNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonCheckNone.Click
    DupeGrid_SuspendBinding()
    For Each dr As DataRow In InputData.Tables(MainTable).Rows
      dr("CRMfusionField_Use") = False
    Next
    DupeGrid_ResumeBinding()
  End Sub

  Private Sub GridEXFIDS_LinkClicked(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXFIDS.LinkClicked
    ' Only values exactly 18 characters long are opened; anything else, including empty, does
    ' nothing.
    Dim s As String = util.DbVarAsString(GridEXFIDS.CurrentRow.DataRow(e.Column.Key))
    If s.Length = 18 Then
      util.ShowSalesforceData(s, False)
    End If
  End Sub

  ''' <summary>
  ''' Right-click on a group header opens a menu of group actions; other areas and buttons do
  ''' nothing.
  ''' </summary>
  Private Sub GridEXFIDS_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXFIDS.MouseDown
    Dim ga As Janus.Windows.GridEX.GridArea = GridEXFIDS.HitTest(e.X, e.Y)
    Select Case e.Button
      Case Windows.Forms.MouseButtons.Left

      Case Windows.Forms.MouseButtons.Right
        Select Case ga
          Case Janus.Windows.GridEX.GridArea.GroupRow
            ' bring up a menu for multiple selection on the check boxes
            GridEXFIDS.Row = GridEXFIDS.RowPositionFromPoint(e.X, e.Y)
            ' The menu is cleared and rebuilt each time so items are not added twice.
            MasterMenu.MenuItems.Clear()
            MasterMenu.MenuItems.Add("Check Group", New EventHandler(AddressOf CheckGroupAll_Click))
            MasterMenu.MenuItems.Add("UnCheck Group", New EventHandler(AddressOf CheckGroupNone_Click))
            MasterMenu.MenuItems.Add("Expand Group", New EventHandler(AddressOf ExpandGroup_Click))
            MasterMenu.MenuItems.Add("Collapse Group", New EventHandler(AddressOf CollapseGroup_Click))
            MasterMenu.Show(GridEXFIDS, New Point(e.X, e.Y))
          Case Else
        End Select

      Case System.Windows.Forms.MouseButtons.Middle

      Case Else
        Exit Select
    End Select
  End Sub

  'UnChecks all the children
  Protected Sub CheckGroupNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    CheckGroupExtended(GridEXFIDS.CurrentRow, False)
  End Sub
  'Checks all the children
  Protected Sub CheckGroupAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    CheckGroupExtended(GridEXFIDS.CurrentRow, True)
  End Sub

  'This gets called recursively to move down all the group levels
  Private Sub CheckGroupExtended(ByRef geRow As Janus.Windows.GridEX.GridEXRow, ByVal checkVal As Boolean)
    ' this with a group row that we passed and we want to recurse till we end up with a data row

    For Each cr As Janus.Windows.GridEX.GridEXRow In geRow.GetChildRecords(GridEXFIDS.RootTable)
      ' Nested group headers recurse until record rows are reached, so a top-level group sets the
      ' flag on every record beneath it.
      If cr.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
        CheckGroupExtended(cr, checkVal)
      ElseIf cr.RowType = Janus.Windows.GridEX.RowType.Record Then
        cr.DataRow("CRMfusionField_Use") = checkVal
      End If
    Next
    ' Runs once per recursion level, committing the flag changes so they are not left pending in
    ' the table.
    InputData.Tables(MainTable).AcceptChanges()

  End Sub

  Protected Sub ExpandGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Only the group's direct child rows are expanded or collapsed, then the group itself.
    For Each gr As Janus.Windows.GridEX.GridEXRow In GridEXFIDS.CurrentRow.GetChildRows(GridEXFIDS.RootTable)
      gr.Expanded = True
    Next
    GridEXFIDS.CurrentRow.Expanded = True
  End Sub
  Protected Sub CollapseGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    For Each gr As Janus.Windows.GridEX.GridEXRow In GridEXFIDS.CurrentRow.GetChildRows(GridEXFIDS.RootTable)
      gr.Expanded = False
    Next
    GridEXFIDS.CurrentRow.Expanded = False
  End Sub

  Private Sub GridEXFIDS_GroupsChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.GroupsChangedEventArgs) Handles GridEXFIDS.GroupsChanged
    ' Grouping is saved on every change, so it is kept as soon as the user drags a column.
    SaveGridGrouping()
  End Sub

  Private Sub DupeGrid_SuspendBinding()
    ' Saves the first visible row so DupeGrid_ResumeBinding can scroll back to it; clearing
    ' DataSource detaches the grid while rows are edited.
    GridExFIDSFirstRow = GridEXFIDS.FirstRow
    GridEXFIDS.DataSource = Nothing
  End Sub

  Private Sub DupeGrid_ResumeBinding()
    ' Rebinding needs InputData to still contain MainTable.
    GridEXFIDS.SetDataBinding(InputData, MainTable)
    GridEXFIDS.FirstRow = GridExFIDSFirstRow ' reposition the grid
  End Sub

  ''' <summary>
  ''' Stores the root table's grouping in the VB application settings store. Example: grouping by
  ''' Name ascending then City descending saves "Name;1,City;-1"; no groups saves an empty string.
  ''' </summary>
  Private Sub SaveGridGrouping()
    ' each group is listed with a semicolon between the name of the column and the sort order, a comma between each level in the group hierarchy
    Dim _groups As StringBuilder = New StringBuilder
    For Each g As Janus.Windows.GridEX.GridEXGroup In GridEXFIDS.RootTable.Groups
      _groups.Append(g.Column.Key)
      _groups.Append(";")
      'get the int value of the sort order Ascending = 1 and Descending = -1
      Dim x As Integer = g.SortOrder
      _groups.Append(x.ToString)
      _groups.Append(",")
    Next
    'the loop adds a trailing comma which needs to be removed
    If _groups.Length > 0 Then
      _groups.Length = _groups.Length - 1
    End If
    SaveSetting("DemandTools", "Globals", "FIDSGridGroups", _groups.ToString)
  End Sub

  ''' <summary>
  ''' Restores grouping saved by SaveGridGrouping, adding to any groups the root table already has.
  ''' Saved columns the grid no longer has are skipped. A badly formed entry, such as one with no
  ''' ";" part or a non-numeric order, throws; the error is swallowed and groups already added stay.
  ''' </summary>
  Private Sub LoadGridGrouping()
    Dim _groupsAsString As String = ""
    Try
      _groupsAsString = GetSetting("DemandTools", "Globals", "FIDSGridGroups", "")
      If _groupsAsString.Length = 0 Then
        Exit Sub
      End If
      Dim rt As Janus.Windows.GridEX.GridEXTable
      rt = GridEXFIDS.RootTable
      Dim gCol As Janus.Windows.GridEX.GridEXColumn
      Dim g As Janus.Windows.GridEX.GridEXGroup
      Dim groupsList As String() = _groupsAsString.Split(","c)
      Dim eachGroup As String()
      For Each s As String In groupsList
        eachGroup = s.Split(";"c)
        gCol = rt.Columns(eachGroup(0))
        If Not IsNothing(gCol) Then
          ' CInt turns the saved "1" or "-1" back into the sort order value.
          g = New Janus.Windows.GridEX.GridEXGroup(gCol, CInt(eachGroup(1)))
          rt.Groups.Add(g)
        End If
      Next
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Moves the wizard by increment and clamps the page to 1 through 3, so 0 just redraws the
  ''' current page. Entering page 2 or 3 is checked first, with the check functions supplying the
  ''' message through tmp, and a failed check restores the previous page. Example: on page 3 with
  ''' increment 1 the page clamps to 3 and checkStage2 runs again; going back from 3 to 2 reruns
  ''' checkStage1.
  ''' </summary>
  Private Sub nextPrev(ByVal increment As Integer)
    Dim tmp As String = ""  ' for error messages and checks
    Dim ts As Integer
    FindGridEx1.HideFindForm()
    ts = CurrentPage
    CurrentPage += increment  ' move it the way it is going
    If CurrentPage < 1 Then
      CurrentPage = 1
    End If
    If CurrentPage > 3 Then
      CurrentPage = 3
    End If
    Select Case CurrentPage
      Case 1
        __Page01.BringToFront()
        UiButtonPrev.Visible = False
        UiButtonNext.Visible = True
        UiButtonNext.Text = ("Step 2 -> Conditions and Mapping")
      Case 2
        If Not checkStage1(tmp) Then
          MsgBox(tmp)
          CurrentPage = ts ' we did not move anywhere
        Else
          __Page02.BringToFront()
          UiButtonPrev.Visible = True
          UiButtonNext.Visible = True
          UiButtonPrev.Text = ("Step 1 <- Fields to display")
          UiButtonNext.Text = ("Step 3 -> Review matches and export")
        End If
      Case 3
        If Not checkStage2(tmp) Then
          MsgBox(tmp)
          CurrentPage = ts ' did not move from where we were
        Else
          __Page03.BringToFront()
          UiButtonPrev.Visible = True
          UiButtonNext.Visible = False
          UiButtonPrev.Text = ("Step 2 <- Conditions and Mapping")
        End If
      Case Else

    End Select

  End Sub

  Private Sub UiButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonNext.Click
    nextPrev(1)
  End Sub

  Private Sub UiButtonPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonPrev.Click
    nextPrev(-1)
  End Sub

  '************  Downloading SF data  **************

  Private Sub FindMatchingObjects() ' a manual run 
    ' The scenario is read from the UI and checked before any data is copied or the status panel
    ' is shown, so a failed check leaves the previous results untouched.
    sfUtility.CheckSessionTime(False, True)

    inScen = New DTdataStore.FindIDsMulti
    ' go get the current set of data from the UI
    inScen = getCurrentScenario()
    If Not checkScenario(inScen) Then
      MsgBox("Error: " & inScen.ErrorMessage, MsgBoxStyle.Information, "Error checking valid values")
      Exit Sub
    End If
    DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Find Matching Objects", m_Object, "")
    'we always need a copy to make 
    StatusCtl.BringToFront()
    StatusCtl.Visible = True
    StatusCtl.IsCancelled = False
    StatusCtl.Stat_ResetStatus()
    StatusCtl.Stat_Status = "Setting Up FindIDs"
    ' Lets the status panel paint before the download work starts.
    Application.DoEvents()
    ' Matching works on a copy, so flags and columns added during matching do not change the
    ' imported data set.
    InputData = __DataImport1.DataImportDataSet.Copy()
    MainTable = __DataImport1.DataImportTable
    doData = New FindMatches
    doData.Reset()
    doData.Cancel = False
    doData.FIDS_InScenario = inScen
    doData.FIDS_MainDataSet = InputData
    doData.FIDS_MainTable = MainTable
    ' The timer starts before the download call so progress polling is already running;
    ' TimerShowStatus_Tick stops it on cancel, done or error.
    TimerShowStatus.Start()
    doData.DownLoadsfData()
  End Sub

  ''' <summary>
  ''' Copies doData's progress to the status panel on each tick. A user cancel stops the timer,
  ''' cancels the find and sends the wizard back to page 1. A status of "done" (compared
  ''' case-insensitively) shows the results grid, while "error" logs the status text and shows it
  ''' unless in batch mode. All three checks run in the same tick.
  ''' </summary>
  Private Sub TimerShowStatus_Tick(ByVal sender As System.Object, ByVal e As EventArgs) Handles TimerShowStatus.Tick
    StatusCtl.Stat_max = doData.FIDS_ObjectPbMax
    StatusCtl.Stat_min = 0
    StatusCtl.Stat_currentValue = doData.FIDS_ObjectPbValue
    StatusCtl.Stat_totalTime = doData.FIDS_ObjectDownloadTimeText
    StatusCtl.Stat_Status = doData.FIDS_Status
    If StatusCtl.IsCancelled Then
      TimerShowStatus.Enabled = False
      doData.CancelFind()
      StatusCtl.IsCancelled = False
      StatusCtl.Visible = False
      CurrentPage = 1
      nextPrev(0) ' this 0 adjust will force it back to page 1 with the correct button placement
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Find Matches Cancelled", m_Object, "Find matches cancelled by user")
    End If
    If doData.Status.ToLower.Equals("done") Then
      StatusCtl.Visible = False
      TimerShowStatus.Enabled = False
      StatusCtl.LowerLeftText = ""
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Find Matches Complete", m_Object, "")
      SetupAndDisplayGrid()  'this will also migrate the data
    End If
    If doData.Status.ToLower.Equals("error") Then
      StatusCtl.Visible = False
      TimerShowStatus.Enabled = False
      StatusCtl.LowerLeftText = ""
      DTGlobalLogFile.QuickWriteLogEntry("FindID's", "Find Matches Error", m_Object, doData.FIDS_Status)
      If Not BatchMode Then ' skip this if we are running a batch 
        MsgBox("Error: " & doData.FIDS_Status, MsgBoxStyle.Information, "Find IDs")
      End If

    End If
  End Sub

End Class
