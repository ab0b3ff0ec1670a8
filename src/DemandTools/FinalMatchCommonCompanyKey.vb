''' <summary>
''' Groups leads that share one lowercased account key: the first lead added is the primary, and
''' later leads are additional.
''' </summary>
Public Class FinalMatchCommonCompanyKey
    Public FinalMatchAccountKey As String
    Public PrimaryLeadId As String
    Public AdditionalLeadIds As New ArrayList
End Class
