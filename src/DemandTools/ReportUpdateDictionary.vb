' Applies queued report moves and name or description edits through the Salesforce metadata SOAP
' binding, which takes its session id and URL from global settings. Callers queue
' SingleReportToUpdate records with AddUpdateMeta into a ReportUpdateDictionary keyed by current
' full name, then call ForceInsertMeta. ForceInsertMeta first renames each report whose full name
' lies outside its target folder and re-keys each success. It then reads, edits and updates the
' pending name or description changes in batches of MaxUpdate, and finally logs every record
' flagged with an error. Per-report failures are stored on the record, while an exception stops
' the run and is logged by message only.
Imports System.Threading.Thread
Public Class UpdateMetaData39UsingUpdateCall
    Private metaBinding As SalesforceMetaData_39.MetadataService
    ''' <summary>
    ''' Upper bound on full names sent in each readMetadata and updateMetadata round.
    ''' </summary>
    Private Const MaxUpdate As Integer = 10
    Public SingleReportsCol As New ReportUpdateDictionary

    Public Function getMetaFullNameArray(ByVal sReps() As SingleReportToUpdate) As String()
        ' The result is index-aligned with sReps.
        Dim outStrings(UBound(sReps)) As String
        For i As Integer = 0 To UBound(outStrings)
            outStrings(i) = sReps(i).NewFullName
        Next
        Return outStrings

    End Function
    'Id, FullName, NewFolderName, NewDescription, newName, ChangeToNameOrDescription
    Public Sub AddUpdateMeta(ByVal Id As String, ByVal fullName As String, ByVal newFolderName As String, ByVal newName As String, ByVal newDescription As String, ByVal newNameDesc As Boolean)
        Dim singleReportToUp As SingleReportToUpdate

        ' The constructor takes the description before the name, which is the reverse of this
        ' Sub's parameter order, so the two arguments are passed in swapped positions.
        singleReportToUp = New SingleReportToUpdate(Id, fullName, newFolderName, newDescription, newName, newNameDesc)

        ' Records are keyed by FullName, so queuing a second record with the same full name
        ' throws.
        Me.SingleReportsCol.Add(singleReportToUp)

    End Sub

    Public Sub ForceInsertMeta()
        Try
            If Me.SingleReportsCol.Count = 0 Then
                Exit Sub
            End If
            Dim sr As SalesforceMetaData_39.SaveResult

            Dim reportMeta() As SalesforceMetaData_39.Metadata
            Dim report1 As SalesforceMetaData_39.Report


            Dim singleRep As SingleReportToUpdate

            If Me.SingleReportsCol.AreThereReportsToRename Then
                ' ReportsToRename returns a snapshot array, so Rename can re-key the dictionary
                ' during this loop.
                For Each singleRep In Me.SingleReportsCol.ReportsToRename

                    sr = metaBinding.renameMetadata("Report", singleRep.FullName, singleRep.NewFullName)
                    If sr.success = False Then
                        ' HasError also keeps this report out of the name and description batches
                        ' below.
                        singleRep.HasError = True
                        singleRep.ErrorString = getErrFromArray(sr.errors)
                    Else
                        Me.SingleReportsCol.Rename(singleRep)
                    End If
                Next
            End If

            ' The loop ends only because each fetched report is marked ChangeNameDescCompleted;
            ' for example, 23 pending changes give batches of 10, 10 and 3, then Nothing.
            Dim fullNamesToUpdate() As String = Me.SingleReportsCol.NextBatchReportsToChangeNameOrDesc(MaxUpdate)
            Do While Not IsNothing(fullNamesToUpdate)
                reportMeta = metaBinding.readMetadata("Report", fullNamesToUpdate)
                For j As Integer = 0 To UBound(reportMeta)
                    report1 = CType(reportMeta(j), SalesforceMetaData_39.Report)
                    ' The returned fullName matches the dictionary key because successful renames
                    ' were re-keyed above.
                    singleRep = Me.SingleReportsCol.Item(report1.fullName)
                    report1.description = singleRep.NewDescription
                    report1.name = singleRep.newName
                    ' Marked complete before the update so the report is never fetched again; a
                    ' failed update is recorded through HasError instead.
                    singleRep.ChangeNameDescCompleted = True
                Next

                For Each sr In metaBinding.updateMetadata(reportMeta)
                    If sr.success = False Then
                        singleRep = Me.SingleReportsCol.Item(sr.fullName)
                        singleRep.HasError = True
                        singleRep.ErrorString = getErrFromArray(sr.errors)
                    End If
                Next

                fullNamesToUpdate = Me.SingleReportsCol.NextBatchReportsToChangeNameOrDesc(MaxUpdate)
            Loop

            Me.SingleReportsCol.ReportErrors()

        Catch ex As Exception
            ' Any exception is swallowed after logging, and ReportErrors is skipped if the
            ' exception is thrown before it runs.
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Report Edit", "Update Reports", "Report", ex.Message)
        End Try
    End Sub

    Private Function getErrFromArray(ByVal eArray() As SalesforceMetaData_39.Error) As String
        getErrFromArray = ""

        For Each err As SalesforceMetaData_39.Error In eArray
            ' For example, messages "A" and "B" give "A;B;", and an empty array gives "".
            getErrFromArray = getErrFromArray & err.message & ";"
        Next

    End Function


    Public Sub New()

        metaBinding = New SalesforceMetaData_39.MetadataService
        metaBinding.SessionHeaderValue = New SalesforceMetaData_39.SessionHeader
        metaBinding.SessionHeaderValue.sessionId = StartupGlobals.DTGlobalPrims.MetaDataSessionID
        metaBinding.Url = StartupGlobals.DTGlobalPrims.MetaDataURL
    End Sub
End Class
''' <summary>
''' Holds records keyed by their current FullName; Rename is the only member that changes a record's
''' key.
''' </summary>
Public Class ReportUpdateDictionary
    Inherits System.Collections.DictionaryBase

    Public Default ReadOnly Property Item(ByVal Key As String) As SingleReportToUpdate
        Get
            Item = CType(Dictionary(Key), SingleReportToUpdate)
        End Get
    End Property
    Public Sub Add(ByVal sr As SingleReportToUpdate)
        Dictionary.Add(sr.FullName, sr)
    End Sub

    Public ReadOnly Property Values() As System.Collections.ICollection
        Get
            Values = Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' The old key is removed before the new one is added, so if the new name is already a key, Add
    ''' throws after the old entry is gone.
    ''' </summary>
    Public Sub Rename(ByVal sr As SingleReportToUpdate)
        Dictionary.Remove(sr.FullName)
        sr.FullName = sr.NewFullName
        Dictionary.Add(sr.FullName, sr)
    End Sub
    Public Sub ReportErrors()

        ' Each failed report adds one to the global error count and writes one log line with its
        ' Id and error text.
        For Each sR As SingleReportToUpdate In Dictionary.Values
            If sR.HasError = True Then
                StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Report Edit", "Error Updating Report", "Report", "Report Id:" & sR.Id & " Error:" & sR.ErrorString)
            End If
        Next
    End Sub

    Public ReadOnly Property AreThereReportsToRename() As Boolean
        Get
            Dim sr As SingleReportToUpdate
            For Each sr In Dictionary.Values
                If sr.RenameObject Then
                    Return True

                End If


            Next
            Return False
        End Get

    End Property
    ''' <summary>
    ''' Returns Nothing when no report needs moving, so ForceInsertMeta checks
    ''' AreThereReportsToRename first.
    ''' </summary>
    Public ReadOnly Property ReportsToRename() As SingleReportToUpdate()
        Get
            Dim indexCount As Integer
            Dim returnReports() As SingleReportToUpdate = Nothing
            For Each sr As SingleReportToUpdate In Dictionary.Values
                If sr.RenameObject Then
                    ReDim Preserve returnReports(indexCount)
                    returnReports(indexCount) = sr
                    indexCount += 1
                End If
            Next
            Return returnReports

        End Get

    End Property
    ''' <summary>
    ''' Returns up to batchCount full names of changes that are requested, not yet completed and
    ''' free of errors, in dictionary order, or Nothing when none remain.
    ''' </summary>
    Public ReadOnly Property NextBatchReportsToChangeNameOrDesc(ByVal batchCount As Integer) As String()
        Get

            Dim returnReports() As String = Nothing
            Dim indexCount As Integer = 0
            For Each sr As SingleReportToUpdate In Me.Dictionary.Values
                If sr.ChangeToNameOrDescription And Not sr.ChangeNameDescCompleted And Not sr.HasError Then
                    ReDim Preserve returnReports(indexCount)
                    returnReports(indexCount) = sr.FullName
                    indexCount += 1
                    If indexCount >= batchCount Then
                        Return returnReports
                    End If
                End If
            Next
            Return returnReports
        End Get

    End Property
    ''' <summary>
    ''' Unlike NextBatchReportsToChangeNameOrDesc, this ignores the completion and error flags; it
    ''' returns Nothing when no report asks for the change.
    ''' </summary>
    Public ReadOnly Property ReportsToChangeNameOrDescription() As String()
        Get
            Dim returnReports() As String = Nothing
            Dim indexCount As Integer = 0
            For Each sr As SingleReportToUpdate In Dictionary.Values
                If sr.ChangeToNameOrDescription Then
                    ReDim Preserve returnReports(indexCount)
                    returnReports(indexCount) = sr.FullName
                    indexCount += 1
                End If
            Next
            Return returnReports

        End Get

    End Property

End Class
''' <summary>
''' One queued report change; FullName holds a folder, a slash and a name, and the flags track
''' progress through ForceInsertMeta.
''' </summary>
Public Class SingleReportToUpdate
    Public Id As String
    Public FullName As String
    Public NewFolderName As String
    Public NewDescription As String
    Public newName As String
    Public ChangeToNameOrDescription As Boolean = False
    Public ChangeNameDescCompleted As Boolean = False
    Public HasError As Boolean = False
    Public ErrorString As String = ""

    Public Sub New(ByVal inId As String, ByVal inFullName As String, ByVal inNewFolderName As String, ByVal inNewDescription As String, ByVal inNewName As String, ByVal inChangeToNameOrDescription As Boolean)
        Id = inId
        FullName = inFullName
        NewFolderName = inNewFolderName
        NewDescription = inNewDescription
        newName = inNewName
        ChangeToNameOrDescription = inChangeToNameOrDescription
    End Sub

    ''' <summary>
    ''' True when FullName does not already begin with the target folder and its slash, meaning the
    ''' report must move (a folder "Sales" does not hold "Sales_Reports/Q1").
    ''' </summary>
    Public ReadOnly Property RenameObject() As Boolean
        Get
            If Not Me.FullName.StartsWith(NewFolderName & "/") Then
                Return True

            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' For example, FullName "Old/Q1" with NewFolderName "Sales" gives "Sales/Q1"; FullName needs a
    ''' "/", since IndexOf would return -1 and Substring(-1) throws.
    ''' </summary>
    Public ReadOnly Property NewFullName() As String
        Get
            If Me.FullName.StartsWith(NewFolderName & "/") Then
                Return Me.FullName
            Else
                Return NewFolderName & Me.FullName.Substring(Me.FullName.IndexOf("/"))
            End If
        End Get
    End Property

End Class
