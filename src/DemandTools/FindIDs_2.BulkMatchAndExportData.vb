' Takes a snapshot of the form's find-IDs settings and runs matching either through an offline
' bulk database, polled by a timer, or from the in-memory InputData set. In that set, each input
' row in MainTable is linked to its matches through relations named m_Object & "DisplayRel" & step
' number. The report and export routines walk those relations step by step, skipping any Id
' already taken for the same input row. The results go to DataSets or CSV records, with one line
' per match or one line per input row. The CSV header builders fill the field lists that the CSV
' loaders then write in the same order, so each builder must run before its loader.
Imports DataStreams.Csv

Partial Public Class FindIDs_2
    Inherits UserControl


    ''' <summary>
    ''' Builds a new FindIDsMulti purely from the current control values, so every call reflects
    ''' whatever the user has set at that moment. The loaders below call it again rather than
    ''' sharing one snapshot. Match steps come from the match tabs in tab order. With no tabs,
    ''' Matches is left as the new object holds it.
    ''' </summary>
    Public Function getCurrentScenario() As DTdataStore.FindIDsMulti
        Dim ThisScenario As New DTdataStore.FindIDsMulti


        '**Top of form stuff..
        ThisScenario.ShortDescription = TextBoxShortScenarioDescription.Text
        ThisScenario.objectType = m_Object
        ThisScenario.FieldsToShow = FieldSelection1.FieldSelectDataSet
        ThisScenario.useBulk = UiCheckBoxUseBulk.Checked

        ThisScenario.WhereDataSet = wc3.wc_WhereDataSet
        ThisScenario.WhereExpertMode = wc3.wc_ExpertMode
        ThisScenario.WhereUseAll = RadioButtonUseAll.Checked


        '**Export settings tab
        ThisScenario.SingleMatchPerLine = UiRadioButtonSingleMatch.Checked
        ThisScenario.MultipleMatchPerLine = UiRadioButtonMultiMatch.Checked

        ThisScenario.SingleMatch_OnlyWriteFirstMatch = UiRadioButtonSettingsSingleMatch.Checked
        ThisScenario.SingleMatch_WriteAllMatchesFromFirstStep = UiRadioButtonSettingsFirstMatchStep.Checked
        ThisScenario.SingleMatch_WtireAllMatchesAllSteps = UiRadioButtonSettingsAllMatchSteps.Checked
        ThisScenario.SingleMatch_SaveFileNonMatches = UiCheckBoxSaveNonMatches.Checked

        ThisScenario.MultiMatch_NumberOfMatches = IntegerMultiNumberMatches.Value
        ThisScenario.MultiMatch_WriteAllMatchesFromFirstStep = UiRadioButtonSettingsMultiFirstMatchStep.Checked
        ThisScenario.MultiMatch_WriteAllMatchesAllSteps = UiRadioButtonSettingsMultiAllMatchSteps.Checked

        ThisScenario.ExportFile_AppendDate = UiCheckBoxAppendDate.Checked
        ThisScenario.ExportFile_AppendTime = UiCheckBoxAppendTime.Checked

        '**Match Steps
        ThisScenario.MatchesCount = UiTabMatch.TabPages.Count
        ' Matches is sized to exactly one slot per tab, so index i holds the step shown on tab i.
        If ThisScenario.MatchesCount >= 1 Then

            ReDim ThisScenario.Matches(ThisScenario.MatchesCount - 1)
            For Count As Integer = 0 To ThisScenario.MatchesCount - 1
                Dim thisMatch As DTdataStore.FidsMatchingStep
                ' Each match tab must hold a FidsMatchCondition as its first control, or the cast
                ' throws.
                thisMatch = (CType(UiTabMatch.TabPages(Count).Controls(0), FidsMatchCondition)).MatchingStep
                ThisScenario.Matches(Count) = New DTdataStore.FidsMatchingStep
                ThisScenario.Matches(Count) = thisMatch
            Next

        End If

        Return ThisScenario
    End Function

    ' <summary>
    ' clears all values from Control
    ' </summary>
    Private Sub clearScenario(Optional ByVal ignoreUseBulk As Boolean = False)

        m_Object = ""
        InputData = New DataSet
        ' NOTE WE DO NOT CLEAR THE FILE NAME OR FILE TYPE INFO

        MainTable = ""

        ' Cleared together with UiTabMatch.TabPages below, so the tab counter and the tab list
        ' agree on zero.
        CurrentMatchTabCount = 0

        If Not IsNothing(FieldSelection1.FieldSelectDataSet) Then FieldSelection1.FieldSelectDataSet.Clear()
        FieldSelection1.FieldTree1.ft_Clear(False)

        If ignoreUseBulk = False Then
            UiCheckBoxUseBulk.Checked = False
        End If

        wc3.wc_ClearWhere()
        RadioButtonUseAll.Checked = True
        UiTabMatch.TabPages.Clear()

        GridEXFIDS.Tables.Clear()
        GridEXFIDS.Layouts.Clear()
        GridEXFIDS.DataSource = Nothing

        UiRadioButtonMultiMatch.Checked = True
        UiRadioButtonSettingsSingleMatch.Checked = True
        UiCheckBoxSaveNonMatches.Checked = True

        UiRadioButtonSettingsMultiFirstMatchStep.Checked = True
        IntegerMultiNumberMatches.Value = 5

        UiCheckBoxAppendDate.Checked = False
        UiCheckBoxAppendTime.Checked = False

        CheckBoxGridFit.Checked = False

        ' The scenario file name is blanked before the main form refreshes its caption, so the
        ' caption no longer names the old file.
        CurrentScenarioFile = ""
        My.Forms.hst_snMain.ShowFormTxt()

    End Sub
    Private Sub UiButtonClearScenario_Click(sender As Object, e As EventArgs) Handles UiButtonClearScenario.Click

        clearScenario()
        UiComboBoxChangeObject.Text = "None Selected"
        ' The page counter is set before nextPrev(0) runs, so navigation restarts from the first
        ' page.
        CurrentPage = 1 ':) See the NextPrev Sub
        nextPrev(0)

    End Sub

    ''' <summary>
    ''' Validates the current scenario and sets up a BulkLoadToVistaDb job, then calls
    ''' FindMatchesViaDb and starts TimerShowStatusBulk. From then on the tick handler owns
    ''' completion, reporting and release of bulkDataProcess. An invalid scenario shows its
    ''' ErrorMessage and starts nothing.
    ''' </summary>
    Private Sub FindMatchingObjectsBulk()

        sfUtility.CheckSessionTime(False, True)
        inScen = New DTdataStore.FindIDsMulti

        inScen = getCurrentScenario()
        If Not checkScenario(inScen) Then
            MsgBox("Error: " & inScen.ErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Error checking valid values")
            Exit Sub
        End If


        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Find Matching Objects", m_Object, "")

        bulkDataProcess = New BulkLoadToVistaDb
        ' The temporary database gets a unique name in the cache directory, so repeated runs do
        ' not reuse an earlier file.
        bulkDataProcess.DbName(True) = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.BaseDirCache(False) & "BulkFindIdsTmp", "vdb5", "")
        bulkDataProcess.InputCSVFile = __DataImport1.DataFileNameFull
        bulkDataProcess.InputScenario = inScen
        bulkDataProcess.sfdcObject = m_Object
        bulkDataProcess.PreIndex = True
        ' The export name is taken from the save dialog and passed through appendDateTime with the
        ' two checkbox values, for example to tag the output with the run date.
        bulkDataProcess.ExportCSVFileName = appendDateTime(SaveFileFids.FileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)

        ' The WHERE clause is passed only when conditions are selected. With "use all" the
        ' SOQL_String property is left untouched.
        If Me.RadioButtonUseConditions.Checked Then bulkDataProcess.SOQL_String = " WHERE " & wc3.wc_SOQL

        bulkDataProcess.FindMatchesViaDb()

        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_StatusTextOnly()
        StatusCtl.IsCancelled = False
        StatusCtl.BringToFront()
        StatusCtl.Visible = True
        StatusCtl.Stat_Status = "Building offline DB"
        Application.DoEvents()
        ' The status panel is shown after FindMatchesViaDb returns, and the timer keeps it updated
        ' until LoadDone.
        TimerShowStatusBulk.Start()


    End Sub

    ''' <summary>
    ''' Each tick copies the job's status text to the panel and forwards a user cancel to the job.
    ''' Once LoadDone is set, it builds one message, logs it, shows it and drops the job. Cancel
    ''' takes priority over HasError when the message is chosen.
    ''' </summary>
    Private Sub TimerShowStatusBulk_Tick(sender As Object, e As EventArgs) Handles TimerShowStatusBulk.Tick
        StatusCtl.Stat_Status = bulkDataProcess.CurrentStatus

        If StatusCtl.IsCancelled Then
            bulkDataProcess.Cancel = True
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        End If

        If bulkDataProcess.LoadDone Then

            Dim msg As String = ""
            ' The timer is disabled before the modal message box, so no further tick can run while
            ' the box is open or after bulkDataProcess is set to Nothing.
            TimerShowStatusBulk.Enabled = False
            StatusCtl.Visible = False
            StatusCtl.LowerLeftText = ""
            If bulkDataProcess.Cancel Then
                msg = "Find ID's Bulk has been canceled"

                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", msg, m_Object, "")

            Else
                If bulkDataProcess.HasError Then
                    msg = "Find ID's Bulk has encountered an error: " & bulkDataProcess.ErrorMsg & vbCrLf & vbCrLf & "No data files will be created"


                Else
                    msg = "Find ID's Bulk has completed." & vbCrLf & vbCrLf
                    msg = msg & bulkDataProcess.FinalMsg
                End If
                ' Only completed or failed runs are logged under "FindID's Bulk Complete". A
                ' cancelled run was already logged with its own message above.
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "FindID's Bulk Complete", m_Object, msg)

            End If
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            util.DMsgBox(msg, "Find ID's Bulk Complete")
            bulkDataProcess = Nothing

        End If
    End Sub
    ''' <summary>
    ''' Counts, per match step, all child matches and the matches whose Id was not seen in an
    ''' earlier step for the same input row. It also counts input rows with no match in any step.
    ''' Counts are indexed by StepNumber - 1, so step numbers must run 1..N. Any exception,
    ''' including a missing table or relation, yields a fixed error text instead of a report.
    ''' </summary>
    Private Function ReportOnFoundMatches() As String

        Dim result As String

        Dim allMatchedIDs As New Hashtable
        Dim scen As DTdataStore.FindIDsMulti
        Dim matchCounts() As Integer
        Dim uniqueMatchCounts() As Integer
        Dim nonMatches As Integer = 0
        Dim gotMatch As Boolean
        Dim rReport As New System.Text.StringBuilder

        Try

            scen = getCurrentScenario()
            ReDim matchCounts(scen.Matches.Length - 1)
            ReDim uniqueMatchCounts(scen.Matches.Length - 1)
            For i As Integer = 0 To scen.Matches.Length - 1
                matchCounts(i) = 0
                uniqueMatchCounts(i) = 0
            Next

            ' Every input row is counted here whether or not CRMfusionField_Use is set, unlike the
            ' export routines.
            For Each upRow As DataRow In InputData.Tables(MainTable).Rows

                ' The seen-Id set is reset for each input row, so "unique" is per input row. The
                ' same Id matched by two input rows counts as unique twice.
                allMatchedIDs.Clear()
                gotMatch = False
                For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches

                    For Each matchRow As DataRow In upRow.GetChildRows(m_Object & "DisplayRel" & fMatch.StepNumber)
                        gotMatch = True
                        matchCounts(fMatch.StepNumber - 1) += 1
                        If Not allMatchedIDs.Contains(matchRow("Id").ToString) Then
                            ' Example: step 1 matches Id A and step 2 matches A and B. Then
                            ' matchCounts is [1,2] and uniqueMatchCounts is [1,1], because A in
                            ' step 2 was already seen.
                            uniqueMatchCounts(fMatch.StepNumber - 1) += 1
                            allMatchedIDs.Add(matchRow("Id"), matchRow("Id"))
                        End If

                    Next

                Next

                If Not gotMatch Then nonMatches += 1

            Next
            rReport.AppendLine("Total number of matches and unique matches found for this scenario")
            rReport.AppendLine()

            For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches
                rReport.AppendLine("Matching Step " & fMatch.StepNumber & ": " & fMatch.StepName)
                rReport.AppendLine("Total Matches: " & matchCounts(fMatch.StepNumber - 1))
                rReport.AppendLine("Unique Matches (not in previous steps): " & uniqueMatchCounts(fMatch.StepNumber - 1))
                rReport.AppendLine()
            Next

            Dim ttlMatches As Integer = 0
            Dim ttlUniqueMatches As Integer = 0

            For Each i As Integer In matchCounts
                ttlMatches += i
            Next

            For Each i2 As Integer In uniqueMatchCounts
                ttlUniqueMatches += i2
            Next

            rReport.AppendLine("Total Matches: " & ttlMatches)
            rReport.AppendLine("Total Unique matched Records: " & ttlUniqueMatches)
            ' The overall totals are simply the sums of the per-step arrays filled above.
            rReport.AppendLine("Input rows that did not match ANY records: " & nonMatches)
            rReport.AppendLine()

            result = rReport.ToString
        Catch ex As Exception
            result = "Error...  Could not generate report"
        End Try
        Return result

    End Function

    Private Sub UiButtonMatchReport_Click(sender As Object, e As EventArgs) Handles UiButtonMatchReport.Click

        Dim rf As New ReportForm
        ' The report form is styled before the report text is set and the form is shown modally.
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, rf, rf.officeFormAdornerDT)
        rf.ReportText = ReportOnFoundMatches()

        rf.ShowDialog()

    End Sub

    ''' <summary>
    ''' Writes one CSV record per selected input row: the top-row fields, then one group of match
    ''' fields for each new match, up to IntegerMultiNumberMatches.Value groups. Selected rows with
    ''' no match still get a record with only the top fields. The field lists come from
    ''' BuildMultiLineExportDataCsvHeader.
    ''' </summary>
    Private Sub LoadMultiLinePerMatchExportDataSetToCsv(ByRef saveWriter As CsvWriter, ByRef topRowFields As ArrayList,
                                                        ByRef subRowFields As ArrayList, ByVal exType As DTConstants.FindIDsExportType)


        Dim allMatchedIDs As New Hashtable
        Dim scen As DTdataStore.FindIDsMulti
        Dim matchStepNumber, matchCount As Integer
        scen = getCurrentScenario()

        For Each upRow As DataRow In InputData.Tables(MainTable).Rows

            If CBool(upRow("CRMfusionField_Use")) Then


                matchStepNumber = -1
                matchCount = 0
                allMatchedIDs.Clear()
                CopyRowsToCsv(saveWriter, upRow, topRowFields)


                For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches

                    ' This check and the one inside the inner loop together cap the groups.
                    ' Example: with a limit of 5, three new matches in step 1 and four in step 2,
                    ' two of step 2's matches are written, then both loops stop.
                    If (matchCount >= IntegerMultiNumberMatches.Value) Then Exit For
                    ' matchStepNumber stays -1 until a match is written. In first-step mode, steps
                    ' with no new match are passed over until one produces a match, and the loop
                    ' then stops after that step.
                    If exType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep And matchStepNumber >= 0 Then Exit For
                    For Each matchRow As DataRow In upRow.GetChildRows(m_Object & "DisplayRel" & fMatch.StepNumber)
                        If Not allMatchedIDs.Contains(matchRow("Id").ToString) Then
                            CopyRowsToCsv(saveWriter, matchRow, subRowFields)
                            matchCount += 1
                            matchStepNumber = fMatch.StepNumber
                            allMatchedIDs.Add(matchRow("Id"), matchRow("Id"))
                            If (matchCount >= IntegerMultiNumberMatches.Value) Then Exit For
                        End If

                    Next

                Next
                ' The record is closed once per input row, after all of its match groups have been
                ' written.
                saveWriter.EndRecord()

            End If

        Next


    End Sub

    ''' <summary>
    ''' Builds the same one-row-per-input layout as the CSV version, but into inDS.Tables(tabName).
    ''' The k-th new match fills the columns prefixed Match_k_. The row is added even when no match
    ''' was found. AcceptChanges leaves every added row Unchanged.
    ''' </summary>
    Private Sub LoadMultiLinePerMatchExportDataSet(ByRef inDS As DataSet, tabName As String, exType As DTConstants.FindIDsExportType)

        Dim allMatchedIDs As New Hashtable
        Dim scen As DTdataStore.FindIDsMulti
        Dim matchStepNumber, matchCount As Integer
        Dim thisRow As DataRow

        scen = getCurrentScenario()

        For Each upRow As DataRow In InputData.Tables(MainTable).Rows

            If CBool(upRow("CRMfusionField_Use")) Then

                matchStepNumber = -1
                matchCount = 0
                allMatchedIDs.Clear()
                thisRow = inDS.Tables(tabName).NewRow
                copyTopRow(upRow, thisRow)
                For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches

                    If (matchCount >= IntegerMultiNumberMatches.Value) Then Exit For
                    If exType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep And matchStepNumber >= 0 Then Exit For
                    For Each matchRow As DataRow In upRow.GetChildRows(m_Object & "DisplayRel" & fMatch.StepNumber)
                        If Not allMatchedIDs.Contains(matchRow("Id").ToString) Then
                            copyMultiSubRow(matchRow, thisRow, matchCount + 1)
                            matchCount += 1
                            matchStepNumber = fMatch.StepNumber
                            allMatchedIDs.Add(matchRow("Id"), matchRow("Id"))
                            If (matchCount >= IntegerMultiNumberMatches.Value) Then Exit For
                        End If
                    Next

                Next
                inDS.Tables(tabName).Rows.Add(thisRow)
            End If
        Next
        inDS.AcceptChanges()

    End Sub


    ''' <summary>
    ''' Writes one CSV record per (input row, new match) pair, repeating the top-row fields on each.
    ''' OnlyWriteFirstMatch stops after one record, WriteAllMatchesFromFirstStep stops after the
    ''' first step that produced a record, and any other export type walks every step. Duplicate Ids
    ''' within one input row are skipped.
    ''' </summary>
    Private Sub LoadSingleLinePerMatchExportDataSetToCsv(ByRef saveWriter As CsvWriter, ByRef topRowFields As ArrayList, ByRef subRowFields As ArrayList, exType As DTConstants.FindIDsExportType)


        Dim allMatchedIDs As New Hashtable
        Dim scen As DTdataStore.FindIDsMulti
        Dim matchStepNumber, matchCount As Integer

        scen = getCurrentScenario()

        For Each upRow As DataRow In InputData.Tables(MainTable).Rows

            ' VB's And evaluates both operands, so CRMfusionField_MatchCount is converted to
            ' Integer even for rows whose Use flag is False.
            If CBool(upRow("CRMfusionField_Use")) And CInt(upRow("CRMfusionField_MatchCount")) > 0 Then

                matchStepNumber = -1
                matchCount = 0
                allMatchedIDs.Clear()
                For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches

                    If (exType = DTConstants.FindIDsExportType.OnlyWriteFirstMatch And matchCount > 0) Then Exit For
                    If exType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep And matchStepNumber >= 0 Then Exit For
                    For Each matchRow As DataRow In upRow.GetChildRows(m_Object & "DisplayRel" & fMatch.StepNumber)
                        If Not allMatchedIDs.Contains(matchRow("Id").ToString) Then
                            CopyRowsToCsv(saveWriter, upRow, topRowFields)
                            CopyRowsToCsv(saveWriter, matchRow, subRowFields)
                            saveWriter.EndRecord()
                            matchCount += 1
                            matchStepNumber = fMatch.StepNumber
                            allMatchedIDs.Add(matchRow("Id"), matchRow("Id"))
                            If (exType = DTConstants.FindIDsExportType.OnlyWriteFirstMatch And matchCount > 0) Then Exit For
                        End If

                    Next

                Next

            End If

        Next


    End Sub

    ''' <summary>
    ''' The DataSet counterpart of the single-line CSV export: each new match becomes its own row.
    ''' Top-row columns are copied by name and match columns go under the Match__ prefix.
    ''' </summary>
    Private Sub LoadSingleLinePerMatchExportDataSet(ByRef inDS As DataSet, tabName As String, exType As DTConstants.FindIDsExportType)

        Dim allMatchedIDs As New Hashtable
        Dim scen As DTdataStore.FindIDsMulti
        Dim matchStepNumber, matchCount As Integer
        Dim thisRow As DataRow

        scen = getCurrentScenario()

        For Each upRow As DataRow In InputData.Tables(MainTable).Rows

            If CBool(upRow("CRMfusionField_Use")) And CInt(upRow("CRMfusionField_MatchCount")) > 0 Then

                matchStepNumber = -1
                matchCount = 0
                allMatchedIDs.Clear()
                For Each fMatch As DTdataStore.FidsMatchingStep In scen.Matches

                    If (exType = DTConstants.FindIDsExportType.OnlyWriteFirstMatch And matchCount > 0) Then Exit For
                    If exType = DTConstants.FindIDsExportType.WriteAllMatchesFromFirstStep And matchStepNumber >= 0 Then Exit For
                    For Each matchRow As DataRow In upRow.GetChildRows(m_Object & "DisplayRel" & fMatch.StepNumber)
                        If Not allMatchedIDs.Contains(matchRow("Id").ToString) Then
                            thisRow = inDS.Tables(tabName).NewRow
                            copyTopRow(upRow, thisRow)
                            copySubRow(matchRow, thisRow)
                            inDS.Tables(tabName).Rows.Add(thisRow)
                            matchCount += 1
                            matchStepNumber = fMatch.StepNumber
                            allMatchedIDs.Add(matchRow("Id"), matchRow("Id"))
                            If (exType = DTConstants.FindIDsExportType.OnlyWriteFirstMatch And matchCount > 0) Then Exit For
                        End If
                    Next
                Next
            End If
        Next
        inDS.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Fills inDS.Tables(tabName) with the selected input rows that have a zero match count.
    ''' copyTopRow copies only columns present in the target, which pairs with buildNonMatchData
    ''' dropping every crmfusion column.
    ''' </summary>
    Private Sub loadNonMatchDataSet(ByRef inDS As DataSet, tabName As String)

        Dim subRow As DataRow
        ' This is a DataColumn filter expression that uses CRMfusionField_Use directly as a
        ' condition, so that column must be Boolean.
        For Each upRow As DataRow In InputData.Tables(MainTable).Select("CRMfusionField_Use AND CRMfusionField_MatchCount = 0")
            subRow = inDS.Tables(tabName).NewRow
            copyTopRow(upRow, subRow)
            inDS.Tables(tabName).Rows.Add(subRow)
        Next
        inDS.AcceptChanges()


    End Sub

    ''' <summary>
    ''' Writes one cell per name in checkFields, in list order, and does not end the record. The
    ''' list order therefore has to match the header order built earlier. A name missing from
    ''' inRow's table throws.
    ''' </summary>
    Private Sub CopyRowsToCsv(ByRef csvOut As CsvWriter, ByRef inRow As DataRow, ByRef checkFields As ArrayList)

        For Each key As String In checkFields
            csvOut.Write(util.DbVarAsString(inRow(key)))
        Next

    End Sub

    ''' <summary>
    ''' Copies values by identical column name. Columns absent from newRow's table are ignored, and
    ''' target columns absent from inRow keep their existing values.
    ''' </summary>
    Private Sub copyTopRow(ByRef inRow As DataRow, ByRef newRow As DataRow)

        For Each inRowCol As DataColumn In inRow.Table.Columns
            If sfUtility.colExists(newRow.Table, inRowCol.ColumnName) Then
                newRow(inRowCol.ColumnName) = inRow(inRowCol.ColumnName)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Matches the header naming of BuildSingleLineExportDataCsvHeader, for example source column
    ''' Name goes to Match__Name, with two underscores.
    ''' </summary>
    Private Sub copySubRow(ByRef inRow As DataRow, ByRef newRow As DataRow)

        For Each inRowCol As DataColumn In inRow.Table.Columns
            If sfUtility.colExists(newRow.Table, "Match__" & inRowCol.ColumnName) Then
                newRow("Match__" & inRowCol.ColumnName) = inRow(inRowCol.ColumnName)
            End If
        Next

    End Sub
    ''' <summary>
    ''' colNum is the 1-based match position. For example, colNum 2 with column Name targets
    ''' Match_2_Name, the same naming that BuildMultiLineExportDataCsvHeader uses.
    ''' </summary>
    Private Sub copyMultiSubRow(ByRef inRow As DataRow, ByRef newRow As DataRow, colNum As Integer)

        For Each inRowCol As DataColumn In inRow.Table.Columns
            If sfUtility.colExists(newRow.Table, "Match_" & colNum.ToString & "_" & inRowCol.ColumnName) Then
                newRow("Match_" & colNum.ToString & "_" & inRowCol.ColumnName) = inRow(inRowCol.ColumnName)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns a new DataSet with one empty table named tabName, holding the input table's columns
    ''' with their types but without constraints or rows.
    ''' </summary>
    Private Function buildNonMatchData(tabName As String) As DataSet

        Dim outDS As New DataSet
        Dim newCol As DataColumn
        Dim tbl As DataTable

        tbl = outDS.Tables.Add(tabName)
        For Each col As DataColumn In InputData.Tables(MainTable).Columns
            ' The case-insensitive prefix test drops every column starting with "crmfusion",
            ' including both match count columns.
            If Not col.ColumnName.ToLower.StartsWith("crmfusion") Then
                newCol = New DataColumn(col.ColumnName, col.DataType)
                tbl.Columns.Add(newCol)
            End If
        Next

        tbl.AcceptChanges()
        outDS.AcceptChanges()
        Return outDS

    End Function


    ''' <summary>
    ''' Fills csvHeader in output order: the input columns, then Match__ plus each DisplayMulti
    ''' column. mainFields and subFields receive the unprefixed names that the loaders read.
    ''' Example: input columns Name, CRMfusionField_Use and CRMfusionField_MatchCount, with display
    ''' columns Id and Name, give the header Name, CRMfusionField_MatchCount, Match__Id,
    ''' Match__Name, and a non-match header of just Name.
    ''' </summary>
    Private Sub BuildSingleLineExportDataCsvHeader(ByRef csvHeader() As String, ByRef nonMatchHeader() As String, ByRef mainFields As ArrayList,
                                                    ByRef subFields As ArrayList, ByRef nonMatchFields As ArrayList)

        Dim colCount As Integer = 0
        Dim nonMatchColCount As Integer = 0
        For Each col As DataColumn In InputData.Tables(MainTable).Columns

            ' Main fields keep the two match count columns. The non-match header built alongside
            ' excludes every "crmfusion" column, counts included.
            If Not col.ColumnName.ToLower.StartsWith("crmfusion") Or col.ColumnName.ToLower.Equals("crmfusionfield_matchcount") Or col.ColumnName.ToLower.Equals("crmfusionfield_uniquematchcount") Then
                ' ReDim Preserve grows the array by one slot per accepted column, so colCount is
                ' always its length.
                ReDim Preserve csvHeader(colCount)
                csvHeader(colCount) = col.ColumnName
                colCount += 1
                mainFields.Add(col.ColumnName)
                If Not col.ColumnName.ToLower.StartsWith("crmfusion") Then
                    ReDim Preserve nonMatchHeader(nonMatchColCount)
                    nonMatchHeader(nonMatchColCount) = col.ColumnName
                    nonMatchColCount += 1
                    nonMatchFields.Add(col.ColumnName)
                End If
            End If
        Next

        ' subFields holds the raw display column names, while the header carries the prefixed
        ' names, so a loader reads matchRow by the raw name.
        For Each col As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns
            ReDim Preserve csvHeader(colCount)
            csvHeader(colCount) = "Match__" & col.ColumnName
            colCount += 1
            subFields.Add(col.ColumnName)
        Next


    End Sub

    ''' <summary>
    ''' The header is the kept input columns, then IntegerMultiNumberMatches.Value repeated groups
    ''' of DisplayMulti columns. subFields is listed once and reused by the loader for each group.
    ''' </summary>
    Private Sub BuildMultiLineExportDataCsvHeader(ByRef csvHeader() As String, ByRef mainFields As ArrayList, ByRef subFields As ArrayList)

        Dim colCount As Integer = 0
        For Each col As DataColumn In InputData.Tables(MainTable).Columns
            If Not col.ColumnName.ToLower.StartsWith("crmfusion") Or col.ColumnName.ToLower.Equals("crmfusionfield_matchcount") Or col.ColumnName.ToLower.Equals("crmfusionfield_uniquematchcount") Then
                ReDim Preserve csvHeader(colCount)
                csvHeader(colCount) = col.ColumnName
                colCount += 1
                mainFields.Add(col.ColumnName)
            End If
        Next

        For Each col As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns
            subFields.Add(col.ColumnName)
        Next


        ' The loader reads IntegerMultiNumberMatches.Value again, so it must not change between
        ' building the header and writing the rows. Example: with 2 matches and display columns Id
        ' and Name, this loop adds Match_1_Id, Match_1_Name, Match_2_Id and Match_2_Name.
        For multiGroup As Integer = 1 To IntegerMultiNumberMatches.Value
            For Each col As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns
                ReDim Preserve csvHeader(colCount)
                csvHeader(colCount) = "Match_" & multiGroup.ToString & "_" & col.ColumnName
                colCount += 1
            Next
        Next


    End Sub


End Class
