Imports DemandTools.SmartStringExtensions
Imports System.Text
Imports System.Text.RegularExpressions
Imports sforce = SforceEnterprise.SforceService
Imports System.Threading.Tasks
Imports FentaLio
Imports System.Threading


Imports DemandTools.sforceMetadata
Imports DataStreams.Csv

''' <summary>
''' A dictionary keyed by match key, whose values are DupeSet groups of record Ids that share that
''' key.
''' </summary>
Public Class FoundDuplicates
    Inherits DictionaryBase
    Private _mMatchTable As DataTable
    Public Property MatchTable As DataTable
        Get
            Return _mMatchTable
        End Get
        Set(value As DataTable)
            _mMatchTable = value
            For Each dr As DataRow In _mMatchTable.Rows
                If Not dr("BlankMatch") Then
                    ' Only rows whose BlankMatch is false are listed here. A record with any of
                    ' these fields empty gets no key and joins no set.
                    ReDim Preserve _nonBlankMatchFields(_nonBlannMatchFieldIdx)
                    _nonBlankMatchFields(_nonBlannMatchFieldIdx) = CStr(dr("MatchField"))
                    _nonBlannMatchFieldIdx += 1
                End If
            Next

            ' LoadSingleObjectPar picks objects by row position, so this array must hold exactly
            ' one object per MatchTable row. It is rebuilt whenever MatchTable is set. The objects
            ' are reused for every record.
            ReDim fentaLioObj(_mMatchTable.Rows.Count - 1)
            For x = 0 To UBound(fentaLioObj)
                fentaLioObj(x) = New AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False))
            Next

        End Set
    End Property

    Private m_IDsCount As Integer = 0
    Private m_GetFoundDupesById As FoundDuplicatesByID = Nothing
    Private m_MaxGroupStringLength As Integer = 0
    Private m_mapKey As New StringBuilder
    Private BlankInteger As Integer = 0

#Region "vars"

    Dim _nonBlankMatchFields() As String = Nothing
    Dim _nonBlannMatchFieldIdx As Integer = 0
    Private _mIdLookupHash As Hashtable = Nothing
    Private newTasks As New List(Of Task(Of AlvoRix_keymatch))
    Dim taskIdx As Integer = 0
    Dim fentaLioObj As FentaLio.AlvoRix_keymatch()

