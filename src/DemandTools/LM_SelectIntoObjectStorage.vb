' Collects record ids, each with its dedupe keys and the ids of records it matches, and loads them
' from a DataTable, from potential-duplicate records grouped by warning, or from a paged
' Salesforce query. LM_ObjectKeyStorage maps each id to an LM_SingleIdKey and can keep an
' LM_IdLookupDictionary from each key back to the ids that carry it, so one storage can answer key
' lookups for another. LM_SelectIntoObjectStorage runs the query on its own thread and hands each
' page to an LM_FillContainer on a further thread, with KeyStorage as its ParentDictionary. It
' reports progress and completion through curCount, SelectDone and the Done event. After the
' storages are filled, FindMatchingObjects walks each entry's keys against two other storages and
' copies the first hit's id list into the entry.
Imports System.Threading
Imports System.Web.Services.Protocols
Imports salesforce.sfdc90
Imports salesforce.Sforce

''' <summary>
''' Dictionary keyed by record Id with LM_SingleIdKey values. idLookup is the reverse index from
''' each key in KeyArray to the ids holding it. Only AddSingleID fills idLookup, so entries loaded
''' by the Load methods can be found by Item but not by ItemFromDupeKey.
''' </summary>
Public Class LM_ObjectKeyStorage
    Inherits DictionaryBase

    Private idLookup As New LM_IdLookupDictionary
    ''' <summary>
    ''' Stays Nothing until MatchIdLookup is first read.
    ''' </summary>
    Private _mMatchIdLookup As LM_IdLookupDictionary = Nothing
    Public objecttype As LeadConvertObjectType

    Public ReadOnly Property MatchIdLookup() As LM_IdLookupDictionary
        Get
            ' Reverse index from each matched id to the entry ids that list it. It is built once
            ' on first read and cached, so entries or matches added afterwards do not appear in
            ' it. UpsertCheck keeps each entry id only once per matched id. Example: entries L1
            ' with [A1,A2] and L2 with [A1] give A1 mapped to L1 and L2, and A2 mapped to L1.
            If IsNothing(_mMatchIdLookup) Then
                _mMatchIdLookup = New LM_IdLookupDictionary
                For Each sid As LM_SingleIdKey In Me.Dictionary.Values
                    For Each idMatch As String In sid.MatchingIdArray
                        _mMatchIdLookup.UpsertCheck(idMatch, sid.Id)
                    Next
                Next
            End If
            Return _mMatchIdLookup
        End Get

    End Property


    ''' <summary>
    ''' Adds the entry and indexes every key in KeyArray under its Id. A second entry with the same
    ''' Id throws from Dictionary.Add before any key is indexed, and KeyArray must not be Nothing.
    ''' Upsert does not dedupe, so a key repeated in KeyArray lists the Id twice.
    ''' </summary>
    Public Sub AddSingleID(ByVal sid As LM_SingleIdKey)
        Me.Dictionary.Add(sid.Id, sid)
        For Each key As String In sid.KeyArray
            idLookup.Upsert(key, sid.Id)
        Next
    End Sub

    ''' <summary>
    ''' The key list is stored by reference, not copied, so later changes the caller makes to it
    ''' show through KeyArray.
    ''' </summary>
    Public Sub AddSingleID(ByVal Id As String, ByVal keyList As ArrayList)
        Dim sid As New LM_SingleIdKey
        sid.Id = Id
        sid.KeyArray = keyList
        AddSingleID(sid)
    End Sub

    ''' <summary>
    ''' A missing Id returns Nothing, because the underlying Hashtable returns Nothing for absent
    ''' keys.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal ObjectId As String) As LM_SingleIdKey
        Get
            Return DirectCast(Me.Dictionary.Item(ObjectId), LM_SingleIdKey)
        End Get
    End Property

    Public ReadOnly Property ItemFromDupeKey(ByVal dupeKey As String) As LM_IdLookup
        Get
            ' idLookup(dupeKey) calls the default ContainsKey property, so this tests for the key
            ' and returns Nothing for an unknown key instead of throwing.
            If idLookup(dupeKey) Then
                Return idLookup.Item(dupeKey)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Ids of entries with at least one matched id, in dictionary enumeration order. The result is
    ''' an empty array, not Nothing, when no entry has a match.
    ''' </summary>
    Public ReadOnly Property KeyListOnlyMatches() As String()
        Get
            Dim onlyMatches As New ArrayList
            For Each sid As LM_SingleIdKey In Me.Dictionary.Values
                If sid.MatchingIdArray.Count > 0 Then onlyMatches.Add(sid.Id)
            Next
            Return DirectCast(onlyMatches.ToArray(GetType(System.String)), String())
        End Get
    End Property

    Public ReadOnly Property KeyList() As String()
        Get
            ' On an empty storage Count - 1 is -1, which gives a zero-length array. The keys are
            ' copied, so the dictionary may be added to while a caller walks the result.
            Dim keys(Me.Dictionary.Keys.Count - 1) As String
            Me.Dictionary.Keys.CopyTo(keys, 0)
            Return keys
        End Get
    End Property

    Public ReadOnly Property Values() As ICollection
        Get
            Return Me.Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' Distinct matched ids that begin with prefix, taken across all entries and deduplicated
    ''' through a Hashtable. Their order follows the Hashtable, not the entries. The result is
    ''' Nothing, not an empty array, when nothing qualifies. Example: matches [001A, 003B, 001A]
    ''' with prefix "001" yield the single element 001A.
    ''' </summary>
    Public ReadOnly Property ObjectIDList(ByVal prefix As String) As String()
        Get
            Dim AcctHash As New Hashtable
            For Each sid As LM_SingleIdKey In Me.Dictionary.Values
                If sid.MatchingIdArray.Count > 0 Then
                    For Each matchObjId As String In sid.MatchingIdArray
                        If matchObjId.StartsWith(prefix) AndAlso Not AcctHash.Contains(matchObjId) Then
                            AcctHash.Add(matchObjId, matchObjId)
                        End If
                    Next
                End If
            Next
            If AcctHash.Count > 0 Then
                Dim AcctIdArr(AcctHash.Count - 1) As String
                AcctHash.Keys.CopyTo(AcctIdArr, 0)

                Return AcctIdArr
            Else
                Return Nothing
            End If
        End Get

    End Property

    ''' <summary>
    ''' Returns the same set as ObjectIDList but keeps first-seen order. ArrayList.Contains makes
    ''' each check linear in the ids already gathered.
    ''' </summary>
    Public ReadOnly Property ObjectIDListOrg(ByVal prefix As String) As String()
        Get
            Dim AcctArray As New ArrayList
            For Each sid As LM_SingleIdKey In Me.Dictionary.Values
                If sid.MatchingIdArray.Count > 0 Then
                    For Each matchObjId As String In sid.MatchingIdArray
                        If matchObjId.StartsWith(prefix) AndAlso Not AcctArray.Contains(matchObjId) Then AcctArray.Add(matchObjId)
                    Next
                End If
            Next
            If AcctArray.Count > 0 Then
                Return DirectCast(AcctArray.ToArray(GetType(System.String)), String())
            Else
                Return Nothing
            End If
        End Get

    End Property

    ''' <summary>
    ''' Builds one entry per distinct lead Id. Rows with an empty lead field are filtered out and
    ''' the rest are sorted by it, so equal Ids sit next to each other. Whenever the normalized Id
    ''' changes, the finished entry is added and a new one begins. Example: rows (L1,A1), (L1,A2),
    ''' (L2,A3) give L1 with [A1,A2] and L2 with [A3].
    ''' </summary>
    Public Sub LoadKeysFromDataTable(ByVal dTab As DataTable, ByVal leadField As String, ByVal matchField As String)
        Dim curSid As LM_SingleIdKey = Nothing
        ' Holds the previous row's Id and starts as a sentinel, so the first row opens an entry
        ' while curSid is still Nothing.
        Dim preId As String = "ZZZZZZZZ"
        Dim rowId As String

        ' True unless matchField starts with "select " in any case. When it is False, entries get
        ' no match values at all.
        Dim isSelectStatement As Boolean = Not matchField.ToLower.StartsWith("select ")

        Dim dRows = dTab.Select("[" + leadField + "] <> ''", "[" + leadField + "]")
        For Each rw1 As DataRow In dRows
            rowId = Force18CharSalesforceId(rw1.Item(leadField).ToString.Trim)
            If Not preId.Equals(rowId) Then
                ' Adds the previous group before starting a new one. Dictionary.Add throws if the
                ' same Id reappears after a different Id.
                If Not IsNothing(curSid) Then Me.Dictionary.Add(curSid.Id, curSid)
                curSid = New LM_SingleIdKey
                curSid.Id = rowId
                If (isSelectStatement) Then
                    curSid.MatchingIdArray.Add(Force18CharSalesforceId(CStr(rw1.Item(matchField).trim)))
                End If
                ' Every entry loaded here gets the MatchingKey "999@" + Id, so its MatchingStep
                ' reads 999.
                curSid.MatchingKey = "999@" + curSid.Id

            ElseIf isSelectStatement Then
                curSid.MatchingIdArray.Add(Force18CharSalesforceId(CStr(rw1.Item(matchField).trim)))
            End If

            preId = rowId
        Next
        ' Adds the last group. When no row qualifies, curSid stays Nothing and nothing is added.
        If Not IsNothing(curSid) Then Me.Dictionary.Add(curSid.Id, curSid)

    End Sub

    ''' <summary>
    ''' Loads lead-to-object matches from the potential-duplicate records of one scenario and blocks
    ''' the caller until they are read. The rows are then sorted by duplicate warning, and each
    ''' warning's lead ids and object ids go to loadKeyFromDupeBlockerWarning.
    ''' </summary>
    Public Sub LoadFromDupeBlocker(ByVal ruleId As String, ByVal dedupeObj As String)
        Dim objKey As String = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(dedupeObj).keyPrefix
        Dim dataLoad As New sForceDT.SelectIntoDataSetX
        Dim FullSelectString As String
        Dim loadedDataSet As DataSet = New DataSet
        Dim dedupeMatchField As String = Nothing

        ' Index 0 receives the object-specific field chosen below. For a dedupeObj other than
        ' contact or account it stays Nothing.
        Dim selectFields(3) As String
        selectFields(1) = "crmfusiondbr101__lead__c"
        selectFields(2) = "crmfusiondbr101__duplicate_warning__r.name"
        selectFields(3) = "crmfusiondbr101__duplicate_warning__c"

        Select Case dedupeObj.ToLower
            Case "contact"
                dedupeMatchField = "crmfusiondbr101__contact__c"
            Case "account"
                dedupeMatchField = "crmfusiondbr101__account__c"
        End Select

        selectFields(0) = dedupeMatchField

        BuildDumpDataTable(loadedDataSet, "crmfusiondbr101__potential_duplicate__c", selectFields, "")

        Dim safeRuleId As String = ""
        ' Backslashes are doubled before quotes are escaped, so the escape characters added for
        ' quotes are not escaped a second time. A Nothing ruleId becomes an empty literal.
        If Not IsNothing(ruleId) Then safeRuleId = ruleId.Replace("\", "\\").Replace("'", "\'")
        FullSelectString = "select " + strArray2CSV(selectFields, ",", "", "", "") + " from crmfusiondbr101__potential_duplicate__c WHERE crmfusiondbr101__scenario__c  = '" + safeRuleId + "'"

        dataLoad.IDS_InDataSet = loadedDataSet
        dataLoad.IDS_inTable = "crmfusiondbr101__potential_duplicate__c"
        dataLoad.IDS_pullFields = selectFields
        dataLoad.IDS_SqlString = FullSelectString
        dataLoad.IDS_PopulateId = False
        dataLoad.SelectIntoDataSet()
        ' Polls the loader's done flag every 200 ms. The method cannot continue until IDS_Done
        ' becomes True.
        While Not dataLoad.IDS_Done
            Thread.Sleep(200)
        End While

        Dim RowId As String
        ' Sentinel meaning no warning group has been read yet. The flush at a group change is
        ' skipped while preId still holds it.
        Dim preId As String = "ZZZZZZZZZZZ"
        Dim leadArr As New ArrayList
        Dim ObjArr As New ArrayList
        Dim curDupeUserName As String = ""
        Dim preDupeUserName As String = ""

        Dim dRows = loadedDataSet.Tables("crmfusiondbr101__potential_duplicate__c").Select("", "crmfusiondbr101__duplicate_warning__c")
        For Each rw1 As DataRow In dRows
            RowId = CStr(rw1.Item("crmfusiondbr101__duplicate_warning__c"))
            curDupeUserName = CStr(rw1.Item("crmfusiondbr101__duplicate_warning__r.name"))
            ' Rows of the same warning extend the current group. Empty lead or object values are
            ' skipped, so only non-empty ids are collected.
            If RowId.Equals(preId) Then
                If rw1.Item("crmfusiondbr101__lead__c").ToString.Length > 0 Then leadArr.Add(rw1.Item("crmfusiondbr101__lead__c"))
                If rw1.Item(dedupeMatchField).ToString.Length > 0 Then ObjArr.Add(rw1.Item(dedupeMatchField))
            Else
                If Not preId.Equals("ZZZZZZZZZZZ") Then
                    loadKeyFromDupeBlockerWarning(preId, leadArr, ObjArr, preDupeUserName)
                End If
                ' The two lists are reused for every group. They are cleared only after the
                ' previous group has been stored, and object ids are copied into each entry's own
                ' list, so clearing does not empty stored matches.
                leadArr.Clear()
                ObjArr.Clear()
                If rw1.Item("crmfusiondbr101__lead__c").ToString.Length > 0 Then leadArr.Add(rw1.Item("crmfusiondbr101__lead__c"))
                If rw1.Item(dedupeMatchField).ToString.Length > 0 Then ObjArr.Add(rw1.Item(dedupeMatchField))
            End If
            preId = RowId
            preDupeUserName = curDupeUserName
        Next
        ' Flushes the final group. With no rows, preId is still the sentinel and leadArr is empty,
        ' so nothing is stored. After the loop curDupeUserName equals preDupeUserName, since both
        ' were set from the last row.
        loadKeyFromDupeBlockerWarning(preId, leadArr, ObjArr, curDupeUserName)

    End Sub

    ''' <summary>
    ''' Creates one entry per lead id in the group, each matching every object id of the same
    ''' warning. A lead already stored keeps its first entry, so a lead on several warnings counts
    ''' only for the first warning in sort order, and a lead repeated in one group is added once.
    ''' Example: leads [L1,L2,L1] with objects [C1,C2] give L1 and L2, both matching C1 and C2 and
    ''' carrying WarningName.
    ''' </summary>
    Private Sub loadKeyFromDupeBlockerWarning(ByRef dupeKey As String, ByRef leadArr As ArrayList, ByRef objArr As ArrayList, ByVal WarningName As String)
        Dim sid As LM_SingleIdKey = Nothing
        For Each curId As String In leadArr
            If Not Me.Dictionary.Contains(curId) Then
                sid = New LM_SingleIdKey
                sid.Id = curId
                sid.DupeUserName = WarningName
                For Each matchObjId As String In objArr
                    sid.MatchingIdArray.Add(matchObjId)
                Next
                sid.MatchingKey = "999@" + sid.Id
                Me.Dictionary.Add(sid.Id, sid)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds one entry per row, with no grouping and no Id normalization. A lead Id that appears
    ''' in two rows makes Dictionary.Add throw.
    ''' </summary>
    Public Sub OLDLoadKeysFromDataTable(ByVal dTab As DataTable, ByVal leadField As String, ByVal matchField As String)
        Dim sid As LM_SingleIdKey
        For Each rw1 As DataRow In dTab.Rows
            sid = New LM_SingleIdKey
            sid.Id = CStr(rw1.Item(leadField).trim)
            sid.MatchingIdArray.Add(rw1.Item(matchField).trim)
            sid.MatchingKey = "999@" + sid.Id
            Me.Dictionary.Add(sid.Id, sid)
        Next

    End Sub

