' Runs a row-by-row insert, update, upsert, delete or undelete against one Salesforce object
' through the SOAP API classes, for the MassEffect control. MassEffectProcessWSDL checks the
' mapping and the chosen operation, may build restore data, then turns each selected input row
' into field-name and value arrays. It hands those arrays to one of five batch objects, which are
' flushed at the end with their force methods. ShowProcessErrors copies the active batch's error
' count and text to the screen when the count moves, keeping _lastErrorCount as shared state
' between calls. MassEffectEnd reports the outcome and is called either at the end of the
' processing method or from the timer once _massEffectDone is set.
Imports Salesforce
Imports sforce
Imports Janus.Windows.GridEX
Imports System.IO

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Seven of its eight early exits set _massEffectDone and _massEffectCancelled. All eight put
    ''' the Start/Stop buttons and the progress bar back to idle before returning. The Cancel answer
    ''' to the restore-file warning returns without touching either flag.
    ''' </summary>
    Private Sub MassEffectProcessWSDL()

        'This function will update the databases via the partner API

        Dim masterMeItem As LidorSystems.IntegralUI.Lists.TreeNode
        Dim _ListEntry As String = ""
        Dim _mainObject As String
        Dim _dataItem As Object
        Dim itemIds As String
        Dim ItemValue As String
        Dim updateBoolean As String
        ' Holds the field mappings read from the master node: MeItems is walked once per row, and
        ' KeyNode tells which input column identifies the record and whether it is the Id field.
        Dim collectMe As DTdataStore.MassEffectMatchCollection = Nothing
        ' Fid and Lid are zero-based row indexes taken from the one-based start and end controls.
        ' For example, a start of 1 and an end of 100 give Fid 0 and Lid 99, and the loop then
        ' handles 100 rows.
        Dim Fid As Integer = 0
        Dim Lid As Integer = 0
        ' crlf joins merged textarea values and delim joins merged multipicklist values in the
        ' MergeValue step.
        Dim crlf As String = ControlChars.CrLf
        Dim delim As String = ";"

        ' Every run starts with new batch objects for all five operations, but only the one
        ' matching _ListEntry is given records and flushed.
        _batchInsert = New sForceDT.BatchInsertObjects
        _batchUpdate = New sForceDT.BatchUpdateObjects
        _batchDelete = New sForceDT.BatchDeleteObjects
        _batchUpsert = New sForceDT.BatchUpSertObjects
        _batchUnDelete = New sForceDT.BatchUnDeleteObjects

        Dim _soapC As New sForceDT


        ' itmUpdates and itmValues are parallel arrays sharing one index, field name and value.
        ' itmDontCares is a separate list of field names sent for blanking. All three are rebuilt
        ' for every row.
        Dim itmUpdates() As String = Nothing
        Dim itmValues() As String = Nothing
        Dim itmDontCares() As String = Nothing
        Dim totalUpdates As Integer = 0 'this will count ONLY the updates
        Dim totaldontCares As Integer = 0 'this will count ONLY the differet, do nothing matches

        Dim currentFileSize As Integer = 0
        Dim totalFileSizeForRecord As Integer = 0

        ' Resetting the last shown count makes ShowProcessErrors display the first nonzero error
        ' count it sees.
        _lastErrorCount = 0
        LabelErrorCount.Text = ""

        If BatchMode = False Then
            ' We don't do a load for batching, as the only thing we show is errors, and that is handled elsewhere
            If LoadLocalData() = False Then
                MsgBox("Could not load data.  Please check the datasource or driver")
                _massEffectDone = True
                _massEffectCancelled = True
                UiProgressBarStatus.Value = 0
                bMassUpdate.Visible = True
                lblmuStatus.Text = ""
                bStop.Visible = False
                Return
            End If
        End If

        ' Records the rows that were skipped, keyed by their zero-based row index; each index is
        ' added at most once because Fid only increases.
        _IgnoredBlankEntryHash = New Hashtable
        _restoreFileName = ""
        masterMeItem = GetMasterNode()
        StartupGlobals.DTGlobalLogFile.ResetErrorCount()
        _extraEndMessage = ""
        ClearErrorLog()
        ' If no radio button is checked, _ListEntry stays empty and matches no case in the later
        ' Select blocks, so no rows are sent.
        If UiRadioButtonUpdate.Checked = True Then
            _ListEntry = "Update"
        ElseIf UiRadioButtonInsert.Checked = True Then
            _ListEntry = "Insert"
        ElseIf UiRadioButtonDelete.Checked = True Then
            _ListEntry = "Delete"
        ElseIf UiRadioButtonUnDelete.Checked = True Then
            _ListEntry = "Undelete"
        ElseIf UiRadioButtonUpsert.Checked = True Then
            _ListEntry = "Upsert"
        End If

        UiProgressBarStatus.Maximum = IntegerUpDownEnd.Value
        _mainObject = masterMeItem.Text
        _currentObject = _mainObject

        ' The master node's Tag is converted to a string here. It is only passed on to
        ' UpdateObjects for updates whose key is not the Id field.
        _dataItem = masterMeItem.Tag
        itemIds = _dataItem

        Lid = IntegerUpDownEnd.Value - 1
        Fid = IntegerUpDownStart.Value - 1

        ' currentExporObjectInformation supplies base64DataField, the field whose values are
        ' treated as file paths further down; a Nothing entry switches that file handling off.
        Dim currentExporObjectInformation As ExportObjectInformation = _mExportObjectDic(_mainObject)

        collectMe = GetMatchingDataCollection(masterMeItem)


        If _ListEntry.ToLower.Equals("upsert") Then
            Dim upSertData As List(Of sForceDT.UpsertForeignKeyControl) = collectMe.UpsertForeignKeyControlItems
            If Not IsNothing(upSertData) Then
                _batchUpsert.UpsertForeignKeyData = upSertData
            End If
        End If

        Dim attachmentExistsObject As Object = FileSizeData("Attachemt")

        If _batchMode = False Then
            ' The warning appears only in interactive mode, for an update or upsert with a restore
            ' file and a key that is not the Id field. Yes keeps the restore file, No clears the
            ' checkbox and carries on, and Cancel stops the run.
            If (UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked) And UiCheckBoxRestoreFile.Checked = True And collectMe.KeyNode.IsId = False Then
                Dim warningRet As MsgBoxResult = MsgBox("WARNING:  Restore Files for Upserts based on an External Id field (not the Salesforce ID field) may use a significant amount of API calls.  The API calls used will depend on the number of records, number of mapped fields, and the size of the External ID field." & ControlChars.NewLine & ControlChars.NewLine & "Select 'Yes' to proceed WITH restore file, 'No' to proceed WITHOUT restore file, or 'Cancel' to abort the upsert.", MsgBoxStyle.YesNoCancel, "Restore File Warning")
                If warningRet = MsgBoxResult.Cancel Then
                    UiProgressBarStatus.Value = 0
                    bMassUpdate.Visible = True
                    lblmuStatus.Text = ""
                    bStop.Visible = False
                    Return
                ElseIf warningRet = MsgBoxResult.No Then
                    UiCheckBoxRestoreFile.Checked = False
                End If
            End If
        End If

        If util.AssignmentRuleWarningStop("MassEffect", _mainObject, _batchMode) Then
            _massEffectDone = True
            _massEffectCancelled = True
            UiProgressBarStatus.Value = 0
            bMassUpdate.Visible = True
            lblmuStatus.Text = ""
            bStop.Visible = False
            Return
        End If

        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Started", "", "")

        If collectMe.FieldExists("OwnerID") And collectMe.FieldExists("__Alias") Then
            MsgBox("You can not have mapping to both the OwnerID and the Alias fields.  Please remove one from your mapping", MsgBoxStyle.Information, "Invalid MassEffect Field")
            _meError = True
            _massEffectDone = True
            _massEffectCancelled = True
            UiProgressBarStatus.Value = 0
            bMassUpdate.Visible = True
            lblmuStatus.Text = ""
            bStop.Visible = False
            Return
        End If
        If _ListEntry.ToLower.Equals("upsert") Then
            _batchUpsert.KeyField = collectMe.KeyNode.MatchField
        End If
        ' Update and upsert need a key mapped to an input column; an InputIndex below zero means
        ' none. In batch mode the application is also shut down here.
        If (_ListEntry.ToLower.Equals("update") Or (_ListEntry.ToLower.Equals("upsert"))) And collectMe.KeyNode.InputIndex < 0 Then
            _meError = True
            _massEffectDone = True
            _massEffectCancelled = True
            UiProgressBarStatus.Value = 0
            bMassUpdate.Visible = True
            lblmuStatus.Text = ""
            bStop.Visible = False
            util.dtBatchMsgBox(Not _batchMode, "You are updating data but have not defined a key", "MassEffect", "", "", "", False)
            If _batchMode Then
                util.EndDemandTools(False)
            End If
            Return
        End If

        ' For an interactive insert that maps a Body field, any answer other than Yes aborts the
        ' run.
        If _ListEntry.ToLower.Equals("insert") And collectMe.FieldExists("Body") And BatchMode = False Then
            Dim ret As MsgBoxResult = MsgBox("Inserting documents or attachments is significantly faster with the Bulk API and produces a readable saved ID's file." & Constants.vbCrLf & Constants.vbCrLf & "Continue with Non-Bulk insert?", MsgBoxStyle.YesNoCancel, "Inserting file data")
            If ret <> MsgBoxResult.Yes Then
                _meError = True
                _massEffectDone = True
                _massEffectCancelled = True
                UiProgressBarStatus.Value = 0
                bMassUpdate.Visible = True
                lblmuStatus.Text = ""
                bStop.Visible = False
                Return
            End If
        End If

        Dim strBlank As String = ""

        ' Only Id-keyed updates get their key column checked across rows Fid to Lid. On failure
        ' strBlank is used as the message: it is logged in batch mode, while interactively the
        ' user may still continue.
        If _ListEntry.ToLower.Equals("update") And collectMe.KeyNode.IsId Then
            If checkValidInputIsWsdl(strBlank, _currentObject, collectMe.KeyNode.InputIndex, Fid, Lid) = False Then
                If BatchMode Then
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", _ListEntry, _currentObject, strBlank)
                Else
                    Dim ret As MsgBoxResult = MsgBox(strBlank & ". Continue?", MsgBoxStyle.YesNoCancel, "Mass Effect")
                    If ret <> MsgBoxResult.Yes Then
                        _massEffectDone = True
                        _massEffectCancelled = True
                        UiProgressBarStatus.Value = 0
                        bMassUpdate.Visible = True
                        lblmuStatus.Text = ""
                        bStop.Visible = False
                        Return
                    End If
                End If
            End If
        End If

        ' A restore file is built when the checkbox is set or forceRestoreFileCreation returns
        ' True, and only for update or upsert. If building it fails, the whole run stops.
        _forceRestoreFileDueToMerges = forceRestoreFileCreation(masterMeItem)

        Dim errString As String = ""
        If (UiCheckBoxRestoreFile.Checked Or _forceRestoreFileDueToMerges) And (_ListEntry.ToLower.Equals("update") Or _ListEntry.ToLower.Equals("upsert")) Then
            lblmuStatus.Text = My.Resources.MassEffectNew_MassEffectProcess_Accessing_Current_Data
            ' Lets the status label repaint before the restore data is built.
            Application.DoEvents()
            If Not BuildRestoreData(_mainObject, _ListEntry, collectMe, UiCheckBoxRestoreFile.Checked, _forceRestoreFileDueToMerges, Fid, Lid, errString) Then
                util.dtBatchMsgBox(Not _batchMode, "Restore / MergeData file could not be created.  MassEffect cannot continue." & ControlChars.NewLine & ControlChars.NewLine & errString, "MassEffect", "Update", _currentObject, "Update", _batchMode)
                _meError = True
                _massEffectDone = True
                _massEffectCancelled = True
                UiProgressBarStatus.Value = 0
                bMassUpdate.Visible = True
                lblmuStatus.Text = ""
                bStop.Visible = False
                If _batchMode Then
                    util.EndDemandTools(False)
                End If
                Return
            End If
        End If

        ' Each batch object gets the global batch size and the target object name; the undelete
        ' batch only gets a size here.
        _batchInsert.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        _batchInsert.tableName = _mainObject

        _batchUpdate.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        _batchUpdate.tableName = _mainObject

        _batchUpsert.BatchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        _batchUpsert.TableName = _mainObject

        _batchDelete.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
        _batchDelete.tableName = _mainObject

        _batchUnDelete.BatchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize

        lblmuStatus.Text = My.Resources.MassEffectNew_MassEffectProcessWSDL_Accessing_ & _mainObject & My.Resources.MassEffectNew_MassEffectProcessWSDL__Data

        sfUtility.CheckSessionTime(False, True)

        ' The DoEvents calls inside the loop let UI events run, so a change to
        ' _massEffectCancelled made by them ends the loop at its next check.
        While Not _massEffectCancelled And Fid <= Lid

            lblmuStatus.Text = CStr(Fid + 1) & My.Resources.MassEffectNew_MassEffectProcessWSDL__of__ & CStr(_dataLoadSize)

            itmUpdates = Nothing
            itmValues = Nothing
            itmDontCares = Nothing
            totalUpdates = 0
            totaldontCares = 0
            Dim key As String = ""
            Dim forceBreakDueToException As Boolean = False
            For Each colEl As DTdataStore.MassEffectMatch In collectMe.MeItems
                Dim forceBlankUpdateWithEffect = False
                ' For update, delete and undelete, the key column fills key and is not sent as a
                ' field. For insert and upsert the key mapping falls to the Else branch and is
                ' sent like any other field.
                If colEl.IsKey = True And (_ListEntry.ToLower.Equals("update") Or _ListEntry.ToLower.Equals("delete") Or _ListEntry.ToLower.Equals("undelete")) Then
                    key = ReadMassEffectDataField(Fid, colEl)
                Else
                    ' An InputIndex of -1 marks a constant mapping whose value comes from
                    ' ConstantValue instead of the input row.
                    If colEl.InputIndex = -1 Then
                        ItemValue = colEl.ConstantValue

                        ' This constant is replaced with the current time. Date/time fields get
                        ' UTC in the form yyyy-MM-ddTHH:mm:ssZ, and other fields get the local
                        ' date as yyyy-MM-dd.
                        If ItemValue.Equals("MassEffect Load Date/Time") Then
                            If colEl.MatchType = DTdataStore.eMatchType.isDateTime Then
                                Dim res As Date = Now
                                res = res.ToUniversalTime
                                ItemValue = res.ToString("yyyy-MM-ddTHH:mm:ssZ")
                            Else
                                Dim res As Date = Now
                                ItemValue = res.ToString("yyyy-MM-dd")
                            End If
                        End If
                    Else

                        ItemValue = ReadMassEffectDataField(Fid, colEl)
                    End If


                    ' The enrichment transform runs before the file, merge and blank handling
                    ' below, so those steps see the transformed value.
                    If colEl.Enrichment.Length > 0 Then
                        ItemValue = TransformValue(ItemValue, colEl.Enrichment)
                    End If

                    If Not IsNothing(currentExporObjectInformation) Then
                        ' A value in the object's base64 data field is handled as a file path only
                        ' when it is 6 to 2047 characters long; shorter or longer values pass
                        ' through unchanged.
                        If colEl.MatchField.ToLower.Equals(currentExporObjectInformation.base64DataField.ToLower) AndAlso ItemValue.Length > 5 And ItemValue.Length < (2048) Then
                            ' When DirBody accepts the sanitised name, GetFileSizeForBase64Insert
                            ' receives ItemValue in two argument positions along with the running
                            ' size counters. If IsValidFileSizeWSDL then rejects the sizes, the
                            ' whole row is skipped and logged.
                            If DirBody(util.MakeValidFileName(ItemValue)) Then

                                GetFileSizeForBase64Insert(currentFileSize, totalFileSizeForRecord, ItemValue, ItemValue)

                                ' Determine if we have exceeded our file size limits or if this object will cause us to with the rest of the package.
                                If IsValidFileSizeWSDL(_currentObject, currentFileSize, totalFileSizeForRecord) = False Then
                                    ' We do not have enough file size left in our batch for this object. We cannot update it.

                                    forceBlankUpdateWithEffect = True
                                    forceBreakDueToException = True
                                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Decode File", _mainObject, "The file " & ReadMassEffectDataField(Fid, colEl) & " Could not be loaded.  Check to see if the file is open")
                                End If
                            Else
                                ' If the value has a directory part that DirBody did not accept,
                                ' the row is skipped. The log tells a missing directory from a
                                ' missing file. A value with no directory part, or one that
                                ' GetDirectoryName cannot parse, is left as plain text.
                                Dim dirPath As String = ""
                                Try
                                    dirPath = System.IO.Path.GetDirectoryName(ItemValue)
                                Catch ex As Exception
                                    dirPath = ""
                                End Try
                                If dirPath.Length > 0 Then
                                    forceBlankUpdateWithEffect = True
                                    forceBreakDueToException = True
                                    If System.IO.Directory.Exists(dirPath) Then
                                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", _ListEntry, _mainObject, "The file: " & ItemValue & " cannot be found")
                                    Else
                                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", _ListEntry, _mainObject, "The directory: " & dirPath & " cannot be found for the file:" & ItemValue)
                                    End If
                                End If

                            End If
                        End If
                    End If

                    ' The current value comes from ReadXLcellCurrentValue for the same row and
                    ' field. For booleans, blanks count as False and the two values are ORed, so a
                    ' current "True" with a new blank gives "True". Integers are summed, so a new
                    ' 5 on a current 3 gives "8". A blank new number stays blank and is then
                    ' handled as a blank field.
                    If colEl.MergeValue Then
                        Select Case colEl.MatchFieldType.ToLower
                            Case "boolean"
                                updateBoolean = ReadXLcellCurrentValue(Fid, colEl.MatchField)
                                If ItemValue.Length = 0 Then
                                    ItemValue = "False"
                                End If
                                If updateBoolean.Length = 0 Then
                                    updateBoolean = "False"
                                End If
                                ItemValue = CStr(CBool(updateBoolean) Or CBool(ItemValue))
                            Case "textarea"
                                ' The PrePendLongTextFields setting decides whether the new text
                                ' goes before or after the current text. The result is trimmed so
                                ' a blank side leaves no stray line break.
                                If StartupGlobals.DTGlobalPrims.PrePendLongTextFields Then
                                    ItemValue = ItemValue & crlf & ReadXLcellCurrentValue(Fid, colEl.MatchField)
                                Else
                                    ItemValue = ReadXLcellCurrentValue(Fid, colEl.MatchField) & crlf & ItemValue
                                End If
                                ItemValue = ItemValue.Trim
                            Case "multipicklist"
                                ' Both lists are joined with a semicolon, then cleanMultiSelect is
                                ' applied to the combined string.
                                ItemValue = ItemValue & delim & ReadXLcellCurrentValue(Fid, colEl.MatchField)
                                ItemValue = sfUtility.cleanMultiSelect(ItemValue)
                            Case "int"
                                If ItemValue.Length > 0 Then
                                    ItemValue = util.DbVarAsString(util.DbVarAsInteger(ItemValue) + util.DbVarAsInteger(ReadXLcellCurrentValue(Fid, colEl.MatchField)))
                                End If
                            Case "double", "currency"
                                If ItemValue.Length > 0 Then
                                    ItemValue = util.DbVarAsString(util.DbVarAsDouble(ItemValue) + util.DbVarAsDouble(ReadXLcellCurrentValue(Fid, colEl.MatchField)))
                                End If
                            Case Else
                                'Do Nothing 
                        End Select
                    End If

                    ' With UpdateIfEmpty, a field that already holds a value on the current record
                    ' is dropped for this row. It is neither sent nor blanked.
                    If colEl.UpdateIfEmpty = True Then
                        If ReadXLcellCurrentValue(Fid, colEl.MatchField).Length > 0 Then
                            forceBlankUpdateWithEffect = True
                        End If
                    End If


                    ' A value equal to this marker is also dropped from the row instead of being
                    ' sent.
                    If ItemValue.Equals("AlvoRix__Error") Then
                        forceBlankUpdateWithEffect = True

                    End If

                    ' A non-blank value grows both parallel arrays by one slot. A blank value is
                    ' added to itmDontCares only when Process Blank is checked, and never for the
                    ' Id field; otherwise blank fields are simply left out.
                    If forceBlankUpdateWithEffect = False Then
                        If Not Trim(ItemValue) = "" Then
                            ReDim Preserve itmUpdates(totalUpdates)
                            ReDim Preserve itmValues(totalUpdates)

                            itmUpdates(totalUpdates) = colEl.MatchField
                            itmValues(totalUpdates) = ItemValue

                            ' The alias value is swapped for an owner Id looked up in the user
                            ' metadata, and the field name becomes OwnerId.
                            If colEl.MatchField.ToLower = "__alias" Then
                                itmUpdates(totalUpdates) = "OwnerId"
                                itmValues(totalUpdates) = util.getOwnerIdFromAlias(StartupGlobals.DTGlobalMetaData.UserMetaData, ItemValue)
                            End If
                            totalUpdates += 1
                        Else
                            If UiCheckBoxProcessBlank.Checked Then

                                ' Don't go adding ID fields to the blank array
                                If Not colEl.MatchField.ToLower.Equals("id") Then
                                    ReDim Preserve itmDontCares(totaldontCares)
                                    itmDontCares(totaldontCares) = colEl.MatchField
                                    totaldontCares += 1
                                End If

                            End If
                        End If
                    End If
                End If

            Next

            ' A row goes out only when no file problem forced a break and there is something to
            ' send. Delete and undelete need only the key. Any other row is logged as an error and
            ' added to _IgnoredBlankEntryHash.
            If forceBreakDueToException = False And (Not IsNothing(itmUpdates) Or Not IsNothing(itmDontCares) Or _ListEntry.ToLower = "delete" Or _ListEntry.ToLower = "undelete") Then

                ' A failure while queuing or sending one row is logged and counted, and the loop
                ' moves on to the next row.
                Try


                    Select Case _ListEntry.ToLower
                        Case "update"
                            ' Id-keyed updates are queued in the batch. Updates on another key
                            ' call UpdateObjects at once for this row, passing the key's match
                            ' type, and a blank key is logged as an error instead.
                            If collectMe.KeyNode.IsId Then
                                _batchUpdate.addUpdateObject(key, itmUpdates, itmValues, itmDontCares, "")
                            Else
                                If key.Length > 0 Then
                                    _soapC.UpdateObjects(_mainObject, key, itemIds, collectMe.KeyNode.MatchType, itmUpdates, itmValues, itmDontCares)
                                Else
                                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect null key", _mainObject, "Row: " & CStr(Fid + 1) & " Error: " & "Key is blank")
                                    StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                                End If
                            End If

                        Case "insert"
                            _batchInsert.addInsertObject(itmUpdates, itmValues, itmDontCares, "")

                        Case "upsert"
                            _batchUpsert.AddUpSertObject(itmUpdates, itmValues, itmDontCares)

                        Case "delete"
                            _batchDelete.addDeleteObject(key)

                        Case "undelete"
                            _batchUnDelete.AddUnDeleteObject(key)


                    End Select


                Catch ex As Exception

                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Exception Error", _mainObject, "Row: " & CStr(Fid + 1) & " Error: " & ex.Message)
                    StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                End Try
            Else
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect no data to update", _mainObject, "Row: " & CStr(Fid + 1) & " Error: " & "No data would be updated for this row or the file is too large")
                StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                _IgnoredBlankEntryHash.Add(Fid, Fid)
            End If

            If Me._massEffectDone = False Then UiProgressBarStatus.Value = Fid
            Fid += 1

            ' The remainder is zero each time Fid reaches a multiple of the batch size. With a
            ' size of 200, errors are refreshed after rows 200, 400 and so on. A batch size of 0
            ' gives NaN, so the refresh then happens only after the loop.
            Dim testBz As Double = Math.IEEERemainder(Fid, StartupGlobals.DTGlobalPrims.MassEffectBatchSize)
            If testBz.Equals(0) = True Then
                ShowProcessErrors(_ListEntry)
                Me.Refresh()
                Application.DoEvents()
            End If

        End While

        ShowProcessErrors(_ListEntry)
        Me.Refresh()
        Application.DoEvents()

        ' The force calls are skipped after a cancel. The result files below are written either
        ' way.
        If Not _massEffectCancelled Then

            Select Case _ListEntry.ToLower
                Case "update"
                    _batchUpdate.forceUpdate()
                Case "insert"
                    _batchInsert.forceInsert()
                Case "delete"
                    _batchDelete.forceDelete()
                Case "undelete"
                    _batchUnDelete.ForceDelete()
                Case "upsert"
                    _batchUpsert.ForceUpSert()
            End Select

            ShowProcessErrors(_ListEntry)

        End If

        ' Each operation writes its own result file: saved Ids for insert, upsert results for
        ' upsert and failed rows for update. Upsert and update also use the key column index.
        If _ListEntry.ToLower.Equals("insert") Then
            SaveIdSaveFile(GetIDsaveFileName("_IdSave"), _massUpdateDataSet, _massUpdateTable)
        End If


        If _ListEntry.ToLower.Equals("upsert") Then
            SaveUpsertIdFile(GetIDsaveFileName("_Upsert"), collectMe.KeyNode.InputIndex)
        End If

        If _ListEntry.ToLower.Equals("update") Then
            SaveFailedUpdatesFile(GetIDsaveFileName("_Update"), collectMe.KeyNode.InputIndex)
        End If

        ' Relations are cleared first, then the names of every table other than _massUpdateTable
        ' are gathered. They are removed in a second pass because removing tables while
        ' enumerating the collection would throw.
        _massUpdateDataSet.Relations.Clear()
        Dim strArray() As String = Nothing
        Dim UBNDItems As Integer = 0
        For Each xTable As System.Data.DataTable In _massUpdateDataSet.Tables
            If Not xTable.TableName.ToLower.Equals(_massUpdateTable.ToLower) Then
                ReDim Preserve strArray(UBNDItems)
                strArray(UBNDItems) = xTable.TableName
                UBNDItems += 1
            End If
        Next
        If UBNDItems >= 1 Then
            For Each arrayEl As String In strArray
                _massUpdateDataSet.Tables.Remove(arrayEl)
            Next
        End If

        _massUpdateDataSet.AcceptChanges()

        ' The done flag is set before MassEffectEnd is called, the same flag MassEffectTimerTick
        ' polls for.
        _massEffectDone = True
        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Ended", _mainObject, "")
        StartupGlobals.DTGlobalLogFile.ForceWriteLog()

        MassEffectEnd()

    End Sub

    ''' <summary>
    ''' Reads the ErrorCount and ErrorText of the batch result that matches the operation name,
    ''' case-insensitively. It touches the label and text box only when the count differs from the
    ''' last one shown. An unknown name does nothing.
    ''' </summary>
    Private Sub ShowProcessErrors(processType As String)

        Select Case processType.ToLower
            Case "upsert"
                If _batchUpsert.UpSertResults.ErrorCount <> _lastErrorCount Then
                    LabelErrorCount.Text = _batchUpsert.UpSertResults.ErrorCount.ToString
                    TextBoxMassEffectErrors.Text = _batchUpsert.UpSertResults.ErrorText
                    _lastErrorCount = _batchUpsert.UpSertResults.ErrorCount
                Else
                    'Do Nothing
                End If
            Case "insert"
                If _batchInsert.inSertResult.ErrorCount <> _lastErrorCount Then
                    LabelErrorCount.Text = _batchInsert.inSertResult.ErrorCount.ToString
                    TextBoxMassEffectErrors.Text = _batchInsert.inSertResult.ErrorText
                    _lastErrorCount = _batchInsert.inSertResult.ErrorCount
                Else
                    'Do Nothing
                End If
            Case "update"
                If _batchUpdate.updateResults.ErrorCount <> _lastErrorCount Then
                    LabelErrorCount.Text = _batchUpdate.updateResults.ErrorCount.ToString
                    TextBoxMassEffectErrors.Text = _batchUpdate.updateResults.ErrorText
                    _lastErrorCount = _batchUpdate.updateResults.ErrorCount
                Else
                    'Do Nothing
                End If
            Case "delete"
                If _batchDelete.deleteResults.ErrorCount <> _lastErrorCount Then
                    LabelErrorCount.Text = _batchDelete.deleteResults.ErrorCount.ToString
                    TextBoxMassEffectErrors.Text = _batchDelete.deleteResults.ErrorText
                    _lastErrorCount = _batchDelete.deleteResults.ErrorCount
                Else
                    'Do Nothing
                End If
            Case "undelete"
                If _batchUnDelete.UnDeleteResults.ErrorCount <> _lastErrorCount Then
                    LabelErrorCount.Text = _batchUnDelete.UnDeleteResults.ErrorCount.ToString
                    TextBoxMassEffectErrors.Text = _batchUnDelete.UnDeleteResults.ErrorText
                    _lastErrorCount = _batchUnDelete.UnDeleteResults.ErrorCount
                Else
                    'Do Nothing
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Polls for completion and disables itself before calling MassEffectEnd, so one finished run
    ''' is handled by this timer only once.
    ''' </summary>
    Private Sub MassEffectTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles massEffectTimer.Tick

        If _massEffectDone Then
            massEffectTimer.Enabled = False
            MassEffectEnd()
        End If

    End Sub

    ''' <summary>
    ''' When _meError is set, only the buttons are reset and no message is built, shown or logged.
    ''' </summary>
    Private Sub MassEffectEnd()

        bMassUpdate.Visible = True
        bStop.Visible = False
        If Not _meError Then

            Dim _msg As String
            If _massEffectCancelled Then
                _msg = "MassEffect cancelled by user and there were "
            Else
                _msg = "MassEffect is complete and there were "
            End If
            ' Spaces in the log path are replaced with "~" in the message text.
            _msg = _msg & CStr(StartupGlobals.DTGlobalLogFile.ErrorCount) & " errors" & ControlChars.CrLf & "Logfile has been saved as: file://" & StartupGlobals.DTGlobalLogFile.LogFileName.Replace(" ", "~")
            ' The restore file line depends only on the checkbox and the update/upsert buttons,
            ' not on _forceRestoreFileDueToMerges.
            If UiCheckBoxRestoreFile.Checked = True And (UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked) Then
                _msg = _msg & ControlChars.CrLf & "Restore file has been saved as: file://" & _restoreFileName.Replace(" ", "~")
            End If
            If _extraEndMessage.Length > 0 Then
                _msg = _msg & ControlChars.CrLf & _extraEndMessage
            End If

            StartupGlobals.DTGlobalLogFile.ForceWriteLog()

            If Not _batchMode Then

                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "", _currentObject, _msg)
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                util.DMsgBox(_msg, "MassEffect Completed")
            Else

                ' In batch mode the message is logged in quotes, then extended with the scenario
                ' and data source. It may be filed as a task before the application ends or
                ' MassEffectComplete is raised.
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Ended", _currentObject, ControlChars.Quote & _msg & ControlChars.Quote)
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()


                _msg = _msg & ControlChars.CrLf & ControlChars.CrLf & "Scenario used: " & _batchScenario
                _msg = _msg & ControlChars.CrLf & ControlChars.CrLf & "Datasource Loaded: " & Me.__DataImport1.DataFileName & " with table: " & Me.__DataImport1.DataImportTable

                If StartupGlobals.DTGlobalPrims.CreateBatchTasks = True Then
                    util.MakeTask("MassEffect Batch Results", _msg, 1)
                End If
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                Windows.Forms.Application.DoEvents()

                ' Ending the application returns before the progress bar and status label are
                ' reset.
                If SchedData.EndOnBatchDone Then
                    util.EndDemandTools(False)
                    Return
                Else

                    RaiseEvent MassEffectComplete()
                End If
            End If

            UiProgressBarStatus.Value = 0
            lblmuStatus.Text = ""
            UiProgressBarStatus.Refresh()
            lblmuStatus.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Checks only the nodes two levels below the master node and returns True on the first one
    ''' whose ImageIndex is 10, 11, 12 or 13. It returns False when there are none.
    ''' </summary>
    Private Function forceRestoreFileCreation(ByVal masterNode As LidorSystems.IntegralUI.Lists.TreeNode) As Boolean

        For Each gNode As LidorSystems.IntegralUI.Lists.TreeNode In masterNode.Nodes
            For Each objNode As LidorSystems.IntegralUI.Lists.TreeNode In gNode.Nodes
                If objNode.ImageIndex = 13 Or objNode.ImageIndex = 12 Or objNode.ImageIndex = 10 Or objNode.ImageIndex = 11 Then
                    Return True
                End If
            Next
        Next

        Return False

    End Function

End Class
