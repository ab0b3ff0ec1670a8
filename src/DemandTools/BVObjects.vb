''' <summary>
''' Maps Salesforce SOAP field type codes to .NET conversion types, streams CSV rows into Salesforce
''' Bulk API batches, and fetches a batch's request or result data over HTTP. BulkEffect creates a
''' bulk job in its constructor. Each LoadBulkRow call then adds a row to an in-memory CSV buffer
''' and to a local temp-file copy, and the buffer is sent as a batch once a row or byte limit is
''' reached. DoneSendingData sends whatever remains and starts the job's batch timer. LoadRequest
''' retries a GET against the async job endpoint and wraps the reply in a decompressor when the
''' server reports gzip or deflate, reporting failure through its Success flag instead of throwing.
''' </summary>
Public Class sfdcToVistaFieldInformation

#Region "Variables"

#Disable Warning IDE1006 ' Naming Styles
    Public FieldName As String
    Public SoapType As Integer
    Public convertToType As Type

#End Region 'Variables

#Region "Constructors\Destructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="sfdcToVistaFieldInformation" /> class.
    ''' </summary>
    ''' <param name="fName">The field name.</param>
    ''' <param name="sType">The SOAP type of the field.</param>
    Public Sub New(fName As String, sType As Integer)
        FieldName = fName
        SoapType = sType
        ' Codes 6, 7 and 8 all map to DateTime, and int maps to Long rather than Integer. Any code
        ' not listed falls back to String.
        Select Case sType
            Case 2 'bool
                convertToType = GetType(Boolean) 'bool
            Case 6, 7, 8 'date / datetime
                convertToType = GetType(DateTime) 'datetime
            Case 3 'double
                convertToType = GetType(Double)
            Case 4 'int
                convertToType = GetType(Long)
            Case Else
                convertToType = GetType(String)
        End Select
    End Sub
#Enable Warning IDE1006 ' Naming Styles

#End Region 'Constructors\Destructors

End Class

