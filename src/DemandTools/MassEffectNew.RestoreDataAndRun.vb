' Builds a restore snapshot of Salesforce records before a mass change, and starts that change
' from the control's UI. Both restore builders work the same way. They collect the match-field
' values for a range of input rows and download those records' current values into a restore table
' in _massUpdateDataSet. For an Id-matched update they also check that enough records came back,
' and they can write the table to a uniquely named file. Shared fields (_restoreTableName,
' _restoreFileName, _massEffectDone, _massEffectCancelled) tie these steps to the run started by
' BMassUpdateClick, which validates the mapping, asks for confirmation, then hands off to the bulk
' or WSDL path. Object-name classifiers sort names by the text after the first double underscore.
Imports TableStyle = Janus.Windows.GridEX.TableStyle
Imports Janus.Windows.GridEX
Imports System.IO
Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Containers
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Integrity
Imports LidorSystems.IntegralUI.Schedulers
Imports AlvoRixDataLoader
Imports Janus.Windows.Common.Layout
Imports AlvoRixDAL
Imports DataTableExport

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub DataLoadedEventHandler()
    Public Delegate Sub MassEffectCompleteEventHandler()
    Public Delegate Sub ScenarioLoadedEventHandler()


    ''' <summary>
    ''' Reads the rows from startIDX to endIDX from a forward-only reader and snapshots the matching
    ''' Salesforce records into the table "&lt;object&gt;__restoredata". It returns False if an
    ''' Id-matched update downloads too few records or the file export fails; only the first case
    ''' sets restoreError.
    ''' </summary>
    Private Function BuildBulkRestoreData(ByRef MeReader As MassEffect.MassEffectReader, sfObject As String, processType As String, mappingCol As DTdataStore.MassEffectMatchCollection, startIDX As Integer, endIDX As Integer, Optional saveRestoreFile As Boolean = True, Optional ByRef restoreError As String = "") As Boolean

        Dim pullFields() As String
        Dim matchField As String
        Dim matchField_InputIndex As Integer

        Dim inList() As String

        Dim keyPrefix As String
        Dim idList As UniqueIdList

        Dim matchFieldData As String
        Dim retrieve As New sForceDT
        Dim exporter As New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)

        Dim dataPull As sForceDT.SelectINintoDataSetX
        Dim restoreOkay As Boolean = True

        Dim keys(0) As DataColumn

        'build the download list  (match field plus all update fields)
        pullFields = CType(mappingCol.FieldList.Clone, String())
        If UiRadioButtonUpsert.Checked = True Then
            If Not util.InListArray("id", pullFields, False) Then
                ' ReDim to the old Length adds exactly one slot, because VB bounds are upper
                ' indexes. For example, three fields (bound 2) become four (bound 3), and the new
                ' last slot gets "Id".
                ReDim Preserve pullFields(pullFields.Length)
                pullFields(UBound(pullFields)) = "Id"
            End If
        End If

        'build the restore table
        _restoreTableName = sfObject & "__restoredata"
        ' Dropping any earlier restore table lets BuildDumpDataTable recreate it with the current
        ' pull fields instead of colliding with the old one.
        If tabExists(_massUpdateDataSet, _restoreTableName) Then
            _massUpdateDataSet.Tables.Remove(_restoreTableName)
        End If
        BuildDumpDataTable(_massUpdateDataSet, _restoreTableName, pullFields, sfObject)

        'add the key field
        matchField = mappingCol.KeyNode.MatchField
        ' A primary key rejects duplicate values, so it is only set when the metadata for
        ' _currentObject says the match field is unique.
        If util.IsFieldUnique(_currentObject, matchField) Then
            keys(0) = _massUpdateDataSet.Tables(_restoreTableName).Columns(matchField)
            _massUpdateDataSet.Tables(_restoreTableName).PrimaryKey = keys
        End If

        matchField_InputIndex = mappingCol.KeyNode.InputIndex

        'fill the restore table
        Dim QC As String
        Dim soapType As Integer = util.getSoapType(StartupGlobals.DTGlobalMetaData.MetaDataTable(sfObject), matchField, 5)
        ' Id and string match values are quoted in the IN list, and other types are sent bare.
        If soapType = salesforce.Sforce.soapType.tnsID Or soapType = salesforce.Sforce.soapType.xsdstring Then
            QC = "'"
        Else
            QC = ""
        End If
        'collect a list of IDs
        If matchField.ToLower.Equals("id") Then
            ' Id matching passes the current object's key prefix and builds the list with True;
            ' other fields pass an empty prefix and False.
            keyPrefix = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(_currentObject).keyPrefix
            idList = New UniqueIdList(True)
        Else
            keyPrefix = ""
            idList = New UniqueIdList(False)
        End If
        'advance to the first row
        For idx As Integer = 0 To startIDX - 1
            ' The reader cannot seek, so the rows before the range are read and thrown away. With
            ' startIDX 200, Read runs 200 times and the next Read lands on row 200, counting from
            ' the reader's starting position.
            MeReader.Read()
        Next
        'read all the match field values until the end of the bulk push
        For idx As Integer = startIDX To endIDX
            ' The range is inclusive: startIDX 200 to endIDX 299 reads 100 rows. The result of
            ' Read is not checked.
            MeReader.Read()
            matchFieldData = DbVarAsString(MeReader(matchField_InputIndex))
            ' Blank match values are skipped, so the rows they belong to have no restore record.
            If matchFieldData.Length > 0 Then
                idList.UpSert(matchFieldData, keyPrefix)
            End If
        Next
        ' The collected values become the list of keys the download asks for, and the 90% check
        ' below also measures against this list.
        inList = idList.IdList
        'pull all the data into the dataset
        If mappingCol.KeyNode.MatchField.ToLower.Equals("id") Then
            ' For an Id match the Id list goes straight to RetreiveIntoDataSet; any other field
            ' goes through an IN query built on that field.
            retrieve.RetreiveIntoDataSet(_massUpdateDataSet, strArray2CSV(pullFields, ",", "", "__Alias", "OwnerID"), sfObject, inList, _restoreTableName)
        Else
            dataPull = New sForceDT.SelectINintoDataSetX
            dataPull.IDS_INField = mappingCol.KeyNode.MatchField
            dataPull.IDS_InDataSet = _massUpdateDataSet
            dataPull.IDS_SqlString = "SELECT " & strArray2CSV(pullFields, ",", "", "__Alias", "OwnerID") & " FROM " & sfObject
            dataPull.IDS_inTable = _restoreTableName
            dataPull.IDS_IDlist = inList
            dataPull.IDS_pullFields = pullFields
            dataPull.IDS_QuoteChar = QC
            dataPull.SelectIntoDataSet()
            ' SelectIntoDataSet sets IDS_Done when it finishes; this loop checks it every 500 ms,
            ' so the method does not go on until the pull says it is done.
            While Not dataPull.IDS_Done
                System.Threading.Thread.Sleep(500)
            End While
        End If

        'Stop if restore data pull fails, return value tells us that
        If matchField.ToLower.Equals("id") And processType.ToLower.Equals("update") Then
            ' Example: with 1000 requested Ids, 900 downloaded rows passes, but 899 is below 1000
            ' × 0.9 and aborts.
            If _massUpdateDataSet.Tables(_restoreTableName).Rows.Count < inList.Length * 0.9 Then
                restoreError = "MassEffect could only download " & _massUpdateDataSet.Tables(_restoreTableName).Rows.Count & " records of the " & inList.Length & " requested so the process was aborted"
                restoreOkay = False
            Else
                'proceed with update
            End If
        End If

        'write the restore File
        If saveRestoreFile Then
            ' The extension comes from GetRestoreFileExtension, which is given the configured
            ' extension and the row count. The file is still written when the download check has
            ' failed.
            _restoreFileName = getRestoreFileName(sfObject, GetRestoreFileExtension(DTGlobalPrims.RestoreFileExtension, _massUpdateDataSet.Tables(_restoreTableName).Rows.Count))
            exporter.FileName = _restoreFileName
            exporter.dataTable = _massUpdateDataSet.Tables(_restoreTableName)
            exporter.TableName = _restoreTableName
            exporter.MetaTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(sfObject)
            exporter.saveData()

            ' An export error also makes the method return False, but restoreError is left
            ' unchanged.
            If exporter.exportError Then restoreOkay = False

        End If

        Return restoreOkay

    End Function

    ''' <summary>
    ''' Snapshots the records for a range of rows in _massUpdateTable. It can relate the restore
    ''' table to that table so each input row can reach its current values. Unlike the bulk version,
    ''' each call makes a new numbered table rather than replacing one.
    ''' </summary>
    Private Function BuildRestoreData(sfObject As String, processType As String, mappingCol As DTdataStore.MassEffectMatchCollection, Optional saveRestoreFile As Boolean = True, Optional buildRelationships As Boolean = True, Optional startIDX As Integer = -1, Optional endIDX As Integer = -1, Optional ByRef RestoreError As String = "") As Boolean
        Dim pullFields() As String
        Dim matchField As String
        Dim matchField_InputIndex As Integer
        Dim relCount As Integer = 1
        Dim inList() As String

        Dim keyPrefix As String
        Dim idList As UniqueIdList

        Dim matchFieldData As String
        Dim retrieve As New sForceDT
        Dim exporter As New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)

        Dim dataPull As sForceDT.SelectINintoDataSetX
        Dim restoreOkay As Boolean = True

        'build the download list  (match field plus all update fields)
        pullFields = CType(mappingCol.FieldList.Clone, String())
        If UiRadioButtonUpsert.Checked = True Then
            If Not util.InListArray("id", pullFields, False) Then
                ReDim Preserve pullFields(pullFields.Length)
                pullFields(UBound(pullFields)) = "Id"
            End If
        End If

        'create unique relationship table
        While tabExists(_massUpdateDataSet, sfObject & "_" & relCount)
            relCount += 1
        End While

        'build the restore table
        _restoreTableName = sfObject & "_" & relCount
        BuildDumpDataTable(_massUpdateDataSet, _restoreTableName, pullFields, sfObject)

        matchField_InputIndex = mappingCol.KeyNode.InputIndex
        ' A value of -1 means the whole table. With 50 rows the range becomes 0 to 49.
        If startIDX.Equals(-1) Then startIDX = 0
        If endIDX.Equals(-1) Then endIDX = _massUpdateDataSet.Tables(_massUpdateTable).Rows.Count - 1

        'add the key field
        matchField = mappingCol.KeyNode.MatchField
        'soapType 0 is an id and 5 a string: both are quoted
        Dim QC As String
        Dim soapType As Integer = util.getSoapType(StartupGlobals.DTGlobalMetaData.MetaDataTable(sfObject), matchField, 5)
        If soapType = salesforce.Sforce.soapType.tnsID Or soapType = salesforce.Sforce.soapType.xsdstring Then
            QC = "'"
        Else
            QC = ""
        End If
        'collect a list of IDs
        If matchField.ToLower.Equals("id") Then
            keyPrefix = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(_currentObject).keyPrefix
            idList = New UniqueIdList(True)
        Else
            keyPrefix = ""
            idList = New UniqueIdList(False)
        End If
        'read all the match field values in the selected range
        For idx As Integer = 0 To endIDX - startIDX
            ' idx counts from zero and is offset by startIDX. With startIDX 10 and endIDX 14, this
            ' reads rows 10 through 14 of the mass-update table.
            matchFieldData = DbVarAsString(_massUpdateDataSet.Tables(_massUpdateTable).Rows(idx + startIDX)(matchField_InputIndex))
            If matchFieldData.Length > 0 Then
                idList.UpSert(matchFieldData, keyPrefix)
            End If
        Next
        inList = idList.IdList
        'pull all the data into the dataset
        If matchField.ToLower.Equals("id") Then
            retrieve.RetreiveIntoDataSet(_massUpdateDataSet, strArray2CSV(pullFields, ",", "", "__Alias", "OwnerID"), sfObject, inList, _restoreTableName)
        Else
            dataPull = New sForceDT.SelectINintoDataSetX
            dataPull.IDS_INField = matchField
            dataPull.IDS_InDataSet = _massUpdateDataSet
            dataPull.IDS_SqlString = "SELECT " & strArray2CSV(pullFields, ",", "", "__Alias", "OwnerID") & " FROM " & sfObject
            dataPull.IDS_inTable = _restoreTableName
            dataPull.IDS_IDlist = inList
            dataPull.IDS_pullFields = pullFields
            dataPull.IDS_QuoteChar = QC
            dataPull.SelectIntoDataSet()
            While Not dataPull.IDS_Done
                System.Threading.Thread.Sleep(500)
            End While
        End If

        'build a relationship: restore table.matchfield <-> MASS update table.matchFieldInputindex
        If buildRelationships Then
            ' All relations are cleared first, so "getCurrentValue" is the only relation in the
            ' dataset after this step.
            _massUpdateDataSet.Relations.Clear()
            ' DataRelation needs both columns to have the same type. The mass-update key column is
            ' converted to the restore column's type before they are related.
            If _massUpdateDataSet.Tables(_restoreTableName).Columns(matchField).DataType IsNot _
                            _massUpdateDataSet.Tables(_massUpdateTable).Columns(mappingCol.KeyNode.InputIndex).DataType Then
                'May 2019 HACK: make the key column types match before relating them
                util.ChangeColumnType(_massUpdateDataSet.Tables(_massUpdateTable), mappingCol.KeyNode.InputIndex, _massUpdateDataSet.Tables(_restoreTableName).Columns(matchField).DataType)
            End If
            ' The restore table's match column is the parent and the input key column is the
            ' child. Passing False creates no constraints, so duplicate parent values and input
            ' rows without a downloaded record are both allowed.
            _massUpdateDataSet.Relations.Add("getCurrentValue", _massUpdateDataSet.Tables(_restoreTableName).Columns(matchField), _massUpdateDataSet.Tables(_massUpdateTable).Columns(mappingCol.KeyNode.InputIndex), False)
        End If

        'Fix up IDs when upserting on Id
        'Sometimes, either bulk API or client tool extracts ids with upper case hex for alpha digits.  Hence, we need to downcase everything before doing our Upsert
        If matchField.ToLower.Equals("id") Then
            fixIDsDataSet(_massUpdateDataSet, _massUpdateTable, mappingCol.KeyNode.InputIndex)
            fixIDsDataSet(_massUpdateDataSet, _restoreTableName, "id")
        End If
        ' Commits the downloaded rows and any Id changes, so they no longer count as pending edits
        ' in the dataset.
        _massUpdateDataSet.AcceptChanges()
        'Stop if restore data pull fails, return value tells us that
        If matchField.ToLower.Equals("id") And processType.ToLower.Equals("update") And UiCheckBoxRestoreFile.Checked Then
            If _massUpdateDataSet.Tables(_restoreTableName).Rows.Count < inList.Length * 0.9 Then
                RestoreError = "MassEffect could only download " & _massUpdateDataSet.Tables(_restoreTableName).Rows.Count & " records of the " & inList.Length & " requested so the process was aborted"
                restoreOkay = False
            Else
                'proceed with update
            End If
        End If

        'write the restore File
        If saveRestoreFile Then
            _restoreFileName = getRestoreFileName(sfObject, GetRestoreFileExtension(DTGlobalPrims.RestoreFileExtension, _massUpdateDataSet.Tables(_restoreTableName).Rows.Count))

            'write the file
            exporter.FileName = _restoreFileName
            exporter.dataTable = _massUpdateDataSet.Tables(_restoreTableName)
            exporter.TableName = _restoreTableName
            exporter.MetaTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(sfObject)
            exporter.saveData()

            If exporter.exportError Then restoreOkay = False

            exporter = Nothing

            ' When no relation was wanted, the restore table is only needed for the file, so it is
            ' dropped once written. This only happens inside the save branch; with saveRestoreFile
            ' False the table stays in the dataset.
            If Not buildRelationships Then
                'clean up the restore table and relationship
                _massUpdateDataSet.Relations.Clear()
                _massUpdateDataSet.Tables.Remove(_restoreTableName)
                _massUpdateDataSet.AcceptChanges()
            End If
            GC.Collect()

        End If
        Return restoreOkay

    End Function

    ''' <summary>
    ''' Builds a path in the restore-files folder from "MErestore_", the table name, today's date as
    ''' MMMddyyyy and a five-digit counter. It returns the first such path with no existing file.
    ''' </summary>
    Private Function getRestoreFileName(tableName As String, Optional fileExtension As String = ".xls") As String
        Dim fileIdx As Integer = 1
        Dim cleanName As String = DTGlobalFiles.baseDirRestoreFilesFull & "MErestore_" & tableName & "_" & Now.ToString("MMMddyyyy")
        Dim fileName As String
        While True
            fileName = cleanName & "_" & fileIdx.ToString("00000") & "." & fileExtension
            ' Dir returns an empty string when nothing matches. If the files numbered 00001 and
            ' 00002 exist, the loop stops at 00003.
            If Dir(fileName) = "" Then Exit While
            fileIdx += 1
        End While
        Return fileName
    End Function

    ''' <summary>
    ''' Empties the error text box and the error-count label.
    ''' </summary>
    Private Sub ClearErrorLog()
        TextBoxMassEffectErrors.Text = ""
        LabelErrorCount.Text = ""
    End Sub

    Private Sub UiButtonShowErrorsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonShowErrors.Click
        ' Shows or hides the error group box and its splitter together, and sets the button
        ' caption to the action the next click will take.
        If uIGroupBoxMeErrors.Visible Then
            UiButtonShowErrors.Text = "Show Error Listing"
            uIGroupBoxMeErrors.Visible = False
            SplitterErrors.Visible = False
        Else
            UiButtonShowErrors.Text = "Hide Error Listing"
            uIGroupBoxMeErrors.Visible = True
            SplitterErrors.Visible = True
        End If
    End Sub

    Private Sub UiCheckBoxCombineFileCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxCombineFile.CheckedChanged
        ' A combined file needs both the success and error outputs, so both are forced on and
        ' locked. Unticking the combined file only unlocks them and leaves them ticked.
        If UiCheckBoxCombineFile.Checked Then
            UiCheckBoxSuccessFile.Checked = True
            UiCheckBoxErrorFile.Checked = True
            UiCheckBoxSuccessFile.Enabled = False
            UiCheckBoxErrorFile.Enabled = False
        Else
            UiCheckBoxSuccessFile.Enabled = True
            UiCheckBoxErrorFile.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both branches reset the progress bar and set the done and cancelled flags; BMassUpdateClick
    ''' clears these flags when the next run starts.
    ''' </summary>
    Private Sub bStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStop.Click
        If UiCheckBoxUseBulk.Checked Then
            UiProgressBarStatus.Value = 0
            _massEffectDone = True
            _massEffectCancelled = True
        Else
            UiProgressBarStatus.Value = 0
            _massEffectDone = True
            _massEffectCancelled = True
        End If
    End Sub

    ''' <summary>
    ''' Every layout change of the explorer bar or the control (collapse, expand, region change,
    ''' close, mouse up, resize) calls AlignHelpIcons again.
    ''' </summary>
    Private Sub ExplorerBar1GroupCollapsedExpanded(ByVal sender As Object, ByVal e As Janus.Windows.ExplorerBar.GroupEventArgs) Handles ExplorerBar1.GroupCollapsed, ExplorerBar1.GroupExpanded
        AlignHelpIcons()
    End Sub

    Private Sub ExplorerBar1RegionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExplorerBar1.RegionChanged, ExplorerBar1.GroupClosed
        AlignHelpIcons()
    End Sub

    Private Sub ExplorerBar1MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExplorerBar1.MouseUp
        AlignHelpIcons()
    End Sub

    Private Sub ExplorerBar1Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplorerBar1.Resize
        AlignHelpIcons()
    End Sub

    Private Sub PowerGRIDSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        AlignHelpIcons()
    End Sub

    Private Sub label_STD_ShortDescription_Click_1(sender As System.Object, e As System.EventArgs) Handles label_STD_ShortDescription.Click
    End Sub

    ''' <summary>
    ''' Filters the top-level destination nodes by a case-insensitive substring. For example, "acc"
    ''' keeps "Account" and "AccountContactRole". Suspending updates redraws the tree once instead
    ''' of once per node.
    ''' </summary>
    Private Sub TextBoxLimitObjects_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxLimitObjects.TextChanged
        Dim nd As LidorSystems.IntegralUI.Lists.TreeNode
        TvDestination.SuspendUpdate()
        ' Whitespace-only input counts as empty and shows every node; a non-empty filter is
        ' matched untrimmed.
        If TextBoxLimitObjects.Text.Trim.Length.Equals(0) Then
            For Each nd In TvDestination.Nodes
                nd.Visible = True
            Next
        Else
            For Each nd In TvDestination.Nodes
                nd.Visible = nd.Text.ToLower.Contains(TextBoxLimitObjects.Text.ToLower)
            Next
        End If
        TvDestination.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Returns True when the text after the first "__" is one of the listed suffixes, so
    ''' "Invoice__c" gives True. Otherwise it returns False for development, supporting or knowledge
    ''' names, and True for the rest.
    ''' </summary>
    Private Function isStandardObject(objectName As String) As Boolean
        Dim pos As Integer = objectName.IndexOf("__")
        Dim afterPos As String = ""
        Dim skipTypes() As String = {"x", "c", "xo", "b", "e", "p"}
        ' pos must be above zero, so a name that starts with "__" is treated as having no suffix.
        If pos > 0 Then afterPos = objectName.Substring(pos + 2)
        If InListArray(afterPos, skipTypes, False) Then
            Return True
        Else
            If isDevelopementObjects(objectName) Then Return False
            If isSupportingObject(objectName) Then Return False
            If isKnowledgeObject(objectName) Then Return False

            Return True
        End If
    End Function

    ''' <summary>
    ''' True only when the suffix after the first "__" is "mdt", in any letter case.
    ''' </summary>
    Private Function isDevelopementObjects(objectName As String) As Boolean
        Dim pos As Integer = objectName.IndexOf("__")
        Dim afterPos As String = ""
        If pos > 0 Then afterPos = objectName.Substring(pos + 2)

        If afterPos.ToLower.Equals("mdt") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A name counts as supporting if it ends in feed, tag, share or history, or its suffix is
    ''' "hd".
    ''' </summary>
    Private Function isSupportingObject(objectName As String) As Boolean
        'Example/terminology:  Partner_Feed__tag --> Partner_Feed__tag is a supporting object stemming from the custom object Parter Feed
        If EndsWithTagFeedShareHistory(objectName) Then
            Return True
        Else
            Dim pos As Integer = objectName.IndexOf("__")
            Dim afterPos As String = ""
            If pos > 0 Then afterPos = objectName.Substring(pos + 2)

            If afterPos.ToLower.Equals("hd") Then
                Return True

            Else
                Return False
            End If
        End If
    End Function

    Private Function isKnowledgeObject(objectName As String) As Boolean
        Dim pos As Integer = objectName.IndexOf("__")
        Dim afterPos As String = ""
        Dim skipTypes() As String = {"ka", "kav", "viewstat", "votestat", "datacategoryselection"}
        ' A name with no "__" returns False at once; otherwise the suffix is compared, without
        ' regard to case, with the five knowledge suffixes.
        If pos > 0 Then afterPos = objectName.Substring(pos + 2) Else Return False

        If InListArray(afterPos, skipTypes, False) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Checks the four categories in order and returns True only when none of them matches.
    ''' </summary>
    Public Function isOtherObject(objectName As String) As Boolean
        If isStandardObject(objectName) Then Return False
        If isDevelopementObjects(objectName) Then Return False
        If isSupportingObject(objectName) Then Return False
        If isKnowledgeObject(objectName) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Compares the end of the whole lower-cased name, so both "OpportunityShare" and
    ''' "AccountHistory" match even without a "__".
    ''' </summary>
    Private Function EndsWithTagFeedShareHistory(objectName As String) As Boolean
        Dim checkList() As String = {"feed", "tag", "share", "history"}

        For Each chk As String In checkList
            If objectName.ToLower.EndsWith(chk) Then Return True
        Next
        Return False
    End Function

    Private Sub TextBoxShortScenarioDescription_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxShortScenarioDescription.DoubleClick
    End Sub

    ''' <summary>
    ''' Starts a mass run: it resets the run state, validates the mapping, asks the user to confirm
    ''' the record count, then starts either the bulk CSV path or the WSDL path.
    ''' </summary>
    Private Async Sub BMassUpdateClick(sender As System.Object, e As System.EventArgs) Handles bMassUpdate.Click
        Dim msgboxText As String = Nothing
        Dim msgBoxImage As MessageBoxIcon = MessageBoxIcon.None

        _meError = False
        CheckSessionTime(False, True)
        RestoreString.Length = 0

        'initialize the output
        _massEffectDone = False
        _massEffectCancelled = False

        'VALIDATION
        If TvSource.GetNodeCount(True) <= 1 Then
            dtBatchMsgBox(Not _batchMode, "You must select a worksheet to use and map the worksheet cells to the salesforce field names", "MassEffect", "", "", "", False)
            Exit Sub
        End If

        If GetMasterNode() Is Nothing Then
            MsgBox("You must map your worksheet cells to salesforce field names", MsgBoxStyle.Information, "Mass Effect")
            Exit Sub
        ElseIf GetIconNodeCount(GetMasterNode(), 3) = 0 And UiRadioButtonDelete.Checked = False And UiRadioButtonUnDelete.Checked = False Then
            MsgBox("You must map at least one field to be updated or inserted", MsgBoxStyle.Information, "Mass Effect")
            Exit Sub
        End If
        If UiRadioButtonUpdate.Checked Then
            ' A negative InputIndex means no input column was mapped to the key, and an update
            ' needs one to find its records.
            If GetMatchingDataCollection(GetMasterNode()).KeyNode.InputIndex < 0 Then
                MsgBox("There is no key field mapping", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        If UiCheckBoxRestoreFile.Checked = True Then
            If UiRadioButtonInsert.Checked Then
                ' The count is End − Start + 1; for example, 1 to 100 gives 100 records.
                msgboxText = "You are about to insert " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records into your salesforce database. Continue?"
            ElseIf UiRadioButtonUpdate.Checked Then
                msgboxText = "You are about to update " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. Continue?"
            ElseIf UiRadioButtonDelete.Checked Then
                msgboxText = "You are about to delete " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. This can not be undone. Continue?"
            ElseIf UiRadioButtonUpsert.Checked Then
                msgboxText = "You are about to upsert " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. Continue?"
            ElseIf UiRadioButtonUnDelete.Checked Then
                msgboxText = "You are about to undelete " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. Continue?"
            End If
        Else
            If UiRadioButtonInsert.Checked Then
                msgboxText = "You are about to insert " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. Continue?"
            ElseIf UiRadioButtonUpdate.Checked Then
                ' Update and upsert add a warning line and an exclamation icon when no restore
                ' file will be made.
                msgboxText = "You are about to update " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database." & vbCrLf & vbCrLf &
                    "NO RESTORE FILE IS BEING CREATED, Continue?"
                msgBoxImage = MessageBoxIcon.Exclamation
            ElseIf UiRadioButtonUpsert.Checked Then
                msgboxText = "You are about to upsert " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database." & vbCrLf & vbCrLf &
                    "NO RESTORE FILE IS BEING CREATED, Continue?"
                msgBoxImage = MessageBoxIcon.Exclamation
            ElseIf UiRadioButtonDelete.Checked Then
                msgboxText = "You are about to delete " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. This can not be undone. Continue?"
            ElseIf UiRadioButtonUnDelete.Checked Then
                msgboxText = "You are about to undelete " & (IntegerUpDownEnd.Value.ToString - IntegerUpDownStart.Value.ToString + 1) & " records on your salesforce database. Continue?"
            End If
        End If
        ' Choosing Cancel leaves the run state reset but makes no changes and leaves the buttons
        ' untouched.
        If MessageBox.Show(msgboxText, "Mass Effect", MessageBoxButtons.OKCancel, msgBoxImage) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Because of Await, processing starts only after the analytics push has finished.
        Await DTGlobalGoogleAnalytics.PushAsync("Run", "MassEffect", "Process button clicked", "")

        If UiCheckBoxUseBulk.Checked Then
            ' The stop button replaces the process button, so a running job can be cancelled
            ' through the shared flags.
            bMassUpdate.Visible = False
            bStop.Visible = True
            BulkCreateCsvFile()
        Else
            bMassUpdate.Visible = False
            bStop.Visible = True
            MassEffectProcessWSDL()
        End If
    End Sub

End Class
