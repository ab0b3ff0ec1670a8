' Merge_API collects merge groups and runs them as one batch of merge requests against the CRM web
' API. Each Add records the group in MergeResults and queues a matching MergeRequest on the shared
' _mMergeRequests. MergeRecords then starts the batch with the authentication token. Each
' request's completion event updates the slave results in MergeResults, and the batch's complete
' or cancel event records the batch times, sets IsDone and unhooks itself. Callers set MeType
' before any Add, because Add reads the entity type it stores. They add every group, call
' MergeRecords, and poll IsDone before reading the result properties.
Imports WebApi

Public Class Merge_API
    Public IsDone As Boolean = False
    Public IsCancelled As Boolean = False
    ''' <summary>
    ''' True only while Group1_OnMergeCompleted is writing results; the complete and cancel handlers
    ''' wait on it so IsDone is never raised in the middle of an update.
    ''' </summary>
    Dim _requestEventProcessing As Boolean = False
    Friend WithEvents _mMergeRequests As New WebApi.Helpers.MergeRequests
    ''' <summary>
    ''' Set by MergeRecords to the number of groups added; the denominator shown in CurrentStatus.
    ''' </summary>
    Public TotalMergeCallCount As Integer = 0
    Public MergeResults As MergeDataDictionary
    Private _mMeType As WebApi.Helpers.MergeEntityType
    Private _mCrmObject As String
    Public StartTime As Date
    Public EndTime As Date

    ''' <summary>
    ''' Counts groups whose Success is still True. Success starts True and only a faulted response
    ''' clears it, so groups with no response yet also count here.
    ''' </summary>
    Public ReadOnly Property SuccessfullMasterCount As Integer
        Get
            Dim C As Integer = 0
            For Each ii As SingleMergeData In MergeResults.Items
                If ii.Success Then
                    C += 1
                End If
            Next
            Return C
        End Get
    End Property
    ''' <summary>
    ''' Counts slaves flagged successful across every group. A slave is set True only when its merge
    ''' response reports Success.
    ''' </summary>
    Public ReadOnly Property SuccessfullSlaveCount As Integer
        Get
            Dim C As Integer = 0
            For Each asd As SingleMergeData In MergeResults.Items
                For Each ja In asd.Slaves
                    If ja.Success Then
                        C += 1
                    End If
                Next
            Next

            Return C
        End Get
    End Property

    ''' <summary>
    ''' Returns a new list on each read, holding the master ids of groups not marked failed. The
    ''' same Success rule as SuccessfullMasterCount applies.
    ''' </summary>
    Public ReadOnly Property SuccessFullMasters As List(Of String)
        Get
            Dim L As New List(Of String)
            For Each Main As SingleMergeData In MergeResults.Items
                If Main.Success Then
                    L.Add(Main.MasterId)
                End If
            Next
            Return L
        End Get
    End Property

    Public ReadOnly Property SuccessfullSlaves As List(Of String)
        Get
            Dim L As New List(Of String)
            For Each Main As SingleMergeData In MergeResults.Items
                For Each SubO In Main.Slaves
                    If SubO.Success Then
                        L.Add(SubO.Id)
                    End If
                Next
            Next
            Return L
        End Get
    End Property
    Public ReadOnly Property SuccessfullMasterMergeData As List(Of SingleMergeData)
        Get
            Dim L As New List(Of SingleMergeData)
            For Each Main As SingleMergeData In MergeResults.Items
                If Main.Success Then
                    L.Add(Main)
                End If
            Next
            Return L
        End Get
    End Property

    ''' <summary>
    ''' Copies the values into a new list so callers can change the list itself; the SingleMergeData
    ''' objects are the same instances held in MergeResults.
    ''' </summary>
    Public ReadOnly Property AllMergeData As List(Of SingleMergeData)
        Get
            Dim L As New List(Of SingleMergeData)
            For Each Main As SingleMergeData In MergeResults.Items
                L.Add(Main)
            Next
            Return L
        End Get
    End Property
    ''' <summary>
    ''' Matching ignores case. An unrecognised value leaves the previously set entity type and CRM
    ''' object name as they were.
    ''' </summary>
    Public WriteOnly Property MeType As String
        Set(value As String)
            Select Case value.ToLower
                Case "lead"
                    _mMeType = Helpers.MergeEntityType.Lead
                    _mCrmObject = "lead"
                Case "contact"
                    _mMeType = Helpers.MergeEntityType.Contact
                    _mCrmObject = "contact"
                Case "account"
                    _mMeType = Helpers.MergeEntityType.Account
                    _mCrmObject = "account"
                Case "incident"
                    _mMeType = Helpers.MergeEntityType.Incident
                    _mCrmObject = "incident"
                Case Else

            End Select
        End Set
    End Property
    Public ReadOnly Property TimeLeft As Integer
        Get
            Return _mMergeRequests.EstimatedTimeLeft
        End Get
    End Property
    Public ReadOnly Property LastProcessedIndex As Integer
        Get
            Return _mMergeRequests.LastRequestProcessedIndex
        End Get
    End Property
    ''' <summary>
    ''' For example, with LastProcessedIndex 3 and ten groups this gives "Completed Merge 3 of 10".
    ''' </summary>
    Public ReadOnly Property CurrentStatus As String
        Get
            Return "Completed Merge " & LastProcessedIndex & " of " & TotalMergeCallCount
        End Get
    End Property

    ''' <summary>
    ''' Resolves the group once, through the slave index, from the first response whose slave is
    ''' known, and reuses it for the rest of that event's responses. A faulted response marks both
    ''' the slave and its whole group as failed and stores the fault message. A success response
    ''' marks only the slave, and any other status changes nothing beyond MergeTime.
    ''' </summary>
    Private Sub Group1_OnMergeCompleted(sender As Object, e As Helpers.MergeCompletedEventArgs)
        Dim cUpdate As SingleMergeData = Nothing
        _requestEventProcessing = True
        For Each Resp In e.Responses
            If IsNothing(cUpdate) Then
                cUpdate = MergeResults.itemBySlave(Resp.SubordinateId.ToString)
            End If
            If Not IsNothing(cUpdate) Then
                ' Matches against Guid.ToString, which is lowercase with hyphens, so slave ids
                ' must have been passed to Add in that form for both this and itemBySlave to find
                ' them.
                Dim cSlave = cUpdate.Slaves.Find(Function(p) p.Id.Equals(Resp.SubordinateId.ToString))
                cSlave.MergeTime = Now
                If Resp.OperationStatus = Helpers.OperationStaus.Faulted Then
                    cUpdate.Success = False
                    cSlave.Success = False
                    cSlave.ErrorMsg = Resp.Fault.Message()
                ElseIf Resp.OperationStatus = Helpers.OperationStaus.Success Then
                    cSlave.Success = True
                End If
            End If
        Next
        _requestEventProcessing = False
    End Sub
    ''' <summary>
    ''' Only requests the stop. The outcome arrives through Requests_OnProcessCancel.
    ''' </summary>
    Public Sub Cancel()
        _mMergeRequests.CancelProcess()
    End Sub
    Private Sub Requests_OnProcessCancel(sender As Object, e As Helpers.CancelMergeEventArgs)
        Dim SendingRequest As Helpers.MergeRequests
        SendingRequest = sender
        Me.StartTime = SendingRequest.BatchStartTime
        Me.EndTime = SendingRequest.BatchEndTime
        ' Pumps the message loop until any in-progress result update finishes, so the flags below
        ' are set only after MergeResults is consistent.
        While _requestEventProcessing
            Application.DoEvents()
        End While
        Me.IsCancelled = True
        Me.IsDone = True
        ' Unhooks both batch handlers so that a later MergeRecords, which adds them again, does
        ' not get duplicate notifications.
        RemoveHandler _mMergeRequests.OnProcessComplete, AddressOf Me.Requests_OnProcessComplete
        RemoveHandler _mMergeRequests.OnProcessCancel, AddressOf Me.Requests_OnProcessCancel
    End Sub

    ''' <summary>
    ''' Same sequence as the cancel handler, except that IsCancelled ends False.
    ''' </summary>
    Private Sub Requests_OnProcessComplete(sender As Object, e As Helpers.MergeProcessCompletedEventArgs)

        Dim SendingRequest As Helpers.MergeRequests
        SendingRequest = sender
        Me.StartTime = SendingRequest.BatchStartTime
        Me.EndTime = SendingRequest.BatchEndTime
        While _requestEventProcessing
            Application.DoEvents()
        End While
        Me.IsCancelled = False
        Me.IsDone = True
        RemoveHandler _mMergeRequests.OnProcessComplete, AddressOf Me.Requests_OnProcessComplete
        RemoveHandler _mMergeRequests.OnProcessCancel, AddressOf Me.Requests_OnProcessCancel


    End Sub
    Public Sub New()
        ' These are shared settings on WebApi.Helpers.Constants, so every instance and any other
        ' user of them sees the same organization URL and API version.
        WebApi.Helpers.Constants.OrganizationUrl = StartupGlobals.DTGlobalPrims.CrmApiWrapper.BaseCompanyUrl
        WebApi.Helpers.Constants.WebApiVersion = "v9.0"
        MergeResults = New MergeDataDictionary
        IsDone = False
        _requestEventProcessing = False

    End Sub


    ''' <summary>
    ''' Records the group in MergeResults first, so a duplicate group key or slave id throws before
    ''' any request is queued. Ids are parsed with Guid.Parse afterwards, so a malformed id throws
    ''' after the group has already been recorded.
    ''' </summary>
    Public Sub Add(ByVal groupKey As String, ByVal masterId As String, ByVal masterOwnerId As String, ByVal slaveIds() As String, ByVal fList() As String, ByVal dList() As String, ByVal nList() As String)
        Dim cResultAdd As New Helpers.MergeRequest(_mMeType)
        Dim cSlaveList As New List(Of Guid)
        Dim cProperties As New List(Of String)
        Dim cValues As New List(Of Object)
        Dim cDatatypes As New List(Of Helpers.XrmDataType)
        MergeResults.add(groupKey, masterId, slaveIds, fList, dList, nList)
        For Each Slaves In slaveIds
            cSlaveList.Add(Guid.Parse(Slaves))
        Next ' populate the slaves we want to merge
        ' fList and dList are parallel: dList(C) is the value for fList(C), so dList must be at
        ' least as long. cProperties, cDatatypes and cValues stay aligned index by index.
        If Not IsNothing(fList) Then
            For Each ii In fList
                cProperties.Add(ii.ToLower)
                cDatatypes.Add(EntityHelpers.ConvertFieldToXrmDataType(_mCrmObject, ii))
            Next
            For C = 0 To fList.Length - 1 ' populate the properties and associated values
                ' The owner field alone gets "systemuser" as its extra conversion argument.
                If fList(C).ToLower.Equals("ownerid") Then
                    cValues.Add(EntityHelpers.ConvertFieldToObjectData(_mCrmObject, fList(C), dList(C), "systemuser"))
                Else
                    cValues.Add(EntityHelpers.ConvertFieldToObjectData(_mCrmObject, fList(C), dList(C), ""))
                End If
            Next
        End If
        ' Fields in nList are appended after fList's fields, each with a null value, so the merged
        ' master has them cleared.
        If Not IsNothing(nList) Then
            For Each ii In nList
                cProperties.Add(ii.ToLower)
                cDatatypes.Add(EntityHelpers.ConvertFieldToXrmDataType(_mCrmObject, ii))
                cValues.Add(EntityHelpers.ConvertFieldToNullObjectData(_mCrmObject, ii))
            Next
        End If
        cResultAdd.TargetId = Guid.Parse(masterId)
        cResultAdd.SubordinateIds = cSlaveList
        ' Update components are attached only when at least one field is to be set or cleared.
        If cProperties.Count > 0 Then
            cResultAdd.AddUpdateComponents(cProperties, cValues, cDatatypes)
        End If
        cResultAdd.PerformParentingChecks = False
        ' Every queued request reports back through Group1_OnMergeCompleted, which maps responses
        ' to groups by slave id.
        AddHandler cResultAdd.OnMergeCompleted, AddressOf Group1_OnMergeCompleted
        _mMergeRequests.Requests.Add(cResultAdd)
    End Sub

    Public Sub MergeRecords()
        ' Taken from the count of successful Adds to MergeResults.
        TotalMergeCallCount = MergeResults.TotalCount
        ' Hooked here on each run and unhooked by whichever batch handler fires, so each run gets
        ' exactly one pair.
        AddHandler _mMergeRequests.OnProcessComplete, AddressOf Requests_OnProcessComplete
        AddHandler _mMergeRequests.OnProcessCancel, AddressOf Requests_OnProcessCancel
        _mMergeRequests.ExecuteMerge(StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken)
    End Sub

End Class