Public Class BulkEffect

    ''' <summary>
    ''' Created in the constructor. Every batch send, abort and timer start goes through this job.
    ''' </summary>
    Friend WithEvents BulkJob As sfBulkDataJob
    Public Property HeaderRow As String()

    Private _mProcessType As String
    Private _mObjectType As String


    Dim _mErrorMsg As String = String.Empty
    Dim _mHasError As Boolean = False

    Dim _mStatus As String = "Starting up"

    ''' <summary>
    ''' The effective rows-per-batch limit, fixed by the constructor to at most CMaxBulkBatchSize.
    ''' </summary>
    Dim _bulkBatchSize As Integer
    Const CMaxBulkBatchSize As Integer = 9000
    ''' <summary>
    ''' Byte cap on one batch's CSV buffer. It is checked alongside the row limit so that wide rows
    ''' still split into batches.
    ''' </summary>
    Const CBulkMaxCharSize As Integer = 9000000

    Dim _bulkBatchRowCount As Integer = 0
    Dim _mTotalRowCount As Integer = 0
    Dim _currentSendBatchNumber As Integer = 1
    Dim _bulkCsvWriter As DataStreams.Csv.CsvWriter
    ''' <summary>
    ''' Nothing means no batch is in progress. LoadBulkRow creates the stream on the next row, and
    ''' ForceBulkWrite clears it after a send.
    ''' </summary>
    Dim _csvStream As System.IO.MemoryStream = Nothing
    Dim _currentBatch As SfdcBulkDataObj.BatchInfo

    Dim cancelJob As Boolean = False

    ''' <summary>
    ''' A running local copy of every row handed to the job, kept in the temp file named by
    ''' _mSentCsvDataTempFileName.
    ''' </summary>
    Dim _sentCsvData As DataStreams.Csv.CsvWriter = Nothing
    Dim _mSentCsvDataTempFileName As String = ""
    Dim _sentCsvDataHeaderWritten As Boolean = False

    Dim _startTime As DateTime = Now


    Public ReadOnly Property StartTime As DateTime
        Get
            Return _startTime
        End Get
    End Property

    Public ReadOnly Property DeltaTime As TimeSpan
        Get
            ' Elapsed time since this instance was constructed, because _startTime is set by its
            ' field initializer.
            Return DateTime.Now.Subtract(_startTime)
        End Get
    End Property

    Public ReadOnly Property ProcessType As String
        Get
            Return _mProcessType
        End Get

    End Property
    Public ReadOnly Property ObjectType As String
        Get
            Return _mObjectType
        End Get

    End Property


    Public ReadOnly Property Status As String
        Get
            Return _mStatus
        End Get
    End Property

    Public ReadOnly Property SentCsvDataTempFileName As String
        Get
            Return _mSentCsvDataTempFileName
        End Get
    End Property

    Public ReadOnly Property ErrorMsg As String
        Get
            Return _mErrorMsg
        End Get
    End Property

    Public ReadOnly Property HasError As Boolean
        Get
            Return _mHasError
        End Get
    End Property

    Public ReadOnly Property TotalRowCount As Integer
        Get
            Return _mTotalRowCount
        End Get
    End Property

    ''' <summary>
    ''' Every new batch stream begins with HeaderRow, while the local copy gets the header only
    ''' once. For example, with a batch size of 9000, row 9000 triggers a send, and row 9001 opens a
    ''' fresh stream with its own header.
    ''' </summary>
    Public Sub LoadBulkRow(rowVals As String())

        If IsNothing(_csvStream) Then
            _csvStream = New System.IO.MemoryStream
            ' Passing False omits the byte-order mark, so the batch body starts directly with the
            ' header text.
            Dim utf8noBM As New System.Text.UTF8Encoding(False)
            _bulkCsvWriter = New DataStreams.Csv.CsvWriter(_csvStream, ","c, utf8noBM)
            _bulkCsvWriter.WriteRecord(Me.HeaderRow)
            If _sentCsvDataHeaderWritten = False Then
                _sentCsvData.WriteRecord(Me.HeaderRow)
                _sentCsvDataHeaderWritten = True
            End If
        End If

        _bulkCsvWriter.WriteRecord(rowVals)
        If Not IsNothing(_sentCsvData) Then _sentCsvData.WriteRecord(rowVals)
        _bulkBatchRowCount += 1
        _mTotalRowCount += 1

        ' The size check runs after the row is written, so a batch can exceed CBulkMaxCharSize by
        ' up to one row.
        If _bulkBatchRowCount >= _bulkBatchSize Or (_csvStream.Length > CBulkMaxCharSize And cancelJob = False) Then
            ForceBulkWrite()
        End If


    End Sub

    ''' <summary>
    ''' Does nothing when no rows are buffered, so DoneSendingData can call it right after a send
    ''' triggered by the limit.
    ''' </summary>
    Public Sub ForceBulkWrite()
        If _bulkBatchRowCount > 0 Then
            _mStatus = "Sending Bulk Batch: " & _currentSendBatchNumber
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkEffect", "Bulk Batch Sent", _mObjectType, "Batch " & _currentSendBatchNumber & " sent with " & _bulkBatchRowCount & " rows and size " & _csvStream.Length & " bytes")

            ' Processes pending window messages so a UI showing Status can repaint before the
            ' send.
            Application.DoEvents()
            _currentSendBatchNumber += 1
            ' Flushes first so every buffered record is in the memory stream before it is handed
            ' to the job.
            _bulkCsvWriter.Flush()
            _currentBatch = Me.BulkJob.AddInsertBatchStream(_csvStream, _bulkBatchRowCount, "text/csv; charset=UTF-8")
            ' Clearing the stream makes the next LoadBulkRow start a new batch with a header.
            _csvStream = Nothing
            _bulkCsvWriter.Close()
            _bulkCsvWriter = Nothing
            GC.Collect()

            ' A missing batch means the send failed. The job is aborted and the local copy closed.
            ' The row count is reset, as the unsent rows went with the cleared stream.
            If IsNothing(_currentBatch) Then
                Me.BulkJob.AbortJob()
                If Not IsNothing(_sentCsvData) Then _sentCsvData.Close()
                _sentCsvData = Nothing
                _bulkBatchRowCount = 0
                If Not IsNothing(_bulkCsvWriter) Then Me._bulkCsvWriter.Close()
                _mErrorMsg = "Error sending batch"
                _mHasError = True
            Else

                _bulkBatchRowCount = 0
            End If

        End If
    End Sub


    ''' <summary>
    ''' Sends the final partial batch before closing the local copy, so that copy holds every row,
    ''' then starts the batch timer.
    ''' </summary>
    Public Sub DoneSendingData()
        ForceBulkWrite()
        If Not IsNothing(_sentCsvData) Then _sentCsvData.Close()
        Me.BulkJob.StartBatchTimer()
    End Sub

    Public Sub New(objectType As String, processType As String, Optional externalIdField As String = "id", Optional bulkBatchSize As Integer = -1, Optional useSerial As Boolean = False)
        _mObjectType = objectType
        _mProcessType = processType

        ' The values -1, 0 and anything above 9000 become 9000, while 500 stays 500. Any other
        ' value is used as given, so one below 1 makes every row trigger a send.
        Select Case bulkBatchSize
            Case -1
                _bulkBatchSize = CMaxBulkBatchSize
            Case 0, Is > CMaxBulkBatchSize
                _bulkBatchSize = CMaxBulkBatchSize

            Case Else
                _bulkBatchSize = bulkBatchSize

        End Select


        _mStatus = "Creating Bulk Job"

        Me.BulkJob = New sfBulkDataJob
        Me.BulkJob.CurrentJob.object = _mObjectType
        Me.BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV

        If useSerial = True Then
            Me.BulkJob.ConcurrencyMode = SfdcBulkDataObj.ConcurrencyModeEnum.Serial
        Else
            Me.BulkJob.ConcurrencyMode = SfdcBulkDataObj.ConcurrencyModeEnum.Parallel
        End If

        ' The match ignores case. An unrecognized process type matches no case and leaves the
        ' job's operation as it was, and externalIdField is used only for upsert.
        Select Case processType.ToLower
            Case "update"
                Me.BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.update
            Case "insert"
                Me.BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.insert
            Case "delete"
                Me.BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.delete
            Case "harddelete"
                Me.BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.hardDelete
            Case "upsert"
                Me.BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.upsert
                Me.BulkJob.CurrentJob.externalIdFieldName = externalIdField
        End Select

        Me.BulkJob.CreateJob()
        If Me.BulkJob.Success = False Then
            _mHasError = True
            _mErrorMsg = "Could not create bulk job"
            _mStatus = "Cound not create bulk job"
        Else
            _mStatus = "Bulk Job Created"
        End If

        ' The temp file and local copy are created even when job creation failed.
        _mSentCsvDataTempFileName = My.Computer.FileSystem.GetTempFileName()
        _sentCsvData = New DataStreams.Csv.CsvWriter(_mSentCsvDataTempFileName, ","c, Text.Encoding.UTF8)


    End Sub

End Class

''' <summary>
''' Wraps a single GET for one batch's data on the Bulk API async endpoint and exposes the decoded
''' body through DataStream.
''' </summary>
Public Class LoadRequest

    Public Success As Boolean = False
    Public ServerInstance As String
    Public BulkApiVersion As String
    Public CurrentJobId As String
    Public SessionId As String
    Public BatchId As String
    ''' <summary>
    ''' Per-attempt timeout in milliseconds, as HttpWebRequest.Timeout uses.
    ''' </summary>
    Public Timeout As Integer = 10000

    Public ContentType As String = "text/csv; charset=UTF-8"
    ''' <summary>
    ''' Sent as Accept-Encoding. The reply's own Content-Encoding decides whether decompression
    ''' happens.
    ''' </summary>
    Public ContentEncoding As String = "gzip"
    Public MaxGetAttempts As Integer = 10

    Public DataStream As IO.Stream = Nothing
    Public GetRequest As Boolean = False

    Private _httpResp As Net.HttpWebResponse = Nothing
    Private _httpReq As Net.HttpWebRequest

    Public Function RunLoadRequest() As LoadRequest ' BulkBatchRequestResponse

        Dim getString As String = "result"
        ' Selects the last URL segment, returning the batch's request data instead of its result.
        If Me.GetRequest = True Then
            getString = "request"
        End If

        Try
            Dim statusUrl As String = "https://" & ServerInstance & ".salesforce.com/services/async/" & BulkApiVersion & "/job/" & CurrentJobId & "/batch/" & BatchId & "/" & getString
            Dim attemptNumber As Integer = 1
            Dim gotResponse As Boolean = False
            ' With MaxGetAttempts at 10, attempts 1 through 10 run. After ten failures gotResponse
            ' stays False and Success is left unchanged.
            While (Not gotResponse) And (attemptNumber <= MaxGetAttempts)
                Try
                    ' A new request is built on every attempt because an HttpWebRequest cannot be
                    ' sent twice.
                    _httpReq = CType(Net.WebRequest.Create(statusUrl), Net.HttpWebRequest)
                    _httpReq.Timeout = Timeout
                    _httpReq.Method = "GET"
                    _httpReq.Headers.Add("X-SFDC-Session", SessionId)
                    _httpReq.ContentType = ContentType

                    ' Raises the connection limit on the ServicePoint shared by requests to this
                    ' host, so many concurrent batch fetches are not queued.
                    _httpReq.ServicePoint.ConnectionLimit = 5000

                    _httpReq.Headers.Add("Accept-Encoding", ContentEncoding)

                    _httpResp = CType(_httpReq.GetResponse, Net.HttpWebResponse)
                    gotResponse = True
                Catch ex As Exception
                    ' Closes an error response so its connection is released before the retry.
                    If TypeOf ex Is Net.WebException AndAlso CType(ex, Net.WebException).Response IsNot Nothing Then CType(ex, Net.WebException).Response.Close()
                    attemptNumber += 1
                End Try
            End While
            If gotResponse Then
                DataStream = _httpResp.GetResponseStream
                ' A reply marked "gzip" is read through GZipStream, one marked "deflate" through
                ' DeflateStream, and anything else is read raw.
                If _httpResp.ContentEncoding.ToLower.Contains("gzip") Then
                    DataStream = New IO.Compression.GZipStream(DataStream,
    IO.Compression.CompressionMode.Decompress)
                ElseIf _httpResp.ContentEncoding.ToLower.Contains("deflate") Then
                    DataStream = New IO.Compression.DeflateStream(DataStream,
    IO.Compression.CompressionMode.Decompress)
                End If
                Success = True
            End If

        Catch ex As Exception
            Success = False
        End Try

        ' Returns itself so a caller can check Success and read DataStream. The response stays
        ' open, so the caller must dispose DataStream.
        Return Me

    End Function


End Class

Public Class metaObject

End Class
