' Lists Salesforce metadata of one type folder by folder, then can retrieve the listed items as
' ZIP archives and fold them into a cache ZIP. The session id, endpoint URL, root folder type,
' list type and save/cache file paths are read from fields set through properties, so they are set
' before AccessMetaData runs. AccessMetaData runs either directly or on the thread started by
' AccessMetaDataAsync, and callers poll Status and IsDone, then read IsError and ErrorMessage. The
' listing phase fills _finalMetaFileProperties. The retrieve phase hands that array to
' MetaDataFilePropertiesStorage39 to choose what to download, writes one ZIP per batch, joins the
' batches and copies or merges the result into the cache file.
Imports Ionic.Zip

Public Class MetaDataAPI

End Class

Public Class GetMetaZipData39

    Private _sThread As System.Threading.Thread
    Private _mMetaListType As String = String.Empty
    Private _mMetaRootFolder As String = String.Empty
    Private _mIsDone As Boolean = False
    Private _mStatus As String = "Not Started"
    Private _mSaveZipFile As String = String.Empty
    Private _mZipFileCount As Integer = 0
    ''' <summary>
    ''' SOAP binding; AccessMetaData sets its session header and URL before each use.
    ''' </summary>
    Private MetaDataBinding As New SalesforceMetaData_39.MetadataService
    Private _finalMetaFileProperties As SalesforceMetaData_39.FileProperties() = Nothing
    Private _cacheZipFile As String = String.Empty
    ''' <summary>
    ''' Keys are metadata ids; used by FinalMetaFilePropertiesFiltered and passed to
    ''' MetaObjectFullNamesToDownload.
    ''' </summary>
    Private _mLimitByIds As Hashtable = Nothing

    ''' <summary>
    ''' Members per retrieve request, e.g. 12000 names give batches of 5000, 5000 and 2000, written
    ''' to three ZIP files.
    ''' </summary>
    Private Const MaxToLoad As Integer = 5000

    Public IsError As Boolean = False
    Public ErrorMessage As String = String.Empty

    Public MetaFileProperties As SalesforceMetaData_39.FileProperties() = Nothing

    Public DoNotDownloadZipData As Boolean = False
    Public WriteOnly Property LimitByIds As Hashtable
        Set(ByVal value As Hashtable)
            _mLimitByIds = value
        End Set
    End Property

    Public Property CacheZipFile As String
        Get
            Return _cacheZipFile
        End Get
        Set(value As String)
            _cacheZipFile = value
        End Set
    End Property
    Public ReadOnly Property FinalMetaFileProperties() As SalesforceMetaData_39.FileProperties()
        Get
            Return _finalMetaFileProperties
        End Get
    End Property

    ''' <summary>
    ''' Keeps items whose id is a key of LimitByIds, growing the array by one per match; returns
    ''' Nothing, not an empty array, when nothing matches.
    ''' </summary>
    Public ReadOnly Property FinalMetaFilePropertiesFiltered() As SalesforceMetaData_39.FileProperties()
        Get
            If IsNothing(_mLimitByIds) Then
                Return _finalMetaFileProperties
            Else
                Dim lCt As Integer = 0
                Dim filteredList() As SalesforceMetaData_39.FileProperties = Nothing
                For Each X In If(_finalMetaFileProperties, New SalesforceMetaData_39.FileProperties() {})
                    If _mLimitByIds.ContainsKey(X.id) Then
                        ReDim Preserve filteredList(lCt)
                        filteredList(lCt) = X
                        lCt = lCt + 1
                    End If
                Next
                Return filteredList
            End If
        End Get
    End Property

    Public WriteOnly Property MetaDataUrl() As String
        Set(ByVal Value As String)
            _mMetaDataUrl = Value
        End Set
    End Property
    Public WriteOnly Property SessionId() As String
        Set(ByVal Value As String)
            _mSessionId = Value
        End Set
    End Property
    Public ReadOnly Property ZipFileCount() As Integer
        Get
            Return _mZipFileCount
        End Get
    End Property
    Public WriteOnly Property MetaListType() As String
        Set(ByVal Value As String)
            _mMetaListType = Value
        End Set
    End Property
    Public WriteOnly Property MetaRootFolder() As String
        Set(ByVal Value As String)
            _mMetaRootFolder = Value
        End Set
    End Property
    Public Property IsDone() As Boolean
        Get
            Return _mIsDone
        End Get
        Set(ByVal Value As Boolean)
            _mIsDone = Value
        End Set
    End Property
    Public ReadOnly Property Status() As String
        Get
            Return _mStatus
        End Get
    End Property
    Private _mMetaDataUrl As String
    Private _mSessionId As String
    ''' <summary>
    ''' The first batch is saved under SaveZipFile itself, later ones as SaveZipFile_1,
    ''' SaveZipFile_2 and so on, since the count is raised only after each save.
    ''' </summary>
    Private ReadOnly Property SaveZipFileCurrentName() As String
        Get
            If _mZipFileCount <= 0 Then
                Return _mSaveZipFile
            Else
                Return _mSaveZipFile & "_" & _mZipFileCount.ToString
            End If
        End Get
    End Property
    Public Property SaveZipFile() As String
        Set(ByVal Value As String)
            _mSaveZipFile = Value
        End Set
        Get
            Return _mSaveZipFile
        End Get
    End Property
    ''' <summary>
    ''' Names of every batch after the first, e.g. a count of 3 gives {SaveZipFile_1,
    ''' SaveZipFile_2}; Nothing for zero or one file.
    ''' </summary>
    Public ReadOnly Property SlaveZipFileNames() As String()
        Get
            If _mZipFileCount <= 1 Then
                Return Nothing
            Else
                Dim zipSet(_mZipFileCount - 2) As String
                For iCnt As Integer = 2 To _mZipFileCount
                    zipSet(iCnt - 2) = _mSaveZipFile & "_" & (iCnt - 1).ToString
                Next
                Return zipSet
            End If
        End Get
    End Property
    ''' <summary>
    ''' Starts AccessMetaData on a new thread and returns at once; completion is seen only through
    ''' IsDone.
    ''' </summary>
    Public Sub AccessMetaDataAsync()

        _sThread = New System.Threading.Thread(AddressOf AccessMetaData)
        _sThread.Name = "RetrieveIntoDataSet"
        _sThread.Start()

    End Sub
    ''' <summary>
    ''' For each full name, looks up its stored FileProperties and stamps the matching "unpackaged/"
    ''' entry with its created and last-modified dates. Names with no entry in this ZIP are skipped,
    ''' and the archive is saved back over the same path.
    ''' </summary>
    Private Sub updateLastModifiedDateInZipFile(ByRef downloadObjects() As String, ByRef cacheMetaPropStorage As MetaDataFilePropertiesStorage39, ByVal zipName As String)

        Using z As ZipFile = ZipFile.Read(zipName)

            Dim ze As ZipEntry
            Dim smp As SingleFileProperties39
            For Each d As String In downloadObjects
                smp = cacheMetaPropStorage.Item(d)
                ze = z.Item("unpackaged/" & smp.MetaFileProperties.fileName)
                If Not IsNothing(ze) Then
                    ze.SetEntryTimes(smp.MetaFileProperties.createdDate, smp.MetaFileProperties.lastModifiedDate, smp.MetaFileProperties.lastModifiedDate)
                End If
            Next
            z.Save(zipName)
            z.Dispose()
        End Using
    End Sub
    Public Sub AccessMetaData()

        Dim getMetaRet As SalesforceMetaData_39.FileProperties()
        Dim mdq(0) As SalesforceMetaData_39.ListMetadataQuery
        Dim c As Integer = 0
        Dim rp As Integer = 0
        Dim asyncResults(0) As SalesforceMetaData_39.AsyncResult
        Dim retrieve As New SalesforceMetaData_39.RetrieveRequest()
        Dim myTypes(0) As SalesforceMetaData_39.PackageTypeMembers
        Dim mbrs() As String
        Dim rslt As SalesforceMetaData_39.RetrieveResult
        Dim retrieveDone As Boolean = True
        Dim ids(0) As String
        Dim astr() As String
        Dim numToLoad As Integer
        Dim zu As New ZipUtil

        Dim MetaPropStorage As MetaDataFilePropertiesStorage39 = Nothing

        Try
            MetaDataBinding.SessionHeaderValue = New SalesforceMetaData_39.SessionHeader()
            MetaDataBinding.SessionHeaderValue.sessionId = _mSessionId
            MetaDataBinding.Url = _mMetaDataUrl
            ' The first query lists every folder of the root folder type; each returned fullName
            ' then becomes a folder to list items of MetaListType from.
            mdq(0) = New SalesforceMetaData_39.ListMetadataQuery()
            mdq(0).folder = "*"
            mdq(0).type = _mMetaRootFolder
            _mStatus = "Accessing available " & _mMetaListType & " metadata"
            MetaFileProperties = MetaDataBinding.listMetadata(mdq, util.Convert2DoubleUsCulture(StartupGlobals.DTGlobalPrims.MetaDataApiVersion))
            ' Groups folder queries three per listMetadata call; with 7 folders the calls carry 3,
            ' 3 and then 1 query, because the ReDim Preserve on mdq(c) shrinks the array again
            ' after c resets to 0. A Nothing result makes the upper bound -1, so the loop is
            ' skipped.
            For cc As Integer = 0 To If(IsNothing(MetaFileProperties), 0, MetaFileProperties.Count) - 1
                ReDim Preserve mdq(c)
                mdq(c) = New SalesforceMetaData_39.ListMetadataQuery
                mdq(c).folder = MetaFileProperties(cc).fullName
                mdq(c).type = _mMetaListType
                c = c + 1
                If (c.Equals(3) Or cc = MetaFileProperties.Count - 1) Then
                    c = 0
                    _mStatus = "Processing folders: " & GetFolderNames(mdq)
                    getMetaRet = MetaDataBinding.listMetadata(mdq, util.Convert2DoubleUsCulture(StartupGlobals.DTGlobalPrims.MetaDataApiVersion))
                    If Not IsNothing(getMetaRet) Then
                        ' rp counts the items appended so far, so each call's results land after
                        ' the previous ones.
                        ReDim Preserve _finalMetaFileProperties(rp + getMetaRet.Length - 1)
                        For bb As Integer = rp To rp + getMetaRet.Length - 1
                            _finalMetaFileProperties(bb) = getMetaRet(bb - rp)
                        Next
                        rp = rp + getMetaRet.Length
                    End If
                End If
            Next

            ' With DoNotDownloadZipData set, only the listing is produced.
            If Not DoNotDownloadZipData Then

                MetaPropStorage = New MetaDataFilePropertiesStorage39(_finalMetaFileProperties, _cacheZipFile)

                ' Nothing here means nothing to retrieve, and the ZIP and cache steps are skipped.
                astr = MetaPropStorage.MetaObjectFullNamesToDownload(_mLimitByIds)
                If Not IsNothing(astr) Then

                    ' rCnt steps by MaxToLoad; numToLoad is the smaller of the remaining names and
                    ' MaxToLoad, so the last batch may be short.
                    For rCnt As Integer = 0 To astr.Length - 1 Step MaxToLoad

                        retrieveDone = True
                        numToLoad = System.Math.Min(astr.Length - rCnt, MaxToLoad)
                        ReDim mbrs(numToLoad - 1)
                        For iCnt As Integer = rCnt To rCnt + numToLoad - 1
                            mbrs(iCnt - rCnt) = astr(iCnt)
                        Next

                        retrieve.apiVersion = util.Convert2DoubleUsCulture(StartupGlobals.DTGlobalPrims.MetaDataApiVersion)
                        myTypes(0) = New SalesforceMetaData_39.PackageTypeMembers
                        myTypes(0).members = mbrs
                        myTypes(0).name = _mMetaListType
                        retrieve.unpackaged = New SalesforceMetaData_39.Package
                        retrieve.unpackaged.types = myTypes

                        _mStatus = "Retrieving metadata ZIP file " & ZipFileCount.ToString & vbCrLf & vbCrLf & "This can take a long time on first use"

                        ' retrieve is asynchronous: it returns an id, which is then polled once a
                        ' second until the result reports done; rslt from the final poll supplies
                        ' the ZIP bytes.
                        asyncResults(0) = MetaDataBinding.retrieve(retrieve)

                        ids(0) = asyncResults(0).id
                        While retrieveDone
                            System.Threading.Thread.Sleep(1000)
                            rslt = MetaDataBinding.checkRetrieveStatus(ids(0), True)

                            If rslt.done Then
                                retrieveDone = False
                            End If
                        End While

                        _mStatus = "Downloading meta contents"

                        _mStatus = "Saving metadata ZIP file to: " & SaveZipFileCurrentName

                        ' FileMode.Create overwrites any existing file of this name.
                        Using sr As New System.IO.FileStream(SaveZipFileCurrentName, IO.FileMode.Create)
                            sr.Write(rslt.zipFile, 0, rslt.zipFile.Length)
                        End Using


                        updateLastModifiedDateInZipFile(astr, MetaPropStorage, SaveZipFileCurrentName)

                        ' Raised after the save so SaveZipFileCurrentName gives the next batch a
                        ' new suffix.
                        _mZipFileCount += 1

                    Next

                    ' Only with more than one batch are the suffixed files joined into
                    ' SaveZipFile.
                    If _mZipFileCount > 1 Then
                        _mStatus = "Joining multiple ZIP files"
                        zu.JoinZipFiles(_mSaveZipFile, SlaveZipFileNames)
                    End If

                    ' A missing cache is created by copying the joined ZIP; an existing one is
                    ' merged with it instead.
                    If Not System.IO.File.Exists(CacheZipFile) Then
                        System.IO.File.Copy(_mSaveZipFile, Me.CacheZipFile)
                    Else
                        'here we need to rewrite the cachefile contents to account for the recently downloaded updates
                        'so all we really need here is a procedure that knows how to merge items from one ZIP into the other..
                        MetaPropStorage.MergeDownLoadedZipFile(_mSaveZipFile)
                    End If

                End If

            End If

            _mStatus = "Completed"
            ' IsDone is set on both the success and error paths, so a polling caller always sees
            ' it become True.
            _mIsDone = True

        Catch ex As Exception
            IsError = True
            ErrorMessage = ex.Message

            _mStatus = "Error"
            _mIsDone = True
        End Try

    End Sub

    ''' <summary>
    ''' Comma-joined folder names for the status text, e.g. folders A, B, C give "A,B,C".
    ''' </summary>
    Private Function GetFolderNames(ByRef mdq() As SalesforceMetaData_39.ListMetadataQuery) As String
        Dim str As String = String.Empty
        For Each x In mdq
            str = str & x.folder & ","
        Next
        Return str.Trim(",")
    End Function
End Class

''' <summary>
''' Pairs a full name with its FileProperties and two flags that start as False.
''' </summary>
Public Class SingleFileProperties39

    Public FullName As String
    Public MetaFileProperties As SalesforceMetaData_39.FileProperties
    Public FoundInZip As Boolean = False
    Public SameDateAsZip As Boolean = False

End Class