#End Region


    Public RemovedIdsDueToNonDownloadedRecords As New ArrayList()

    Public Property BlankDataCollected As New Dictionary(Of String, Integer)
    Public Property MalformedDataCollected As New Dictionary(Of String, Integer)

    Public ReadOnly Property IdLookupHash() As Hashtable
        Get
            ' This is built on first access only. UpSert calls made afterwards do not add to it.
            ' When an Id appears in several sets, the first set enumerated wins.
            If IsNothing(_mIdLookupHash) Then
                _mIdLookupHash = New Hashtable
                For Each ds As DupeSet In Items()
                    For Each id As String In ds.Ids
                        If Not _mIdLookupHash.ContainsKey(id) Then
                            _mIdLookupHash.Add(id, ds.Key)
                        End If
                    Next
                Next
            End If

            Return _mIdLookupHash
        End Get
    End Property


    ''' <summary>
    ''' Returns True when the Id belongs to any set.
    ''' </summary>
    Default Public ReadOnly Property IdExistsInDupeSet(ByVal Id As String) As Boolean
        Get
            Return Me.IdLookupHash.ContainsKey(Id)
        End Get
    End Property


    Public ReadOnly Property MGetFoundDupesById() As FoundDuplicatesByID
        Get
            Return m_GetFoundDupesById
        End Get

    End Property


    Public Property MaxGroupStringLength() As Integer
        Get
            Return m_MaxGroupStringLength
        End Get

        Set(ByVal Value As Integer)
            m_MaxGroupStringLength = Value
        End Set
    End Property


    Public ReadOnly Property IDsCount() As Integer
        Get
            Return m_IDsCount
        End Get
    End Property


    Public ReadOnly Property getKeys() As String
        Get
            Dim outStr As String = ""
            For Each key As String In Dictionary.Keys
                ' Each key is prefixed with "|". For example, keys "a" and "b" give "|a|b", and an
                ' empty dictionary gives "".
                outStr += "|" & key
            Next
            Return outStr
        End Get
    End Property

    Public ReadOnly Property getKeyArray() As String()
        Get
            ' With no entries the bound is -1, which gives an empty array. The order follows the
            ' underlying Hashtable, not insertion order.
            Dim keyArray(Dictionary.Count - 1) As String
            Dim idx As Integer = 0
            For Each key As String In Dictionary.Keys
                keyArray(idx) = key
                idx += 1
            Next
            Return keyArray
        End Get
    End Property


    ''' <summary>
    ''' An empty key is ignored and not counted. An Id already in the set is appended again.
    ''' </summary>
    Public Sub UpSert(ByVal Key As String, ByVal Id As String)
        If Not (Key.Length = 0) Then
            If Me.Dictionary.Contains(Key) Then
                Dim ds As DupeSet = CType(Me.Dictionary.Item(Key), DupeSet)
                Dim newItem As New DupeSet(Key, Id)
                ' New Ids are copied in after the first ds.Count entries. For example, a set of 2
                ' plus 1 new Id has length 3, with the new Id at index 2.
                ReDim Preserve ds.Ids(ds.Count + newItem.Count - 1)
                newItem.Ids.CopyTo(ds.Ids, ds.Count)
                ds.Count += newItem.Count
            Else
                Me.Dictionary.Add(Key, New DupeSet(Key, Id))
            End If
            ' IDsCount goes up by one for each Id placed under a key. This includes Ids merged
            ' into an existing set.
            m_IDsCount += 1
        End If
    End Sub

    Public Sub UpSert(ByVal Key As String, ByVal Item As DupeSet)
        If Not (Key.Length = 0) Then
            If Me.Dictionary.Contains(Key) Then
                Dim ds As DupeSet = CType(Me.Dictionary.Item(Key), DupeSet)
                ReDim Preserve ds.Ids(ds.Count + Item.Count - 1)
                Item.Ids.CopyTo(ds.Ids, ds.Count)
                ds.Count += Item.Count
            Else
                ' The given DupeSet is stored as is. Later merges under this key extend that same
                ' instance.
                Me.Dictionary.Add(Key, Item)
            End If
            m_IDsCount += Item.Count
        End If
    End Sub

    Public ReadOnly Property Items() As System.Collections.ICollection
        Get
            Return Me.Dictionary.Values
        End Get
    End Property


    Public ReadOnly Property Item(ByVal Key As String) As DupeSet
        Get
            Return CType(Me.Dictionary.Item(Key), DupeSet)
        End Get
    End Property


    Public ReadOnly Property Exists(ByVal Key As String) As Boolean
        Get
            Return (Me.Dictionary.Contains(Key))
        End Get

    End Property

    Public Sub Remove(objectId As String)
        ' An objectId no longer in IdLookupHash (its set was already dropped) gives an empty key
        ' and no set, so nothing more is done.
        Dim keyName As String = Convert.ToString(Me.IdLookupHash.Item(objectId))
        Dim dupSetObj As DupeSet = Me.Item(keyName)
        Me.IdLookupHash.Remove(objectId) 'we remove the id from the IdLookupHash.
        If IsNothing(dupSetObj) Then Exit Sub
        'lets find this Id in the DupeSet and remove it
        dupSetObj.Ids = (From s As String In dupSetObj.Ids Where s <> objectId).ToArray
        dupSetObj.Count = dupSetObj.Ids.Length
        ' A set left with a single Id no longer groups anything. It is dropped, and the remaining
        ' Id is recorded.
        If dupSetObj.Ids.Length = 1 Then '/ no more matched groups for this object.
            RemovedIdsDueToNonDownloadedRecords.Add(dupSetObj.Ids(0))
            If Object.Equals(Me.IdLookupHash.Item(dupSetObj.Ids(0)), dupSetObj.Key) Then Me.IdLookupHash.Remove(dupSetObj.Ids(0))
            Me.Dictionary.Remove(dupSetObj.Key)
        End If



    End Sub


    Public Sub Add(ByVal Key As String, ByVal Item As DupeSet)
        Me.Dictionary.Add(Key, Item)
        m_IDsCount += 1
    End Sub


    Public ReadOnly Property CleanDupeDictionary() As FoundDuplicates
        Get
            Dim ds As DupeSet
            Dim newDupeDictionary As New FoundDuplicates
            For Each ds In Me.Dictionary.Values
                ' Only sets with at least two Ids are copied. The copy shares the same DupeSet
                ' instances. MaxGroupStringLength ends as the longest key kept.
                If ds.Count >= 2 Then
                    newDupeDictionary.MaxGroupStringLength = Math.Max(newDupeDictionary.MaxGroupStringLength, ds.Key.Length)
                    newDupeDictionary.Add(ds.Key, ds)
                End If
            Next
            Return newDupeDictionary
        End Get
    End Property

    Public Sub LoadSingleObjectPar(ByRef singleEnt As Specialized.ListDictionary)
        'Here we create a composite string that we used as a key.  It is built usin the "get_getMapValue" function (formally known as "Dirty external Match")
        'only if at least one of the non-Blank Match fields is not-nothing we can look for a match
        If Not IsNothing(_nonBlankMatchFields) Then
            For Each nonBlankField As String In _nonBlankMatchFields

                If singleEnt.Item(nonBlankField).Length.Equals(0) Then Exit Sub
            Next
        End If

        newTasks.Clear()
        Dim currentAlvoRixObj As AlvoRix_keymatch

        taskIdx = 0

        For Each dr As Data.DataRow In MatchTable.Rows
            currentAlvoRixObj = fentaLioObj(taskIdx)
            currentAlvoRixObj.par_KeyStep = 1
            currentAlvoRixObj.par_InputValue = singleEnt(dr("MatchField"))
            currentAlvoRixObj.par_MatchType = CStr(dr("MappingType"))
            currentAlvoRixObj.par_Transpose = CBool(dr("Transpose"))
            currentAlvoRixObj.par_Fuzzy = CBool(dr("Fuzzy"))
            currentAlvoRixObj.par_AlphaClean = CBool(dr("AlphaClean"))
            currentAlvoRixObj.par_RegExText = CStr(dr("RegEx"))
            currentAlvoRixObj.par_ResultValue = ""

            ' Each row has its own AlvoRix_keymatch, so the tasks never share state. The tasks are
            ' added in row order, so the joined key keeps the field order of MatchTable.
            newTasks.Add(Task(Of AlvoRix_keymatch).Factory.StartNew(AddressOf currentAlvoRixObj.GenerateMapValueExtended))

            taskIdx += 1
        Next

        ' Every task must finish before any Result is read. Reading Result alone would also block,
        ' but then the parts would be collected one at a time.
        Task.WaitAll(newTasks.ToArray)

        m_mapKey.Length = 0
        For Each taskItem In newTasks
            m_mapKey.Append(taskItem.Result.par_ResultValue)
            m_mapKey.Append("_")
        Next

        ' The replacement runs on the joined key, so "Straße" and "Strasse" produce the same key
        ' part.
        m_mapKey.Replace("ß", "ss")

        ' The length is measured before the trim. A key of 8192 characters or more is logged, and
        ' that record is left out of every set.
        If m_mapKey.Length < 8192 Then
            ' Trim drops separators only at the ends. For example, parts "smith", "" and "" give
            ' "smith___", which becomes the key "smith". Empty parts in the middle stay as "__".
            UpSert(m_mapKey.ToString.Trim("_"c), singleEnt("Id").ToString())
        Else
            'Need to log this and let the user know that there is at least one record that we can't create a key for due to length.
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Finding Keys", _mMatchTable.TableName, "The record with ID: " & singleEnt("Id") & " would create a key that is too long")
        End If

    End Sub



    Public Sub loadSingleObject(ByRef singleEnt As Specialized.ListDictionary, ByVal blankFields() As String, ByVal IsBlankObjectExists As Boolean)
        'Here we create a composite string that we used as a key.  It is built usin the "get_getMapValue" function (formally known as "Dirty external Match")
        Dim tempKey As String
        Dim count As Integer = 0
        Dim malformedRegex As New Regex("(?i)[(bcdfghjklmnpqrstvwxz]{5,}") 'only consonants in 5 or more instances.

        'We first check the BlankFields and the MalformedFields to collect stats.
        'We also collect these in the GroupStats class but we just want to keep a log of each of the objects just in case the User needs to edit the blank or Malformed data.
        If IsBlankObjectExists Then '/ there are blank fields to evaluate.
            ' These stats are gathered before the non-blank check, so records that end up without
            ' a key are still counted.
            For Each blankField As String In blankFields
                ' The zero entries are created first, so every blank field appears in both
                ' dictionaries even when nothing was counted.
                If Not BlankDataCollected.ContainsKey(blankField) Then BlankDataCollected(blankField) = 0
                If Not MalformedDataCollected.ContainsKey(blankField) Then MalformedDataCollected(blankField) = 0
                Select Case util.DbVarAsString(singleEnt.Item(blankField)).Length
                    Case 0 'Blanks
                        BlankDataCollected.TryGetValue(blankField, count)
                        BlankDataCollected(blankField) = count + 1
                    Case Is > 0
                        If malformedRegex.Match(util.DbVarAsString(singleEnt.Item(blankField))).Success Then
                            MalformedDataCollected.TryGetValue(blankField, count)
                            MalformedDataCollected(blankField) = count + 1
                        End If
                End Select
            Next
        End If

        If Not IsNothing(_nonBlankMatchFields) Then
            For Each nonBlankField As String In _nonBlankMatchFields
                ' A record with any non-blank match field empty returns here, before a key is
                ' built.
                Select Case util.DbVarAsString(singleEnt.Item(nonBlankField)).Length
                    Case 0
                        Exit Sub
                    Case Else 'OK
                End Select
            Next
        End If

        m_mapKey.Length = 0
        For Each dr As DataRow In MatchTable.Rows
            'Here we create a composite string that we use as a key.  It is built using the "get_getMapValue" function (formally known as "Dirty external Match")
            tempKey = StartupGlobals.DTGlobalFentaLio.getMapValueExtended(singleEnt.Item(dr("MatchField")), CStr(dr("MappingType")), CBool(dr("Transpose")), CBool(dr("Fuzzy")), CBool(dr("AlphaClean")), CInt(dr("FirstLetters")), "", CStr(dr("RegEx")))

            m_mapKey.Append(tempKey)
            m_mapKey.Append("_")

        Next

        m_mapKey.Replace("ß", "ss")

        If m_mapKey.Length < 8192 Then
            UpSert(m_mapKey.ToString.Trim("_"c), singleEnt("Id").ToString())
        Else
            'Need to log this and let the user know that there is at least one record that we can't create a key for due to length.
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Finding Keys", _mMatchTable.TableName, "The record with ID: " & singleEnt("Id") & " would create a key that is too long")
        End If
    End Sub

    Public Sub LoadSingleObjectFromCsv(ByRef reader As CsvReader, ByVal blankFields() As String, ByVal IsBlankObjectExists As Boolean)
        'Here we create a composite string that we used as a key.  It is built usin the "get_getMapValue" function (formally known as "Dirty external Match")
        Dim count As Integer = 0
        Dim malformedRegex As New Regex("(?i)[(bcdfghjklmnpqrstvwxz]{5,}") 'only consonants in 5 or more instances.
        Dim tempKey As String

        'We first check the BlankFields and the MalformedFields to collect stats.
        'We also collect these in the GroupStats class but we just want to keep a log of each of the objects just in case the User needs to edit the blank or Malformed data.
        If IsBlankObjectExists Then '/ there are blank fields to evaluate.
            For Each blankField As String In blankFields
                If Not BlankDataCollected.ContainsKey(blankField) Then BlankDataCollected(blankField) = 0
                If Not MalformedDataCollected.ContainsKey(blankField) Then MalformedDataCollected(blankField) = 0
                Select Case reader(blankField).Length
                    Case 0 'Blanks
                        BlankDataCollected.TryGetValue(blankField, count)
                        BlankDataCollected(blankField) = count + 1
                    Case Is > 0
                        If malformedRegex.Match(reader(blankField)).Success Then
                            MalformedDataCollected.TryGetValue(blankField, count)
                            MalformedDataCollected(blankField) = count + 1
                        End If
                End Select
            Next
        End If

        If Not IsNothing(_nonBlankMatchFields) Then
            ' A record with an empty non-blank match field returns here and gets no key.
            For Each nonBlankField As String In _nonBlankMatchFields
                Select Case reader(nonBlankField).Length
                    Case 0
                        Exit Sub
                    Case Else 'OK
                End Select
            Next
        End If

        m_mapKey.Length = 0
        For Each dr As DataRow In MatchTable.Rows
            tempKey = StartupGlobals.DTGlobalFentaLio.getMapValueExtended(reader.Item(dr("MatchField")), CStr(dr("MappingType")), CBool(dr("Transpose")), CBool(dr("Fuzzy")), CBool(dr("AlphaClean")), CInt(dr("FirstLetters")), "", CStr(dr("RegEx")))
            m_mapKey.Append(tempKey)
            m_mapKey.Append("_")
        Next

        m_mapKey.Replace("ß", "ss")
        UpSert(m_mapKey.ToString.Trim("_"c), reader("Id").ToString())
    End Sub

    Public Sub LoadSingleObjectFromCsv_OLD(ByRef reader As CsvReader)
        Dim tempKey As String
        m_mapKey.Length = 0
        For Each dr As DataRow In MatchTable.Rows
            tempKey = StartupGlobals.DTGlobalFentaLio.getMapValueExtended(reader.Item(dr("MatchField")), CStr(dr("MappingType")), CBool(dr("Transpose")), CBool(dr("Fuzzy")), CBool(dr("AlphaClean")), CInt(dr("FirstLetters")), "", CStr(dr("RegEx")))
            If Not dr("BlankMatch") AndAlso tempKey.Length = 0 Then
                ' An empty non-blank field gets a placeholder built from the time and a running
                ' counter. This keeps the record from matching others on that empty value. The
                ' counter keeps two records from the same tick distinct.
                tempKey = "--" + Now.ToString("ssfffffff") + BlankInteger.ToString() + "--"
                BlankInteger += 1
            End If
            m_mapKey.Append(tempKey)
            m_mapKey.Append("_")
        Next

        m_mapKey.Replace("ß", "ss")
        UpSert(m_mapKey.ToString.Trim("_"c), reader("Id").ToString())
    End Sub

    Public Property GetFoundDupesById() As FoundDuplicatesByID
        Get
            ' Built once and cached. Only sets with more than one Id are added.
            If IsNothing(m_GetFoundDupesById) Then
                m_GetFoundDupesById = New FoundDuplicatesByID
                For Each ds As DupeSet In Dictionary.Values
                    If ds.Count > 1 Then
                        For Each dupeId As String In ds.Ids
                            m_GetFoundDupesById.AddCheck(dupeId, ds.Key)
                        Next
                    End If
                Next
            End If
            'loookup each ID in the dupdset and create a new DupeSet by ID
            Return m_GetFoundDupesById
        End Get
        Set(ByVal value As FoundDuplicatesByID)
            m_GetFoundDupesById = value
        End Set
    End Property


    Public ReadOnly Property NonValidCompareKeys As ArrayList
        Get
            Dim keysList As New ArrayList
            For Each ds As DupeSet In Dictionary.Values
                If Not ds.KeepBasedOnCompareId Then
                    keysList.Add(ds.Key)
                End If
            Next
            Return keysList
        End Get
    End Property

    Public Sub RemoveNonMatchedCompareData()
        'We loop through the NonValidCompareKeys enumeration of Keys and for each key not in our list we remove it the _DupeDictionary
        If NonValidCompareKeys.Count > 0 Then
            ' Clearing the cache makes GetFoundDupesById rebuild from the remaining sets.
            m_GetFoundDupesById = Nothing
        End If
        ' The key list is built before removal starts, so the loop does not enumerate the
        ' dictionary while entries are being removed from it.
        For Each key As String In NonValidCompareKeys
            Dictionary.Remove(key)
        Next
    End Sub

    Public Sub LoadFromDupeBlocker(ruleId As String, dedupeObj As String)

        Dim dedupeObjectIdPrefix As String = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(dedupeObj).keyPrefix
        Dim select2DS As New sForceDT.SelectIntoDataSetX
        Dim selectSOQL As String
        Dim DbrInDS As New DataSet
        Dim DupDatafields() As String = {Nothing, "alvorixdbr101__duplicate_warning__r.name", "alvorixdbr101__key__c"}
        Dim objectId As String
        Dim objectKey As String
        Dim dupWarningLookupField As String

        Select Case dedupeObj.ToLower
            Case "contact" : dupWarningLookupField = "alvorixdbr101__contact__c"
            Case "lead" : dupWarningLookupField = "alvorixdbr101__lead__c"
            Case "account" : dupWarningLookupField = "alvorixdbr101__account__c"
            Case Else : dupWarningLookupField = "alvorixdbr101__generic_object__c"
        End Select
        ' Slot 0 is filled here, before the field list is used to build the table and the query.
        DupDatafields(0) = dupWarningLookupField

        sfUtility.BuildDumpDataTable(DbrInDS, "alvorixdbr101__potential_duplicate__c", DupDatafields, "")
        ' Backslashes are escaped before quotes. In the other order, the backslash added for each
        ' quote would be doubled and the quote would close the literal.
        selectSOQL = "select " & util.strArray2CSV(DupDatafields, ",", "", "", "") & " from alvorixdbr101__potential_duplicate__c WHERE alvorixdbr101__scenario__c  = '" & ruleId.Replace("\", "\\").Replace("'", "\'") & "'"
        With select2DS
            .IDS_InDataSet = DbrInDS
            .IDS_inTable = "alvorixdbr101__potential_duplicate__c"
            .IDS_pullFields = DupDatafields
            .IDS_SqlString = selectSOQL
            .IDS_PopulateId = False
        End With

        select2DS.SelectIntoDataSet()

        ' This polls every 200 ms with no timeout, so the calling thread is blocked until the
        ' query reports done.
        While Not select2DS.IDS_Done
            System.Threading.Thread.Sleep(200)
        End While

        For Each DbrInDR As DataRow In DbrInDS.Tables("alvorixdbr101__potential_duplicate__c").Rows
            ' The add-on key has "|" replaced by "_" and the warning name appended. For example,
            ' key "smith|john" with warning "DW-1" becomes "smith_john (dw-1)" after ToLower.
            objectKey = util.DbVarAsString(DbrInDR("alvorixdbr101__key__c")).Replace("|", "_") & " (" & DbrInDR("alvorixdbr101__duplicate_warning__r.name") & ")"
            objectId = util.DbVarAsString(DbrInDR(dupWarningLookupField))
            ' The generic lookup field can hold Ids of any object. Only Ids that start with the
            ' dedupe object's key prefix are kept.
            If objectId.StartsWith(dedupeObjectIdPrefix) Then
                UpSert(objectKey.ToLower, objectId)
            End If
        Next

    End Sub

    Public Sub LoadFromDupeBlockerOld(ruleId As String, dedupeObj As String)

        Dim dedupeObjectIdPrefix As String = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(dedupeObj).keyPrefix
        Dim select2DS As New sForceDT.SelectIntoDataSetX
        Dim selectSOQL As String
        Dim DbrInDS As New DataSet
        Dim objectId As String
        Dim objectKey As String

        Dim DupDatafields() As String = {"alvorixdbr101__warningid_objectid__c",
                                         "alvorixdbr101__duplicate_warning__r.name",
                                         "alvorixdbr101__key__c"}

        'Match values are first saved in the DBR101.potential_duplicate in a warningid_objectid concatenated string.  We'll split these string to obtain the objectid and the matched key string.

        sfUtility.BuildDumpDataTable(DbrInDS, "alvorixdbr101__potential_duplicate__c", DupDatafields, "")
        selectSOQL = "select alvorixdbr101__warningid_objectid__c,alvorixdbr101__duplicate_warning__r.name,alvorixdbr101__key__c from alvorixdbr101__potential_duplicate__c WHERE alvorixdbr101__scenario__c  = '" & ruleId.Replace("\", "\\").Replace("'", "\'") & "'"
        With select2DS
            .IDS_InDataSet = DbrInDS
            .IDS_inTable = "alvorixdbr101__potential_duplicate__c"
            .IDS_pullFields = DupDatafields
            .IDS_SqlString = selectSOQL
            .IDS_PopulateId = False
        End With

        select2DS.SelectIntoDataSet()

        While Not select2DS.IDS_Done
            System.Threading.Thread.Sleep(200)
        End While

        For Each DbrInDR As DataRow In DbrInDS.Tables("alvorixdbr101__potential_duplicate__c").Rows

            objectKey = util.DbVarAsString(DbrInDR("alvorixdbr101__key__c")).Replace("|", "_") & " (" & DbrInDR("alvorixdbr101__duplicate_warning__r.name") & ")"

            ' The composite value holds the warning Id in its first 18 characters. Everything
            ' after that is the object Id.
            objectId = sfUtility.SfdcIdCaseFix(DbrInDR("alvorixdbr101__warningid_objectid__c").ToString.Substring(18))
            If objectId.StartsWith(dedupeObjectIdPrefix) Then
                UpSert(objectKey.ToLower, objectId)
            End If
        Next

    End Sub

    Public Sub LoadFromDuplicatMgmnt(ruleId As String, dedupeObj As String)

        Dim dedupeObjectIdPrefix As String = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(dedupeObj).keyPrefix
        Dim select2DS As New sForceDT.SelectIntoDataSetX()
        Dim selectSOQL As String
        Dim DbrInDS As New DataSet()

        Dim DupDatafields() As String = {"recordid",
                                         "duplicaterecordset.name"}
        sfUtility.BuildDumpDataTable(DbrInDS, "DuplicateRecordItem", DupDatafields, "")
        selectSOQL = "select recordid, duplicaterecordset.name from duplicaterecorditem WHERE duplicaterecordset.duplicateruleid = '" & ruleId.Replace("\", "\\").Replace("'", "\'") & "'"
        With select2DS
            .IDS_InDataSet = DbrInDS
            .IDS_inTable = "DuplicateRecordItem"
            .IDS_pullFields = DupDatafields
            .IDS_SqlString = selectSOQL
            .IDS_PopulateId = False
        End With

        select2DS.SelectIntoDataSet()

        While Not select2DS.IDS_Done

            System.Threading.Thread.Sleep(200)

        End While

        For Each DupMgtDr As DataRow In DbrInDS.Tables("DuplicateRecordItem").Rows
            If DupMgtDr("recordid").ToString().StartsWith(dedupeObjectIdPrefix) Then
                ' The duplicate record set name, lowercased, is the key. All items of one set
                ' therefore land in the same DupeSet.
                UpSert(util.DbVarAsString(DupMgtDr("duplicaterecordset.name")).ToLower, DupMgtDr("recordid"))
            End If
        Next
    End Sub
End Class
