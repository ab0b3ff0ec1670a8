''' <summary>
''' Pairs a batch identifier with the number of records sent in that batch.
''' </summary>
Public Class SentBatchCount

    Public BatchId As String
    Public SentRecords As Integer

    Public Sub New(ByVal inputBatchId As String, ByVal inputSentRecords As Integer)
        BatchId = inputBatchId
        SentRecords = inputSentRecords
    End Sub

End Class
