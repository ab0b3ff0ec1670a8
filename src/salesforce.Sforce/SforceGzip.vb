Option Strict Off
Option Explicit On

Imports System.Net

Namespace Global.salesforce.sfdc90

    ''' <summary>
    ''' The partner client that asks for gzip-compressed replies and unpacks them.
    ''' </summary>
    Public Class SforceGzip
        Inherits Global.salesforce.Sforce.SforceService

        Protected Overrides Function GetWebRequest(ByVal uri As System.Uri) As WebRequest
            Dim request As HttpWebRequest = CType(MyBase.GetWebRequest(uri), HttpWebRequest)
            request.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
            Return request
        End Function
    End Class
End Namespace
