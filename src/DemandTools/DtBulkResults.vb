' Collects per-record bulk results keyed by a running integer, and also keeps a failure count and
' a timestamped error log. A SingleBulkResult is built either empty or from the current row of a
' CSV reader. Add assigns the key and updates the count and log in the same step.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DataStreams.Csv

Public Class DtBulkResults
    Inherits DictionaryBase

    ''' <summary>
    ''' Next key that Add will use, so keys run 0, 1, 2 in insertion order.
    ''' </summary>
    Public InsertPosition As Integer = 0
    Private _errorStringBuilder As New System.Text.StringBuilder
    Private _errorCount As Integer = 0

    Public Sub Add(ByVal sD As SingleBulkResult)
        MyBase.Dictionary.Add(InsertPosition, sD)
        InsertPosition += 1
        If sD.Success = False Then
            _errorCount += 1
            ' Each failure adds one line: a local timestamp with UTC offset, " Error: ", the error
            ' text if there is any, then CRLF.
            _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
            If sD.Errors.Length > 0 Then
                _errorStringBuilder.Append(sD.Errors)
            End If
            _errorStringBuilder.Append(vbCrLf)
        End If
    End Sub

    Public ReadOnly Property ErrorCount As Integer
        Get
            Return _errorCount
        End Get
    End Property

    Public ReadOnly Property ErrorText As String
        Get
            Return _errorStringBuilder.ToString
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal key As Integer) As SingleBulkResult
        Get
            Return CType(MyBase.Dictionary.Item(key), SingleBulkResult)
        End Get
    End Property

    Public ReadOnly Property Items As ICollection
        Get
            Return MyBase.Dictionary.Values
        End Get
    End Property

End Class

Public Class SingleBulkResult

    Public Id As String
    Public Success As Boolean = False
    Public Created As Boolean = False
    Public Errors As String = String.Empty

    ''' <summary>
    ''' Reads columns by position: 0 id, 1 success, 2 created, 3 errors; CBool throws if a flag cell
    ''' cannot be converted.
    ''' </summary>
    Public Sub New(ByRef reader As CsvReader)
        Me.Id = reader.Item(0)
        Me.Success = CBool(reader.Item(1))
        Me.Created = CBool(reader.Item(2))
        Me.Errors = reader.Item(3)
    End Sub

    Public Sub New()

    End Sub

End Class
