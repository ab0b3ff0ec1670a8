' Merges slave records into a master record through the Salesforce merge call, sending at most two
' slaves per request. Before calling MergeObjects, callers set MasterID, Objecttype, SlaveIDs and
' optionally the master field lists Flist, Dlist and Nlist. Each successful call adds its
' updatedRelatedIds to ReassignOwnerIDs. When a ReassignOwnerTable is given, reassignOwnership
' then uses those IDs, grouped by object through IdsByObject, to set OwnerId to MasterOwnerID on
' the matching related records. Call failures and per-result errors are written to the global log
' and counted as errors.
Imports DataTableExport
Imports Janus.Windows.GridEX


Public Class STD_SalesforceMergeObjects
    Private m_SlaveIDs() As String = Nothing
    Private m_MasterID As String
    Private m_MasterOwnerID As String
    Private m_Done As Boolean = False
    Private m_percentageDone As Integer = 0
    Private m_ObjectType As String = ""
    Private m_Status As String = ""
    Private m_ShowEndMsg As Boolean = False
    Private m_ReassignOwnerTable As DataTable
    ''' <summary>
    ''' Grows across all merge calls in a run; Reset clears it to Nothing.
    ''' </summary>
    Private m_ReassignOwnerIDs() As String
    ''' <summary>
    ''' Flist holds the master field names. Dlist holds their values by the same index, so it must
    ''' have at least as many entries, and Nlist holds the fields to clear on the master.
    ''' </summary>
    Private m_Flist() As String = Nothing
    Private m_Dlist() As String = Nothing
    Private m_Nlist() As String = Nothing


    Public Property Flist As String()
        Get
            Return Me.m_Flist
        End Get
        Set(ByVal value As String())
            Me.m_Flist = value
        End Set
    End Property

    Public Property Dlist As String()
        Get
            Return Me.m_Dlist
        End Get
        Set(ByVal value As String())
            Me.m_Dlist = value
        End Set
    End Property

    Public Property Nlist As String()
        Get
            Return Me.m_Nlist
        End Get
        Set(ByVal value As String())
            Me.m_Nlist = value
        End Set
    End Property

    Public ReadOnly Property ReassignOwnerIDs() As String()
        Get
            Return m_ReassignOwnerIDs
        End Get

    End Property

    ''' <summary>
    ''' Returns the accumulated related IDs whose key prefix matches the metadata prefix of
    ''' inObject, compared case-insensitively. If nothing matches, rList is never dimensioned and
    ''' the result is Nothing, which reassignOwnership treats as "skip this object".
    ''' </summary>
    Default Public ReadOnly Property IdsByObject(ByVal inObject As String) As String()
        Get
            Dim rList() As String = Nothing
            Dim rIndex As Integer = 0
            Try
                Dim lookfor As String = StartupGlobals.DTGlobalMetaData.PrefixInfo(inObject).Prefix
                For Each s As String In Me.m_ReassignOwnerIDs
                    If s.ToLower.StartsWith(lookfor.ToLower) Then
                        ' The array is grown one slot per match; for example, three matching IDs
                        ' end with rIndex 3 and an array of length 3.
                        ReDim Preserve rList(rIndex)
                        rList(rIndex) = s
                        rIndex = rIndex + 1
                    End If
                Next
            Catch ex As Exception
                ' Any failure in the prefix lookup or the loop yields Nothing instead of a partial
                ' list.
                Return Nothing
            End Try

            Return rList

        End Get
    End Property

    Public WriteOnly Property ReassignOwnerTable() As DataTable
        Set(ByVal value As DataTable)
            m_ReassignOwnerTable = value
        End Set
    End Property

    Public Property SlaveIDs() As String()
        Get
            Return m_SlaveIDs
        End Get
        Set(ByVal value As String())
            m_SlaveIDs = value
        End Set
    End Property

    Public ReadOnly Property Done() As Boolean
        Get
            Return m_Done
        End Get

    End Property

    Public Property MasterOwnerID() As String
        Get
            Return m_MasterOwnerID
        End Get
        Set(ByVal value As String)
            m_MasterOwnerID = value
        End Set
    End Property

    Public Property MasterID() As String
        Get
            Return m_MasterID
        End Get

        Set(ByVal value As String)
            m_MasterID = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike STD_MergeSubObjects.Reset, this clears every field, including the owner table, the
    ''' collected IDs and the field lists.
    ''' </summary>
    Public Sub Reset()
        m_Done = False
        m_percentageDone = 0
        m_Status = ""
        m_SlaveIDs = Nothing
        m_MasterID = ""
        m_ObjectType = ""
        m_MasterOwnerID = ""
        m_ShowEndMsg = False
        m_ReassignOwnerTable = Nothing
        m_ReassignOwnerIDs = Nothing
        m_Flist = Nothing
        m_Dlist = Nothing
        m_Nlist = Nothing
    End Sub

    Public Property ShowEndMsg() As Boolean
        Get
            Return m_ShowEndMsg
        End Get
        Set(ByVal value As Boolean)
            m_ShowEndMsg = value
        End Set
    End Property

    Public Property PercentageDone() As Integer
        Get
            Return m_percentageDone
        End Get
        Set(ByVal value As Integer)
            ' Clamps to 0..100. MergeObjects writes the field directly and does its own clamping.
            m_percentageDone = Math.Min(value, 100)
            m_percentageDone = Math.Max(m_percentageDone, 0)
        End Set
    End Property

    Public Property Objecttype() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal value As String)
            m_ObjectType = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return m_Status
        End Get
        Set(ByVal value As String)
            m_Status = value
        End Set
    End Property


    Public Sub MergeObjects()
        Dim requests(0) As salesforce.Sforce.MergeRequest
        Dim MergeReq As salesforce.Sforce.MergeRequest
        Dim results() As salesforce.Sforce.MergeResult
        Dim TmpIDs() As String
        Dim i As Integer
        Dim LoadDoc As New Xml.XmlDocument
        Dim MatchingElement() As Xml.XmlElement
        Dim j As Integer
        Dim Factor As Integer

        m_Status = "Salesforce Merge Call"

        If IsNothing(m_SlaveIDs) Then
            ' With no slaves the run is marked done at once, with no merge call and no ownership
            ' update.
            m_Done = True
            Exit Sub
        End If

        ' Each call handles two slaves. For example, 5 slaves give (2/5)*100 = 40 per call; the
        ' three calls reach 40, 80 and 100.
        Factor = (2 / m_SlaveIDs.Length) * 100

        m_percentageDone = 0

        ' i advances by 2, so with 5 slaves the calls cover (0,1), (2,3) and then (4) alone.
        For i = 0 To m_SlaveIDs.Length - 1 Step 2
            MergeReq = New salesforce.Sforce.MergeRequest
            MergeReq.masterRecord = New salesforce.Sforce.sObject
            MergeReq.masterRecord.Id = m_MasterID
            MergeReq.masterRecord.type = m_ObjectType


            'load Master record if needed
            If (Not IsNothing(Me.Flist)) And i = 0 Then
                ' Master field values are attached only to the first request (i = 0); later
                ' requests send just the master Id and type.
                ReDim MatchingElement(UBound(Me.Flist))
                For j = 0 To UBound(Me.Flist)
                    MatchingElement(j) = LoadDoc.CreateElement(Me.Flist(j))
                    ' Each element is named after the field and carries the value from the
                    ' matching Dlist position as its text.
                    MatchingElement(j).InnerText = Me.Dlist(j)
                Next
                MergeReq.masterRecord.Any = MatchingElement
            End If

            'load null values for master record if needed
            If (Not IsNothing(Me.Nlist)) And i = 0 Then
                ' Like the field values, the fields to clear are sent only with the first request.
                MergeReq.masterRecord.fieldsToNull = Me.Nlist
            End If


            'at most two records are merged into the master per call

            If (m_SlaveIDs.Length - i > 1) Then
                ' Two or more slaves remain from i, so this call takes a pair; otherwise the last
                ' odd slave goes alone.
                ReDim TmpIDs(1)
                TmpIDs(0) = m_SlaveIDs(i)
                TmpIDs(1) = m_SlaveIDs(i + 1)
            Else
                ReDim TmpIDs(0)
                TmpIDs(0) = m_SlaveIDs(i)
            End If

            MergeReq.recordToMergeIds = TmpIDs
            ' The single-slot array is reused, and each iteration overwrites its only request.
            requests(0) = MergeReq
            Try
                StartupGlobals.DTGlobalDumpFile.WriteSingleLine("About to merge object")
                StartupGlobals.DTGlobalDumpFile.WriteObjectData("Merge request", requests, 3)
                StartupGlobals.DTGlobalDumpFile.WriteObjectData("Master record:", requests(0).masterRecord, 2)
                StartupGlobals.DTGlobalDumpFile.WriteXMLElementData("Any:", requests(0).masterRecord.Any, 2)


                ' A failure reported in the result does not throw; it is written by
                ' LogMergeErrors. Only exceptions reach the Catch.
                results = StartupGlobals.globalSforce.merge(requests) '<-- here is the call
                StartupGlobals.DTGlobalDumpFile.WriteObjectData("Merge results", results(0), 3)
                LogMergeErrors(results)

                If results(0).success Then
                    ' Only IDs from successful merges are collected, so ownership is reassigned
                    ' only on records tied to merges that went through.
                    m_ReassignOwnerIDs = util.strArrayMerge(m_ReassignOwnerIDs, results(0).updatedRelatedIds)
                End If

            Catch ex As Exception
                StartupGlobals.DTGlobalDumpFile.WriteObjectData("Merge error", ex, 2)

                Dim s As New System.Text.StringBuilder
                s.Append("Merge error  MasterID:" & Me.m_MasterID & " MergeIDs:")
                For Each stmp As String In TmpIDs
                    s.Append(stmp & ",")
                Next
                ' Drops the comma appended after the last merge ID.
                s.Length = s.Length - 1
                s.Append(" SFDC Error: " & ex.Message)

                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Merge", m_ObjectType, s.ToString)
                StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            End Try
            ' Progress advances even when the call failed, so 100 is still reached at the end.
            m_percentageDone = Math.Min(m_percentageDone + Factor, 100)
        Next

        m_Status = "Updating Ownership on Child Objects"

        If Not IsNothing(Me.m_ReassignOwnerTable) Then
            ' Ownership is updated only after all merge calls are done, using the IDs gathered
            ' from every successful call.
            reassignOwnership()
        End If

        m_Done = True

    End Sub

    Private Sub reassignOwnership()
        Dim sf As New sForceDT
        Dim bu As New sForceDT.BatchUpdateObjects
        Dim toUpdate As DataSet
        Dim targetFields() As String
        Dim targetTypes() As Integer
        Dim SOQL As String
        Dim searchIn() As String
        Dim targetUpdateFields() As String = {"OwnerId"}
        Dim targetUpdateValues(0) As String
        ' Every record selected below gets the same single-field update, setting OwnerId to the
        ' master's owner.
        targetUpdateValues(0) = m_MasterOwnerID

        ' Only rows flagged Use are processed, ordered by Object.
        For Each r As DataRow In m_ReassignOwnerTable.Select("Use", "Object")
            searchIn = Me.IdsByObject(CStr(r("Object")))
            'populate search values for PK and ownerID

            If Not IsNothing(searchIn) Then

                ' When a Field is named, it is fetched as a third column so the row's SOQL
                ' criteria can test it.
                If util.DbVarAsString(r("Field")).Length > 0 Then
                    ReDim targetFields(2)
                    targetFields(0) = "id"
                    targetFields(1) = "OwnerId"
                    targetFields(2) = CStr(r("Field"))

                    ReDim targetTypes(2)
                    targetTypes(0) = sForceDT.SoapToDbType.soapID
                    targetTypes(1) = sForceDT.SoapToDbType.soapID
                    targetTypes(2) = CInt(r("SoapType"))

                Else
                    'leave dateTime field out if not requested
                    ReDim targetFields(1)
                    targetFields(0) = "id"
                    targetFields(1) = "OwnerId"

                    ReDim targetTypes(1)
                    targetTypes(0) = sForceDT.SoapToDbType.soapID
                    targetTypes(1) = sForceDT.SoapToDbType.soapID
                End If


                toUpdate = sfUtility.BuildDumpDataSet("tmpOwner", CStr(r("Object")), targetFields, targetTypes)
                ' Loads id, OwnerId and the optional field for just the related IDs of this
                ' object.
                sf.RetreiveIntoDataSetSmallFieldList(toUpdate, util.strArray2CSV(targetFields, ",", "", "", ""), CStr(r("Object")), searchIn, "")

                'now execute update batches
                bu = New sForceDT.BatchUpdateObjects
                bu.tableName = CStr(r("Object"))

                ' This filter runs locally as a DataTable expression; it skips records the master
                ' owner already holds and adds the row's own criteria.
                SOQL = "OwnerId <> '" & m_MasterOwnerID & "'"
                If util.DbVarAsString(r("SOQL")).Length > 0 Then SOQL = SOQL & " AND " & r("SOQL")
                ' Now() in the row's criteria becomes the current UTC time as a DataTable date
                ' literal.
                SOQL = SOQL.Replace("Now()", util.DataTableDateLiteral(Now.ToUniversalTime))

                ' The loaded table is looked up by the object name, and the filter narrows it to
                ' records that need a new owner.
                For Each r2 As DataRow In toUpdate.Tables(r("Object")).select(SOQL)
                    bu.addUpdateObject(CStr(r2("id")), targetUpdateFields, targetUpdateValues, Nothing, "")
                Next
                ' Sends any queued updates that the batch has not yet sent.
                bu.forceUpdate()
            End If
        Next

    End Sub

    Private Sub LogMergeErrors(ByRef MergeRes() As salesforce.Sforce.MergeResult)
        Dim res As salesforce.Sforce.MergeResult
        Dim e As DTGlobals.LogFileEntry


        Try
            For Each res In MergeRes
                ' Successful results are skipped; each failed one produces one log entry and one
                ' error count.
                If Not res.success Then

                    e = New DTGlobals.LogFileEntry
                    e.Action = "Merge Call Failure"
                    e.DemandToolsComponent = "Single Table Dedupe - SalesforceMerge"
                    e.SalesforceObject = m_ObjectType
                    e.ToID = res.id
                    If Not IsNothing(res.mergedRecordIds) Then
                        ' FromID is set only when the result lists merged IDs, joined with commas.
                        e.FromID = String.Join(",", res.mergedRecordIds)
                    End If
                    For Each er As salesforce.Sforce.Error In res.errors

                        ' All errors of one result are concatenated into a single message; each
                        ' field name is followed by a comma and each error by two spaces.
                        e.ErrorMessage = e.ErrorMessage & "Msg:" & er.message & " StatusCode:" & er.statusCode & " Fields: "

                        For Each s As String In er.fields
                            e.ErrorMessage = e.ErrorMessage & s & ","
                        Next

                        e.ErrorMessage = e.ErrorMessage & "  "
                    Next

                    StartupGlobals.DTGlobalLogFile.WriteLog(e)
                    StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                End If

            Next

        Catch ex As Exception
            ' If reading the results throws, a single generic entry with the exception message is
            ' logged and counted.
            e = New DTGlobals.LogFileEntry
            e.Action = "Merge Call Failure"
            e.DemandToolsComponent = "Single Table Dedupe - SalesforceMerge"
            e.SalesforceObject = m_ObjectType
            e.ErrorMessage = ex.Message
            StartupGlobals.DTGlobalLogFile.WriteLog(e)
            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()

        End Try


    End Sub

End Class
