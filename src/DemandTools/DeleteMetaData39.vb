Imports System.Threading.Thread
''' <summary>
''' Deletes reports through the metadata service in batches of MaxDelete. Call ForceDeleteMeta after
''' the last AddDeleteMata to send the remainder.
''' </summary>
Public Class DeleteMetaData39
    ''' <summary>
    ''' Built in the constructor with the session id and endpoint from StartupGlobals, and every
    ''' batch goes through it.
    ''' </summary>
    Private metaBinding As SalesforceMetaData_39.MetadataService
    ''' <summary>
    ''' deleteMetadata takes at most 10 names per call.
    ''' </summary>
    Private Const MaxDelete As Integer = 10
    ''' <summary>
    ''' Holds the names queued for the next deleteMetadata call. It is Nothing whenever the queue is
    ''' empty, and ForceDeleteMeta checks for that before calling.
    ''' </summary>
    Private _delMetaFullNameArray() As String
    ''' <summary>
    ''' Counts the queued names and is also the next free slot: after three AddDeleteMata calls it
    ''' is 3 and the array holds indexes 0 to 2.
    ''' </summary>
    Private _deleteIndex As Integer = 0
    ''' <summary>
    ''' Holds every DeleteResult, whether or not it succeeded; the properties below filter it.
    ''' </summary>
    Public DeleteErrors As ArrayList

    ''' <summary>
    ''' Gives the fullName of each successful result, in the order the results were recorded across
    ''' all batches.
    ''' </summary>
    Public ReadOnly Property SuccessfulDeletions() As String()
        Get
            ' Stays Nothing when no deletion succeeded.
            Dim returnStrings() As String = Nothing
            Dim indexCount As Integer = 0
            For Each DeleteResult As SalesforceMetaData_39.DeleteResult In DeleteErrors
                If DeleteResult.success Then
                    ' Grows the array by one for each match, so three successes give a length of
                    ' 3.
                    ReDim Preserve returnStrings(indexCount)
                    returnStrings(indexCount) = DeleteResult.fullName
                    indexCount += 1
                End If
            Next
            Return returnStrings
        End Get
    End Property

    ''' <summary>
    ''' Writes one log entry for each failed result, joining its error messages with "; ".
    ''' </summary>
    Public Sub LogErrorsToLogFile()
        Dim errorMessage As String

        For Each DeleteResult As SalesforceMetaData_39.DeleteResult In DeleteErrors
            If DeleteResult.success = False Then
                ' Reset for each result so that messages from one report do not carry into the
                ' next.
                errorMessage = ""
                For Each lError As SalesforceMetaData_39.Error In DeleteResult.errors
                    errorMessage = errorMessage & lError.message & "; "
                Next
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Report Manager", "Deleting Reports", "Reports", DeleteResult.fullName & " failed to delete. Message: " & errorMessage)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts failed results, including the ones ForceDeleteMeta builds itself when the service
    ''' call throws.
    ''' </summary>
    Public ReadOnly Property ErrorCount() As Integer
        Get
            Dim returnValue As Integer = 0
            For Each DeleteResult As SalesforceMetaData_39.DeleteResult In DeleteErrors
                If DeleteResult.success = False Then
                    returnValue += 1
                End If
            Next
            Return returnValue
        End Get
    End Property
    ''' <summary>
    ''' The tenth queued name sends the batch at once, and later names start a new queue. So 23
    ''' names give two automatic calls of 10 and leave 3 for ForceDeleteMeta.
    ''' </summary>
    Public Sub AddDeleteMata(ByVal fullName As String)
        ReDim Preserve _delMetaFullNameArray(_deleteIndex)
        _delMetaFullNameArray(_deleteIndex) = fullName
        _deleteIndex += 1
        If _deleteIndex >= MaxDelete Then
            ForceDeleteMeta()
        End If
    End Sub

    Public Sub ForceDeleteMeta()
        Try
            ' An empty queue means no call is made, which is the case right after a full batch has
            ' been sent.
            If IsNothing(_delMetaFullNameArray) Then
                Exit Sub
            End If
            ' If this call throws, each queued name is recorded as a failed DeleteResult and the
            ' queue is cleared.
            For Each deleteResult As SalesforceMetaData_39.DeleteResult In metaBinding.deleteMetadata("Report", _delMetaFullNameArray)
                DeleteErrors.Add(deleteResult)
            Next
            ' Reset here and in the catch block so that the next AddDeleteMata starts a fresh
            ' array at index 0.
            _deleteIndex = 0
            _delMetaFullNameArray = Nothing
        Catch ex As Exception
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Report Edit", "Delete Reports", "Report", ex.Message)
            If Not IsNothing(_delMetaFullNameArray) Then
                For Each failedName As String In _delMetaFullNameArray
                    ' Each built result carries the exception message as its only error, so
                    ' LogErrorsToLogFile and ErrorCount treat it like a failure returned by the
                    ' service.
                    Dim failedResult As New SalesforceMetaData_39.DeleteResult
                    failedResult.fullName = failedName
                    failedResult.success = False
                    Dim failedError As New SalesforceMetaData_39.Error
                    failedError.message = ex.Message
                    failedResult.errors = New SalesforceMetaData_39.Error() {failedError}
                    DeleteErrors.Add(failedResult)
                Next
            End If
            _deleteIndex = 0
            _delMetaFullNameArray = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The session id and URL are read once here, and the binding keeps them for every later batch.
    ''' </summary>
    Public Sub New()
        DeleteErrors = New ArrayList
        metaBinding = New SalesforceMetaData_39.MetadataService
        metaBinding.SessionHeaderValue = New SalesforceMetaData_39.SessionHeader
        metaBinding.SessionHeaderValue.sessionId = StartupGlobals.DTGlobalPrims.MetaDataSessionID
        metaBinding.Url = StartupGlobals.DTGlobalPrims.MetaDataURL


    End Sub
End Class
