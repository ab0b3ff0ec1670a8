''' <summary>
''' Holds the paths of the all, failed and successful result files, with their counts and any error.
''' </summary>
Public Class SaveResultsFile

    Public AllFile As String
    Public FailFile As String
    Public SuccessFile As String
    Public FailCount As Integer = 0
    Public SuccessCount As Integer = 0
    Public HasError As Boolean = False
    Public ErrorMsg As String = ""

End Class
