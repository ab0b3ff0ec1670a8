' Runs a Salesforce query on a background thread and hands each returned batch to a
' FillFindIdsContainer worker. The worker turns records into dupe keys and records the matching
' IDs in a shared FIDS_FoundMatchesDictionary. The query thread fetches the next batch while the
' previous one is still being filled, then waits for that batch's FillDone before starting the
' next worker, so at most one fill runs at a time. IDS_curCount and IDS_totalCount report
' progress. Completion sets IDS_Done, and the Done event follows only after the final batch is
' processed or fails.
Imports salesforce.Sforce
Public Class FIDS_SelectIntoMatchSet

    Private sThread As System.Threading.Thread
    Public IDS_ParentMatch_TS_Dictionary As FIDS_FoundMatchesDictionary
    Public IDS_Matches() As DTdataStore.FidsMatchingStep
    Public IDS_inTable As String
    Public IDS_SqlString As String
    Public IDS_curCount As Integer
    Public IDS_totalCount As Integer
    Private m_pullFields() As String

    Public IDS_pullTypes() As Integer = Nothing
    Public IDS_Done As Boolean = False
    Public IDS_startTime As Date = Now
    Public IDS_ErrorMsg As String = ""
    Public IDS_Error As Boolean = False
    Public IDS_Cancelled As Boolean = False


    Public IDS_QueryAll As Boolean = False
    Public Event Done()
    Private sfdcBinding As New salesforce.sfdc90.SforceGzip()
    ''' <summary>
    ''' Declared WithEvents so that FillDataDone handles Done from whichever container is currently
    ''' assigned. A container raises Done only when its batch is final, and that container is the
    ''' last one assigned.
    ''' </summary>
    Private WithEvents fillDataContainer As FillFindIdsContainer


    Public Sub New()
        sfdcBinding = New salesforce.sfdc90.SforceGzip
    End Sub
    ''' <summary>
    ''' Returns at once; results arrive later through IDS_Done, the Done event and the shared
    ''' dictionary.
    ''' </summary>
    Public Sub SelectIntoDataSet()
        sThread = New System.Threading.Thread(AddressOf SelectIntoDataSet_sub)
        sThread.Name = "SelectIntoDataSet"
        sThread.Start()
    End Sub
    ''' <summary>
    ''' Sets the cancel flag first so the query loop stops waiting for fills. Abort is tried only
    ''' when the thread state is exactly Running, so a thread sleeping in the wait loop is stopped
    ''' by the flag instead.
    ''' </summary>
    Public Sub killSelect()
        IDS_Cancelled = True
        If Not IsNothing(sThread) Then
            If sThread.ThreadState = Threading.ThreadState.Running Then
                sThread.Abort()
            End If
        End If
    End Sub
    Public Property IDS_pullFields() As String()
        Get
            Return m_pullFields
        End Get
        Set(ByVal value As String())
            ReDim m_pullFields(UBound(value))

            For i As Integer = 0 To UBound(value)
                m_pullFields(i) = value(i).ToLower
            Next
        End Set
    End Property

    Private Sub SelectIntoDataSet_sub()
        Dim binding As CallOptions = New CallOptions()
        Dim hdr As AssignmentRuleHeader = New AssignmentRuleHeader()

        binding.client = "DemandTools/1.0"
        sfdcBinding.SessionHeaderValue = New SessionHeader()
        sfdcBinding.CallOptionsValue = binding

        If DTGlobalPrims.EndpointURL.Length > 0 Then
            sfdcBinding.Url = DTGlobalPrims.EndpointURL
        End If

        If DTGlobalPrims.UseDefaultAssignmentRule = True Then
            hdr.useDefaultRule = New System.Nullable(Of Boolean)(True)
            sfdcBinding.AssignmentRuleHeaderValue = hdr
        Else
            sfdcBinding.AssignmentRuleHeaderValue = Nothing
        End If

        ' The URL taken from globalSforce replaces any endpoint set above, and copying the session
        ' ID lets the binding share the existing login.
        sfdcBinding.Url = globalSforce.Url
        sfdcBinding.SessionHeaderValue.sessionId = globalSforce.SessionHeaderValue.sessionId

        Dim optionsValue As New QueryOptions()
        ' Batch size caps how many records each query or queryMore call returns, and so how many
        ' records each worker processes.
        optionsValue.batchSize = DTGlobalPrims.RetrieveMax
        optionsValue.batchSizeSpecified = True
        sfdcBinding.QueryOptionsValue = optionsValue
        sfdcBinding.Timeout = DTGlobalPrims.WebServiceTimeOut
        IDS_Done = False
        Dim IDS_outSet As QueryResult
        Dim moreThere As Boolean = True
        Try
            If (IDS_QueryAll) Then
                IDS_outSet = globalSforce.queryAll(IDS_SqlString)
            Else
                IDS_outSet = globalSforce.query(IDS_SqlString)
            End If

            DTGlobalDumpFile.WriteSingleLine("Find Matches: " & IDS_SqlString)
            IDS_totalCount = IDS_outSet.size
            ' An empty result ends here with IDS_Done set and no worker started; the Done event is
            ' not raised on this path.
            If IDS_totalCount <= 0 Then
                moreThere = False
                IDS_Done = True
                Exit Sub
            End If

            fillDataContainer = New FillFindIdsContainer

            fillDataContainer.PullFields = Me.IDS_pullFields
            fillDataContainer.QResults = IDS_outSet
            fillDataContainer.Matches = IDS_Matches
            fillDataContainer.PullTypes = IDS_pullTypes
            fillDataContainer.ParentMatchTsDictionary = IDS_ParentMatch_TS_Dictionary
            ' The first batch is processed on its own thread while this thread goes on to fetch
            ' the next batch.
            Dim newThread As New System.Threading.Thread(AddressOf fillDataContainer.FillDataSet)
            newThread.Start()
            IDS_curCount += IDS_outSet.records.GetLength(0)

            While moreThere
                If (IDS_outSet.done = True) Then
                    moreThere = False
                    Exit While
                End If

                ' The next batch is requested before the wait, so fetching overlaps with filling
                ' the previous batch, and the wait below keeps a single worker running.
                IDS_outSet = globalSforce.queryMore(IDS_outSet.queryLocator)
                While (fillDataContainer.FillDone = False) And Not IDS_Cancelled
                    System.Threading.Thread.Sleep(100)
                End While
                ' On cancel the loop ends without starting a worker for the batch just fetched, so
                ' this thread does not set IDS_Done.
                If IDS_Cancelled Then Exit While


                fillDataContainer = New FillFindIdsContainer
                fillDataContainer.PullFields = Me.IDS_pullFields
                fillDataContainer.QResults = IDS_outSet
                fillDataContainer.Matches = IDS_Matches
                fillDataContainer.PullTypes = IDS_pullTypes
                fillDataContainer.ParentMatchTsDictionary = IDS_ParentMatch_TS_Dictionary
                Dim newThread2 As New System.Threading.Thread(AddressOf fillDataContainer.FillDataSet)
                newThread2.Start()
                IDS_curCount += IDS_outSet.records.GetLength(0)

            End While
        Catch ex As System.Web.Services.Protocols.SoapException
            ' Errors set IDS_Done together with IDS_Error and the message, without raising Done.
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            DTGlobalLogFile.WriteSoapException(ex, "FoundMatches")
            IDS_Done = True
        Catch ex As Exception
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            DTGlobalLogFile.WriteException(ex, "FoundMatches")
            IDS_Done = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread that raised Done, not on the thread that called SelectIntoDataSet.
    ''' </summary>
    Private Sub FillDataDone() Handles fillDataContainer.Done
        IDS_Done = True
        RaiseEvent Done()
    End Sub

End Class
Public Class FillFindIdsContainer
    Public FillDone As Boolean = False
    Public ParentMatchTsDictionary As FIDS_FoundMatchesDictionary
    Public QResults As QueryResult
    Public Matches() As DTdataStore.FidsMatchingStep
    Public PullFields() As String
    Public PullTypes() As Integer = Nothing

    Public Event Done()
    ''' <summary>
    ''' Flattens each record of the batch into a case-insensitive field map, then derives and
    ''' records its dupe keys. The map is cleared and reused for each record.
    ''' </summary>
    Public Sub FillDataSet()
        Dim comparer As New caseInsensitiveComparer()
        Dim singEnt As New Specialized.ListDictionary(comparer)
        FillDone = False
        Try
            'go through the query results
            For cur As Integer = 0 To QResults.records.GetUpperBound(0)
                'put a single sf record into a sobject variable
                Dim curSobject As sObject = QResults.records(cur)
                'put all fields from curSobject into an XmlElement Array
                Dim singRecord() As System.Xml.XmlElement = curSobject.Any
                'start a dataset row
                singEnt.Clear()
                'go through each field in the single sf object
                For iFld As Integer = 0 To singRecord.Length - 1
                    LoadDsXData(singEnt, singRecord(iFld), PullFields, "", PullTypes)
                Next
                ' Makes sure an Id entry exists even when Id was not among the pulled fields; with
                ' the case-insensitive comparer, ID or id also counts as present.
                If Not singEnt.Contains("Id") Then
                    singEnt.Add("Id", curSobject.Id)
                End If
                checkSingleObject(singEnt)
            Next
            ' FillDone is set after every record in the batch has been processed, or when the batch fails.
            FillDone = True
            ' Done is raised only for the batch the query reports as final, so earlier workers
            ' just set FillDone for the waiting loop.
            If QResults.done Then
                RaiseEvent Done()
            End If
        Catch ex As Exception
            'catch any errors
            DTGlobalLogFile.WriteException(ex, "FoundMatches")
            ' Setting FillDone on failure lets the query loop move on instead of waiting without
            ' end.
            If Not FillDone Then
                FillDone = True
                If QResults.done Then RaiseEvent Done()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' An element with more than one child node is treated as a nested object, and its children
    ''' after the first are visited with a dotted prefix, so Name under Account is stored as
    ''' Account.Name. A leaf is kept only if its lower-cased path is in pullFields; its type comes
    ''' from pullTypes at the same index, and the first value for a path wins.
    ''' </summary>
    Private Sub LoadDsXData(ByRef SingleEnt As Specialized.ListDictionary, ByRef singleAny As System.Xml.XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "", Optional ByVal pullTypes() As Integer = Nothing)
        Dim pre As String
        If singleAny.ChildNodes.Count > 1 Then
            pre = Prefix & singleAny.LocalName & "."
            For i As Integer = 1 To singleAny.ChildNodes.Count - 1
                LoadDsXData(SingleEnt, singleAny.ChildNodes(i), pullFields, pre, pullTypes)
            Next
        Else
            Dim iField As Integer = Array.IndexOf(pullFields, Prefix.ToLower & singleAny.LocalName.ToLower)
            If iField >= 0 And Not SingleEnt.Contains(Prefix & singleAny.LocalName) Then
                SingleEnt.Add(Prefix & singleAny.LocalName, util.DbVarAsString(singleAny.InnerText, pullTypes(iField), True, "CRMfusion__Error"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each step, builds a dupe key from one token per match-field row. A blank value gives _
    ''' when MatchBlank is set and XXXXXX_ otherwise. A non-blank value gives its mapped form plus
    ''' _, and an empty mapping also becomes XXXXXX_. If two rows give ACME and then a blank with
    ''' MatchBlank set, step 2 looks up 2@ACME__. The record's Id is added only if that key was
    ''' seeded.
    ''' </summary>
    Private Sub checkSingleObject(ByRef singleEnt As Specialized.ListDictionary)
        Dim curBlank As Boolean
        Dim curPos As String
        Dim newDupeKey As String = String.Empty
        Dim curVal As String
        'go through each step
        For Each singStep As DTdataStore.FidsMatchingStep In Matches
            Try
                newDupeKey = ""
                For Each matchDS As DataRow In singStep.MatchDataSet.Tables(singStep.objectType).Rows
                    curPos = CStr(matchDS("MatchField"))
                    curBlank = CBool(matchDS("MatchBlank"))
                    curVal = CStr(singleEnt(curPos))
                    ' A field missing from the map yields Nothing and is treated as blank.
                    If IsNothing(curVal) Then curVal = ""
                    If curVal.Length = 0 And curBlank = True Then
                        newDupeKey &= "_"
                    ElseIf curVal.Length = 0 Then
                        newDupeKey &= "XXXXXX_"
                    Else
                        Dim tmpVal As String = DTGlobalFentaLio.getMapValueExtended(curVal, CStr(matchDS("MappingType")), CBool(matchDS("Transpose")), CBool(matchDS("Fuzzy")), CBool(matchDS("AlphaClean")), CInt(matchDS("FirstLetters")), "", CStr(matchDS("RegEx"))) & "_"
                        If tmpVal.Equals("_") Then newDupeKey &= "XXXXXX_" Else newDupeKey &= tmpVal
                    End If
                Next

                ParentMatchTsDictionary.UpdateIfKeyExists(CStr(singStep.StepNumber) & "@" & newDupeKey, CStr(singStep.StepNumber), CStr(singleEnt("Id")))
            Catch ex As Exception
                ' The Try wraps each step, so a failing step is logged and the remaining steps
                ' still run for this record.
                DTGlobalLogFile.WriteException(ex, "FoundMatches")
            End Try
        Next

    End Sub

End Class
