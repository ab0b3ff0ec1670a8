''' <summary>
''' A case-insensitive registry that describes, for each supported object type, which field holds
''' the base64 file content, which gives the file name, which gives the extension, and which fields
''' must be downloaded. Keys are lower-cased on add, remove and lookup, so "Document" and "document"
''' reach the same entry. The constructor registers the Document, Attachment and ContentVersion
''' entries; Item looks one up by object name and ObjectsSupported lists the stored keys.
''' </summary>
Public Class ExportObjectInformationDictionary
    Inherits DictionaryBase

    Public Sub Add(Key As String, eoData As ExportObjectInformation)
        ' Adding a key that differs only in case from an existing one throws, because both
        ' lower-case to the same key.
        Me.Dictionary.Add(Key.ToLower, eoData)
    End Sub

    Public Sub Remove(Key As String)
        Me.Dictionary.Remove(Key.ToLower)
    End Sub

    Public Overloads Default ReadOnly Property Item(ByVal key As String) As ExportObjectInformation
        Get
            ' An unknown key yields Nothing from the underlying hashtable, and a null key throws
            ' on ToLower and is caught, so neither case raises an exception.
            Try
                Return CType(Me.Dictionary(key.ToLower()), ExportObjectInformation)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property ObjectsSupported() As String()
        Get
            ' With no entries the loop never runs and Nothing, not an empty array, is returned;
            ' keys come back lower-cased and in hashtable order.
            Dim rsp() As String = Nothing
            Dim i As Integer = 0
            For Each key As String In Me.Dictionary.Keys
                ReDim Preserve rsp(i)
                rsp(i) = key
                i = i + 1
            Next
            Return rsp
        End Get
    End Property

    Public Sub New()
        Dim exportObjectInformation As New ExportObjectInformation()
        exportObjectInformation.baseObject = "Document"
        exportObjectInformation.base64DataField = "body"
        ' Each role field is also pushed into downloadFields so it is fetched with the record.
        exportObjectInformation.downloadFields.Add("body")
        exportObjectInformation.nameField = "name"
        exportObjectInformation.downloadFields.Add("name")
        exportObjectInformation.extensionField = "type"
        exportObjectInformation.downloadFields.Add("type")
        Add(exportObjectInformation.baseObject, exportObjectInformation)

        ' Attachment sets no extensionField, so it keeps the empty-string default.
        exportObjectInformation = New ExportObjectInformation()
        exportObjectInformation.baseObject = "Attachment"
        exportObjectInformation.base64DataField = "body"
        exportObjectInformation.downloadFields.Add("body")
        exportObjectInformation.nameField = "name"
        exportObjectInformation.downloadFields.Add("name")
        Add(exportObjectInformation.baseObject, exportObjectInformation)

        exportObjectInformation = New ExportObjectInformation()
        exportObjectInformation.baseObject = "ContentVersion"
        exportObjectInformation.base64DataField = "versiondata"
        exportObjectInformation.downloadFields.Add("versiondata")
        ' contenturl is downloaded but is not assigned to any role field.
        exportObjectInformation.downloadFields.Add("contenturl")
        exportObjectInformation.nameField = "title"
        exportObjectInformation.downloadFields.Add("title")
        exportObjectInformation.extensionField = "fileextension"
        exportObjectInformation.downloadFields.Add("fileextension")
        Add(exportObjectInformation.baseObject, exportObjectInformation)

    End Sub 'New
End Class

Public Class ExportObjectInformation
    Public base64DataField As String
    Public baseObject As String
    Public nameField As String
    Public extensionField As String = ""
    Public downloadFields As New ArrayList
End Class
