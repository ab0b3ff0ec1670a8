' Measures files and base64 payloads, reads and converts input values for the mass-update run,
' validates Id columns and finishes bulk jobs. Input values come either from the in-memory
' _massUpdateDataSet table or from a forward-only MassEffectReader, and both paths share the same
' conversion rules and the same error sentinel. BulkDoneTimer polls BulkJob until it finishes or
' _massEffectCancelled is set, then BulkJobDone closes or aborts the job, saves result files and
' reports. ErrorCount on the global log file gathers conversion failures and decides whether a
' failure file is kept.
Imports GoogleMeasurementProtocol
Imports Salesforce

Imports System.IO

Imports System.Threading
Imports System.IO.Compression

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the InputIndex of the first mapping whose MatchField equals, ignoring case, the
    ''' base64 data field configured for _currentObject; -1 means no input column feeds that field.
    ''' </summary>
    Private Function GetBodyIndex(ByRef muMatch As DTdataStore.MassEffectMatchCollection) As Integer
        For Each meMatch As DTdataStore.MassEffectMatch In muMatch.MeItems
            If meMatch.MatchField.ToLower.Equals(_mExportObjectDic.Item(_currentObject).base64DataField.ToLower) Then
                Return meMatch.InputIndex
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Out parameters are reset first, so a missing or unreadable file gives fileSize 0, base64Size
    ''' 0 and an empty Base64String instead of an exception. Base64 length is four characters per
    ''' started block of three bytes, so a 10-byte file gives base64Size 16.
    ''' </summary>
    Private Sub GetFileSizeForBase64Insert(ByRef fileSize As Integer, ByRef base64Size As Integer,
                                           ByRef Base64String As String, ByVal filename As String)

        Dim oInfo As IO.FileInfo
        fileSize = 0
        base64Size = 0
        Try
            oInfo = New IO.FileInfo(util.MakeValidFileName(filename))
            fileSize = oInfo.Length
            Base64String = getFileBase64String(util.MakeValidFileName(filename))
            base64Size = Base64String.Length
        Catch ex As Exception
            Base64String = ""
            fileSize = 0
            base64Size = 0
        End Try

    End Sub

    ''' <summary>
    ''' The 2048-character threshold decides how fileName is read: longer values are decoded as
    ''' base64 and measured with Compress, shorter ones are treated as a path and zipped into
    ''' memory.
    ''' </summary>
    Private Sub GetZipArchiveSizes(ByRef compressedSize As Long, ByRef unCompressedSize As Long, ByVal fileName As String)
        Dim myMemoryStream As New MemoryStream
        If fileName.Length > 2048 Then ' This was a base 64 string
            Dim byteArray() As Byte = System.Convert.FromBase64String(fileName)
            unCompressedSize = byteArray.Length
            compressedSize = Compress(byteArray)
        Else
            Try
                Dim myFileInfo As IO.FileInfo = New IO.FileInfo(util.MakeValidFileName(fileName))
                ' The entry name is a new GUID, so only the compressed bytes of the file count and
                ' its path plays no part in the entry.
                ZipFileExtensions.CreateEntryFromFile(New ZipArchive(myMemoryStream, ZipArchiveMode.Create), myFileInfo.FullName, System.Guid.NewGuid.ToString)
                compressedSize = myMemoryStream.Length
                unCompressedSize = myFileInfo.Length
            Catch ex As Exception
                ' If the path can't be zipped, both sizes fall back to a fixed 16384 so callers
                ' still get a non-zero estimate.
                compressedSize = 16384
                unCompressedSize = 16384
            End Try

        End If
        myMemoryStream = Nothing
    End Sub

    ' Compresses inputData and returns the size of the compressed data.
    Public Shared Function Compress(inputData As Byte()) As Integer

        Dim bufferSize As Integer = 64 * 1024

        Using compressIntoMs As MemoryStream = New MemoryStream()
            ' The BufferedStream sits in front of the GZipStream so that writes reach the
            ' compressor in 64 KB blocks.
            Using gzs As BufferedStream = New BufferedStream(New GZipStream(compressIntoMs,
                                                                             CompressionMode.Compress), bufferSize)
                gzs.Write(inputData, 0, inputData.Length)
            End Using
            ' Runs after the inner Using has disposed the gzip stream, which writes its final
            ' block; ToArray still works on a MemoryStream that has been closed along with it.
            Return compressIntoMs.ToArray.Length
        End Using

    End Function


    ''' <summary>
    ''' Sets _massEffectCancelled as well as _massEffectDone; the cancelled flag is what makes
    ''' BulkDoneTimerTick stop waiting and what makes BulkJobDone abort the job instead of closing
    ''' it.
    ''' </summary>
    Private Sub cancelFixButtons()
        UiProgressBarStatus.Value = 0
        bMassUpdate.Visible = True
        lblmuStatus.Text = ""
        bStop.Visible = False
        _massEffectDone = True
        _massEffectCancelled = True
    End Sub

    ''' <summary>
    ''' The result is built in the function-name variable and returned implicitly. A field is listed
    ''' if it has any enrichment text or MergeValue set; Or evaluates both sides.
    ''' </summary>
    Private Function TranformedMergedFields(ByRef matchingDataCol As DTdataStore.MassEffectMatchCollection) As ArrayList

        TranformedMergedFields = New ArrayList
        For Each massEffectMatch As DTdataStore.MassEffectMatch In matchingDataCol.MeItems
            If massEffectMatch.Enrichment.Length > 0 Or massEffectMatch.MergeValue = True Then
                TranformedMergedFields.Add(massEffectMatch.MatchField)
            End If
        Next

    End Function

    ''' <summary>
    ''' The elapsed seconds are measured from BulkJob.BulkTimeStart and rounded to a whole number,
    ''' so 12.6 s shows as "13 s".
    ''' </summary>
    Private Sub BulkDoneTimerTick(sender As System.Object, e As System.EventArgs) Handles BulkDoneTimer.Tick
        lblmuStatus.Text = "Waiting for bulk job to complete " & vbCrLf &
            Now.Subtract(BulkJob.BulkTimeStart).TotalSeconds.ToString("0") & " s"
        If (BulkJob.BulkDone = True Or _massEffectCancelled = True) Then
            ' The timer is disabled before BulkJobDone runs, so the finishing work happens once
            ' even though ticks keep coming while it works.
            BulkDoneTimer.Enabled = False
            BulkJobDone()
        End If
    End Sub

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Runs once when the bulk job ends or is cancelled. It finishes the job on the server, saves
    ''' the per-operation result files, builds the summary text, and then either shows it or, in
    ''' batch mode, logs it, optionally creates a task and ends or raises MassEffectComplete.
    ''' </summary>
    Private Sub BulkJobDone()
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Dim Result As String
        Dim FailureFileSaved As String = String.Empty
        Dim SuccessFileSaved As String = String.Empty
        Dim CombinedFileSaved As String
        ' Starts as True, so a cancelled run, or an operation outside the cases below, reports
        ' that the success and failure files could not be created.
        Dim fileErrors As Boolean = True
        ' With no full path, the base name goes under the restore-files directory; otherwise it is
        ' the input file's directory plus its name without extension, for example
        ' C:\data\accounts.csv gives C:\data\accounts.
        If __DataImport1.DataFileNameFull.Length.Equals(0) Then
            CombinedFileSaved = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & __DataImport1.DataFileName
        Else
            CombinedFileSaved = Path.GetDirectoryName(__DataImport1.DataFileNameFull) &
                                                              "\" &
                                                              Path.GetFileNameWithoutExtension(__DataImport1.DataFileNameFull)
        End If
        If _massEffectCancelled = True Then
            BulkJob.AbortJob()
        Else
            BulkJob.CloseJob()

            ' Runs after CloseJob, before any result file is written.
            CheckBulkJobFail()

            Select Case BulkJob.CurrentJob.operation
                Case SfdcBulkDataObj.OperationEnum.insert
                    lblmuStatus.Text = "Saving insert ID file"
                    ' BulkResultsSaveFile fills in SuccessFileSaved and FailureFileSaved by
                    ' reference; the returned flag is what decides the message later on.
                    fileErrors = BulkResultsSaveFile(CombinedFileSaved, SuccessFileSaved, FailureFileSaved,
                                        UiCheckBoxSuccessFile.Checked, UiCheckBoxErrorFile.Checked, UiCheckBoxCombineFile.Checked, "Insert")
                Case SfdcBulkDataObj.OperationEnum.upsert
                    lblmuStatus.Text = "Saving upsert ID file"
                    fileErrors = BulkResultsSaveFile(CombinedFileSaved, SuccessFileSaved, FailureFileSaved,
                                        UiCheckBoxSuccessFile.Checked, UiCheckBoxErrorFile.Checked, UiCheckBoxCombineFile.Checked, "Upsert")
                Case SfdcBulkDataObj.OperationEnum.update
                    lblmuStatus.Text = "Saving failed update file"
                    fileErrors = BulkResultsSaveFile(CombinedFileSaved, SuccessFileSaved, FailureFileSaved,
                                        UiCheckBoxSuccessFile.Checked, UiCheckBoxErrorFile.Checked, UiCheckBoxCombineFile.Checked, "Update")
                Case SfdcBulkDataObj.OperationEnum.delete, SfdcBulkDataObj.OperationEnum.hardDelete
                    lblmuStatus.Text = "Saving delete ID file"
                    fileErrors = BulkResultsSaveFile(CombinedFileSaved, SuccessFileSaved, FailureFileSaved,
                                        UiCheckBoxSuccessFile.Checked, UiCheckBoxErrorFile.Checked, UiCheckBoxCombineFile.Checked, "Delete")
            End Select
        End If
        UiProgressBarStatus.Value = 0
        bMassUpdate.Visible = True
        lblmuStatus.Text = ""
        bStop.Visible = False

        If (_massEffectCancelled) Then
            Result = "MassEffect cancelled by user and there were "
        Else
            Result = "MassEffect is complete and there were "
        End If
        Result = Result &
             StartupGlobals.DTGlobalLogFile.ErrorCount &
             " errors" & ControlChars.NewLine &
             "Logfile has been saved as: file://" & StartupGlobals.DTGlobalLogFile.LogFileName.Replace(" ", "~")
        ' A restore file is reported only for update or upsert runs with the restore option
        ' checked, since those are the operations that change existing records.
        If UiCheckBoxRestoreFile.Checked = True _
           And (Me.UiRadioButtonUpdate.Checked = True Or
                Me.UiRadioButtonUpsert.Checked = True) Then

            Result = Result & ControlChars.NewLine &
                     "Restore file has been saved as: file://" & _restoreFileName.Replace(" ", "~")
        End If

        If fileErrors Then
            Result &= vbCrLf &
                     "Success/Failure files could not be created.  Check Salesforce Setup -> Administration Setup -> Monitoring -> Bulk Data Load Jobs for more information"
        Else
            ' In combined mode the single results file path arrives in SuccessFileSaved, so that
            ' is the one reported.
            If UiCheckBoxCombineFile.Checked Then
                Result &= vbCrLf & "Combined results file has been saved as: file://" & SuccessFileSaved.Replace(" ", "~")
            Else
                If SuccessFileSaved.Length > 0 Then
                    Result &= vbCrLf & "Success file has been saved as: file://" & SuccessFileSaved.Replace(" ", "~")
                End If
                If FailureFileSaved.Length > 0 Then
                    ' A failure file is reported only when the log counted errors; with zero
                    ' errors any errors file left by the bulk call is deleted.
                    If StartupGlobals.DTGlobalLogFile.ErrorCount > 0 Then
                        Result &= vbCrLf & "Failure file has been saved as: file://" & FailureFileSaved.Replace(" ", "~")
                    Else 'remove any existing errs file that may exist from the bulk call. 
                        If File.Exists(FailureFileSaved) Then
                            Kill(FailureFileSaved)
                        End If
                    End If
                End If
            End If
        End If


        ' The log is flushed before the summary entry is added and flushed again after it, so the
        ' summary follows every earlier entry on disk.
        StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        If _batchMode = False Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "", _currentObject, Result)
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            util.DMsgBox(Result, "MassEffect Completed")
        Else
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Ended", _currentObject, """" & Result & """")
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            ' Scenario and data-source lines are added only after the log entry is written, so
            ' they appear in the batch task text but not in the log.
            Result = Result & vbCrLf & vbCrLf & "Scenario used: " & _batchScenario
            Result = Result & vbCrLf & vbCrLf & "Datasource Loaded: " & _
                                                __DataImport1.DataFileName & _
                                                " with table: " & __DataImport1.DataImportTable

            If StartupGlobals.DTGlobalPrims.CreateBatchTasks = True Then
                util.MakeTask("MassEffect Batch Results", Result, 1)
            End If
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            Application.DoEvents()
            ' When the schedule asks to end after the batch, the application is shut down and the
            ' method returns before MassEffectComplete is raised or the controls are refreshed.
            If SchedData.EndOnBatchDone Then
                util.EndDemandTools(False)
                Return
            End If
            RaiseEvent MassEffectComplete()
        End If
        UiProgressBarStatus.Refresh()
        lblmuStatus.Refresh()
    End Sub

    ''' <summary>
    ''' One header per mapping, in MeItems order; the array is sized from Count, so Count must match
    ''' the number of MeItems. "__alias" maps to OwnerId, and a foreign-key mapping becomes
    ''' relationship.field, for example relationship Account and field Ext__c give Account.Ext__c.
    ''' </summary>
    Private Function buildHeaderRow(ByRef mergeInfo As DTdataStore.MassEffectMatchCollection) As String()
        Dim returnArray() As String
        Dim colInd As Integer = 0

        ReDim returnArray(mergeInfo.Count - 1)

        For Each meMatch As DTdataStore.MassEffectMatch In mergeInfo.MeItems
            If meMatch.MatchField.ToLower.Equals("__alias") Then
                returnArray(colInd) = "OwnerId"
            ElseIf meMatch.ForeignKeyObject.Length > 0 Then
                returnArray(colInd) = meMatch.ForeignKeyRelationship & "." & meMatch.ForeignKeyField
            Else
                returnArray(colInd) = meMatch.MatchField
            End If
            colInd += 1
        Next

        Return returnArray
    End Function

    ''' <summary>
    ''' Reads the cell of row readRow at the mapping's InputIndex and turns it into the API text
    ''' form. DBNull and blank or whitespace-only values become "". Any read or conversion failure
    ''' is logged with a 1-based row number, counted in ErrorCount and returned as a fixed sentinel
    ''' string that callers can tell apart from data.
    ''' </summary>
    Private Function ReadMassEffectDataField(ByVal readRow As Integer, ByRef massEffectMatch As DTdataStore.MassEffectMatch) As String

        Dim rawVal As Object = Nothing

        Try

            rawVal = _massUpdateDataSet.Tables(_massUpdateTable).Rows(readRow).Item(massEffectMatch.InputIndex)
            If IsDBNull(rawVal) Then Return ""
            If rawVal.ToString.Trim.Length = 0 Then Return ""
            Select Case massEffectMatch.MatchType
                Case DTdataStore.eMatchType.isDateTime
                    ' Date-times are shifted to UTC before formatting, so a local 2020-01-01 10:00
                    ' at UTC+2 becomes 2020-01-01T08:00:00Z.
                    Return Convert.ToDateTime(rawVal).ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                Case DTdataStore.eMatchType.isDate
                    Return Convert.ToDateTime(rawVal).ToString("yyyy-MM-dd")
                Case DTdataStore.eMatchType.isBoolean
                    ' Only strings go through the word list, compared without case; anything else,
                    ' and strings such as "true" or "1", fall through to CBool, which throws on
                    ' text it can't parse and lands in the Catch.
                    If rawVal.GetType.ToString.ToLower.Equals("system.string") Then
                        Select Case rawVal.ToString.ToLower
                            Case "yes"
                                Return "True"
                            Case "no"
                                Return "False"
                            Case "checked"
                                Return "True"
                            Case "unchecked"
                                Return "False"
                            Case "y"
                                Return "True"
                            Case "n"
                                Return "False"
                            Case "t"
                                Return "True"
                            Case "f"
                                Return "False"
                        End Select
                    End If

                    Return CBool(rawVal).ToString
                Case DTdataStore.eMatchType.isDouble
                    ' "R" keeps the round-trip digits of the double, and DTCulture fixes the
                    ' decimal separator whatever the machine culture.
                    Return util.Convert2Double(rawVal).ToString("R", StartupGlobals.DTCulture)
                Case DTdataStore.eMatchType.isInteger
                    Return CInt(rawVal).ToString
                Case Else
                    Return rawVal.ToString
            End Select
        Catch ex As Exception
            Dim logEntry As String

            ' rawVal stays Nothing when the cell read itself threw, so rawVal.ToString fails here
            ' and the second message, which leaves out the value, is used.
            Try
                logEntry = "Row number: " & (readRow + 1).ToString &
                           " Could not convert the value: " & rawVal.ToString &
                           " to type: " & massEffectMatch.MatchFieldType &
                           " for field:" & massEffectMatch.MatchField &
                           " This field was NOT updated, the row was still inserted/updated. Warning Message: " & ex.Message
            Catch exw As Exception
                logEntry = "Row number: " & (readRow + 1).ToString &
                           " Could not convert the value: _COULD NOT READ VALUE_ to type: " & massEffectMatch.MatchFieldType &
                           " for field:" & massEffectMatch.MatchField &
                           " This field was NOT updated, the row was still inserted/updated. Warning Message: " & ex.Message
            End Try

            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Conversion Failure", "", logEntry)
            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
            Return "AlvoRix__Error"
        End Try

    End Function

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Same conversions, blank handling, logging and sentinel as the row-based overload, but it
    ''' reads the column from the reader's current record; readRow is used only in the log message,
    ''' so the caller must keep it in step with the reader's position.
    ''' </summary>
    Private Function ReadMassEffectDataField(ByRef meReader As DemandTools.MassEffect.MassEffectReader,
                                             ByVal readRow As Integer, ByRef massEffectMatch As DTdataStore.MassEffectMatch) As String
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

        Dim rawVal As Object = Nothing
        Try
            rawVal = meReader(massEffectMatch.InputIndex)
            If IsDBNull(rawVal) Then Return ""
            If rawVal.ToString.Trim.Length = 0 Then Return ""
            Select Case massEffectMatch.MatchType
                Case DTdataStore.eMatchType.isDateTime
                    Return Convert.ToDateTime(rawVal).ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                Case DTdataStore.eMatchType.isDate
                    Return Convert.ToDateTime(rawVal).ToString("yyyy-MM-dd")
                Case DTdataStore.eMatchType.isBoolean
                    If rawVal.GetType.ToString.ToLower.Equals("system.string") Then
                        Select Case rawVal.ToString.ToLower
                            Case "yes"
                                Return "True"
                            Case "no"
                                Return "False"
                            Case "checked"
                                Return "True"
                            Case "unchecked"
                                Return "False"
                            Case "y"
                                Return "True"
                            Case "n"
                                Return "False"
                            Case "t"
                                Return "True"
                            Case "f"
                                Return "False"
                        End Select
                    End If

                    Return CBool(rawVal).ToString
                Case DTdataStore.eMatchType.isDouble
                    Return util.Convert2Double(rawVal).ToString("R", StartupGlobals.DTCulture)
                Case DTdataStore.eMatchType.isInteger
                    Return CInt(rawVal).ToString
                Case Else
                    Return rawVal.ToString
            End Select
        Catch ex As Exception
            Dim logEntry As String

            Try
                logEntry = "Row number: " & (readRow + 1).ToString &
                           " Could not convert the value: " & rawVal.ToString &
                           " to type: " & massEffectMatch.MatchFieldType &
                           " for field:" & massEffectMatch.MatchField &
                           " This field was NOT updated, the row was still inserted/updated. Warning Message: " & ex.Message
            Catch exw As Exception
                logEntry = "Row number: " & (readRow + 1).ToString &
                           " Could not convert the value: _COULD NOT READ VALUE_ to type: " & massEffectMatch.MatchFieldType &
                           " for field:" & massEffectMatch.MatchField &
                           " This field was NOT updated, the row was still inserted/updated. Warning Message: " & ex.Message
            End Try

            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Conversion Failure", "", logEntry)
            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
            Return "AlvoRix__Error"
        End Try

    End Function

    ''' <summary>
    ''' Any exception while checking for the file counts as not found.
    ''' </summary>
    Private Function DirBody(ByVal fileName As String) As Boolean

        Try
            Return IO.File.Exists(fileName)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the whole file into one buffer sized from its length and returns it as base64 with no
    ''' line breaks; any open or read failure closes the stream and returns "".
    ''' </summary>
    Private Function getFileBase64String(ByVal objFileName As String) As String

        Dim reader As IO.FileStream = Nothing
        Try
            reader = New IO.FileStream(objFileName, IO.FileMode.Open, IO.FileAccess.Read)

            Dim FileSize As Integer

            FileSize = reader.Length
            Dim byData(FileSize - 1) As Byte

            reader.Read(byData, 0, FileSize)
            reader.Close()

            Return Convert.ToBase64String(byData, Base64FormattingOptions.None)

        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            Return ""
        End Try

    End Function

    Private Function ReadXLcellCurrentValue(ByVal readrow As Integer, ByVal curField As String) As String

        Try
            ' Gets the current server value through the "getCurrentValue" relation on the dataset;
            ' a row with no parent row, or any error such as a missing relation or column, yields
            ' "".
            Dim idRow As DataRow = _massUpdateDataSet.Tables(_massUpdateTable).Rows(readrow).GetParentRow("getCurrentValue")
            If Not IsNothing(idRow) Then
                Return util.DbVarAsString(idRow.Item(curField))
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Looks up the current value of curField for the reader's current record in the _currentObject
    ''' &amp; "__restoredata" table, matching on sfdcIdField. A blank input Id, no matching row or
    ''' any exception gives "".
    ''' </summary>
    Private Function ReadBulkXLcellCurrentValue(ByRef meReader As DemandTools.MassEffect.MassEffectReader,
                                          ByVal inputIdFieldIndex As Integer,
                                          ByVal curField As String,
                                          ByVal sfdcIdField As String,
                                          ByVal objectPrefix As String) As String
        Try
            Dim idColName As String = meReader.HeaderString(inputIdFieldIndex)
            Dim inputId As String = meReader(inputIdFieldIndex).ToString()
            Dim idRow() As DataRow
            If inputId.Length.Equals(0) Then
                Return ""
            End If
            ' Only 15-character Ids that carry this object's key prefix go through sfUtility.FixID
            ' before the lookup; other Ids are matched as read.
            If inputId.StartsWith(objectPrefix) Then
                If inputId.Length.Equals(15) Then
                    inputId = sfUtility.FixID(inputId)
                End If
            End If
            ' Single quotes in the Id are doubled so the value can't break out of the Select
            ' filter's string literal.
            idRow = _massUpdateDataSet.Tables(_currentObject & "__restoredata").Select(sfdcIdField & " = '" & inputId.Replace("'", "''") & "'")
            If Not IsNothing(idRow) AndAlso idRow.Length > 0 Then
                Return util.DbVarAsString(idRow(0).Item(curField))
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Checks that the Id column of the in-memory table holds this object's key prefix for rows
    ''' startIdx..endIdx. A negative startIdx means 0 and a negative endIdx means the last row. The
    ''' check runs only when the column is named "id", ignoring case; any other name passes. On
    ''' failure, errorMsg holds a count of offending rows.
    ''' </summary>
    Private Function checkValidInputIsWsdl(ByRef errorMsg As String, ByVal sfObject As String,
                                   ByVal idColumnIdx As Integer, ByVal startIdx As Integer, ByVal endIdx As Integer) _
                                  As Boolean

        Dim keyPre As String = StartupGlobals.DTGlobalMetaData(sfObject).keyPrefix
        Dim rowCount As Integer = _massUpdateDataSet.Tables(_massUpdateTable).Rows.Count
        Dim wrongIdCount As Integer
        Dim idColName As String = _massUpdateDataSet.Tables(_massUpdateTable).Columns(idColumnIdx).ColumnName

        ' A non-string Id column is rejected before any row is looked at.
        If Not _massUpdateDataSet.Tables(_massUpdateTable).Columns(idColumnIdx).DataType.Equals(GetType(String)) Then
            errorMsg = "The Id column is not in the correct format.  The Id column should be of type STRING"
            Return False
        End If
        If startIdx < 0 Then startIdx = 0
        If endIdx < 0 Then endIdx = rowCount - 1

        If idColName.ToLower.Equals("id") Then
            ' When the range covers the whole table, one LIKE filter counts rows whose Id starts
            ' with the prefix; the number that fails is rowCount minus that count, so 100 rows
            ' with 97 matches reports 3.
            If endIdx - startIdx + 1 = rowCount Then
                wrongIdCount = _massUpdateDataSet.Tables(_massUpdateTable).Select("[" & idColName & "] LIKE '" & keyPre & "%'").Length
                If wrongIdCount >= _massUpdateDataSet.Tables(_massUpdateTable).Rows.Count Then
                    Return True
                Else
                    errorMsg = (rowCount - wrongIdCount).ToString() & " records in your input data DO NOT have the correct Id prefix" &
                               " of [" & keyPre & "] out of a total of " & _
                                         rowCount & " records.  These records will cause an error" &
                               " when MassEffect attempts to update them"
                    Return False
                End If
            Else
                ' For a partial range each row is checked in a loop without regard to case, and
                ' the message still quotes the whole table's row count as the total.
                wrongIdCount = 0
                For cRow As Integer = startIdx To endIdx
                    If Not _massUpdateDataSet.Tables(_massUpdateTable).Rows(cRow).Item(idColName).ToString.ToLower.StartsWith(keyPre.ToLower) Then
                        wrongIdCount += 1
                    End If
                Next

                If wrongIdCount > 0 Then
                    errorMsg = wrongIdCount.ToString & " records in your input data DO NOT have the correct Id prefix" &
                               " of [" & keyPre & "] out of a total of " & _
                                         rowCount.ToString & " records.  These records will cause an error" &
                               " when MassEffect attempts to update them"
                    Return False
                End If
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Same prefix check for reader input. The reader only moves forward, so it is first advanced
    ''' past startIdx records counted from its current position, then records up to endIdx are
    ''' checked without regard to case. The reader is left consumed, and a caller that reads the
    ''' data again needs a new reader. With startIdx 2 and endIdx 4, two records are skipped and
    ''' three checked.
    ''' </summary>
    Private Function checkValidInputIdsBulk(ByRef errorMsg As String, ByRef MeReader As DemandTools.MassEffect.MassEffectReader, ByVal sfObject As String,
                                   ByVal idColumnIdx As Integer, ByVal startIdx As Integer, ByVal endIdx As Integer) _
                                  As Boolean

        Dim keyPre As String = StartupGlobals.DTGlobalMetaData(sfObject).keyPrefix

        Dim cRec As Integer = 0
        ' numRecs is the size of the checked range, not of the whole input, and it is the total
        ' quoted in the message.
        Dim numRecs = endIdx - startIdx + 1
        Dim wrgIds As Integer = 0

        Try
            While cRec < startIdx
                MeReader.Read()
                cRec += 1
            End While

            While cRec <= endIdx
                MeReader.Read()
                If Not MeReader(idColumnIdx).ToString.ToLower.StartsWith(keyPre.ToLower) Then
                    wrgIds += 1
                End If
                cRec += 1
            End While

            If wrgIds > 0 Then
                errorMsg = wrgIds.ToString & " records in your input data DO NOT have the correct Id prefix of [" & keyPre & "] out of a total of " & _
                                  numRecs.ToString & " records.  These records will cause an error" &
                        " when MassEffect attempts to update them"
                Return False
            End If

            Return True
        Catch ex As Exception
            ' A read failure returns False with errorMsg set to the read error.
            errorMsg = "The input data could not be read: " & ex.Message
            Return False
        End Try

    End Function

End Class
