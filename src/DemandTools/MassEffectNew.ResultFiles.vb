' Writes the outcome of a mass update, insert, upsert or bulk job to CSV files next to the loaded
' data. For the row-by-row operations, result columns (ID, success, error and similar) are added
' in front of the loaded DataTable and filled from the batch results. The table is then exported
' with RallaRex.DataTableExporter, and those columns are removed again so the in-memory table
' keeps its earlier columns. For bulk jobs, the source temp CSV, the job's result CSV and the sent
' temp CSV are read in step, and each source row is merged into success and/or fail files. All of
' this relies on shared state: _massUpdateDataSet, _massUpdateTable, _currentObject,
' _IgnoredBlankEntryHash, the start/end row pickers, and _extraEndMessage, which receives the
' message shown at the end.
Imports salesforce.Sforce
Imports System.IO
Imports Janus.Windows.GridEX
Imports System.Text
Imports salesforce.Sfdc
Imports System.Web
Imports DataStreams.Csv
Imports DataStreams.Common


Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns the first name of the form base &amp; saveName &amp; counter &amp; "." &amp;
    ''' extension that Dir reports as not existing, with the counter starting at 0. For example,
    ''' C:\data\accounts.csv gives C:\data\accounts_IdSave0.ext, or accounts_IdSave1.ext if that one
    ''' is already taken.
    ''' </summary>
    Private Function GetIDsaveFileName(Optional ByVal saveName As String = "_IdSave") As String
        Dim testString As String
        Dim i As Integer = 0
        Dim fileNameBase As String
        If Me.__DataImport1.UseOdbc Then
            ' For ODBC sources, a DataFileName with no directory part is placed under the
            ' restore-files directory as it stands, without stripping an extension. Every other
            ' case uses the full path's folder plus the file name without its extension.
            If Path.GetDirectoryName(Me.__DataImport1.DataFileName).Length.Equals(0) Then
                fileNameBase = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & Me.__DataImport1.DataFileName
            Else
                fileNameBase = Path.GetDirectoryName(Me.__DataImport1.DataFileNameFull) & "\" & Path.GetFileNameWithoutExtension(Me.__DataImport1.DataFileNameFull)
            End If
        Else
            fileNameBase = Path.GetDirectoryName(Me.__DataImport1.DataFileNameFull) & "\" & Path.GetFileNameWithoutExtension(Me.__DataImport1.DataFileNameFull)
        End If
        Dim usedFileType As String = util.GetRestoreFileExtension(StartupGlobals.DTGlobalPrims.RestoreFileExtension, Me.DataLoadSize)
        ' There is no upper bound on the counter, so this loop ends only when a free name is
        ' found.
        While True 'it will exit the loop only when a return is hit
            testString = fileNameBase & saveName & i & "." & usedFileType
            If Dir(testString) = "" Then
                Return testString
            End If
            i = i + 1
        End While
    End Function


    ''' <summary>
    ''' Adds a new table named tableName to the DataSet, holding one row per update result whose
    ''' Errors is not Nothing. Results without Errors are skipped, so the table holds only failures.
    ''' DataTableCollection.Add throws if a table with that name already exists, which is why the
    ''' caller removes any earlier one first.
    ''' </summary>
    Private Sub BuildUpdateFailedtResultDataTable(ByRef muDataSet As DataSet, ByRef updateStatus As sForceDT.DtUpdateResults, ByVal tableName As String, ByVal linkedColumn As DataColumn)

        Dim updateRecord As sForceDT.singleUpdate
        Dim outResultTab As DataTable = muDataSet.Tables.Add(tableName)
        Dim tempRow As DataRow
        Dim totalError As String

        ' The ID column copies the data type of linkedColumn, because the DataRelation built later
        ' requires parent and child columns of the same type.
        outResultTab.Columns.Add(New DataColumn("__UpdateID", linkedColumn.DataType))
        outResultTab.Columns.Add(New DataColumn("__Success", GetType(Boolean)))
        outResultTab.Columns.Add(New DataColumn("__Error", GetType(String)))
        outResultTab.AcceptChanges()

        For Each updateRecord In updateStatus.Items
            If Not IsNothing(updateRecord.Errors) Then
                totalError = ""
                tempRow = outResultTab.NewRow()
                tempRow.Item("__UpdateID") = updateRecord.Id
                tempRow.Item("__Success") = updateRecord.Success
                ' Messages are joined with a leading comma each, and Trim then strips the commas
                ' at both ends. For example, two errors "A" and "B" give ",A,B", which becomes
                ' "A,B".
                For Each singleError As salesforce.Sforce.Error In updateRecord.Errors
                    totalError = totalError & "," & singleError.message
                Next
                tempRow.Item("__Error") = totalError.Trim(","c)
                outResultTab.Rows.Add(tempRow)
            End If
        Next
        outResultTab.AcceptChanges()
        muDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Joins the failed update results back to the loaded rows by ID. It writes only the rows that
    ''' got an error to fName, then removes the relation and the added columns.
    ''' </summary>
    Private Sub SaveFailedUpdatesFile(ByVal fName As String, ByVal idFieldIndex As Integer)
        Dim updateDataExport As New RallaRex.DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        Dim inSertTable As DataTable
        ' A link table left over from an earlier call is dropped here, since
        ' BuildUpdateFailedtResultDataTable would otherwise fail to add a table with the same
        ' name.
        If sfUtility.tabExists(_massUpdateDataSet, "__UpdateLinkTable") Then
            _massUpdateDataSet.Tables.Remove("__UpdateLinkTable")
            _massUpdateDataSet.AcceptChanges()
        End If

        Me.BuildUpdateFailedtResultDataTable(_massUpdateDataSet, Me._batchUpdate.updateResults, "__UpdateLinkTable", Me._massUpdateDataSet.Tables(Me._massUpdateTable).Columns(idFieldIndex))

        ' The parent is the loaded table's ID column and the child is the failure table's
        ' __UpdateID. Passing False creates no constraints, so the parent IDs need not be unique
        ' and a failure ID with no matching row is allowed.
        Me._massUpdateDataSet.Relations.Add("updatestatus", _massUpdateDataSet.Tables(Me._massUpdateTable).Columns(idFieldIndex), Me._massUpdateDataSet.Tables("__UpdateLinkTable").Columns("__UpdateID"), False)

        'setup the columns
        inSertTable = Me._massUpdateDataSet.Tables(Me._massUpdateTable)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_UpdateID") Then
            ' When the column already exists in the source, it is renamed, for example to
            ' Account_UpdateID_Old1, so its values are kept. It keeps that new name afterwards.
            inSertTable.Columns(Me._currentObject & "_UpdateID").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_UpdateID")
        End If
        ' The new UpdateID column goes to position 0, and Success and Error go to positions 2 and
        ' 3. One original column is therefore left at position 1.
        inSertTable.Columns.Add(Me._currentObject & "_UpdateID", GetType(String)).SetOrdinal(0)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Success") Then
            inSertTable.Columns(Me._currentObject & "_Success").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Success")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_Success", GetType(Boolean)).SetOrdinal(2)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Error") Then
            inSertTable.Columns(Me._currentObject & "_Error").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Error")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_Error", GetType(String)).SetOrdinal(3)
        inSertTable.AcceptChanges()
        ' Each failure row is copied onto every loaded row whose ID matches, so an ID that appears
        ' on several rows marks all of them. Rows with no matching failure keep empty (DBNull)
        ' result columns.
        For Each dr As DataRow In Me._massUpdateDataSet.Tables("__UpdateLinkTable").Rows

            For Each outRow As DataRow In dr.GetParentRows("updatestatus")
                outRow(Me._currentObject & "_UpdateID") = dr.Item("__UpdateID")
                outRow(Me._currentObject & "_Success") = dr.Item("__Success")
                outRow(Me._currentObject & "_Error") = dr.Item("__Error")
            Next

        Next


        Dim failView As New DataView(Me._massUpdateDataSet.Tables(Me._massUpdateTable))
        ' Unmatched rows hold DBNull in the error column, and a comparison with DBNull in a row
        ' filter does not select the row, so only the failed rows end up in the exported view.
        failView.RowFilter = Me._currentObject & "_Error <> ''"
        ' With no failures, no file is written and _extraEndMessage is left unchanged.
        If failView.Count > 0 Then
            updateDataExport.FileName = fName
            updateDataExport.dataTable = failView.ToTable
            updateDataExport.saveData()
            Me._extraEndMessage = "Failed rows and error messages can be found in the file: file://" & fName.Replace(" ", "~")
        End If

        ' The relation must be removed before its parent column set is changed. The link table
        ' itself stays in the DataSet until the next call removes it.
        Me._massUpdateDataSet.Relations.Remove("updatestatus")
        inSertTable.Columns.Remove(Me._currentObject & "_UpdateID")
        inSertTable.Columns.Remove(Me._currentObject & "_Success")
        inSertTable.Columns.Remove(Me._currentObject & "_Error")
        inSertTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Writes the whole loaded table to fName with upsert outcome columns at positions 0 to 4. The
    ''' rows from the start/end range are filled from _batchUpsert.UpSertResults.
    ''' </summary>
    Private Sub SaveUpsertIdFile(ByVal fName As String, ByVal inputMatchingColumn As Integer)
        Dim inSertDataExport As New RallaRex.DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        Dim inSertTable As DataTable
        Dim inSertResult As sForceDT.SingleUpSert
        Dim active As Boolean = True
        Dim combinedErrorString As String = String.Empty
        Dim ignoreOffset As Integer = 0
        Dim resultMax As Integer

        resultMax = Me._batchUpsert.UpSertResults.Count
        ' With zero results, no columns are added and no file is written; only the end message is
        ' set.
        If resultMax.Equals(0) Then
            Me._extraEndMessage = "No created ID information is available"
            Exit Sub
        End If

        inSertTable = Me._massUpdateDataSet.Tables(Me._massUpdateTable)

        'setup the columns
        If sfUtility.colExists(inSertTable, Me._currentObject & "_UpsertedID") Then
            inSertTable.Columns(Me._currentObject & "_UpsertedID").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_UpsertedID")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_UpsertedID", GetType(String)).SetOrdinal(0)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Created") Then
            inSertTable.Columns(Me._currentObject & "_Created").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Created")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_Created", GetType(Boolean)).SetOrdinal(1)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Success") Then
            inSertTable.Columns(Me._currentObject & "_Success").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Success")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_Success", GetType(Boolean)).SetOrdinal(2)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_ExternalId") Then
            inSertTable.Columns(Me._currentObject & "_ExternalId").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_ExternalId")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_ExternalId", GetType(String)).SetOrdinal(3)
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Error") Then
            inSertTable.Columns(Me._currentObject & "_Error").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Error")
        End If
        inSertTable.Columns.Add(Me._currentObject & "_Error", GetType(String)).SetOrdinal(4)

        inSertTable.AcceptChanges()
        ' The pickers are 1-based and DataTable rows are 0-based, hence the -1 on both bounds.
        For i As Integer = Me.IntegerUpDownStart.Value - 1 To Me.IntegerUpDownEnd.Value - 1
            ' Rows flagged as blank or too large were not sent, so they have no result entry.
            ' ignoreOffset counts the skipped rows so later rows still line up with the result
            ' list.
            If Me._IgnoredBlankEntryHash.Contains(i) Then
                inSertTable.Rows(i)(Me._currentObject & "_Success") = "False"
                inSertTable.Rows(i)(Me._currentObject & "_Error") = "Error - Blank or too large data not loaded"
                inSertTable.Rows(i).Item(Me._currentObject & "_UpsertedID") = "Error"
                ignoreOffset = ignoreOffset + 1
            Else
                ' The result index is the row's position within the range, less the ignored rows
                ' seen so far. For example, with start = 1 and row index 1 ignored, row index 2
                ' maps to result 2 - 0 - 1 = 1. With start = 11, row index 10 maps to result 0.
                inSertResult = Me._batchUpsert.UpSertResults.Item(i - (Me.IntegerUpDownStart.Value - 1) - ignoreOffset)
                If Not IsNothing(inSertResult) Then
                    combinedErrorString = String.Empty
                    inSertTable.Rows(i).Item(Me._currentObject & "_UpsertedID") = inSertResult.Id
                    inSertTable.Rows(i).Item(Me._currentObject & "_Created") = inSertResult.Created
                    inSertTable.Rows(i).Item(Me._currentObject & "_Success") = inSertResult.Success
                    inSertTable.Rows(i).Item(Me._currentObject & "_ExternalId") = inSertResult.ExternalId
                    inSertTable.Rows(i).Item(Me._currentObject & "_Error") = ""

                    ' When the result has errors, the upserted ID cell is overwritten with "Error"
                    ' even if an Id was returned.
                    If Not IsNothing(inSertResult.Errors) Then
                        For Each errorRecord As salesforce.Sforce.Error In inSertResult.Errors
                            combinedErrorString = combinedErrorString & "," & errorRecord.message
                        Next
                        inSertTable.Rows(i).Item(Me._currentObject & "_Error") = combinedErrorString.Trim(","c)
                        inSertTable.Rows(i).Item(Me._currentObject & "_UpsertedID") = "Error"
                    End If
                Else
                    ' When a result entry is Nothing, only Success and Error are set. The ID,
                    ' Created and ExternalId cells stay empty.
                    inSertTable.Rows(i).Item(Me._currentObject & "_Success") = "False"
                    inSertTable.Rows(i).Item(Me._currentObject & "_Error") = "Error"
                End If
            End If
        Next
        inSertTable.AcceptChanges()
        inSertDataExport.FileName = fName
        ' The whole table is exported, so rows outside the start/end range appear with empty
        ' result columns.
        inSertDataExport.dataTable = inSertTable
        inSertDataExport.saveData()

        ' The added columns are dropped after the export so repeated runs do not pile up result
        ' columns on the loaded table.
        inSertTable.Columns.Remove(Me._currentObject & "_UpsertedID")
        inSertTable.Columns.Remove(Me._currentObject & "_Created")
        inSertTable.Columns.Remove(Me._currentObject & "_Success")
        inSertTable.Columns.Remove(Me._currentObject & "_ExternalId")
        inSertTable.Columns.Remove(Me._currentObject & "_Error")

        inSertTable.AcceptChanges()

        Me._extraEndMessage = "Original data plus created ID's can be found in the file: file://" & fName.Replace(" ", "~")
    End Sub
    ''' <summary>
    ''' Works like SaveUpsertIdFile but for inserts, reading _batchInsert.InSertResult. It takes the
    ''' DataSet and table name as arguments, and it stores Success as a string column. Its three
    ''' columns are appended at the end and moved to positions 0 to 2 only after they are filled.
    ''' </summary>
    Private Sub SaveIdSaveFile(ByVal fName As String, ByRef massUpdateDataSet As DataSet, ByVal massUpdateTable As String)
        Dim inSertDataExport As New RallaRex.DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        Dim inSertTable As DataTable
        Dim inSertResult As sForceDT.SingleInSert
        Dim active As Boolean = True
        Dim combinedErrorString As String = String.Empty
        Dim ignoreOffset As Integer = 0
        Dim resultMax As Integer

        resultMax = Me._batchInsert.InSertResult.Count
        If resultMax.Equals(0) Then
            Me._extraEndMessage = "No created ID information is available"
            Exit Sub
        End If

        inSertTable = massUpdateDataSet.Tables(massUpdateTable)


        If sfUtility.colExists(inSertTable, Me._currentObject & "_Created_SF_id") Then
            inSertTable.Columns(Me._currentObject & "_Created_SF_id").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Created_SF_id")
            inSertTable.AcceptChanges()
        End If
        inSertTable.Columns.Add(New DataColumn(Me._currentObject & "_Created_SF_id", GetType(String)))
        If sfUtility.colExists(inSertTable, Me._currentObject & "_Success") Then
            inSertTable.Columns(Me._currentObject & "_Success").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Success")
            inSertTable.AcceptChanges()
        End If
        inSertTable.Columns.Add(New DataColumn(Me._currentObject & "_Success", GetType(String)))

        If sfUtility.colExists(inSertTable, Me._currentObject & "_Error") Then
            inSertTable.Columns(Me._currentObject & "_Error").ColumnName = Me.buildUniqueColumnName(inSertTable, Me._currentObject & "_Error")
            inSertTable.AcceptChanges()
        End If
        inSertTable.Columns.Add(New DataColumn(Me._currentObject & "_Error", GetType(String)))

        For i As Integer = Me.IntegerUpDownStart.Value - 1 To Me.IntegerUpDownEnd.Value - 1
            If Me._IgnoredBlankEntryHash.Contains(i) Then
                inSertTable.Rows(i)(Me._currentObject & "_Success") = "False"
                inSertTable.Rows(i)(Me._currentObject & "_Error") = "Error - Blank or too large data not loaded"
                inSertTable.Rows(i).Item(Me._currentObject & "_Created_SF_id") = "Error"
                ignoreOffset = ignoreOffset + 1
            Else
                ' Same index mapping as in the upsert case: position within the start/end range
                ' minus the ignored rows counted so far.
                inSertResult = Me._batchInsert.InSertResult.Item(i - (Me.IntegerUpDownStart.Value - 1) - ignoreOffset)
                If Not IsNothing(inSertResult) Then
                    combinedErrorString = String.Empty
                    inSertTable.Rows(i).Item(Me._currentObject & "_Created_SF_id") = inSertResult.Id
                    inSertTable.Rows(i).Item(Me._currentObject & "_Success") = inSertResult.Success

                    If Not IsNothing(inSertResult.Errors) Then
                        For Each errorRecord As salesforce.Sforce.Error In inSertResult.Errors
                            combinedErrorString = combinedErrorString & "," & errorRecord.message
                        Next
                        inSertTable.Rows(i).Item(Me._currentObject & "_Error") = combinedErrorString.Trim(","c)
                        inSertTable.Rows(i).Item(Me._currentObject & "_Created_SF_id") = "Error"
                    End If
                Else
                    inSertTable.Rows(i).Item(Me._currentObject & "_Success") = "False"
                    inSertTable.Rows(i).Item(Me._currentObject & "_Error") = "Error"
                End If
            End If
        Next
        inSertTable.AcceptChanges()
        ' Moving columns after filling them does not change any cell values; it only sets where
        ' the columns appear in the exported file.
        inSertTable.Columns(Me._currentObject & "_Created_SF_id").SetOrdinal(0)
        inSertTable.Columns(Me._currentObject & "_Success").SetOrdinal(1)
        inSertTable.Columns(Me._currentObject & "_Error").SetOrdinal(2)
        inSertTable.AcceptChanges()
        inSertDataExport.FileName = fName
        inSertDataExport.dataTable = inSertTable
        inSertDataExport.saveData()

        inSertTable.Columns.Remove(Me._currentObject & "_Created_SF_id")
        inSertTable.Columns.Remove(Me._currentObject & "_Success")
        inSertTable.Columns.Remove(Me._currentObject & "_Error")

        inSertTable.AcceptChanges()

        Me._extraEndMessage = "Original data plus created ID's can be found in the file: file://" & fName.Replace(" ", "~")
    End Sub

    ''' <summary>
    ''' Appends "_" &amp; addText &amp; n, with n counting up from 1 until the name is unused. For
    ''' example, Account_Error with Account_Error_Old1 already present returns Account_Error_Old2.
    ''' </summary>
    Private Function buildUniqueColumnName(ByRef dTab As DataTable, ByVal colName As String, Optional ByVal addText As String = "Old") As String
        Dim returnValue As String
        Dim i As Integer = 1
        returnValue = colName & "_" & addText & i.ToString
        While sfUtility.colExists(dTab, returnValue)
            i = i + 1
            returnValue = colName & "_" & addText & i.ToString
        End While
        buildUniqueColumnName = returnValue
    End Function
    ''' <summary>
    ''' Returns True when the job reports any failed batches or any batch is in state Failed or
    ''' NotProcessed. A log entry is written for each such case, and the loop checks every batch
    ''' even after the first failure.
    ''' </summary>
    Private Function CheckBulkJobFail() As Boolean
        Dim fatalFailure As Boolean = False
        If Me.BulkJob.CurrentJob.numberBatchesFailed > 0 Then
            fatalFailure = True
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", Me.BulkJob.CurrentJob.numberBatchesFailed & " Batches failed for bulk job. " & Me.BulkJob.CurrentJob.numberRecordsFailed & " Records failed for bulk job")
        End If
        For Each tBatch As SfdcBulkDataObj.BatchInfo In Me.BulkJob.BatchDetailsList.batchInfo
            If tBatch.state = SfdcBulkDataObj.BatchStateEnum.Failed Or tBatch.state = SfdcBulkDataObj.BatchStateEnum.NotProcessed Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", "During Bulk Job:" & Me.BulkJob.CurrentJob.id & " Batch:" & tBatch.id & " failed or did not process. Failed record count:" & tBatch.numberRecordsFailed)
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", "Check Salesforce Setup-Administration Setup-Monitoring-Bulk Data Load Jobs for more information")
                fatalFailure = True
            End If
        Next
        Return fatalFailure
    End Function

    ''' <summary>
    ''' Merges the bulk results into success and/or fail CSVs and passes their names back through
    ''' the ByRef arguments, which are left unchanged when the matching flag is off. It returns
    ''' False when it completes and True when an exception was caught. The file name takes the first
    ''' three letters of operation, so "Upsert" gives "_Ups_success", and operation must be at least
    ''' three characters long or Substring throws.
    ''' </summary>
    Private Function BulkResultsSaveFile(ByVal fName As String, ByRef successFileName As String, ByRef failFileName As String, ByVal useSuccess As Boolean, ByVal useFail As Boolean, ByVal combineToSuccess As Boolean, Optional ByVal operation As String = "Upsert") As Boolean
        Dim successWriter As CsvWriter = Nothing
        Dim failWriter As CsvWriter = Nothing
        Dim rowCounter As Integer = 0
        Dim fileData As String

        Dim dataReader As CsvReader = Nothing
        Dim resultReader As CsvReader = Nothing
        Dim sentReader As CsvReader = Nothing

        ' The writers are created before the Try, so an error while creating one reaches the
        ' caller instead of producing a True return.
        If useSuccess Then
            successFileName = util.GetUniqueFileName(fName & "_" & Me._currentObject & "_" & operation.Substring(0, 3) & "_success", "csv", "yyyyMMdd")
            successWriter = New CsvWriter(successFileName, ","c, System.Text.Encoding.UTF8)
        End If
        If useFail Then
            failFileName = util.GetUniqueFileName(fName & "_" & Me._currentObject & "_" & operation.Substring(0, 3) & "_fail", "csv", "yyyyMMdd")
            failWriter = New CsvWriter(failFileName, ","c, System.Text.Encoding.UTF8)
        End If

        Try

            ' The value returned here is opened below exactly like the two temp file names.
            fileData = Me.BulkJob.GetSaveBulkCsvResults()

            dataReader = New CsvReader(Me._tempCsvDataFile, ","c, System.Text.Encoding.UTF8)
            resultReader = New CsvReader(fileData, ","c, System.Text.Encoding.UTF8)
            sentReader = New CsvReader(Me._tempCsvSentFile, ","c, System.Text.Encoding.UTF8)

            ' The header order sets the layout of each output row: result columns, then source
            ' columns, then one "_Sent" column per entry in _bulkMergeTransColumns.
            resultReader.ReadHeaders()
            For Each colName As String In resultReader.Headers
                If useSuccess Then successWriter.Write(colName)
                If useFail Then failWriter.Write(colName)
            Next

            dataReader.ReadHeaders()
            For Each colName As String In dataReader.Headers
                If useSuccess Then successWriter.Write(colName)
                If useFail Then failWriter.Write(colName)
            Next

            sentReader.ReadHeaders()

            For Each colName As String In Me._bulkMergeTransColumns
                If useSuccess Then successWriter.Write(colName & "_Sent")
                If useFail Then failWriter.Write(colName & "_Sent")
            Next

            If useSuccess Then successWriter.EndRecord()
            If useFail Then failWriter.EndRecord()


            ' The source file drives the loop, so each source row produces at most one row per
            ' output. rowCounter is 0-based to match the indexes in _IgnoredBlankEntryHash.
            While dataReader.ReadRecord()
                ' Ignored rows were never sent, so the result and sent readers are not advanced
                ' here; that keeps them aligned with the next sent row.
                If Me._IgnoredBlankEntryHash.Contains(rowCounter) Then
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", Me.BulkJob.CurrentJob.operation.ToString, Me._currentObject, "Error - Blank data not loaded")
                    StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                    If useFail Then
                        ' Four placeholder values stand in for the result columns. The row lines
                        ' up with the header only when the result file has exactly four columns.
                        failWriter.Write("")
                        failWriter.Write("false")
                        failWriter.Write("false")
                        failWriter.Write("No data would be sent or data too large. Record ignored")
                        Me.WriteAllRecords(failWriter, dataReader)
                        For index As Integer = 0 To Me._bulkMergeTransColumns.Count - 1
                            failWriter.Write("")
                        Next
                        failWriter.EndRecord()
                    End If
                    ' combineToSuccess also puts ignored and failed rows into the success file. It
                    ' needs useSuccess to be True, since otherwise successWriter is Nothing, the
                    ' write throws, and the function returns True.
                    If combineToSuccess Then
                        successWriter.Write("")
                        successWriter.Write("false")
                        successWriter.Write("false")
                        successWriter.Write("No data would be sent or data too large. Record ignored")
                        Me.WriteAllRecords(successWriter, dataReader)
                        For index As Integer = 0 To Me._bulkMergeTransColumns.Count - 1
                            successWriter.Write("")
                        Next
                        successWriter.EndRecord()
                    End If
                Else

                    ' The sent and result readers advance one row for each row that was not
                    ' ignored, which relies on both files listing the sent rows in the same order
                    ' as the source.
                    sentReader.ReadRecord()
                    resultReader.ReadRecord()
                    ' Success is read as text such as "true" or "false" and converted with CBool.
                    If CBool(resultReader.Item("Success")) Then
                        If useSuccess Then
                            Me.WriteAllRecords(successWriter, resultReader)
                            Me.WriteAllRecords(successWriter, dataReader)
                            Me.WriteLimitedRecords(successWriter, sentReader)
                            successWriter.EndRecord()
                        End If
                    Else
                        ' Every failed row is logged and counted, whether or not a fail file was
                        ' requested.
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", Me.BulkJob.CurrentJob.operation.ToString, Me._currentObject, resultReader.Item("Error"))
                        StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                        If useFail Then
                            Me.WriteAllRecords(failWriter, resultReader)
                            Me.WriteAllRecords(failWriter, dataReader)
                            Me.WriteLimitedRecords(failWriter, sentReader)
                            failWriter.EndRecord()
                        End If
                        If combineToSuccess Then
                            Me.WriteAllRecords(successWriter, resultReader)
                            Me.WriteAllRecords(successWriter, dataReader)
                            Me.WriteLimitedRecords(successWriter, sentReader)
                            successWriter.EndRecord()
                        End If
                    End If
                End If
                rowCounter += 1
            End While

            If useSuccess Then successWriter.Close()
            If useFail Then failWriter.Close()
            dataReader.Close()
            resultReader.Close()
            sentReader.Close()
            Return False
        Catch ex As Exception
            If Not IsNothing(successWriter) Then successWriter.Close()
            If Not IsNothing(failWriter) Then failWriter.Close()
            If Not IsNothing(dataReader) Then dataReader.Close()
            If Not IsNothing(resultReader) Then resultReader.Close()
            If Not IsNothing(sentReader) Then sentReader.Close()


            Return True
        End Try
    End Function
    ''' <summary>
    ''' Writes every value of the reader's current record, in column order, as consecutive fields of
    ''' the writer's current row.
    ''' </summary>
    Private Sub WriteAllRecords(ByRef toWriter As CsvWriter, ByRef fromReader As CsvReader)
        For Each colName As String In fromReader.Values
            toWriter.Write(colName)
        Next
    End Sub
    ''' <summary>
    ''' Looks up each _bulkMergeTransColumns name in the current record. The sent file's column
    ''' order therefore does not matter, but each name must be in its header, and the output order
    ''' matches the "_Sent" headers.
    ''' </summary>
    Private Sub WriteLimitedRecords(ByRef toWriter As CsvWriter, ByRef fromReader As CsvReader)

        For Each colName As String In Me._bulkMergeTransColumns
            toWriter.Write(fromReader.Item(colName))
        Next
    End Sub
End Class
