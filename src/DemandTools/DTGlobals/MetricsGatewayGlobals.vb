Imports System.Net
Imports Newtonsoft.Json
Imports DemandTools.StartupGlobals

Namespace DTGlobals
Public Class MetricsGatewayGlobals

    Private m_uriToPost As New Uri("https://api.metrics-gateway.example/metrics/usage-event/DT/1/60")

    Public Sub New()
        DTGlobalDumpFile.WriteSingleLine("Created Metrics Gateway Globals")
    End Sub

    ''' <summary>
    ''' Serializes the dictionary as indented JSON, encodes it as UTF-8 and posts it to the fixed
    ''' usage-event address; a failed post is caught below, so the returned task still completes.
    ''' </summary>
    Public Async Function postDataAsync(dictData As Dictionary(Of String, Object)) As Task

        Try
            ' A new WebClient is created for each call and disposed when the upload ends, so
            ' nothing is kept between posts.
            Using wcMetrics As New WebClient
            wcMetrics.Headers("content-type") = "application/json"
            Dim bytesSerialized = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(dictData, Formatting.Indented))
            Await wcMetrics.UploadDataTaskAsync(m_uriToPost, "post", bytesSerialized)
            End Using
        Catch
            ' If the internet is down or we can't contact the gateway for any reason, just return silently.
        End Try

    End Function

End Class
End Namespace
