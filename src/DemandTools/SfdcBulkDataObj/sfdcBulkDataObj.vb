Option Explicit On
Option Strict On
Imports DemandTools.xs

Namespace SfdcBulkDataObj
#Region "Error"

''' <summary>
''' Bulk API error document with root "error" in the dataload namespace. The name is bracketed
''' because Error is a Visual Basic keyword. DebuggerStepThrough makes the debugger step over the
''' members of this class and of its sibling classes.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("error", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class [Error]
    ''' <summary>
    ''' String members left as Nothing are left out of the serialized XML.
    ''' </summary>
    Public Property exceptionCode() As String
    Public Property exceptionMessage() As String

    '''<summary>
    '''  Serializes current Error object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            ' Passes the runtime type, so a derived class is serialized with its own members.
            ' XmlSerializer skips read-only properties, so this one never appears in the XML.
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes Error object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>Error object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As [Error]
        ' CType throws InvalidCastException if the result is not an [Error]. A Nothing result
        ' comes back as Nothing.
        Return CType(Serializer.FromXml(Xml, GetType([Error])), [Error])
    End Function

    '''<summary>
    '''  schema location
    '''</summary>
    <System.Xml.Serialization.XmlAttribute(Namespace:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Overridable Property schemaLocation() As String
        Get
            ' Written as the xsi:schemaLocation attribute. XmlSerializer only writes read/write
            ' properties, so the empty setter is what lets this attribute appear. Values read from
            ' XML are discarded, and the constant always comes back.
            Return "http://www.force.com/2009/06/asyncapi/dataload http://www.bware.biz/DotNet/Tools/CodeXS/WebClient/temp/CodeXS/0iowd03va3cigm45ohtpx055/sfdcBulkDataObj.xsd"
        End Get
        Set(ByVal value As String)
            'nothing to do
        End Set
    End Property

End Class

#End Region

#Region "JobInfo"

''' <summary>
''' Bulk API job document with root "jobInfo". Each value-type member is paired with an XmlIgnore'd
''' Specified flag. XmlSerializer writes the element only while the flag is True, and sets the flag
''' to True when it reads the element. String members are written whenever they are not Nothing.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("jobInfo", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class JobInfo
    ''' <summary>
    ''' Backing fields exist only for the members paired with a Specified flag; the rest are
    ''' auto-properties.
    ''' </summary>
    Private __operation As OperationEnum
    Private __createdDate As Date
    Private __systemModstamp As Date
    Private __state As JobStateEnum
    Private __concurrencyMode As ConcurrencyModeEnum
    Private __contentType As ContentType
    Private __numberBatchesQueued As Integer
    Private __numberBatchesInProgress As Integer
    Private __numberBatchesCompleted As Integer
    Private __numberBatchesFailed As Integer
    Private __numberBatchesTotal As Integer
    Private __numberRecordsProcessed As Integer
    Private __numberRetries As Integer
    Private __numberRecordsFailed As Integer
    Private __totalProcessingTime As Long
    Private __apiActiveProcessingTime As Long
    Private __apexProcessingTime As Long

    '''<summary>
    '''  /// Unique ID for this Job
    '''  ///
    '''</summary>
    Public Property id() As String

    '''<summary>
    '''  /// Specifies the operation you'd like to run on the objects you'll be sending in a CSV file or other data source. This can be one of the following values:
    '''  /// insert: for creating records or inserting new objects
    '''  /// update: for updating existing records
    '''  /// upsert: for upserting records or inserting ("upsert") new objects
    '''  /// delete: for deleting records
    '''  /// hardDelete: for permanently deleting records. This operation is available to users with the "Bulk API Hard Delete" permission enabled.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property operationSpecified() As Boolean
    ''' <summary>
    ''' Assigning any value, including the enum's zero value, sets operationSpecified, so the
    ''' element is sent. Setting the flag back to False afterwards drops the element again.
    ''' </summary>
    Public Property operation() As OperationEnum
        Get
            Return Me.__operation
        End Get
        Set(ByVal value As OperationEnum)
            Me.__operation = value
            Me.operationSpecified = True
        End Set
    End Property

    '''<summary>
    ''' The object type for the data being processed
    ''' </summary>
    Public Property [object]() As String

    '''<summary>
    '''  /// ID of the user that created the job
    '''  ///
    '''</summary>
    Public Property createdById() As String

    '''<summary>
    '''  /// Date and time when the job was created
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property createdDateSpecified() As Boolean
    ''' <summary>
    ''' When createdDate is absent from the XML, it holds the default Date and createdDateSpecified
    ''' stays False. Check the flag before trusting the value.
    ''' </summary>
    Public Property createdDate() As Date
        Get
            Return Me.__createdDate
        End Get
        Set(ByVal value As Date)
            Me.__createdDate = value
            Me.createdDateSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Date and time when the job was last updated
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property systemModstampSpecified() As Boolean
    Public Property systemModstamp() As Date
        Get
            Return Me.__systemModstamp
        End Get
        Set(ByVal value As Date)
            Me.__systemModstamp = value
            Me.systemModstampSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The current stage of processing for this job. States that can be specified include the following:
    '''  /// Open: new jobs are created in this state; batches can be added to this job.
    '''  /// Closed: once you have added all the batches that you need for a particular job, call UpdateJob to close the job. This is an irreversible process.
    '''  /// Aborted: a job can be aborted by the client if you need to abort before all the batches contained in the job have been processed. This is an irreversible process.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property stateSpecified() As Boolean
    ''' <summary>
    ''' A JobInfo built in code carries no state element until state is assigned, because
    ''' stateSpecified starts False.
    ''' </summary>
    Public Property state() As JobStateEnum
        Get
            Return Me.__state
        End Get
        Set(ByVal value As JobStateEnum)
            Me.__state = value
            Me.stateSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The name of an external ID field for the object. This element is only required if "operation" contains the value "upsert".
    '''  ///
    '''</summary>
    Public Property externalIdFieldName() As String

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property concurrencyModeSpecified() As Boolean
    ''' <summary>
    ''' Same Specified pairing as the other value members.
    ''' </summary>
    Public Property concurrencyMode() As ConcurrencyModeEnum
        Get
            Return Me.__concurrencyMode
        End Get
        Set(ByVal value As ConcurrencyModeEnum)
            Me.__concurrencyMode = value
            Me.concurrencyModeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Supports the following values:
    '''  /// CSV
    '''  /// XML
    '''  /// ZIP_CSV
    '''  /// ZIP_XML
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property contentTypeSpecified() As Boolean
    Public Property contentType() As ContentType
        Get
            Return Me.__contentType
        End Get
        Set(ByVal value As ContentType)
            Me.__contentType = value
            Me.contentTypeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The system considers each batch either "queued" or "completed" at any given point in time. A completed batch can be either successful or unsuccessful.
    '''  /// numberBatchesQueued indicates the number of batches that are waiting to be processed (equivalent to the totalBatchCount in information returned via the WSC when querying for the state of the batches).
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberBatchesQueuedSpecified() As Boolean
    ''' <summary>
    ''' Setting a count to 0 still marks it as specified, so a 0 element is written rather than
    ''' omitted.
    ''' </summary>
    Public Property numberBatchesQueued() As Integer
        Get
            Return Me.__numberBatchesQueued
        End Get
        Set(ByVal value As Integer)
            Me.__numberBatchesQueued = value
            Me.numberBatchesQueuedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Number batches in progress
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberBatchesInProgressSpecified() As Boolean
    Public Property numberBatchesInProgress() As Integer
        Get
            Return Me.__numberBatchesInProgress
        End Get
        Set(ByVal value As Integer)
            Me.__numberBatchesInProgress = value
            Me.numberBatchesInProgressSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Number of successful batches
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberBatchesCompletedSpecified() As Boolean
    Public Property numberBatchesCompleted() As Integer
        Get
            Return Me.__numberBatchesCompleted
        End Get
        Set(ByVal value As Integer)
            Me.__numberBatchesCompleted = value
            Me.numberBatchesCompletedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Number unsuccessful batches
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberBatchesFailedSpecified() As Boolean
    Public Property numberBatchesFailed() As Integer
        Get
            Return Me.__numberBatchesFailed
        End Get
        Set(ByVal value As Integer)
            Me.__numberBatchesFailed = value
            Me.numberBatchesFailedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Total batches for this job
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberBatchesTotalSpecified() As Boolean
    Public Property numberBatchesTotal() As Integer
        Get
            Return Me.__numberBatchesTotal
        End Get
        Set(ByVal value As Integer)
            Me.__numberBatchesTotal = value
            Me.numberBatchesTotalSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of records that have been processed so far in this job. This includes both successes and failures. This value increases as the platform processes batches or chunked queries until it equals the total number of records in the job.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberRecordsProcessedSpecified() As Boolean
    ''' <summary>
    ''' As an Integer, this count is capped at 2,147,483,647 records.
    ''' </summary>
    Public Property numberRecordsProcessed() As Integer
        Get
            Return Me.__numberRecordsProcessed
        End Get
        Set(ByVal value As Integer)
            Me.__numberRecordsProcessed = value
            Me.numberRecordsProcessedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The number of times that Salesforce attempted to save the records returned by the Batch API query. Note that although the Bulk API attempts to automatically resubmit failed requests (such as those request atempts with the error code ServerUnavaiable), some failed requests are not re-attempted, such the those with the error code InvalidQuery.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberRetriesSpecified() As Boolean
    Public Property numberRetries() As Integer
        Get
            Return Me.__numberRetries
        End Get
        Set(ByVal value As Integer)
            Me.__numberRetries = value
            Me.numberRetriesSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// Version of the API you're using to load this data. For v12 and earlier releases, this element was omitted when the batch API was created to keep the integration stable—allowing you to develop your integration without having to upgate with every release. The batch API was created so that you could always be guaranteed that your interation wasn't inadvertently broken by a change in schema (XML elements, etc.). Because its usage is now the standard, this element henceforth will be included when a newer API version is called out in the request. Please note, however, that you will have to include this schema element in CreateJobRequest each time a new API is released.
    '''  ///
    '''</summary>
    Public Property apiVersion() As String

    '''<summary>
    '''  /// The assignment rule id if specified in a query string like "?useAssignmentRuleId=true". Per http:///www.salesforce.com/us/developer/docs/api/Content/sforce_api_header_assignmentruleheader.htm "Adding this headers allows the user to execute the specified assignment rule without setting an assignment rule in the AssignmentRule object. If the AssignmentRuleHeader is specified it will execute it in addition to the assignment rule in the AssignmentRule object."
    '''  ///
    '''</summary>
    Public Property assignmentRuleId() As String

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberRecordsFailedSpecified() As Boolean
    Public Property numberRecordsFailed() As Integer
        Get
            Return Me.__numberRecordsFailed
        End Get
        Set(ByVal value As Integer)
            Me.__numberRecordsFailed = value
            Me.numberRecordsFailedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken to process all batches in this job. If a batch is queued, this is the cumulative queue time of the batch. If the batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property totalProcessingTimeSpecified() As Boolean
    ''' <summary>
    ''' Times are milliseconds held as Long. An Integer would cap at 2,147,483,647 ms, about 24.8
    ''' days.
    ''' </summary>
    Public Property totalProcessingTime() As Long
        Get
            Return Me.__totalProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__totalProcessingTime = value
            Me.totalProcessingTimeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken by the Bulk API to process all batches in this job, excluding the time that a request spent in the queue. To get the total request time, add this value to the total time spent in the Bulk API queue. If a batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property apiActiveProcessingTimeSpecified() As Boolean
    Public Property apiActiveProcessingTime() As Long
        Get
            Return Me.__apiActiveProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__apiActiveProcessingTime = value
            Me.apiActiveProcessingTimeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken to process triggers and other processes related to the batch data. The total processing time (totalProcessingTime), the API processing time for the batches (apiActiveProcessingTime), and the Apex processing time are not equivalent because the Bulk API processes batches in parallel.Therefore, the total of apexProcessingTime + apiActiveProcessingTime can be greater than totalProcessingTime. If a batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property apexProcessingTimeSpecified() As Boolean
    Public Property apexProcessingTime() As Long
        Get
            Return Me.__apexProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__apexProcessingTime = value
            Me.apexProcessingTimeSpecified = True
        End Set
    End Property


    '''<summary>
    '''  Serializes current JobInfo object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            ' Runtime-type serialization, as in [Error]. Being read-only, this property is not
            ' written.
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes JobInfo object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>JobInfo object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As JobInfo
        ' Throws InvalidCastException if the deserialized object is not a JobInfo.
        Return CType(Serializer.FromXml(Xml, GetType(JobInfo)), JobInfo)
    End Function

    '''<summary>
    '''  schema location
    '''</summary>
    <System.Xml.Serialization.XmlAttribute(Namespace:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Overridable Property schemaLocation() As String
        Get
            ' Same constant schemaLocation as [Error]. Incoming values are discarded.
            Return "http://www.force.com/2009/06/asyncapi/dataload http://www.bware.biz/DotNet/Tools/CodeXS/WebClient/temp/CodeXS/0iowd03va3cigm45ohtpx055/sfdcBulkDataObj.xsd"
        End Get
        Set(ByVal value As String)
            'nothing to do
        End Set
    End Property

End Class

#End Region

#Region "BatchInfo"

''' <summary>
''' Bulk API batch status document with root "batchInfo". Unlike JobInfo, state, createdDate and
''' numberRecordsProcessed have no Specified flag. They are always written, with their defaults when
''' unset, and an absent element cannot be told apart from a real default value.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("batchInfo", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class BatchInfo
    Private __systemModstamp As Date
    Private __numberRecordsFailed As Integer
    Private __totalProcessingTime As Long
    Private __apiActiveProcessingTime As Long
    Private __apexProcessingTime As Long

    Public Property id() As String
    Public Property jobId() As String
    ''' <summary>
    ''' An absent state element leaves the enum's zero value.
    ''' </summary>
    Public Property state() As BatchStateEnum

    '''<summary>
    '''  /// Contains additional information about the status of the batch in the event of a failure.
    '''  ///
    '''</summary>
    Public Property stateMessage() As String

    '''<summary>
    '''  /// Date and time in the UTC time zone when the job was created. For example, 2009-09-01T00:10:26.000Z.
    '''  ///
    '''</summary>
    Public Property createdDate() As Date

    '''<summary>
    '''  /// Date and time in the UTC time zone when the job was last modified.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property systemModstampSpecified() As Boolean
    ''' <summary>
    ''' systemModstampSpecified stays False when the element was missing from the XML.
    ''' </summary>
    Public Property systemModstamp() As Date
        Get
            Return Me.__systemModstamp
        End Get
        Set(ByVal value As Date)
            Me.__systemModstamp = value
            Me.systemModstampSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The number of records already processed from this batch. This field is present only in a detailed batch result. See GetBatchInfo in the Batch API Developer's Guide.
    '''  ///
    '''</summary>
    Public Property numberRecordsProcessed() As Integer

    '''<summary>
    '''  /// The number of records that were not processed successfully in this batch, if this job's concurrencyMode is serial. This field is present only in a detailed batch result. See GetBatchInfo in the Batch API Developer's Guide.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property numberRecordsFailedSpecified() As Boolean
    ''' <summary>
    ''' The summary says this element appears only in detailed results, so check
    ''' numberRecordsFailedSpecified before reading it.
    ''' </summary>
    Public Property numberRecordsFailed() As Integer
        Get
            Return Me.__numberRecordsFailed
        End Get
        Set(ByVal value As Integer)
            Me.__numberRecordsFailed = value
            Me.numberRecordsFailedSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken to process all batches in this job. If a batch is queued, this is the cumulative queue time of the batch. If the batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property totalProcessingTimeSpecified() As Boolean
    Public Property totalProcessingTime() As Long
        Get
            Return Me.__totalProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__totalProcessingTime = value
            Me.totalProcessingTimeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken by the Bulk API to process all batches in this job, excluding the time that a request spent in the queue. To get the total request time, add this value to the total time spent in the Bulk API queue. If a batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property apiActiveProcessingTimeSpecified() As Boolean
    Public Property apiActiveProcessingTime() As Long
        Get
            Return Me.__apiActiveProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__apiActiveProcessingTime = value
            Me.apiActiveProcessingTimeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  /// The total number of ms taken to process triggers and other processes related to the batch data. The total processing time (totalProcessingTime), the API processing time for the batches (apiActiveProcessingTime), and the Apex processing time are not equivalent because the Bulk API processes batches in parallel.Therefore, the total of apexProcessingTime + apiActiveProcessingTime can be greater than totalProcessingTime. If a batch fails, this element returns 0.
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property apexProcessingTimeSpecified() As Boolean
    Public Property apexProcessingTime() As Long
        Get
            Return Me.__apexProcessingTime
        End Get
        Set(ByVal value As Long)
            Me.__apexProcessingTime = value
            Me.apexProcessingTimeSpecified = True
        End Set
    End Property

    '''<summary>
    '''  Serializes current BatchInfo object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            ' BatchInfo defines no schemaLocation, so its XML carries no xsi:schemaLocation
            ' attribute.
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes BatchInfo object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>BatchInfo object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As BatchInfo
        ' Throws InvalidCastException if the deserialized object is not a BatchInfo.
        Return CType(Serializer.FromXml(Xml, GetType(BatchInfo)), BatchInfo)
    End Function
End Class

#End Region

#Region "BatchInfoList"

''' <summary>
''' List of batches for a job, with root "batchInfoList". Because XmlElement is placed on an array
''' property, each BatchInfo is a batchInfo element repeated directly under the root, with no
''' wrapper element.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("batchInfoList", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class BatchInfoList
    ''' <summary>
    ''' One store serves both the array view and the collection view; assigning either one replaces
    ''' it.
    ''' </summary>
    Private __batchInfo As BatchInfoCollection

    '''<summary>
    '''  /// Contains information about a specific batch
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlElement("batchInfo", Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property _batchInfo() As BatchInfo()
        Get
            ' This array view is what XmlSerializer reads and writes. When reading, it hands the
            ' finished array to the setter, which turns it back into a collection.
            Return BatchInfoCollection.ToArray(Me.__batchInfo)
        End Get
        Set(ByVal value As BatchInfo())
            Me.__batchInfo = BatchInfoCollection.FromArray(value)
        End Set
    End Property
    ''' <summary>
    ''' View for calling code. It never returns Nothing: the first read creates an empty collection,
    ''' so Add still works after deserializing a list with no batches.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property batchInfo() As BatchInfoCollection
        Get
            If (Me.__batchInfo Is Nothing) Then
                Me.__batchInfo = New BatchInfoCollection()
            End If
            Return Me.__batchInfo
        End Get
        Set(ByVal value As BatchInfoCollection)
            ' Assigning Nothing is allowed; the next read replaces it with an empty collection.
            Me.__batchInfo = value
        End Set
    End Property

    '''<summary>
    '''  Serializes current BatchInfoList object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes BatchInfoList object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>BatchInfoList object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As BatchInfoList
        Return CType(Serializer.FromXml(Xml, GetType(BatchInfoList)), BatchInfoList)
    End Function

    '''<summary>
    '''  schema location
    '''</summary>
    <System.Xml.Serialization.XmlAttribute(Namespace:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Overridable Property schemaLocation() As String
        Get
            Return "http://www.force.com/2009/06/asyncapi/dataload http://www.bware.biz/DotNet/Tools/CodeXS/WebClient/temp/CodeXS/0iowd03va3cigm45ohtpx055/sfdcBulkDataObj.xsd"
        End Get
        Set(ByVal value As String)
            'nothing to do
        End Set
    End Property

End Class

#End Region

#Region "BatchResult"

''' <summary>
''' Per-record results of a batch. The root element is "results", not the class name.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("results", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class BatchResult
    Private __result As ResultCollection

    '''<summary>
    '''  /// result for an insert/update/upsert/delete/hardDelete
    '''  ///
    '''</summary>
    <System.Xml.Serialization.XmlElement("result", Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property _result() As Result()
        Get
            ' Serialized view; each Result becomes a repeated result element.
            Return ResultCollection.ToArray(Me.__result)
        End Get
        Set(ByVal value As Result())
            Me.__result = ResultCollection.FromArray(value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property result() As ResultCollection
        Get
            ' Lazily created, as in BatchInfoList.batchInfo, so this never returns Nothing.
            If (Me.__result Is Nothing) Then
                Me.__result = New ResultCollection()
            End If
            Return Me.__result
        End Get
        Set(ByVal value As ResultCollection)
            Me.__result = value
        End Set
    End Property

    '''<summary>
    '''  Serializes current BatchResult object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes BatchResult object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>BatchResult object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As BatchResult
        Return CType(Serializer.FromXml(Xml, GetType(BatchResult)), BatchResult)
    End Function

    '''<summary>
    '''  schema location
    '''</summary>
    <System.Xml.Serialization.XmlAttribute(Namespace:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Overridable Property schemaLocation() As String
        Get
            Return "http://www.force.com/2009/06/asyncapi/dataload http://www.bware.biz/DotNet/Tools/CodeXS/WebClient/temp/CodeXS/0iowd03va3cigm45ohtpx055/sfdcBulkDataObj.xsd"
        End Get
        Set(ByVal value As String)
            'nothing to do
        End Set
    End Property

End Class

#End Region

#Region "Result"

''' <summary>
''' One record's outcome. There is no XmlRoot, so XmlSerializer names the root after the class,
''' Result. A standalone lowercase result element therefore does not match FromXml.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Class Result
    Private __errors As ResultErrorCollection

    ''' <summary>
    ''' Each error is a repeated errors element inside result, with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("errors", Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property _errors() As ResultError()
        Get
            Return ResultErrorCollection.ToArray(Me.__errors)
        End Get
        Set(ByVal value As ResultError())
            Me.__errors = ResultErrorCollection.FromArray(value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property errors() As ResultErrorCollection
        Get
            ' Lazily created, so callers can add errors without a Nothing check.
            If (Me.__errors Is Nothing) Then
                Me.__errors = New ResultErrorCollection()
            End If
            Return Me.__errors
        End Get
        Set(ByVal value As ResultErrorCollection)
            Me.__errors = value
        End Set
    End Property
    ''' <summary>
    ''' id is omitted when Nothing. success and created have no Specified flag, so they are always
    ''' written, as False when unset.
    ''' </summary>
    Public Property id() As String
    Public Property success() As Boolean
    Public Property created() As Boolean

    '''<summary>
    '''  Serializes current Result object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes Result object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>Result object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As Result
        Return CType(Serializer.FromXml(Xml, GetType(Result)), Result)
    End Function

End Class

#End Region

#Region "ResultError"

''' <summary>
''' One error on a result: message, statusCode and the names of the affected fields. There is no
''' XmlRoot, as with Result.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Class ResultError
    Private __fields As StringCollection

    ''' <summary>
    ''' With IsNullable True, a Nothing entry is written as an xsi:nil fields element instead of
    ''' being dropped, so the entry count and positions survive a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("fields", IsNullable:=True, Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property _fields() As String()
        Get
            Return StringCollection.ToArray(Me.__fields)
        End Get
        Set(ByVal value As String())
            Me.__fields = StringCollection.FromArray(value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property fields() As StringCollection
        Get
            ' Lazily created, so this never returns Nothing.
            If (Me.__fields Is Nothing) Then
                Me.__fields = New StringCollection()
            End If
            Return Me.__fields
        End Get
        Set(ByVal value As StringCollection)
            Me.__fields = value
        End Set
    End Property
    Public Property message() As String
    ''' <summary>
    ''' statusCode has no Specified flag, so it is always written, as the enum's zero value when
    ''' unset.
    ''' </summary>
    Public Property statusCode() As Global.salesforce.Sforce.StatusCode

    '''<summary>
    '''  Serializes current ResultError object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes ResultError object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>ResultError object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As ResultError
        Return CType(Serializer.FromXml(Xml, GetType(ResultError)), ResultError)
    End Function

End Class

#End Region

#Region "sObject"

''' <summary>
''' One record: its type, its Id, and every other field kept as raw XML.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Class sObject
    Private __Any As XmlElementCollection

    ''' <summary>
    ''' type is omitted when Nothing.
    ''' </summary>
    Public Property type() As String

    ''' <summary>
    ''' With IsNullable True, a Nothing Id is written as xsi:nil instead of being omitted, and
    ''' xsi:nil reads back as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(IsNullable:=True, Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property Id() As String
    ''' <summary>
    ''' XmlAnyElement collects every child element not mapped to type or Id, keeping each field's
    ''' name and content as an XmlElement. On writing, these elements are emitted as they are held.
    ''' </summary>
    <System.Xml.Serialization.XmlAnyElement()> _
    Public Property _Any() As System.Xml.XmlElement()
        Get
            Return XmlElementCollection.ToArray(Me.__Any)
        End Get
        Set(ByVal value As System.Xml.XmlElement())
            Me.__Any = XmlElementCollection.FromArray(value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property Any() As XmlElementCollection
        Get
            ' Lazily created, so field elements can be added to a new sObject without a Nothing
            ' check.
            If (Me.__Any Is Nothing) Then
                Me.__Any = New XmlElementCollection()
            End If
            Return Me.__Any
        End Get
        Set(ByVal value As XmlElementCollection)
            Me.__Any = value
        End Set
    End Property

    '''<summary>
    '''  Serializes current sObject object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes sObject object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>sObject object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As sObject
        Return CType(Serializer.FromXml(Xml, GetType(sObject)), sObject)
    End Function
End Class

#End Region

#Region "QueryResult"

''' <summary>
''' Query results document with root "queryResult". It holds records elements repeated without a
''' wrapper, each mapped to sObject.
''' </summary>
<System.Serializable(), _
System.CodeDom.Compiler.GeneratedCode("Director", "0.0.57.0"), _
System.Diagnostics.DebuggerStepThrough(), _
System.ComponentModel.DesignerCategory("code"), _
System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload"), _
System.Xml.Serialization.XmlRoot("queryResult", Namespace:="http://www.force.com/2009/06/asyncapi/dataload", IsNullable:=False)> _
Public Class QueryResult
    Private __records As sObjectCollection

    ''' <summary>
    ''' With IsNullable True, Nothing entries become xsi:nil records elements rather than
    ''' disappearing.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("records", IsNullable:=True, Form:=System.Xml.Schema.XmlSchemaForm.Qualified)> _
    Public Property _records() As sObject()
        Get
            Return sObjectCollection.ToArray(Me.__records)
        End Get
        Set(ByVal value As sObject())
            Me.__records = sObjectCollection.FromArray(value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property records() As sObjectCollection
        Get
            ' Lazily created, so a query with no records gives an empty collection, not Nothing.
            If (Me.__records Is Nothing) Then
                Me.__records = New sObjectCollection()
            End If
            Return Me.__records
        End Get
        Set(ByVal value As sObjectCollection)
            Me.__records = value
        End Set
    End Property

    '''<summary>
    '''  Serializes current QueryResult object into an XML document
    '''</summary>
    '''<returns>string containing the XML document</returns>
    Public Overridable ReadOnly Property Xml() As String
        Get
            Return Serializer.ToXml(Me, Me.GetType)
        End Get
    End Property

    '''<summary>
    '''  Deserializes QueryResult object from an XML string
    '''</summary>
    '''<param name="Xml">string containing the XML document</param>
    '''<returns>QueryResult object</returns>
    Public Shared Function FromXml(ByVal Xml As String) As QueryResult
        ' Throws InvalidCastException if the deserialized object is not a QueryResult.
        Return CType(Serializer.FromXml(Xml, GetType(QueryResult)), QueryResult)
    End Function

    '''<summary>
    '''  schema location
    '''</summary>
    <System.Xml.Serialization.XmlAttribute(Namespace:="http://www.w3.org/2001/XMLSchema-instance")> _
    Public Overridable Property schemaLocation() As String
        Get
            Return "http://www.force.com/2009/06/asyncapi/dataload http://www.bware.biz/DotNet/Tools/CodeXS/WebClient/temp/CodeXS/0iowd03va3cigm45ohtpx055/sfdcBulkDataObj.xsd"
        End Get
        Set(ByVal value As String)
            'nothing to do
        End Set
    End Property

End Class


#End Region

End Namespace
