' Builds a report metadata package from a cached zip, deploys it to Salesforce through the
' Metadata API, and merges the deployed reports back into the cached zip. Callers queue changes
' with AddSingleUpdate and set InputZipFileName, MetaDataUrl and SessionId. They then call
' BuildZipLoadFile before DeployZipFile, because the deploy sends the zip that the build wrote at
' SaveZipFile. BuildZipLoadFile copies each matched report with a rewritten name and description
' and adds a package.xml listing them. DeployZipFile polls until the deploy ends and, on success,
' swaps the retrieved reports into the input zip and merges its package.xml. Errors are reported
' through the Failed, HasError and ErrorString fields instead of being thrown.
Imports DemandTools.SalesforceMetaData_39
Imports Ionic.Zip
Imports System.Text
Imports System.Security.Cryptography
Imports System.Xml
Imports System.IO
Imports Ionic
Imports System.Data.SqlClient
Imports System.Windows.Forms.TabControl
Imports System.Linq
Public Class UpdateMetaData39
    Private _inputZipFileName As String
    Private _objectType As String
    ''' <summary>
    ''' Grows by one slot on each AddSingleUpdate and stays Nothing until the first one, so the
    ''' build methods expect at least one queued update.
    ''' </summary>
    Private _updateObjects() As SingleMetaUpdateObject


    Private _saveZipFile As String = String.Empty
    Private _saveZipTempFile As String = String.Empty
    Dim MetaDataBinding As New SalesforceMetaData_39.MetadataService
    ''' <summary>
    ''' Serves both as the count of queued updates and as the next free index into _updateObjects.
    ''' </summary>
    Public ObjectCount As Integer = 0
    ''' <summary>
    ''' Shared by all instances and created on first use by NsMgr.
    ''' </summary>
    Private Shared _nsMgr As XmlNamespaceManager
    Private _mMetaDataUrl As String
    Private _mSessionId As String
    ''' <summary>
    ''' Holds the last status returned while polling; MergeZipToCacheZip reads the retrieved zip
    ''' from it directly.
    ''' </summary>
    Private _dResult As DeployResult
    Public Failed As Boolean = False
    Public HasError As Boolean = False
    Public ErrorString As String = String.Empty

    Public ReadOnly Property DeployResults() As DeployResult
        Get
            Return _dResult
        End Get
    End Property

    Public WriteOnly Property MetaDataUrl() As String
        Set(ByVal value As String)
            _mMetaDataUrl = value
        End Set
    End Property

    Public WriteOnly Property SessionId() As String
        Set(ByVal value As String)
            _mSessionId = value
        End Set
    End Property

    ''' <summary>
    ''' Binds the prefix "ns" to the metadata namespace, so XPath such as /ns:Report/ns:name matches
    ''' the namespaced elements of a report file.
    ''' </summary>
    Public Shared ReadOnly Property NsMgr() As XmlNamespaceManager
        Get
            If _nsMgr Is Nothing Then
                Dim XDoc As XmlDocument = New XmlDocument
                _nsMgr = New XmlNamespaceManager(XDoc.NameTable)
                _nsMgr.AddNamespace("ns", "http://soap.sforce.com/2006/04/metadata")
            End If

            Return _nsMgr
        End Get
    End Property

    Public Property InputZipFileName() As String
        Get
            Return _inputZipFileName
        End Get
        Set(ByVal value As String)
            _inputZipFileName = value
        End Set
    End Property


    Public Property ObjectType() As String
        Get
            Return _objectType
        End Get
        Set(ByVal value As String)
            _objectType = value
        End Set
    End Property

    ''' <summary>
    ''' The name is generated on first read and then kept, so BuildZipLoadFile writes the same file
    ''' that DeployZipFile later sends.
    ''' </summary>
    Public ReadOnly Property SaveZipFile() As String
        Get
            If _saveZipFile.Length = 0 Then _saveZipFile = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.BaseDirCache(False) & "ReportUpdateZip", "zip", "yyyyMMdd")

            Return _saveZipFile
        End Get
    End Property

    ''' <summary>
    ''' Cached the same way; it holds the zip returned by the deploy's retrieve step during the
    ''' merge.
    ''' </summary>
    Public ReadOnly Property SaveZipTempFile() As String
        Get
            If _saveZipTempFile.Length = 0 Then _saveZipTempFile = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.BaseDirCache(False) & "ReportUpdateDownloadZip", "zip", "yyyyMMdd")

            Return _saveZipTempFile
        End Get
    End Property

    Public Sub DeployZipFile()

        Try
            Dim asyncRes(0) As AsyncResult
            Dim strAsyncRes(0) As String
            Dim contin As Boolean = True

            Dim deployOpt As New DeployOptions

            MetaDataBinding.SessionHeaderValue = New SessionHeader
            MetaDataBinding.SessionHeaderValue.sessionId = _mSessionId
            MetaDataBinding.Url = _mMetaDataUrl

            ' performRetrieve makes the finished deploy return the deployed components as a zip,
            ' which the success branch merges; rollbackOnError makes the deploy all or nothing.
            deployOpt.performRetrieve = True
            deployOpt.rollbackOnError = True

            asyncRes(0) = MetaDataBinding.deploy(util.FileToByteArray(SaveZipFile), deployOpt)
            strAsyncRes(0) = asyncRes(0).id
            ' Polls every 500 ms with details requested and has no timeout, so it ends only when
            ' the server reports done.
            While contin
                System.Threading.Thread.Sleep(500)
                _dResult = MetaDataBinding.checkDeployStatus(strAsyncRes(0), True)
                If _dResult.done Then contin = False
            End While
            ' Failed marks a deploy that finished unsuccessfully, while HasError is set only when
            ' an exception is caught.
            If Not _dResult.success Then
                Failed = True
            Else
                ' The retrieved zip is passed ByRef and then stored back into the result.
                Dim tempZipData() As Byte = _dResult.details.retrieveResult.zipFile
                Call MergeZipToCacheZip(tempZipData, _inputZipFileName)
                _dResult.details.retrieveResult.zipFile = tempZipData

            End If


        Catch ex As Exception
            HasError = True
            ErrorString = "Error deploying zip file: " & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Writes the retrieved zip to a temp file and loads the package.xml of both zips into
    ''' DataSets. It replaces each matching report entry in the cache zip and then merges the
    ''' package member rows.
    ''' </summary>
    Sub MergeZipToCacheZip(ByRef zipData() As Byte, ByVal cacheZip As String)
        Dim downloadedPackage As DataSet = New DataSet
        Dim cachePackage As DataSet = New DataSet
        Dim EntrisToAdd As ZipEntry()

        Dim zUtil As ZipUtil = New ZipUtil
        Dim index As Integer = 0

        'check if we already have
        If System.IO.File.Exists(SaveZipTempFile) Then Kill(SaveZipTempFile)

        Dim fs = New FileStream(SaveZipTempFile, FileMode.Create)
        fs.Write(_dResult.details.retrieveResult.zipFile, 0, _dResult.details.retrieveResult.zipFile.Length)
        fs.Close()


        downloadedPackage.ReadXmlSchema(util.GetMetaPackageSchema())
        ' Despite the names, downloadedPackage is loaded from the cache zip and cachePackage from
        ' the retrieved zip.
        downloadedPackage.ReadXml(zUtil.GetZipFile(cacheZip, "unpackaged\package.xml"))
        downloadedPackage.AcceptChanges()

        cachePackage.ReadXmlSchema(util.GetMetaPackageSchema())
        cachePackage.ReadXml(zUtil.GetZipFile(SaveZipTempFile, "unpackaged\package.xml"))
        cachePackage.AcceptChanges()

        ' Collects every retrieved entry except package.xml; these are the report files to copy.
        Using thisZipFile As ZipFile = ZipFile.Read(SaveZipTempFile)
            For Each e As ZipEntry In thisZipFile
                If Not e.FileName.EndsWith("package.xml") Then
                    ReDim Preserve EntrisToAdd(index)
                    EntrisToAdd(index) = e
                    index += 1
                End If
            Next
        End Using

        Using zip = ZipFile.Read(cacheZip)
            For Each entry As ZipEntry In EntrisToAdd
                ' The match uses only the bare file name, so the retrieved file replaces the cache
                ' entry with that name, whatever its folder.
                Dim reportEntry As ZipEntry = util.getEntryGivenFileName(zip, System.IO.Path.GetFileName(entry.FileName))
                ' GET TABLE NAME
                Dim tableName As String = reportEntry.FileName.Substring("unpackaged/reports/".Length)
                tableName = tableName.Substring(0, tableName.Length - ".report".Length)

                ' GET ROW GIVEN TABLE AND NAME
                downloadedPackage.Tables("members").Select("members_column = '" & tableName.Replace("'", "''") & "'")(0).Delete()

                ' REMOVE THE FROM THE ZIP
                zip.RemoveEntry(reportEntry)

                ' ADD THE ENTRY FROM THE NEW ZIP
                Dim tempStream As MemoryStream = New MemoryStream
                ' The stream is rewound so AddEntry reads the content from its start, and the
                ' entry keeps the cache entry's original path.
                entry.Extract(tempStream)
                tempStream.Position = 0

                ' GET REAL FILENAME
                zip.AddEntry(reportEntry.FileName, tempStream)
            Next
            zip.Save(cacheZip)
            ' Commits the deletions, so the deleted member rows are dropped from the table before
            ' the merge.
            downloadedPackage.AcceptChanges()
        End Using

        ' Appends the retrieved package's member rows, so each replaced report is listed again
        ' alongside the untouched ones.
        downloadedPackage.Tables("members").Merge(cachePackage.Tables("members"))

        ' SAVE PACKAGE DATA
        Dim pStream As MemoryStream = New MemoryStream
        downloadedPackage.WriteXml(pStream)
        pStream.Position = 0

        ' The zip is reopened after the earlier save, and UpdateEntry replaces package.xml with
        ' the merged DataSet XML.
        Using zip = ZipFile.Read(cacheZip)
            zip.UpdateEntry("unpackaged\package.xml", pStream)
            zip.Save(cacheZip)
        End Using
    End Sub

    Public Sub BuildZipLoadFile()
        Try
            'open zip file
            Using inputZip As ZipFile = ZipFile.Read(InputZipFileName), saveToZip As ZipFile = New ZipFile(SaveZipFile)


                For Each obj As SingleMetaUpdateObject In _updateObjects
                    ' GET CORRECT ENTRY FROM INPUT ZIP
                    Dim inEntry As ZipEntry = util.getEntryGivenFileName(inputZip, System.IO.Path.GetFileName(obj.FileName))

                    ' Unmatched updates are flagged so that CreatePackagesXmlFile leaves them out
                    ' of package.xml.
                    If Not IsNothing(inEntry) Then
                        Dim dictParams As New Collections.Specialized.NameValueCollection
                        dictParams.Add("description", obj.NewDescription)
                        dictParams.Add("name", obj.NewName)

                        ' With NewFolderName "Sales/" and file Q1.report, the output entry is
                        ' "unpackaged/reports/Sales/Q1.report".
                        Call updateZipEntry(saveToZip, inEntry, dictParams, "unpackaged/reports/" & obj.NewFolderName)

                    Else
                        obj.MetaError = True
                        obj.MetaErrorString = "File not found in metadata zip file"
                    End If

                Next
                'CREATE AND ADD THE PACKAGE.XML
                CreatePackagesXmlFile(saveToZip)

                ' SAVE CONTENTS
                saveToZip.Save()

            End Using
        Catch ex As Exception
            HasError = True
            ErrorString = "Error building zip file: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Writes package.xml to a uniquely named file in the cache directory and adds it to the zip as
    ''' unpackaged\package.xml. It has one types element named Report, with a member for each update
    ''' not flagged MetaError.
    ''' </summary>
    Private Sub CreatePackagesXmlFile(ByRef saveToZip As ZipFile)
        Dim tempFileName As String = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.BaseDirCache(False) & "package", "xml", "yyyyMMdd")

        Dim xw As XmlTextWriter = New XmlTextWriter(tempFileName, System.Text.Encoding.UTF8)
        xw.WriteStartDocument()
        xw.WriteStartElement("Package", "http://soap.sforce.com/2006/04/metadata")
        xw.WriteStartElement("types")
        For Each obj As SingleMetaUpdateObject In _updateObjects
            If obj.MetaError = False Then
                ' For example, NewFolderName "Sales/" and UniqueFileName "Q1" give the member
                ' "Sales/Q1".
                xw.WriteElementString("members", obj.NewFolderName & obj.UniqueFileName)
            End If

        Next
        xw.WriteElementString("name", "Report")
        xw.WriteEndElement()
        ' Written after types is closed, so version is a direct child of Package.
        xw.WriteElementString("version", StartupGlobals.DTGlobalPrims.MetaDataApiVersion)
        xw.WriteEndElement()
        xw.WriteEndDocument()
        xw.Close()

        saveToZip.AddFile(tempFileName).FileName = "unpackaged\package.xml"

    End Sub

    ''' <summary>
    ''' Loads the report XML from the entry, sets each key's element under the root, and writes the
    ''' result into outZip under zipFolder plus the entry's bare file name.
    ''' </summary>
    Private Overloads Sub updateZipEntry(ByRef outZip As ZipFile, ByRef zEntry As ZipEntry, ByVal updates As Collections.Specialized.NameValueCollection, ByVal zipFolder As String)
        Dim ms As Stream = New MemoryStream
        zEntry.Extract(ms)
        ms.Position = 0

        Dim xtr As New XmlTextReader(ms)
        ' With no resolver set, external DTDs or entities referenced by the report XML are not
        ' fetched.
        xtr.XmlResolver = Nothing
        Dim xd As New XmlDocument
        xd.Load(xtr)
        xtr.Close()

        Dim node As XmlNode
        For Each k As String In updates.Keys
            node = xd.SelectSingleNode("/ns:Report/ns:" & k, NsMgr)
            ' A missing element is appended as the root's last child in the root's namespace; only
            ' the first value stored for each key is used.
            If IsNothing(node) Then
                xd.DocumentElement.AppendChild(xd.CreateElement(k, xd.DocumentElement.NamespaceURI))
                xd.DocumentElement.LastChild.AppendChild(xd.CreateTextNode(updates.GetValues(k)(0)))
            Else
                node.InnerText = updates.GetValues(k)(0)
            End If

        Next

        ms = New MemoryStream
        xd.Save(ms)
        ms.Position = 0
        outZip.AddEntry(zipFolder & System.IO.Path.GetFileName(zEntry.FileName), ms)
    End Sub

    ''' <summary>
    ''' Appends the object as is, without normalizing its folder name.
    ''' </summary>
    Public Overloads Sub AddSingleUpdate(ByVal upObj As SingleMetaUpdateObject)
        ReDim Preserve _updateObjects(ObjectCount)
        _updateObjects(ObjectCount) = upObj
        ObjectCount += 1
    End Sub

    Public Overloads Sub AddSingleUpdate(ByVal fileName As String, ByVal folderName As String, ByVal objectName As String, ByVal objectDescription As String)

        Dim upObj As New SingleMetaUpdateObject
        With upObj
            .FileName = fileName
            ' Slashes are trimmed from both ends and one is appended, so "/Sales" and "Sales/"
            ' both become "Sales/"; spaces are kept.
            .NewFolderName = folderName.Trim("/"c) & "/"
            .NewName = objectName
            .NewDescription = objectDescription
        End With

        ReDim Preserve _updateObjects(ObjectCount)
        _updateObjects(ObjectCount) = upObj
        ObjectCount += 1

    End Sub

End Class

''' <summary>
''' Describes one report to change: its path in the source zip and the new folder, name and
''' description to apply.
''' </summary>
Public Class SingleMetaUpdateObject
    Private _newFolderName As String = String.Empty
    Private _newName As String = String.Empty
    Private _newDescription As String = String.Empty
    Private _fileName As String

    ''' <summary>
    ''' Set by BuildZipLoadFile when the file is not found in the input zip.
    ''' </summary>
    Public MetaError As Boolean = False
    Public MetaErrorString As String = String.Empty


    ''' <summary>
    ''' An empty value falls back to OriginalFolderName, with forward slashes and a trailing separator.
    ''' </summary>
    Public Property NewFolderName() As String
        Get
            If _newFolderName.Length = 0 Then
                ' For FileName "Sales/Q1.report", GetDirectoryName gives "Sales" with the platform
                ' separator, and the result here is "Sales/".
                Return OriginalFolderName.Replace("\"c, "/"c).Trim("/"c) & "/"
            Else
                Return _newFolderName
            End If

        End Get
        Set(ByVal value As String)
            _newFolderName = value
        End Set
    End Property

    Public ReadOnly Property OriginalFolderName() As String
        Get
            Return System.IO.Path.GetDirectoryName(_fileName)
        End Get
    End Property

    Public Property NewName() As String
        Get
            Return _newName
        End Get
        Set(ByVal value As String)
            _newName = value
        End Set
    End Property

    Public Property NewDescription() As String
        Get
            Return _newDescription
        End Get
        Set(ByVal value As String)
            _newDescription = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
        End Set
    End Property

    ''' <summary>
    ''' For "Sales/Q1.report", this is "Q1", used as the member name in package.xml.
    ''' </summary>
    Public ReadOnly Property UniqueFileName() As String
        Get
            Return System.IO.Path.GetFileNameWithoutExtension(_fileName)
        End Get

    End Property

End Class
