Imports FentaLio

''' <summary>
''' Runs one object's bulk export, keys each record under the mapping rules, then groups records
''' whose shared keys reach RequiredScore.
''' </summary>
Public Class PullDuplicateData
    Private _mBulkDownloadDataFileName As String = ""
    Private _mKeyedDataFile As String = ""
    Friend WithEvents _getRecsBulk As BulkAPI.BulkLoadTable
    Private _mMappingData As DataSet
    Public Done As Boolean = False
    Private _mSfdcObject As String = ""
    Private _mSoqlWhere As String = ""
    Private _mPullFields() As String = Nothing
    Private _mStatus As String = ""
    Private _mHasError As Boolean = False
    Private _mErrorString As String = ""
    Private _RowCount As Integer

    Public SaveDupeListingFile As String = ""
    Public RequiredScore As Integer
    Public PotentialDupesDictionary As ObjectPotentialMatchesDictionary
    Public StartTime As Date = Now

    Public ReadOnly Property ErrorString As String
        Get
            Return _mErrorString
        End Get
    End Property

    Public ReadOnly Property HasError As Boolean
        Get
            Return _mHasError
        End Get
    End Property

    Public ReadOnly Property Status As String
        Get
            Return _mStatus
        End Get
    End Property

    Public Property SfdcObject As String
        Get
            Return _mSfdcObject
        End Get
        Set(value As String)
            _mSfdcObject = value
        End Set
    End Property

    ''' <summary>
    ''' Sums MatchScore over every mapping row, including zero or negative scores. The result is
    ''' passed to WriteDupesToFile.
    ''' </summary>
    Public ReadOnly Property TotalScore As Integer
        Get
            Dim total As Integer
            For Each dr As DataRow In _mMappingData.Tables(_mSfdcObject).Rows
                total += CInt(dr.Item("MatchScore"))
            Next
            Return total
        End Get
    End Property

    Public Property MappingData As DataSet
        Get
            Return _mMappingData
        End Get
        Set(value As DataSet)
            _mMappingData = value
        End Set
    End Property

    Public Property SoqlWhere As String
        Get
            Return _mSoqlWhere
        End Get
        Set(value As String)
            _mSoqlWhere = value
        End Set
    End Property

    Public Property KeyedDataFile As String
        Get
            ' GetTempFileName creates an empty file on first read, and the same path is returned
            ' afterwards.
            If _mKeyedDataFile.Length.Equals(0) Then _mKeyedDataFile = IO.Path.GetTempFileName
            Return _mKeyedDataFile
        End Get
        Set(value As String)
            _mKeyedDataFile = value
        End Set
    End Property

    Public Property BulkDownloadDataFileName As String
        Get
            If _mBulkDownloadDataFileName.Length.Equals(0) Then _mBulkDownloadDataFileName = IO.Path.GetTempFileName
            Return _mBulkDownloadDataFileName
        End Get
        Set(value As String)
            _mBulkDownloadDataFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Built once and cached, so later changes to MappingData do not alter the list. Id is always
    ''' first, then distinct match fields and secondary fields in mergeId order.
    ''' </summary>
    Public ReadOnly Property PullFields As String()
        Get
            If IsNothing(_mPullFields) Then
                Dim j As Integer = 1
                ReDim _mPullFields(0)
                _mPullFields(0) = "Id"
                ' for the Pull Fields we do not want to duplicate fields
                ' if we have multiple mappings for the same field. we also want to preserve the order in which
                ' the fields are populated in the mapping grid
                For Each dr As DataRow In MappingData.Tables(SfdcObject).Select("MatchField <> 'Id'", "mergeId ASC")
                    If Not util.InListArray(dr("MatchField"), _mPullFields) Then
                        ReDim Preserve _mPullFields(j)
                        _mPullFields(j) = CStr(dr.Item("MatchField"))
                        j += 1
                    End If
                Next
                For Each dr As DataRow In MappingData.Tables(SfdcObject).Select("SecondaryMatchField <> ''", "mergeId ASC")
                    If Not util.InListArray(dr("SecondaryMatchField"), _mPullFields) Then
                        ReDim Preserve _mPullFields(j)
                        _mPullFields(j) = CStr(dr.Item("SecondaryMatchField"))
                        j += 1
                    End If
                Next
            End If
            Return _mPullFields
        End Get

    End Property

    ''' <summary>
    ''' Starts the export and returns at once. The rest runs after the Done event, and callers poll
    ''' Done, Status and HasError.
    ''' </summary>
    Public Sub ExportDataToFile()
        ' starts the bulk API query
        StartTime = Now
        Done = False
        _mHasError = False
        _mErrorString = ""
        _getRecsBulk = New BulkAPI.BulkLoadTable
        _mStatus = "Creating Bulk Data Job"
        _getRecsBulk.BulkFields = PullFields
        _getRecsBulk.sfdcObject = SfdcObject
        _getRecsBulk.BulkSoql = SoqlWhere
        _getRecsBulk.CsvFileName = BulkDownloadDataFileName
        _getRecsBulk.HoldLoading = False
        ' Comma and UTF-8 must match the reader that opens this file in BuildMatchFile.
        _getRecsBulk.CsvSeparator = ","
        _getRecsBulk.CsvEncoding = System.Text.Encoding.UTF8
        _getRecsBulk.LoadTable()
        _mStatus = "Waiting for Bulk Job to complete"
    End Sub

    ''' <summary>
    ''' Keying and matching run on a separate thread named FindDupes, not on the thread raising the
    ''' event.
    ''' </summary>
    Private Sub _getRecsBulk_Done() Handles _getRecsBulk.Done
        Dim continueThread As New Threading.Thread(AddressOf ContinueProcess)
        continueThread.Name = "FindDupes"
        continueThread.Start()
    End Sub

    Private Sub ContinueProcess()
        ' On failure Done is set without keying, so HasError must be checked once Done is True.
        If _getRecsBulk.Success = False Then
            _mHasError = True
            _mErrorString = _getRecsBulk.ErrorMsg
            Done = True
            Exit Sub
        Else
            _RowCount = _getRecsBulk.RowCount
        End If

        Try
        ' Keys the data in the CSV file based on the mapping
        _mStatus = "Keying Salesforce Data"
        BuildMatchFile()
        ' goes through the keyed data and builds the dictionary file that lists all of the 
        ' salesforce objects it has matched keys with
        _mStatus = "Finding Potential Duplicates"
        FindDupes()
        If SaveDupeListingFile.Length > 0 Then
            _mStatus = "Saving Matches"
            PotentialDupesDictionary.WriteDupesToFile(SaveDupeListingFile, Me.TotalScore)
        End If
        _mStatus = "Done"
        Done = True
        Catch ex As Exception
            _mHasError = True
            _mErrorString = ex.Message
            Done = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes one keyed CSV row per exported record: the Id, then one key per mapping row, then one
    ''' per secondary field.
    ''' </summary>
    Public Sub BuildMatchFile()
        Dim threadList As New List(Of Threading.Tasks.Task(Of AlvoRix_keymatch))

        Dim keyMatches(MappingData.Tables(SfdcObject).Rows.Count - 1) As AlvoRix_keymatch
        Dim salesforceDataReader As New DataStreams.Csv.CsvReader(BulkDownloadDataFileName, ","c, System.Text.Encoding.UTF8)
        Dim keyedDataStreamWriter As New DataStreams.Csv.CsvWriter(KeyedDataFile, ","c, System.Text.Encoding.UTF8)
        Dim fldName As String
        Dim fldValue As String
        Dim currentKeyMatch As AlvoRix_keymatch
        Dim currentItem As Integer = 1
        If MappingData.Tables(SfdcObject).Select("SecondaryMatchField <> ''").Length > 0 Then
            ReDim keyMatches(keyMatches.Length - 1 + MappingData.Tables(SfdcObject).Select("SecondaryMatchField <> ''").Length)
        End If
        Dim currentKM As Integer
        For currentKM = 0 To keyMatches.Length - 1
            keyMatches(currentKM) = New AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False))
        Next

        ' Pre build the file header
        keyedDataStreamWriter.Write("Id")
        For Each dr As DataRow In MappingData.Tables(SfdcObject).Select("MatchField <> ''", "MergeId ASC")
            keyedDataStreamWriter.Write(dr.Item("MatchField") & "_" & dr.Item("MergeId"))
        Next
        For Each dr As DataRow In MappingData.Tables(SfdcObject).Select("SecondaryMatchField <> ''", "MergeId ASC")
            keyedDataStreamWriter.Write(dr.Item("SecondaryMatchField") & "_S" & dr.Item("MergeId"))
        Next
        keyedDataStreamWriter.EndRecord()

        ' From SFDC object Load the datareader and the streamwriter for the keyed data
        salesforceDataReader.Settings.CaseSensitive = False
        salesforceDataReader.ReadHeaders()
        Dim i2 As Integer
        Do While salesforceDataReader.ReadRecord
            threadList.Clear()
            i2 = 0
            For Each dr As DataRow In MappingData.Tables(SfdcObject).Rows
                fldName = CStr(dr.Item("MatchField"))
                fldValue = salesforceDataReader.Item(fldName)
                ' MergeId doubles as the index into keyMatches, so the mapping rows must carry
                ' MergeIds 0 to row count minus 1. Values are written in array order and line up
                ' with the header only under that rule.
                currentKeyMatch = keyMatches(CInt(dr.Item("MergeId")))
                currentKeyMatch.par_InputValue = fldValue
                currentKeyMatch.par_MatchType = CStr(dr.Item("MappingType"))
                currentKeyMatch.par_Transpose = CBool(dr.Item("Transpose"))
                currentKeyMatch.par_Fuzzy = CBool(dr.Item("Fuzzy"))
                currentKeyMatch.par_AlphaClean = CBool(dr.Item("AlphaClean"))
                currentKeyMatch.par_RegExText = CStr(dr.Item("RegEx"))
                currentKeyMatch.par_ResultValue = ""
                threadList.Add(Threading.Tasks.Task(Of AlvoRix_keymatch).Factory.StartNew(AddressOf currentKeyMatch.GenerateMapValueExtended))
                i2 += 1
            Next

            For Each dr As DataRow In MappingData.Tables(SfdcObject).Select("SecondaryMatchField <> ''", "MergeId ASC")
                fldName = CStr(dr.Item("SecondaryMatchField"))
                fldValue = salesforceDataReader.Item(fldName)

                ' Secondary matchers fill the slots after the primary ones, in MergeId order,
                ' matching the secondary header columns.
                currentKeyMatch = keyMatches(i2)
                currentKeyMatch.par_InputValue = fldValue
                currentKeyMatch.par_MatchType = CStr(dr.Item("MappingType"))
                currentKeyMatch.par_Transpose = CBool(dr.Item("Transpose"))
                currentKeyMatch.par_Fuzzy = CBool(dr.Item("Fuzzy"))
                currentKeyMatch.par_AlphaClean = CBool(dr.Item("AlphaClean"))
                currentKeyMatch.par_RegExText = CStr(dr.Item("RegEx"))
                currentKeyMatch.par_ResultValue = ""
                threadList.Add(Threading.Tasks.Task(Of AlvoRix_keymatch).Factory.StartNew(AddressOf currentKeyMatch.GenerateMapValueExtended))
                i2 += 1
            Next

            ' Each matcher is reused for the next record, so all tasks must finish before results
            ' are written and parameters are overwritten.
            Threading.Tasks.Task.WaitAll(threadList.ToArray)

            ' writes the keyed data to a new CSV
            keyedDataStreamWriter.Write(salesforceDataReader.Item("Id"))
            For arrayIndex As Integer = 0 To keyMatches.Length - 1
                keyedDataStreamWriter.Write(keyMatches(arrayIndex).par_ResultValue)
            Next
            keyedDataStreamWriter.EndRecord()
            ' "##,#" groups thousands, so 12345 gives "12,345" and 0 prints as an empty string.
            _mStatus = "Keying record " & currentItem.ToString("##,#") & " of " & _RowCount.ToString("##,#")
            currentItem += 1
        Loop
        keyedDataStreamWriter.Close()
        salesforceDataReader.Close()
        threadList = Nothing
        keyMatches = Nothing
    End Sub

    ''' <summary>
    ''' Makes two passes over the keyed file. The first fills one id dictionary per key, and the
    ''' second scores each not-yet-grouped record against those dictionaries.
    ''' </summary>
    Public Sub FindDupes()
        ' loops through the keyed data row by row 
        Dim keyedDataReader As New DataStreams.Csv.CsvReader(KeyedDataFile, ","c, System.Text.Encoding.UTF8)
        Dim dupeKeyArray() As String
        Dim spm As SingleObjectPotentalMatches
        Dim dkd As SingleDupeKeyItem
        Dim ig As New List(Of String)
        ' Ids that can match nothing are batched and purged from every key dictionary once 1000
        ' are queued. A final batch under the limit stays in place.
        Dim ignoreLimit As Integer = 1000
        Dim dt As Hashtable = New Hashtable()

        Dim readerItem As Integer = 0
        Dim dupekeyStorageCount As Integer = _mMappingData.Tables(_mSfdcObject).Rows.Count
        ' the key is the lowercase sales force id
        PotentialDupesDictionary = New ObjectPotentialMatchesDictionary
        Dim dksIndex As Integer
        Dim currentDupeKey() As DupeKeyStorage
        ReDim currentDupeKey(dupekeyStorageCount - 1)
        keyedDataReader.ReadHeaders()
        ReDim dupeKeyArray(keyedDataReader.HeaderCount - 1)
        Dim rowIsMatch As Boolean
        For headerIndex As Integer = 0 To UBound(dupeKeyArray)
            dupeKeyArray(headerIndex) = keyedDataReader.Headers(headerIndex)
        Next
        dksIndex = 0
        Dim i3 As Integer
        For Each DRow As DataRow In _mMappingData.Tables(_mSfdcObject).Select("MatchField <> ''", "MergeID ASC")
            currentDupeKey(dksIndex) = New DupeKeyStorage
            currentDupeKey(dksIndex).dupeKeyDic = New SingleDupeKeyDictionary
            currentDupeKey(dksIndex).FieldName = CStr(DRow.Item("MatchField"))
            currentDupeKey(dksIndex).DataFieldName = CStr(DRow.Item("MatchField") & "_" & DRow.Item("MergeId"))
            ' For a row with a secondary field, the dictionary is filled from the secondary column
            ' but probed below with the record's primary column. A record therefore finds others
            ' whose secondary key equals its own primary key.
            i3 = DRow.Item("SecondaryMatchField").ToString.Length
            If i3.Equals(0) Then
                currentDupeKey(dksIndex).KeyFieldName = CStr(DRow.Item("MatchField") & "_" & DRow.Item("MergeId"))
            Else
                currentDupeKey(dksIndex).KeyFieldName = CStr(DRow.Item("SecondaryMatchField") & "_S" & DRow.Item("MergeId"))
                currentDupeKey(dksIndex).SecondaryMatchKey = True
            End If
            currentDupeKey(dksIndex).Index = dksIndex + 1
            currentDupeKey(dksIndex).Multiplier = CInt(DRow.Item("MatchScore"))
            dksIndex += 1
        Next

        ' we populate all of the key dictionaries
        _mStatus = "Loading Key Dictionaries"
        Dim keyLength As Integer
        Do While keyedDataReader.ReadRecord
            For Each dsh As DupeKeyStorage In currentDupeKey
                keyLength = keyedDataReader.Item(dsh.KeyFieldName).Length
                If Not keyLength.Equals(0) Then
                    ' Blank keys are never indexed, so empty field values cannot match one
                    ' another. Column 0 is the Id.
                    dsh.dupeKeyDic.Add(keyedDataReader.Item(dsh.KeyFieldName), keyedDataReader.Item(0))
                End If
            Next
            readerItem += 1
        Loop
        keyedDataReader.Close()

        ' clears all of the unused keys that only have one instance
        _mStatus = "Clearing Unused Keys"
        For Each dsh As DupeKeyStorage In currentDupeKey
            ' if it is not a secondary match key then check to see if we need to remove the single matches
            If dsh.SecondaryMatchKey = False Then
                dsh.dupeKeyDic.RemoveSingleMatches()
            End If
        Next

        ' Next sort the array of key dictionary storage classes
        ' the sort is set up so that they are sorted with the highest multiplier at the front
        Array.Sort(currentDupeKey)
        ' populates for each element in the array the total score available from that key and all previous keys(further down the array)
        PopulateScoreRemainingAvailable(currentDupeKey)

        ' takes the next unchecked record and see if it finds any match
        ' if there is no chance the record is a dupe then dont record the match and use it to check the next
        keyedDataReader = New DataStreams.Csv.CsvReader(KeyedDataFile, ","c, System.Text.Encoding.UTF8)
        keyedDataReader.ReadHeaders()
        readerItem = 0

        rowIsMatch = True
        Do While keyedDataReader.ReadRecord()
            ' if the object is already identified as a dupe then we dont need to run it
            If dt.ContainsKey(keyedDataReader.Item(0)) Then
                Continue Do
            End If
            spm = New SingleObjectPotentalMatches(keyedDataReader.Item(0))
            spm.MinMatchesRequired = RequiredScore
            rowIsMatch = True
            For a As Integer = 0 To currentDupeKey.Length - 1
                dkd = currentDupeKey(a).dupeKeyDic(keyedDataReader.Item(currentDupeKey(a).DataFieldName))
                ' If spm.CurrentMaxScore plus all that this and later keys can still add falls
                ' short of RequiredScore, the row cannot qualify, so it is marked a non-match and
                ' queued for removal.
                If (spm.CurrentMaxScore + currentDupeKey(a).ScoreAvailableRemainingIncludingThis < RequiredScore) Then
                    rowIsMatch = False
                    Exit For
                End If
                If Not IsNothing(dkd) Then
                    ' we cannot just check if this key matches or not. We must now add all matches to the key unless this key
                    ' is a full ignore key (in a dupecheck with multiple keys, if any of them are full ignore keys then always ignore the object
                    ' even if there is a match with that key and another key that has a value that is a match)
                    ' for all matches for this key, add the match to the dupeCount dictionary
                    If currentDupeKey(a).Multiplier.Equals(0) Then
                        spm.addIgnoreHash(dkd.matchedIds)
                    Else
                        For Each s As String In dkd.matchedIds.Keys
                            spm.addMatchCheckAll(s, currentDupeKey(a).Multiplier, currentDupeKey(a).ScoreAvailableRemainingIncludingThis, dt)
                        Next
                    End If
                End If
            Next
            If rowIsMatch Then
                spm.ProcessMatches()
                If spm.TotalPotentialMatches > 0 Then
                    PotentialDupesDictionary.Add(spm.ObjectId, spm)
                    ' add the record and all of its dupe ids to the master list
                    ' so we will not check them for duplicates
                    dt.Add(spm.ObjectId, spm.ObjectId)
                    For Each de As DictionaryEntry In spm.PotentialMatches
                        ' we also add each of the associated dupeIds to the master record list
                        dt.Add(de.Key, de.Key)
                    Next
                Else
                    ' if this record has no dupes then we need to remove it from the master
                    ig.Add(spm.ObjectId)
                End If
            Else
                ig.Add(spm.ObjectId)
            End If
            ' once enough ids are collected we clear them out of the key dictionaries
            If ig.Count >= ignoreLimit Then
                ClearUnusedIdsMultiThread(currentDupeKey, ig)
                ig.Clear()
            End If

            _mStatus = "Searching " & readerItem.ToString("##,#") & " of " & _RowCount.ToString("##,#")
            readerItem += 1

        Loop
        keyedDataReader.Close()
        dt.Clear()
        dt = Nothing
        ig.Clear()
        ig = Nothing
        spm = Nothing
        dkd = Nothing
        currentDupeKey = Nothing
        GC.Collect()
    End Sub

    Private Sub ClearUnusedIdsMultiThread(ByRef dupeKeyArray() As DupeKeyStorage, ByVal remIds As List(Of String))
        Dim threadList As New List(Of Threading.Tasks.Task(Of SingleDupeKeyDictionary))
        Dim keyCounter As Integer
        For keyCounter = 0 To dupeKeyArray.Length - 1
            dupeKeyArray(keyCounter).dupeKeyDic.IdsToDelete = remIds
            threadList.Add(Threading.Tasks.Task(Of SingleDupeKeyDictionary).Factory.StartNew(AddressOf dupeKeyArray(keyCounter).dupeKeyDic.RemoveKeysIfTheyExist2))
        Next
        ' Every dictionary holds this same list, so all tasks must finish before the caller clears
        ' it.
        Threading.Tasks.Task.WaitAll(threadList.ToArray)
    End Sub

    ''' <summary>
    ''' Fills each slot with the sum of its own and all later positive multipliers. For example,
    ''' multipliers 50, 30, 0, -10 give 80, 30, 0, 0, so negative multipliers never raise the bound.
    ''' </summary>
    Private Sub PopulateScoreRemainingAvailable(ByRef dksArray() As DupeKeyStorage)
        Dim trailingScore As Integer = 0
        For i As Integer = dksArray.Length - 1 To 0 Step -1
            trailingScore += Math.Max(0, dksArray(i).Multiplier)
            dksArray(i).ScoreAvailableRemainingIncludingThis = trailingScore
        Next
    End Sub

End Class
