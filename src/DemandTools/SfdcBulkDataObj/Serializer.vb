Option Explicit On
Option Strict On

Imports System.IO
Imports System.Xml.Serialization

Namespace SfdcBulkDataObj

''' <summary>
''' XML conversion for the Bulk API documents of SfdcBulkDataObj. The text is UTF-8, as the
''' requests that carry it declare.
''' </summary>
Public NotInheritable Class Serializer

    Private Sub New()
    End Sub

    Public Shared Function ToXml(ByVal obj As Object, ByVal objType As Type) As String
        Dim ser As New XmlSerializer(objType)
        Using ms As New MemoryStream()
            Using writer As New StreamWriter(ms, New System.Text.UTF8Encoding(False))
                ser.Serialize(writer, obj)
            End Using
            Return System.Text.Encoding.UTF8.GetString(ms.ToArray())
        End Using
    End Function

    ''' <summary>
    ''' An empty or missing document, as a failed request returns, throws: the callers catch it to
    ''' mark the request failed and keep the object they had (sfBulkDataJob.CreateJob).
    ''' </summary>
    Public Shared Function FromXml(ByVal xml As String, ByVal objType As Type) As Object
        Dim ser As New XmlSerializer(objType)
        Using reader As New StringReader(xml)
            Return ser.Deserialize(reader)
        End Using
    End Function

End Class

End Namespace
