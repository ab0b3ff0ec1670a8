' Caches describe metadata for objects as DataSets keyed by lowercased object name.
' LoadMetaFromArrayTask builds a describe URL for each name and starts one task per name to
' download the XML with a bearer token. It waits for all of them, then parses each result into a
' DataSet. SessionID, ServerInstance and RestVersion are read both to build the URLs and to send
' the requests, so they must be set before loading.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Net

Public Class REST_MetaDataDictionary
    Inherits System.Collections.DictionaryBase
    Private _mStatus As String
    Public SessionID As String = ""
    Public ServerInstance As String = ""
    Public RestVersion As String = "40.0"

    ''' <summary>
    ''' Keys are lowercased, so lookups ignore case; adding a key that already exists throws from
    ''' the underlying Hashtable.
    ''' </summary>
    Public Sub Add(Key As String, Item As DataSet)
        Dictionary.Add(Key.ToLower(), Item)
    End Sub
    Public Sub Upsert(Key As String, Item As DataSet)
        ' The Hashtable indexer returns Nothing for a missing key, so this check decides between
        ' adding and replacing.
        If IsNothing(Dictionary(Key.ToLower())) Then
            Dictionary.Add(Key.ToLower(), Item)
        Else
            Dictionary(Key.ToLower()) = Item
        End If
    End Sub
    Public Sub LoadMetaFromArrayTask(strArray As String())
        Dim taskList As New List(Of Task(Of getWebData))
        ' An empty input gives UBound -1 and so a zero-length array, and both loops are skipped.
        Dim webObjects(UBound(strArray)) As getWebData
        For i = 0 To UBound(strArray)

            webObjects(i) = New getWebData()
            webObjects(i).SessionID = SessionID
            webObjects(i).urlString = buildDescribeURL(strArray(i))
            ' Each task fills its own getWebData, so webObjects(i) keeps the result for
            ' strArray(i) after all tasks finish.
            taskList.Add(Task(Of getWebData).Factory.StartNew(AddressOf webObjects(i).GetXMLData))
        Next
        ' If any download throws, WaitAll raises an AggregateException and nothing from this batch
        ' is added.
        Task.WaitAll(taskList.ToArray)


        For i = 0 To UBound(strArray)
            ' A name repeated in strArray, or one already cached, is skipped here rather than
            ' making Add throw.
            If Not Dictionary.Contains(strArray(i).ToLower) Then
                Dim sr As StringReader = New StringReader(webObjects(i).resultXML)
                Dim ds As DataSet = New DataSet()
                ds.ReadXml(sr, XmlReadMode.InferSchema)
                Add(strArray(i), ds)
            End If

        Next
    End Sub

    Private Function buildDescribeURL(sfdcObject As String, Optional useXML As Boolean = True) As String
        Dim prefixString As String = "https://" & ServerInstance & ".salesforce.com" & "/services/data/v" & RestVersion & "/sobjects/" & sfdcObject & "/describe/"
        If useXML Then
            Return prefixString & ".xml"
        Else
            Return prefixString & ".json"
        End If
    End Function

End Class
Class getWebData
    Public SessionID As String = ""
    Public urlString As String = ""
    Public resultXML As String = ""
    ''' <summary>
    ''' Returns the same instance so the task result carries resultXML back to the caller.
    ''' </summary>
    Public Function GetXMLData() As getWebData
        Dim getWebData As New WebClient
        getWebData.Headers.Add("Authorization", "Bearer " + SessionID)
        resultXML = getWebData.DownloadString(urlString)
        Return Me
    End Function
End Class
