''' <summary>
''' The WHERE clause is added only when SOQLWhere is non-empty, and its text is used as written.
''' </summary>
Public Class REST_QuickSOQL_SingleList
#Region "Governing Properties"
    Public SOQLWhere As String = ""
    Public Field As String = ""
    Public SFDCObject As String = ""
#End Region
    Private Function getURL() As String
        Dim result As New System.Text.StringBuilder()
        Dim SOQLQuery As String
        'Build Query String
        SOQLQuery = "SELECT " & Me.Field & " FROM " & Me.SFDCObject
        If Not SOQLWhere.Length.Equals(0) Then
            SOQLQuery = SOQLQuery & " WHERE " & Me.SOQLWhere
        End If
        'Build Query String
        'Build URL
        result.Append("https://")
        result.Append(StartupGlobals.DTGlobalPrims.MetaInstance)
        result.Append(".salesforce.com/services/data/v")
        result.Append("39.0")
        result.Append("/query/?q=")
        ' The whole query is URL-encoded so spaces and quotes survive in the q parameter.
        result.Append(System.Web.HttpUtility.UrlEncode(SOQLQuery))
        'Build Query String
        Return (result.ToString)
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty array, when the response holds no records element.
    ''' </summary>
    Function GetXMLData() As String()
        'Begin XML Method for SOQL
        Dim eArray As String() = Nothing
        Dim eCounter As Integer = 0
        Dim ObjectClient As New System.Net.WebClient()
        Dim objectResult As New DataSet()
        'Begin XML Method for SOQL
        ObjectClient.Headers.Add("Authorization", "Bearer " + StartupGlobals.DTGlobalPrims.MetaDataSessionID)
        ' Without this header the REST API answers in JSON, and LoadXml would throw.
        ObjectClient.Headers.Add("accept", "application/xml")
        Dim datadoc As New System.Xml.XmlDocument
        datadoc.LoadXml(ObjectClient.DownloadString(Me.getURL))

        For x = 0 To datadoc.GetElementsByTagName("records").Count - 1
            ReDim Preserve eArray(eCounter)
            ' Only the first child of each record is kept. InnerXml keeps escaping, so A&B comes
            ' back as A&amp;B.
            eArray(eCounter) = datadoc.GetElementsByTagName("records").Item(x).ChildNodes.Item(0).InnerXml
            eCounter = eCounter + 1
        Next
        Return eArray
    End Function
End Class