End Class

''' <summary>
''' One record with its dedupe keys, the ids it matches and the key that produced the match.
''' MatchingIdArray starts empty so callers can Add without a check, while KeyArray starts as
''' Nothing.
''' </summary>
Public Class LM_SingleIdKey
    Public Id As String
    Public KeyArray As ArrayList

    Public MatchingIdArray As New ArrayList
    Public MatchingKey As String
    Public DupeUserName As String = ""

    Public ReadOnly Property MatchingStep() As Integer
        Get
            ' Returns the integer before the first '@' of MatchingKey, so "999@L1" gives 999. A
            ' Nothing or empty MatchingKey returns Nothing, which becomes 0 for an Integer. A
            ' non-numeric prefix makes CInt throw.
            If Not IsNothing(MatchingKey) AndAlso MatchingKey.Length > 0 Then
                Return CInt(MatchingKey.Split("@"c)(0))
            Else
                Return Nothing
            End If
        End Get
    End Property

End Class

''' <summary>
''' Maps a key to an LM_IdLookup that lists every Id stored under that key.
''' </summary>
Public Class LM_IdLookupDictionary
    Inherits DictionaryBase

    ''' <summary>
    ''' Appends Id under Key and creates the lookup on first use. Calling again with the same pair
    ''' lists the Id a second time.
    ''' </summary>
    Public Sub Upsert(ByVal Key As String, ByVal Id As String)
        Dim idLook As LM_IdLookup
        If Me.Dictionary.Contains(Key) Then
            idLook = DirectCast(Me.Dictionary.Item(Key), LM_IdLookup)
            idLook.addId(Id)
        Else
            idLook = New LM_IdLookup
            idLook.Key = Key
            idLook.addId(Id)
            Me.Dictionary.Add(Key, idLook)
        End If
    End Sub

    ''' <summary>
    ''' Same as Upsert, except that an Id already listed under an existing Key is not added again.
    ''' </summary>
    Public Sub UpsertCheck(ByVal Key As String, ByVal Id As String)
        Dim idLook As LM_IdLookup
        If Me.Dictionary.Contains(Key) Then
            idLook = DirectCast(Me.Dictionary.Item(Key), LM_IdLookup)
            idLook.checkAddId(Id)
        Else
            idLook = New LM_IdLookup
            idLook.Key = Key
            idLook.addId(Id)
            Me.Dictionary.Add(Key, idLook)
        End If
    End Sub

    ''' <summary>
    ''' Default property, so dict(key) returns a Boolean presence test rather than the lookup
    ''' itself; Item fetches the lookup.
    ''' </summary>
    Default Public ReadOnly Property ContainsKey(ByVal inKey As String) As Boolean
        Get
            Return Me.Dictionary.Contains(inKey)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal Key As String) As LM_IdLookup
        Get
            ' Returns Nothing for an absent key.
            Return DirectCast(Me.Dictionary.Item(Key), LM_IdLookup)
        End Get
    End Property


End Class

Public Class LM_IdLookup
    Public Key As String
    Public idArray As New ArrayList

    Public Sub addId(ByVal newId As String)
        idArray.Add(newId)
    End Sub

    Public Sub checkAddId(ByVal newId As String)
        ' A linear Contains check keeps idArray free of repeats for ids added through this method.
        If Not idArray.Contains(newId) Then idArray.Add(newId)
    End Sub

End Class

''' <summary>
''' Runs the configured query on a background thread and fills KeyStorage page by page. InScenario
''' and InputObjectType must be set before starting, because the thread reads the pull fields from
''' InScenario. Callers watch SelectDone, IsError and curCount against totalCount, or handle Done.
''' </summary>
Public Class LM_SelectIntoObjectStorage
    Private sThread As Thread
    Public KeyStorage As New LM_ObjectKeyStorage
    Public InScenario As DTdataStore.LM_LeadConvert
    Public InputObjectType As LeadConvertObjectType
    Public SqlString As String
    Public curCount As Integer
    Public totalCount As Integer
    ''' <summary>
    ''' Set to True on an empty result, on an error, or when the current fill container raises Done.
    ''' </summary>
    Public SelectDone As Boolean = False
    Public StartTime As Date = Now()
    Public ErrorMsg As String = ""
    Public IsError As Boolean = False
    Public IsCancelled As Boolean = False

    Public QueryAll As Boolean = False

    Private sfdcBinding As New SforceGzip
    Public Event Done()
    ''' <summary>
    ''' Declared WithEvents, so each reassignment moves the FillDataDone handler to the new
    ''' container. Only the container currently held can set SelectDone.
    ''' </summary>
    Private WithEvents fillDataContainer As LM_FillContainer
    Private _mPullFields As String() = Nothing
    Private _mPullTypes As Integer() = Nothing

    ''' <summary>
    ''' Created once per instance and shared by every fill container of this select.
    ''' </summary>
    Private _mFentaLioObj As FentaLio.AlvoRix_keymatch

    Public Sub New()
        sfdcBinding = New SforceGzip
        _mFentaLioObj = New FentaLio.AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False))
    End Sub

    ''' <summary>
    ''' Builds "Select &lt;fields&gt; FROM &lt;object&gt;" and adds " WHERE " + endSql when endSql
    ''' is non-empty. Example: Contact with endSql "x = 1" ends in " FROM Contact  WHERE x = 1". Any
    ''' InputObjectType other than Lead, Contact or Account gets no FROM clause.
    ''' </summary>
    Private Function FullSqlString(ByVal fieldArray As String(), ByVal endSql As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("Select ")
        sb.Append(strArray2CSV(fieldArray, ",", "", "", ""))
        Select Case InputObjectType
            Case LeadConvertObjectType.Lead
                sb.Append(" FROM Lead ")
            Case LeadConvertObjectType.Contact
                sb.Append(" FROM Contact ")
            Case LeadConvertObjectType.Account
                sb.Append(" FROM Account ")
        End Select
        If Not IsNothing(endSql) AndAlso endSql.Length > 0 Then
            sb.Append(" WHERE ")
            sb.Append(endSql)
        End If
        Return sb.ToString

    End Function

    Public Sub SelectIntoDataSet()
        ' Starts the work on its own thread and returns at once.
        sThread = New Thread(New ThreadStart(AddressOf SelectIntoDataSet_sub))
        sThread.Name = "SelectIntoDataSet"
        sThread.Start()
    End Sub

    Public Sub killSelect()
        ' Cancellation is cooperative: the page loop checks IsCancelled before each queryMore.
        ' Abort is called only when the thread is in the SuspendRequested state.
        IsCancelled = True
        If Not IsNothing(sThread) AndAlso sThread.ThreadState = ThreadState.SuspendRequested Then
            sThread.Abort()
        End If
    End Sub

    Private Sub SelectIntoDataSet_sub()

        ' Configures the SOAP binding, runs the first query and then pages with queryMore. Each
        ' page goes to a new LM_FillContainer on its own thread. The next page is fetched while
        ' the previous one fills, but a new fill starts only after FillDone, so only one fill runs
        ' at a time.
        InScenario.getPullFieldsAndTypes(InputObjectType, _mPullFields, _mPullTypes)

        Dim callOptions As CallOptions = New CallOptions()
        Dim assnRuleHeader As AssignmentRuleHeader = New AssignmentRuleHeader()
        callOptions.client = "DemandTools/1.0"

        sfdcBinding.SessionHeaderValue = New SessionHeader()
        sfdcBinding.CallOptionsValue = callOptions

        If StartupGlobals.DTGlobalPrims.EndpointURL.Length > 0 Then
            sfdcBinding.Url = StartupGlobals.DTGlobalPrims.EndpointURL
        End If

        If StartupGlobals.DTGlobalPrims.UseDefaultAssignmentRule Then
            assnRuleHeader.useDefaultRule = True
            sfdcBinding.AssignmentRuleHeaderValue = assnRuleHeader
        Else
            sfdcBinding.AssignmentRuleHeaderValue = Nothing
        End If

        ' The URL and session id come from the global binding, so this thread reuses that login.
        sfdcBinding.Url = StartupGlobals.globalSforce.Url
        sfdcBinding.SessionHeaderValue.sessionId = StartupGlobals.globalSforce.SessionHeaderValue.sessionId

        sfdcBinding.QueryOptionsValue = New QueryOptions()
        ' Page size comes from RetrieveMax.
        sfdcBinding.QueryOptionsValue.batchSize = StartupGlobals.DTGlobalPrims.RetrieveMax
        sfdcBinding.QueryOptionsValue.batchSizeSpecified = True

        sfdcBinding.Timeout = StartupGlobals.DTGlobalPrims.WebServiceTimeOut

        SelectDone = False
        Dim qr As QueryResult

        Dim retVal = True

        Try
            If QueryAll Then
                qr = sfdcBinding.queryAll(FullSqlString(_mPullFields, SqlString))
            Else
                qr = sfdcBinding.query(FullSqlString(_mPullFields, SqlString))
            End If
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Find Matches: " & FullSqlString(_mPullFields, SqlString))
            totalCount = qr.size
            ' An empty result ends the select with SelectDone set to True but without raising
            ' Done, so callers must poll SelectDone in this case.
            If totalCount <= 0 Then
                retVal = False
                SelectDone = True
                Exit Sub
            End If

            fillDataContainer = New LM_FillContainer
            fillDataContainer.PullFields = _mPullFields
            fillDataContainer.QResults = qr
            fillDataContainer.InScenario = InScenario
            fillDataContainer.PullTypes = _mPullTypes
            fillDataContainer.InputObjectType = InputObjectType
            fillDataContainer.ParentDictionary = KeyStorage
            fillDataContainer.FentaLioObj = _mFentaLioObj
            Dim fillThread As System.Threading.Thread = New System.Threading.Thread(AddressOf fillDataContainer.FillDataSet)
            fillThread.Start()
            ' Counts records fetched, not records filled. Pages of 200, 200 and 50 give 200, 400
            ' and then 450.
            curCount += qr.records.GetLength(0)

            While retVal
                ' Ends after the last page is handed off, or on cancellation. The last fill thread
                ' may still be running when this loop exits.
                If qr.done OrElse IsCancelled Then
                    retVal = False
                Else
                    qr = sfdcBinding.queryMore(qr.queryLocator)
                    While Not fillDataContainer.FillDone
                        Thread.Sleep(100)
                    End While

                    fillDataContainer = New LM_FillContainer
                    fillDataContainer.PullFields = _mPullFields
                    fillDataContainer.QResults = qr
                    fillDataContainer.InScenario = InScenario
                    fillDataContainer.PullTypes = _mPullTypes
                    fillDataContainer.InputObjectType = InputObjectType
                    fillDataContainer.ParentDictionary = KeyStorage
                    fillDataContainer.FentaLioObj = _mFentaLioObj
                    fillThread = New System.Threading.Thread(AddressOf fillDataContainer.FillDataSet)
                    fillThread.Start()
                    curCount += qr.records.GetLength(0)
                End If
            End While

        Catch ex As SoapException
            ' An exception from either query call ends the select with IsError, ErrorMsg and
            ' SelectDone set, without raising Done. A fill thread already started may keep
            ' running.
            IsError = True
            ErrorMsg = ex.Message
            StartupGlobals.DTGlobalLogFile.WriteSoapException(ex, "FoundMatches")
            SelectDone = True
        Catch ex As System.Exception
            IsError = True
            ErrorMsg = ex.Message
            StartupGlobals.DTGlobalLogFile.WriteException(ex, "FoundMatches")
            SelectDone = True
        End Try

    End Sub

    Private Sub FillDataDone() Handles fillDataContainer.Done
        ' Runs only for Done raised by the container currently held in fillDataContainer.
        SelectDone = True
        RaiseEvent Done()
    End Sub

    Public Sub FindMatchingObjects(ByRef contactKeyStorage As LM_ObjectKeyStorage, ByRef accountKeyStorage As LM_ObjectKeyStorage)
        ' For each entry, tries its dedupe keys in order. ContactUsedArray at the same index
        ' decides whether key i is looked up in contactKeyStorage or accountKeyStorage, and the
        ' first key found wins. Example: keys [k0,k1] with ContactUsedArray False then True check
        ' k0 in account storage and then k1 in contact storage. Every entry must have a KeyArray,
        ' and entries with no hit keep their previous matches.
        Dim curSid As LM_SingleIdKey
        Dim curDupeKey As String = ""
        Dim keyId As LM_IdLookup = Nothing
        For Each sKey As String In KeyStorage.KeyList
            curSid = KeyStorage(sKey)
            keyId = Nothing
            For i As Integer = 0 To curSid.KeyArray.Count - 1
                curDupeKey = CStr(curSid.KeyArray(i))
                If InScenario.ContactUsedArray(i) Then
                    keyId = contactKeyStorage.ItemFromDupeKey(curDupeKey)
                Else
                    keyId = accountKeyStorage.ItemFromDupeKey(curDupeKey)
                End If
                If Not IsNothing(keyId) Then Exit For
            Next
            If Not IsNothing(keyId) Then
                ' The list is cloned so the entry's matches can change without altering the shared
                ' lookup in the other storage.
                curSid.MatchingIdArray = DirectCast(keyId.idArray.Clone, ArrayList)
                curSid.MatchingKey = curDupeKey
            End If
        Next

    End Sub
    '
    ' keeping the code as a backup
    '
    Public Sub FindMatchingObjectsOrg(ByRef contactKeyStorage As LM_ObjectKeyStorage, ByRef accountKeyStorage As LM_ObjectKeyStorage)
        ' Performs the same lookup and copy as FindMatchingObjects, step for step.
        Dim curSid As LM_SingleIdKey
        Dim curDupeKey As String = ""
        Dim keyId As LM_IdLookup = Nothing
        For Each sKey As String In KeyStorage.KeyList
            curSid = KeyStorage(sKey)
            keyId = Nothing
            For i As Integer = 0 To curSid.KeyArray.Count - 1
                curDupeKey = CStr(curSid.KeyArray(i))
                If InScenario.ContactUsedArray(i) Then
                    keyId = contactKeyStorage.ItemFromDupeKey(curDupeKey)
                Else
                    keyId = accountKeyStorage.ItemFromDupeKey(curDupeKey)
                End If
                If Not IsNothing(keyId) Then Exit For
            Next

            If Not IsNothing(keyId) Then
                curSid.MatchingIdArray = DirectCast(keyId.idArray.Clone, ArrayList)
                curSid.MatchingKey = curDupeKey
            End If

        Next

    End Sub


End Class
