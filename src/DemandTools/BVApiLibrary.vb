' BriteVerify list-job client for EmailConnect: posts a list of addresses as a job, polls the job and
' reads the status of each address once the job is complete. JSON through Newtonsoft.Json.
Namespace Global.BVApiLibrary

    ''' <summary>
    ''' The list job to post: its name, who sends it and the addresses. The source token goes only
    ''' with requests that carry no API key.
    ''' </summary>
    Public Class BVEmail
        <Newtonsoft.Json.JsonProperty("name")>
        Public Property Name As String
        <Newtonsoft.Json.JsonProperty("company_id")>
        Public Property CompanyId As String
        <Newtonsoft.Json.JsonProperty("customer_id")>
        Public Property CustomerId As String
        <Newtonsoft.Json.JsonProperty("source_id", NullValueHandling:=Newtonsoft.Json.NullValueHandling.Ignore)>
        Public Property soureceId As String
        <Newtonsoft.Json.JsonProperty("emails")>
        Public Property EmailList As String()
    End Class

    ''' <summary>
    ''' The service's answer about a list job, to the post and to each poll. results stays Nothing
    ''' until the job is complete.
    ''' </summary>
    Public Class PostResponseBV
        Public Property id As String
        Public Property status As String
        Public Property percent_complete As Double
        Public Property total_verifieds As Long
        Public Property results As List(Of EmailResultBV)
    End Class

    ''' <summary>
    ''' One address of a complete job and its status (valid, invalid, unknown, accept_all ...).
    ''' email_hash is set by the caller; results sort by it, as the rows they are matched with do.
    ''' </summary>
    Public Class EmailResultBV
        Implements IComparable(Of EmailResultBV)

        Public Property email As String
        Public Property email_status As String
        <Newtonsoft.Json.JsonIgnore>
        Public Property email_hash As String

        Public Function CompareTo(other As EmailResultBV) As Integer Implements IComparable(Of EmailResultBV).CompareTo
            If other Is Nothing Then Return 1
            Return String.Compare(email_hash, other.email_hash, StringComparison.CurrentCulture)
        End Function
    End Class

    Public Class SHA
        ''' <summary>
        ''' The SHA-512 hash of the text's UTF-8 bytes as 128 lower-case hex digits.
        ''' </summary>
        Public Shared Function GenerateSHA512String(ByVal inputString As String) As String
            Using sha512 As Global.System.Security.Cryptography.SHA512 = Global.System.Security.Cryptography.SHA512.Create()
                Dim hash() As Byte = sha512.ComputeHash(Global.System.Text.Encoding.UTF8.GetBytes(If(inputString, "")))
                Return String.Concat(hash.Select(Function(b) b.ToString("x2")))
            End Using
        End Function
    End Class

    Public Class BriteVerify
        Private Shared ReadOnly Client As New Global.System.Net.Http.HttpClient(New Global.System.Net.Http.HttpClientHandler With {
            .AutomaticDecompression = Global.System.Net.DecompressionMethods.GZip Or Global.System.Net.DecompressionMethods.Deflate})

        ''' <summary>
        ''' Posts the addresses as a new list job to listJobsUrl. An API key, when given, goes in the
        ''' Authorization header; without one the job carries the source token.
        ''' </summary>
        Public Shared Async Function PostEmails(ByVal listJobsUrl As String, ByVal apiKey As String, ByVal emails As BVEmail) As Task(Of PostResponseBV)
            Using request As New Global.System.Net.Http.HttpRequestMessage(Global.System.Net.Http.HttpMethod.Post, listJobsUrl)
                request.Content = New Global.System.Net.Http.StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(emails), Global.System.Text.Encoding.UTF8, "application/json")
                Return Await SendAsync(request, apiKey).ConfigureAwait(False)
            End Using
        End Function

        ''' <summary>
        ''' Reads the state of list job id: listJobsUrl/id, with the source token when there is no API
        ''' key, and the customer and company the job was posted for.
        ''' </summary>
        Public Shared Async Function GetEmailStatus(ByVal listJobsUrl As String, ByVal id As String, ByVal sourceToken As String, ByVal apiKey As String,
                                                    ByVal customerId As String, ByVal companyId As String) As Task(Of PostResponseBV)
            Dim url As String = listJobsUrl.TrimEnd("/"c) & "/" & Uri.EscapeDataString(If(id, "")) &
                "?customer_id=" & Uri.EscapeDataString(If(customerId, "")) & "&company_id=" & Uri.EscapeDataString(If(companyId, ""))
            If String.IsNullOrEmpty(apiKey) Then url &= "&source_id=" & Uri.EscapeDataString(If(sourceToken, ""))
            Using request As New Global.System.Net.Http.HttpRequestMessage(Global.System.Net.Http.HttpMethod.Get, url)
                Return Await SendAsync(request, apiKey).ConfigureAwait(False)
            End Using
        End Function

        ''' <summary>
        ''' Sends the request and reads the answer; an error status throws with the service's text, so
        ''' a failed job never leaves the caller polling.
        ''' </summary>
        Private Shared Async Function SendAsync(ByVal request As Global.System.Net.Http.HttpRequestMessage, ByVal apiKey As String) As Task(Of PostResponseBV)
            If Not String.IsNullOrEmpty(apiKey) Then request.Headers.TryAddWithoutValidation("Authorization", "ApiKey: " & apiKey)
            request.Headers.Accept.ParseAdd("application/json")
            Using response As Global.System.Net.Http.HttpResponseMessage = Await Client.SendAsync(request).ConfigureAwait(False)
                Dim body As String = Await response.Content.ReadAsStringAsync().ConfigureAwait(False)
                If Not response.IsSuccessStatusCode Then
                    Throw New Global.System.Net.Http.HttpRequestException("BriteVerify answered " & CInt(response.StatusCode) & " " & response.ReasonPhrase & ": " & body)
                End If
                Dim result As PostResponseBV = Newtonsoft.Json.JsonConvert.DeserializeObject(Of PostResponseBV)(body)
                If result Is Nothing OrElse String.IsNullOrEmpty(result.id) Then
                    Throw New Global.System.Net.Http.HttpRequestException("BriteVerify gave no list job: " & body)
                End If
                Return result
            End Using
        End Function
    End Class

End Namespace
