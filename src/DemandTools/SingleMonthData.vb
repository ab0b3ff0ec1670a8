''' <summary>
''' Holds one calendar month as a year and month number with a running tally; StoreName labels it as
''' the year, a dash and a two-digit month.
''' </summary>
Public Class SingleMonthData

    Public Year As Integer
    Public Month As Integer
    Public Count As Int64

    Public Sub New(inYear As Integer, inMonth As Integer)
        Year = inYear
        Month = inMonth
        Count = 0
    End Sub

    Public ReadOnly Property StoreName
        Get
            Return Year.ToString("####") & "-" & Month.ToString("00")
        End Get
    End Property

    Public Sub IncrementCount()
        Count += 1
    End Sub

End Class
