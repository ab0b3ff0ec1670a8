' Form that exercises REST calls by hand against the instance and session held in global state.
' SessionId and ServerInstance fall back to those globals whenever no value has been set.
' GetXMLData and PostXmlData wrap HttpWebRequest in bounded retry loops, while GetXMLData2 makes
' one HttpClient call with no retries. The button handlers load describe metadata for the object
' names collected at form load, run a single-field query helper, and fetch a URL typed into the
' form.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports salesforce.Sforce
Imports System.Text
Imports System.IO.Compression
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Threading.Tasks
Imports Newtonsoft
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Data

Public Class RestTest
    ''' <summary>
    ''' Upper bounds on request tries, counting the first try, so at most five GETs and five POSTs
    ''' per call.
    ''' </summary>
    Dim _mMaxGetAttempts As Integer = 5
    Dim _mSessionId As String = ""
    Dim _mServerInstance As String = ""
    Dim _mMaxPostAttempts As Integer = 5
    Public RestError As String = ""
    Dim availableSfdcObjs() As String
    Public Property SessionId() As String
        Get
            ' An empty value means unset, so the global session is copied in once and then
            ' returned from the cache.
            If _mSessionId.Length = 0 Then _mSessionId = DTGlobalPrims.MetaDataSessionID
            Return _mSessionId
        End Get
        Set(value As String)
            _mSessionId = value
        End Set
    End Property
    Public Property ServerInstance() As String
        Get
            If _mServerInstance.Length = 0 Then _mServerInstance = DTGlobalPrims.MetaInstance
            Return _mServerInstance
        End Get
        Set(value As String)
            _mServerInstance = value
        End Set
    End Property

    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        txtTextBoxURL.Clear()
        txtTextBoxSendXML.Clear()
        txtTextBoxReceivedData.Clear()
    End Sub

    ''' <summary>
    ''' Retries until a non-empty body arrives or the attempts run out; an empty successful body
    ''' counts as a failure, and String.Empty is returned after the last failure.
    ''' </summary>
    Public Function GetXMLData(urlString As String) As String
        Dim returnData As String = String.Empty
        Dim Response As HttpWebResponse = Nothing
        Dim attempt As Integer = 0

        Dim reader As StreamReader = Nothing
        Dim rstream As Stream = Nothing
        ' Fixed at False, so gzip is never requested and the plain StreamReader needs no
        ' decompression.
        Dim check = False  'disabling zip
        While returnData.Length = 0 And attempt < _mMaxGetAttempts
            Try
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(urlString), HttpWebRequest)
                ' 300000 ms is five minutes per attempt.
                request.Timeout = 300000
                request.Method = "GET"


                request.Headers.Add("Authorization", "Bearer " + SessionId)
                If check = True Then
                    request.Headers.Add("Accept-Encoding", "gzip")
                End If

                Response = DirectCast(request.GetResponse(), HttpWebResponse)

                rstream = Response.GetResponseStream()
                reader = New StreamReader(rstream)
                returnData = reader.ReadToEnd()
            Catch ex As Exception
                ' Closing the error response releases its connection before the next retry.
                If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Get XML Data", "", "Failed getting URL:" + urlString + "Attempt: " & attempt & " Error:" + ex.Message)
                returnData = String.Empty
                ' A half-second pause between attempts; the worst case is five timeouts plus the
                ' pauses.
                Thread.Sleep(500)
            End Try
            ' Streams and the response are closed after every attempt, whether it succeeded or
            ' not.
            If Not IsNothing(reader) Then reader.Close()
            If Not IsNothing(rstream) Then rstream.Close()
            If Not IsNothing(Response) Then Response.Close()
            attempt += 1
        End While

        Return returnData

    End Function
    ''' <summary>
    ''' Sends the body as UTF-8 with the session in the X-SFDC-Session header, not a bearer token.
    ''' It returns Nothing, not an empty string, when every attempt fails, and RestError holds the
    ''' last exception message.
    ''' </summary>
    Public Function PostXmlData(ByRef xmlSend As String, urlString As String, Optional contentType As String = "application/xml; charset=UTF-8") As String
        Dim attempt As Integer = 0
        Dim content As Byte() = Encoding.UTF8.GetBytes(xmlSend)
        Dim resultData As String = String.Empty
        Dim Response As HttpWebResponse = Nothing
        Dim rstream As Stream = Nothing
        Dim reader As StreamReader = Nothing
        While resultData.Length = 0 And attempt < _mMaxPostAttempts
            Try
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(urlString), HttpWebRequest)
                request.Method = "POST"
                request.Headers.Add("X-SFDC-Session", SessionId)
                request.ContentType = contentType

                Using postStream As Stream = request.GetRequestStream()
                    postStream.Write(content, 0, content.Length)
                End Using

                Response = DirectCast(request.GetResponse(), HttpWebResponse)
                rstream = Response.GetResponseStream()

                ' The body is decompressed according to the response's Content-Encoding, so gzip
                ' and deflate replies are read as text.
                If Response.ContentEncoding.ToLower().Contains("gzip") Then
                    rstream = New GZipStream(rstream, CompressionMode.Decompress)
                ElseIf Response.ContentEncoding.ToLower().Contains("deflate") Then
                    rstream = New DeflateStream(rstream, CompressionMode.Decompress)
                End If

                reader = New StreamReader(rstream, Encoding.UTF8)
                resultData = reader.ReadToEnd

            Catch ex As Exception
                If TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Response IsNot Nothing Then DirectCast(ex, WebException).Response.Close()
                RestError = ex.Message
                resultData = String.Empty
                DTGlobalLogFile.QuickWriteLogEntry("Bulk API", "Post XML string Data", "", "Post XML Data fail: " + ex.Message)
                Thread.Sleep(500)
            End Try
            If Not IsNothing(reader) Then reader.Close()
            If Not IsNothing(Response) Then Response.Close()
            If Not IsNothing(rstream) Then rstream.Close()
            attempt += 1
        End While
        If resultData.Length = 0 Then
            Return Nothing
        Else
            Return resultData
        End If
    End Function

''' <summary>
''' Builds the URL prefix for the manual GET and copies every object name from the global describe
''' list, in its order, into availableSfdcObjs.
''' </summary>
Private Sub RestTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtTextBoxURLStart.Text = "https://" & ServerInstance & ".salesforce.com/services/data/v37.0/sobjects/"
        ' Sized to the object count minus one, so the array has exactly one slot per object.
        ReDim availableSfdcObjs(DTGlobalMetaData.SalesforceObjects.sobjects.Length - 1)
        Dim i As Integer = 0
        For Each DesObj As DescribeGlobalSObjectResult In DTGlobalMetaData.SalesforceObjects.sobjects
            availableSfdcObjs(i) = DesObj.name
            i += 1
        Next
    End Sub

    Private Sub btnButton1_Click(sender As Object, e As EventArgs) Handles btnButton1.Click
        ' Each click builds a new dictionary, so no metadata is kept between clicks.
        Dim MetaDic = New REST_MetaDataDictionary()
        Dim objAry() As String = {"account", "contact", "opportunity", "task", "lead", "accounttag", "accountpartner", "Asset", "Assettag", "Approval"}
        MetaDic.SessionID = DTGlobalPrims.MetaDataSessionID
        MetaDic.ServerInstance = DTGlobalPrims.MetaInstance

        Try
            ' Requests every object collected at load; any failed download surfaces as the single
            ' message from WaitAll's exception.
            MetaDic.LoadMetaFromArrayTask(availableSfdcObjs)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub btnButton3_Click(sender As Object, e As EventArgs) Handles btnButton3.Click
        'SELECT Label FROM CampaignMemberStatus WHERE CampaignId = '701300000000ZJ3AAM'
        Dim quickSoql As New REST_QuickSOQL_SingleList
        ' Sets the field, the where clause and the object on the helper before calling GetXMLData.
        quickSoql.Field = "label"
        quickSoql.SOQLWhere = "campaignid = '701300000000ZJ3AAM'"
        quickSoql.SFDCObject = "CampaignMemberStatus"
        quickSoql.GetXMLData()
    End Sub

    Private Async Sub btnButtonGo_Click(sender As Object, e As EventArgs) Handles btnButtonGo.Click
        ' Only runs when the send box is empty. Example: typing "account/describe/" fetches the
        ' prefix plus "account/describe/.xml".
        If txtTextBoxSendXML.Text.Length.Equals(0) Then
            txtTextBoxReceivedData.Text = Await GetXMLData2(txtTextBoxURLStart.Text + txtTextBoxURL.Text + ".xml")
            Dim ds As DataSet = New DataSet()
            Dim sr As StringReader = New StringReader(txtTextBoxReceivedData.Text)
            ' Parsing with InferTypedSchema throws if the response is not well-formed XML.
            ds.ReadXml(sr, XmlReadMode.InferTypedSchema)
        End If
    End Sub
    ''' <summary>
    ''' Uses one HttpClient call with automatic gzip decompression and no retries. GetStringAsync
    ''' throws on a non-success status, so errors reach the awaiting handler.
    ''' </summary>
    Public Async Function GetXMLData2(urlString As String) As Task(Of String)
        'try moving to system.net.Http
        Using handler As New HttpClientHandler With {.AutomaticDecompression = DecompressionMethods.GZip}
            Using client As New HttpClient(handler)
                client.DefaultRequestHeaders.AcceptEncoding.Add(New StringWithQualityHeaderValue("gzip"))
                client.DefaultRequestHeaders.Add("Authorization", "Bearer " + SessionId)
                Return Await client.GetStringAsync(urlString)
            End Using
        End Using
    End Function
End Class
