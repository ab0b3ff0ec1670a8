Imports System.IO
Imports System.IO.Compression
Imports System.Net

''' <summary>
''' Wraps an HttpWebRequest so that its body is sent gzip-compressed (Content-Encoding: gzip) and
''' a compressed reply is accepted. The caller writes plain bytes to GetRequestStream and closes
''' it before GetResponse.
''' </summary>
Public Class GzipWebRequest
    Inherits WebRequest

    ''' <summary>
    ''' Every property and the response call forward to this inner request. Only the request body
    ''' path is changed.
    ''' </summary>
    Private ReadOnly _request As HttpWebRequest

    Public Sub New(ByVal request As HttpWebRequest)
        _request = request
    End Sub

    Public Overrides Property Method() As String
        Get
            Return _request.Method
        End Get
        Set(ByVal value As String)
            _request.Method = value
        End Set
    End Property

    Public Overrides Property Headers() As WebHeaderCollection
        Get
            Return _request.Headers
        End Get
        Set(ByVal value As WebHeaderCollection)
            _request.Headers = value
        End Set
    End Property

    Public Overrides Property ContentType() As String
        Get
            Return _request.ContentType
        End Get
        Set(ByVal value As String)
            _request.ContentType = value
        End Set
    End Property

    Public Overrides ReadOnly Property RequestUri() As Uri
        Get
            Return _request.RequestUri
        End Get
    End Property

    Public Overrides Function GetRequestStream() As Stream
        ' The headers go on the inner request before its stream is opened, because HttpWebRequest
        ' rejects header changes once the request has started.
        _request.Headers(HttpRequestHeader.ContentEncoding) = "gzip"
        _request.Headers(HttpRequestHeader.AcceptEncoding) = "gzip, deflate"
        ' Bytes written here are compressed into the inner request stream. Closing this GZipStream
        ' writes the gzip trailer and closes the inner stream, so it must happen before
        ' GetResponse.
        Return New GZipStream(_request.GetRequestStream(), CompressionMode.Compress)
    End Function

    Public Overrides Function GetResponse() As WebResponse
        ' The inner response is returned unchanged.
        Return _request.GetResponse()
    End Function

End Class
