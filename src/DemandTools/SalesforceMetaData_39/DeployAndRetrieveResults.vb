' Declares the data types that carry results of metadata deploy, retrieve and test-run operations
' over SOAP, along with the SOAP header types and the argument classes handed to completion events
' of asynchronous calls. A response read by the XmlSerializer nests downward. A DeployResult holds
' DeployDetails, which holds per-component DeployMessage arrays, a RetrieveResult with file
' listings and zip bytes, and a RunTestsResult. The RunTestsResult holds failures, successes,
' coverage warnings and coverage records built from CodeLocation entries. The data types are plain
' property bags over private backing fields, so the serializer, not this code, fills and reads
' them. Optional value-typed fields pair with an XmlIgnore'd ...Specified flag that the serializer
' consults.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39
    
    ''' <summary>
    ''' Holds one failed test from a test run; instances are gathered in RunTestsResult.failures.
    ''' The XmlType namespace means the serializer matches these elements only when they are
    ''' qualified with the metadata namespace, so a response using a different namespace leaves
    ''' every property at its default. DebuggerStepThrough makes the debugger step over the
    ''' accessors instead of into them, and Serializable also allows the runtime's binary
    ''' serialization of instances.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RunTestFailure
        
        ''' <summary>
        ''' String fields such as this one stay Nothing when the response omits the element, because
        ''' these string properties carry no IsNullable mapping and no default.
        ''' </summary>
        Private idField As String
        
        Private messageField As String
        
        Private methodNameField As String
        
        Private nameField As String
        
        Private namespaceField As String
        
        Private packageNameField As String
        
        ''' <summary>
        ''' A Boolean cannot be Nothing, so this field alone cannot say whether the element was
        ''' present; seeAllDataFieldSpecified carries that fact.
        ''' </summary>
        Private seeAllDataField As Boolean
        
        ''' <summary>
        ''' Backing store for seeAllDataSpecified; it is never sent itself and only steers whether
        ''' seeAllData is written.
        ''' </summary>
        Private seeAllDataFieldSpecified As Boolean
        
        Private stackTraceField As String
        
        ''' <summary>
        ''' Parsed as a Double straight from the element text; no unit conversion or rounding
        ''' happens anywhere in this class.
        ''' </summary>
        Private timeField As Double
        
        Private typeField As String
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable makes a Nothing methodName serialize as an empty element marked xsi:nil
        ''' instead of being left out, and an incoming nil element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property methodName() As String
            Get
                Return Me.methodNameField
            End Get
            Set
                Me.methodNameField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword Namespace; the XML element name is still taken from
        ''' the property name, and IsNullable gives the same nil handling as methodName.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
        
        Public Property packageName() As String
            Get
                Return Me.packageNameField
            End Get
            Set
                Me.packageNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns False both when the response said false and when it left the element out; check
        ''' seeAllDataSpecified to tell those two cases apart.
        ''' </summary>
        Public Property seeAllData() As Boolean
            Get
                Return Me.seeAllDataField
            End Get
            Set
                Me.seeAllDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer recognises the
        ''' &lt;name&gt;Specified pattern: it writes seeAllData only while this is True, and sets it
        ''' True when it reads a seeAllData element. Example: seeAllData = True with this flag still
        ''' False produces no seeAllData element at all, so the value is silently dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property seeAllDataSpecified() As Boolean
            Get
                Return Me.seeAllDataFieldSpecified
            End Get
            Set
                Me.seeAllDataFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable like methodName, so a failure reported with an explicit nil trace reads back as
        ''' Nothing rather than an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property stackTrace() As String
            Get
                Return Me.stackTraceField
            End Get
            Set
                Me.stackTraceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No Specified partner, so an absent element reads back as 0.0 and cannot be told apart
        ''' from a real zero duration.
        ''' </summary>
        Public Property time() As Double
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as free text; nothing here restricts it to a fixed set of values.
        ''' </summary>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one coverage warning from a test run; arrays of these arrive in
    ''' RunTestsResult.codeCoverageWarnings. Only name and namespace are nullable here, so they can
    ''' come back as Nothing from a nil element, while id and message are simply omitted on write
    ''' when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CodeCoverageWarning
        
        ''' <summary>
        ''' All four fields are strings, so every member of this type may be Nothing after reading;
        ''' there is no value-typed member that forces an element to be written.
        ''' </summary>
        Private idField As String
        
        Private messageField As String
        
        Private nameField As String
        
        Private namespaceField As String
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing name is written as a nil element rather than skipped, unlike id and message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a single source position with an execution count and a timing, and serves as the
    ''' element type of every CodeLocation array in CodeCoverageResult. All four members are value
    ''' types without Specified partners, so each is always written and an omitted element reads
    ''' back as 0, indistinguishable from an explicit zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CodeLocation
        
        ''' <summary>
        ''' Integer position values are taken as received; nothing checks that they are positive or
        ''' that column is within line length.
        ''' </summary>
        Private columnField As Integer
        
        Private lineField As Integer
        
        ''' <summary>
        ''' Stored as an Integer, so a count above Integer.MaxValue in the XML makes deserialization
        ''' fail rather than wrap.
        ''' </summary>
        Private numExecutionsField As Integer
        
        ''' <summary>
        ''' Same Double handling as RunTestFailure.time: no unit conversion here.
        ''' </summary>
        Private timeField As Double
        
        Public Property column() As Integer
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property
        
        Public Property line() As Integer
            Get
                Return Me.lineField
            End Get
            Set
                Me.lineField = value
            End Set
        End Property
        
        Public Property numExecutions() As Integer
            Get
                Return Me.numExecutionsField
            End Get
            Set
                Me.numExecutionsField = value
            End Set
        End Property
        
        Public Property time() As Double
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds coverage for one unit of code in a test run. It carries five CodeLocation arrays
    ''' (dmlInfo, locationsNotCovered, methodInfo, soqlInfo, soslInfo) and two counters. The
    ''' counters are stored as received, and nothing here checks that numLocationsNotCovered matches
    ''' the length of locationsNotCovered.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CodeCoverageResult
        
        ''' <summary>
        ''' Array-typed fields can be Nothing after reading when the response has no matching
        ''' elements, so callers should test for Nothing before looping over them.
        ''' </summary>
        Private dmlInfoField() As CodeLocation
        
        Private idField As String
        
        ''' <summary>
        ''' Holds only the positions the response lists as not covered; its length and
        ''' numLocationsNotCovered are filled independently from different elements.
        ''' </summary>
        Private locationsNotCoveredField() As CodeLocation
        
        Private methodInfoField() As CodeLocation
        
        Private nameField As String
        
        Private namespaceField As String
        
        ''' <summary>
        ''' Reported totals; a caller that divides by numLocations to get a ratio must handle the
        ''' value 0 itself, since this class performs no arithmetic.
        ''' </summary>
        Private numLocationsField As Integer
        
        ''' <summary>
        ''' Independent of numLocations; nothing enforces that it is less than or equal to the
        ''' total.
        ''' </summary>
        Private numLocationsNotCoveredField As Integer
        
        Private soqlInfoField() As CodeLocation
        
        Private soslInfoField() As CodeLocation
        
        Private typeField As String
        
        ''' <summary>
        ''' Naming the element on an array property makes the serializer write one dmlInfo element
        ''' per array item directly inside the parent, with no wrapping container; on read, the
        ''' repeated siblings are gathered back into the array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dmlInfo")>  _
        Public Property dmlInfo() As CodeLocation()
            Get
                Return Me.dmlInfoField
            End Get
            Set
                Me.dmlInfoField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat repeated-element mapping as dmlInfo, under the element name
        ''' locationsNotCovered.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("locationsNotCovered")>  _
        Public Property locationsNotCovered() As CodeLocation()
            Get
                Return Me.locationsNotCoveredField
            End Get
            Set
                Me.locationsNotCoveredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat mapping, under the element name methodInfo; each entry is an independent
        ''' CodeLocation.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("methodInfo")>  _
        Public Property methodInfo() As CodeLocation()
            Get
                Return Me.methodInfoField
            End Get
            Set
                Me.methodInfoField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable, so a result outside any namespace can arrive as a nil element and read back as
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
        
        Public Property numLocations() As Integer
            Get
                Return Me.numLocationsField
            End Get
            Set
                Me.numLocationsField = value
            End Set
        End Property
        
        Public Property numLocationsNotCovered() As Integer
            Get
                Return Me.numLocationsNotCoveredField
            End Get
            Set
                Me.numLocationsNotCoveredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat mapping, under the element name soqlInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("soqlInfo")>  _
        Public Property soqlInfo() As CodeLocation()
            Get
                Return Me.soqlInfoField
            End Get
            Set
                Me.soqlInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat mapping, under the element name soslInfo; the last of the five CodeLocation
        ''' arrays on this type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("soslInfo")>  _
        Public Property soslInfo() As CodeLocation()
            Get
                Return Me.soslInfoField
            End Get
            Set
                Me.soslInfoField = value
            End Set
        End Property
        
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of a test run, reached through DeployDetails.runTestResult. Per-test
    ''' failures and successes, coverage results and coverage warnings arrive as flat repeated
    ''' elements, next to counters and a total time. numFailures and numTestsRun are stored as
    ''' received and are not derived from the array lengths, so callers should not assume they
    ''' agree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RunTestsResult
        
        ''' <summary>
        ''' Plain string with no nil mapping; absent means Nothing.
        ''' </summary>
        Private apexLogIdField As String
        
        ''' <summary>
        ''' May be Nothing when no coverage was reported; each entry is a full CodeCoverageResult
        ''' with its own nested CodeLocation arrays.
        ''' </summary>
        Private codeCoverageField() As CodeCoverageResult
        
        Private codeCoverageWarningsField() As CodeCoverageWarning
        
        ''' <summary>
        ''' Flat repeated failures elements; Nothing when none were returned, which is not the same
        ''' object as an empty array.
        ''' </summary>
        Private failuresField() As RunTestFailure
        
        ''' <summary>
        ''' Counter fields are value types without Specified partners, so they are always written
        ''' and default to 0 when absent.
        ''' </summary>
        Private numFailuresField As Integer
        
        Private numTestsRunField As Integer
        
        ''' <summary>
        ''' Element type RunTestSuccess, mapped flat under the name successes like the other arrays
        ''' on this type.
        ''' </summary>
        Private successesField() As RunTestSuccess
        
        Private totalTimeField As Double
        
        Public Property apexLogId() As String
            Get
                Return Me.apexLogIdField
            End Get
            Set
                Me.apexLogIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat mapping under the element name codeCoverage, one element per CodeCoverageResult.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("codeCoverage")>  _
        Public Property codeCoverage() As CodeCoverageResult()
            Get
                Return Me.codeCoverageField
            End Get
            Set
                Me.codeCoverageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("codeCoverageWarnings")>  _
        Public Property codeCoverageWarnings() As CodeCoverageWarning()
            Get
                Return Me.codeCoverageWarningsField
            End Get
            Set
                Me.codeCoverageWarningsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat mapping under failures; to count failures prefer the array length after a Nothing
        ''' check if the two values may differ.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("failures")>  _
        Public Property failures() As RunTestFailure()
            Get
                Return Me.failuresField
            End Get
            Set
                Me.failuresField = value
            End Set
        End Property
        
        Public Property numFailures() As Integer
            Get
                Return Me.numFailuresField
            End Get
            Set
                Me.numFailuresField = value
            End Set
        End Property
        
        Public Property numTestsRun() As Integer
            Get
                Return Me.numTestsRunField
            End Get
            Set
                Me.numTestsRunField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat mapping under successes; may be Nothing independently of failures.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("successes")>  _
        Public Property successes() As RunTestSuccess()
            Get
                Return Me.successesField
            End Get
            Set
                Me.successesField = value
            End Set
        End Property
        
        Public Property totalTime() As Double
            Get
                Return Me.totalTimeField
            End Get
            Set
                Me.totalTimeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a file name with problem text; arrays of these arrive in RetrieveResult.messages. Both
    ''' members are plain strings without nil handling, so an omitted element just leaves the
    ''' property Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RetrieveMessage
        
        Private fileNameField As String
        
        Private problemField As String
        
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        Public Property problem() As String
            Get
                Return Me.problemField
            End Get
            Set
                Me.problemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one file returned by a retrieve, gathered in RetrieveResult.fileProperties.
    ''' createdDate and lastModifiedDate have no Specified partners, so they are always written and
    ''' an absent element reads as Date.MinValue. Only manageableState uses the Specified pattern on
    ''' this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class FileProperties
        
        Private createdByIdField As String
        
        Private createdByNameField As String
        
        ''' <summary>
        ''' Filled by the serializer from xs:dateTime text; any time-zone conversion is the
        ''' serializer's doing, not this class's.
        ''' </summary>
        Private createdDateField As Date
        
        Private fileNameField As String
        
        Private fullNameField As String
        
        Private idField As String
        
        Private lastModifiedByIdField As String
        
        Private lastModifiedByNameField As String
        
        Private lastModifiedDateField As Date
        
        ''' <summary>
        ''' Paired with manageableStateFieldSpecified so that an omitted element can be told apart
        ''' from the default value of ManageableState.
        ''' </summary>
        Private manageableStateField As ManageableState
        
        Private manageableStateFieldSpecified As Boolean
        
        Private namespacePrefixField As String
        
        ''' <summary>
        ''' Kept as free text, like RunTestFailure.type.
        ''' </summary>
        Private typeField As String
        
        Public Property createdById() As String
            Get
                Return Me.createdByIdField
            End Get
            Set
                Me.createdByIdField = value
            End Set
        End Property
        
        Public Property createdByName() As String
            Get
                Return Me.createdByNameField
            End Get
            Set
                Me.createdByNameField = value
            End Set
        End Property
        
        Public Property createdDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
            End Set
        End Property
        
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property lastModifiedById() As String
            Get
                Return Me.lastModifiedByIdField
            End Get
            Set
                Me.lastModifiedByIdField = value
            End Set
        End Property
        
        Public Property lastModifiedByName() As String
            Get
                Return Me.lastModifiedByNameField
            End Get
            Set
                Me.lastModifiedByNameField = value
            End Set
        End Property
        
        Public Property lastModifiedDate() As Date
            Get
                Return Me.lastModifiedDateField
            End Get
            Set
                Me.lastModifiedDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads the default value of ManageableState whenever manageableStateSpecified is False;
        ''' check the flag before trusting it.
        ''' </summary>
        Public Property manageableState() As ManageableState
            Get
                Return Me.manageableStateField
            End Get
            Set
                Me.manageableStateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True alongside manageableState for the value to be sent; assigning
        ''' manageableState alone leaves the element out of the serialized XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property manageableStateSpecified() As Boolean
            Get
                Return Me.manageableStateFieldSpecified
            End Get
            Set
                Me.manageableStateFieldSpecified = value
            End Set
        End Property
        
        Public Property namespacePrefix() As String
            Get
                Return Me.namespacePrefixField
            End Get
            Set
                Me.namespacePrefixField = value
            End Set
        End Property
        
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the status and payload of a retrieve: done, status and success flags, an error message
    ''' and code, file listings, messages, and the zip bytes. The same type also appears nested as
    ''' DeployDetails.retrieveResult. errorStatusCode is the only member here with a Specified
    ''' partner, so its presence is the only optional value-typed fact this type records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class RetrieveResult
        
        Private doneField As Boolean
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' Meaningful only when errorStatusCodeFieldSpecified is True; otherwise it holds the
        ''' default value of StatusCode, which says nothing about the response.
        ''' </summary>
        Private errorStatusCodeField As StatusCode
        
        Private errorStatusCodeFieldSpecified As Boolean
        
        Private filePropertiesField() As FileProperties
        
        Private idField As String
        
        Private messagesField() As RetrieveMessage
        
        ''' <summary>
        ''' No Specified partner, so it is always written and an omitted element reads as the
        ''' default value of RetrieveStatus.
        ''' </summary>
        Private statusField As RetrieveStatus
        
        ''' <summary>
        ''' Value-typed like done, so False after reading may mean either an explicit false or a
        ''' missing element.
        ''' </summary>
        Private successField As Boolean
        
        ''' <summary>
        ''' Holds the decoded archive bytes, not the base64 text; Nothing when the response carried
        ''' no zipFile element.
        ''' </summary>
        Private zipFileField() As Byte
        
        Public Property done() As Boolean
            Get
                Return Me.doneField
            End Get
            Set
                Me.doneField = value
            End Set
        End Property
        
        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Check errorStatusCodeSpecified before branching on this value.
        ''' </summary>
        Public Property errorStatusCode() As StatusCode
            Get
                Return Me.errorStatusCodeField
            End Get
            Set
                Me.errorStatusCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set by the serializer when errorStatusCode is present; set it yourself before
        ''' serializing or the code is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property errorStatusCodeSpecified() As Boolean
            Get
                Return Me.errorStatusCodeFieldSpecified
            End Get
            Set
                Me.errorStatusCodeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat repeated fileProperties elements; may be Nothing for a retrieve that listed no
        ''' files.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fileProperties")>  _
        Public Property fileProperties() As FileProperties()
            Get
                Return Me.filePropertiesField
            End Get
            Set
                Me.filePropertiesField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("messages")>  _
        Public Property messages() As RetrieveMessage()
            Get
                Return Me.messagesField
            End Get
            Set
                Me.messagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always present after serialization, since status has no Specified partner.
        ''' </summary>
        Public Property status() As RetrieveStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer decode the element's base64 text into bytes
        ''' on read and encode them on write; the whole archive is held in memory as a single array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property zipFile() As Byte()
            Get
                Return Me.zipFileField
            End Get
            Set
                Me.zipFileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the per-component result of a deploy, used as the element type of both
    ''' componentFailures and componentSuccesses in DeployDetails. columnNumber, lineNumber and
    ''' problemType are optional through Specified partners. changed, created, deleted, success and
    ''' createdDate are value types without partners, so they are always written and read as
    ''' defaults when absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DeployMessage
        
        ''' <summary>
        ''' Boolean status fields; absent elements read as False.
        ''' </summary>
        Private changedField As Boolean
        
        Private columnNumberField As Integer
        
        ''' <summary>
        ''' False unless the response carried a columnNumber element, in which case the serializer
        ''' sets it True.
        ''' </summary>
        Private columnNumberFieldSpecified As Boolean
        
        Private componentTypeField As String
        
        Private createdField As Boolean
        
        ''' <summary>
        ''' No Specified partner, so an omitted element reads as Date.MinValue, which callers should
        ''' not treat as a real time.
        ''' </summary>
        Private createdDateField As Date
        
        Private deletedField As Boolean
        
        Private fileNameField As String
        
        Private fullNameField As String
        
        Private idField As String
        
        Private lineNumberField As Integer
        
        Private lineNumberFieldSpecified As Boolean
        
        Private problemField As String
        
        ''' <summary>
        ''' Paired with problemTypeFieldSpecified; the field alone cannot distinguish an absent
        ''' problem type from the default of DeployProblemType.
        ''' </summary>
        Private problemTypeField As DeployProblemType
        
        Private problemTypeFieldSpecified As Boolean
        
        Private successField As Boolean
        
        Public Property changed() As Boolean
            Get
                Return Me.changedField
            End Get
            Set
                Me.changedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds 0 when the element was absent; only columnNumberSpecified says whether 0 came from
        ''' the response.
        ''' </summary>
        Public Property columnNumber() As Integer
            Get
                Return Me.columnNumberField
            End Get
            Set
                Me.columnNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property columnNumberSpecified() As Boolean
            Get
                Return Me.columnNumberFieldSpecified
            End Get
            Set
                Me.columnNumberFieldSpecified = value
            End Set
        End Property
        
        Public Property componentType() As String
            Get
                Return Me.componentTypeField
            End Get
            Set
                Me.componentTypeField = value
            End Set
        End Property
        
        Public Property created() As Boolean
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property
        
        Public Property createdDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
            End Set
        End Property
        
        Public Property deleted() As Boolean
            Get
                Return Me.deletedField
            End Get
            Set
                Me.deletedField = value
            End Set
        End Property
        
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        Public Property fullName() As String
            Get
                Return Me.fullNameField
            End Get
            Set
                Me.fullNameField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property lineNumber() As Integer
            Get
                Return Me.lineNumberField
            End Get
            Set
                Me.lineNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: reading &lt;lineNumber&gt;12&lt;/lineNumber&gt; sets lineNumber to 12 and this
        ''' flag True, while a message without that element leaves 0 and False. When serializing,
        ''' lineNumber = 12 with this flag False writes no lineNumber element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lineNumberSpecified() As Boolean
            Get
                Return Me.lineNumberFieldSpecified
            End Get
            Set
                Me.lineNumberFieldSpecified = value
            End Set
        End Property
        
        Public Property problem() As String
            Get
                Return Me.problemField
            End Get
            Set
                Me.problemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads as the default of DeployProblemType unless problemTypeSpecified is True.
        ''' </summary>
        Public Property problemType() As DeployProblemType
            Get
                Return Me.problemTypeField
            End Get
            Set
                Me.problemTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Governs whether problemType is written or was read, on the same rule as the other
        ''' Specified flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property problemTypeSpecified() As Boolean
            Get
                Return Me.problemTypeFieldSpecified
            End Get
            Set
                Me.problemTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Links a deploy result to its parts: failures and successes as two DeployMessage arrays, a
    ''' RetrieveResult, and a RunTestsResult. Any of the four can be Nothing after reading if the
    ''' response omitted it, so walking DeployResult.details, then runTestResult, then failures
    ''' needs a Nothing check at each step.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DeployDetails
        
        ''' <summary>
        ''' Flat repeated componentFailures elements; both message arrays use the DeployMessage type
        ''' and are kept apart only by element name.
        ''' </summary>
        Private componentFailuresField() As DeployMessage
        
        Private componentSuccessesField() As DeployMessage
        
        ''' <summary>
        ''' Single nested objects rather than arrays, so each maps to one child element and is
        ''' Nothing when that element is missing.
        ''' </summary>
        Private retrieveResultField As RetrieveResult
        
        Private runTestResultField As RunTestsResult
        
        <System.Xml.Serialization.XmlElementAttribute("componentFailures")>  _
        Public Property componentFailures() As DeployMessage()
            Get
                Return Me.componentFailuresField
            End Get
            Set
                Me.componentFailuresField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("componentSuccesses")>  _
        Public Property componentSuccesses() As DeployMessage()
            Get
                Return Me.componentSuccessesField
            End Get
            Set
                Me.componentSuccessesField = value
            End Set
        End Property
        
        Public Property retrieveResult() As RetrieveResult
            Get
                Return Me.retrieveResultField
            End Get
            Set
                Me.retrieveResultField = value
            End Set
        End Property
        
        Public Property runTestResult() As RunTestsResult
            Get
                Return Me.runTestResultField
            End Get
            Set
                Me.runTestResultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the top-level status of a deploy, the type returned by
    ''' checkDeployStatusCompletedEventArgs.Result. It mixes Boolean options, progress counters,
    ''' user and timestamp fields, an error message and code, and the nested details. Four members
    ''' carry Specified partners: completedDate, errorStatusCode, lastModifiedDate and startDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class DeployResult
        
        Private canceledByField As String
        
        Private canceledByNameField As String
        
        ''' <summary>
        ''' Boolean flags on this type have no Specified partners, so False is also what a missing
        ''' element reads as.
        ''' </summary>
        Private checkOnlyField As Boolean
        
        ''' <summary>
        ''' When completedDate is absent, this holds Date.MinValue and completedDateFieldSpecified
        ''' stays False; the flag is the only reliable signal.
        ''' </summary>
        Private completedDateField As Date
        
        Private completedDateFieldSpecified As Boolean
        
        Private createdByField As String
        
        Private createdByNameField As String
        
        ''' <summary>
        ''' Unlike completedDate, createdDate has no Specified partner: it is always written, and an
        ''' omitted element reads as Date.MinValue.
        ''' </summary>
        Private createdDateField As Date
        
        ''' <summary>
        ''' Nothing unless the response included a details element; everything per component and per
        ''' test hangs beneath it.
        ''' </summary>
        Private detailsField As DeployDetails
        
        Private doneField As Boolean
        
        Private errorMessageField As String
        
        Private errorStatusCodeField As StatusCode
        
        Private errorStatusCodeFieldSpecified As Boolean
        
        Private idField As String
        
        Private ignoreWarningsField As Boolean
        
        Private lastModifiedDateField As Date
        
        Private lastModifiedDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The progress counters are stored exactly as sent; nothing here keeps deployed plus
        ''' errors in step with total components, or completed tests in step with total tests.
        ''' </summary>
        Private numberComponentErrorsField As Integer
        
        Private numberComponentsDeployedField As Integer
        
        Private numberComponentsTotalField As Integer
        
        Private numberTestErrorsField As Integer
        
        Private numberTestsCompletedField As Integer
        
        Private numberTestsTotalField As Integer
        
        Private rollbackOnErrorField As Boolean
        
        Private runTestsEnabledField As Boolean
        
        Private startDateField As Date
        
        Private startDateFieldSpecified As Boolean
        
        Private stateDetailField As String
        
        ''' <summary>
        ''' Always written, since it has no Specified partner; reads as the default of DeployStatus
        ''' when absent.
        ''' </summary>
        Private statusField As DeployStatus
        
        Private successField As Boolean
        
        Public Property canceledBy() As String
            Get
                Return Me.canceledByField
            End Get
            Set
                Me.canceledByField = value
            End Set
        End Property
        
        Public Property canceledByName() As String
            Get
                Return Me.canceledByNameField
            End Get
            Set
                Me.canceledByNameField = value
            End Set
        End Property
        
        Public Property checkOnly() As Boolean
            Get
                Return Me.checkOnlyField
            End Get
            Set
                Me.checkOnlyField = value
            End Set
        End Property
        
        Public Property completedDate() As Date
            Get
                Return Me.completedDateField
            End Get
            Set
                Me.completedDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Check this before using completedDate; a False value means the date field holds no
        ''' response data.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property completedDateSpecified() As Boolean
            Get
                Return Me.completedDateFieldSpecified
            End Get
            Set
                Me.completedDateFieldSpecified = value
            End Set
        End Property
        
        Public Property createdBy() As String
            Get
                Return Me.createdByField
            End Get
            Set
                Me.createdByField = value
            End Set
        End Property
        
        Public Property createdByName() As String
            Get
                Return Me.createdByNameField
            End Get
            Set
                Me.createdByNameField = value
            End Set
        End Property
        
        Public Property createdDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read accessor for the nested DeployDetails; may return Nothing.
        ''' </summary>
        Public Property details() As DeployDetails
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property
        
        Public Property done() As Boolean
            Get
                Return Me.doneField
            End Get
            Set
                Me.doneField = value
            End Set
        End Property
        
        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads as the default of StatusCode unless errorStatusCodeSpecified is True.
        ''' </summary>
        Public Property errorStatusCode() As StatusCode
            Get
                Return Me.errorStatusCodeField
            End Get
            Set
                Me.errorStatusCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property errorStatusCodeSpecified() As Boolean
            Get
                Return Me.errorStatusCodeFieldSpecified
            End Get
            Set
                Me.errorStatusCodeFieldSpecified = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property ignoreWarnings() As Boolean
            Get
                Return Me.ignoreWarningsField
            End Get
            Set
                Me.ignoreWarningsField = value
            End Set
        End Property
        
        Public Property lastModifiedDate() As Date
            Get
                Return Me.lastModifiedDateField
            End Get
            Set
                Me.lastModifiedDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Specified rule for lastModifiedDate: set it True to send the date, and read it to
        ''' know whether one arrived.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lastModifiedDateSpecified() As Boolean
            Get
                Return Me.lastModifiedDateFieldSpecified
            End Get
            Set
                Me.lastModifiedDateFieldSpecified = value
            End Set
        End Property
        
        Public Property numberComponentErrors() As Integer
            Get
                Return Me.numberComponentErrorsField
            End Get
            Set
                Me.numberComponentErrorsField = value
            End Set
        End Property
        
        Public Property numberComponentsDeployed() As Integer
            Get
                Return Me.numberComponentsDeployedField
            End Get
            Set
                Me.numberComponentsDeployedField = value
            End Set
        End Property
        
        Public Property numberComponentsTotal() As Integer
            Get
                Return Me.numberComponentsTotalField
            End Get
            Set
                Me.numberComponentsTotalField = value
            End Set
        End Property
        
        Public Property numberTestErrors() As Integer
            Get
                Return Me.numberTestErrorsField
            End Get
            Set
                Me.numberTestErrorsField = value
            End Set
        End Property
        
        Public Property numberTestsCompleted() As Integer
            Get
                Return Me.numberTestsCompletedField
            End Get
            Set
                Me.numberTestsCompletedField = value
            End Set
        End Property
        
        Public Property numberTestsTotal() As Integer
            Get
                Return Me.numberTestsTotalField
            End Get
            Set
                Me.numberTestsTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' One of the Boolean options stored on the result; False may mean either an explicit false
        ''' or a missing element.
        ''' </summary>
        Public Property rollbackOnError() As Boolean
            Get
                Return Me.rollbackOnErrorField
            End Get
            Set
                Me.rollbackOnErrorField = value
            End Set
        End Property
        
        Public Property runTestsEnabled() As Boolean
            Get
                Return Me.runTestsEnabledField
            End Get
            Set
                Me.runTestsEnabledField = value
            End Set
        End Property
        
        Public Property startDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set by the serializer when a startDate element is read; while False, startDate holds
        ''' Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set
                Me.startDateFieldSpecified = value
            End Set
        End Property
        
        Public Property stateDetail() As String
            Get
                Return Me.stateDetailField
            End Get
            Set
                Me.stateDetailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads the value of status as deserialized; not derived from done or success.
        ''' </summary>
        Public Property status() As DeployStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Answer to a cancel request, holding an id and a done flag; asynchronous callers get it from
    ''' cancelDeployCompletedEventArgs.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata")>  _
    Public Class CancelDeployResult
        
        Private doneField As Boolean
        
        Private idField As String
        
        Public Property done() As Boolean
            Get
                Return Me.doneField
            End Get
            Set
                Me.doneField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' SOAP header carrying a session id. Inheriting SoapHeader lets a web-service proxy attach it
    ''' to requests. AnonymousType with XmlRoot maps it to a root element named after the class in
    ''' the metadata namespace, and IsNullable false stops the serializer from writing an xsi:nil
    ''' root for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata", IsNullable:=false)>  _
    Public Class SessionHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' The only content of this header, so a header sent with this field Nothing carries no
        ''' session.
        ''' </summary>
        Private sessionIdField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header type holding one debugLog string, mapped to a root element in the same way as
    ''' SessionHeader.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata", IsNullable:=false)>  _
    Public Class DebuggingInfo
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Private debugLogField As String
        
        Public Property debugLog() As String
            Get
                Return Me.debugLogField
            End Get
            Set
                Me.debugLogField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header type holding one client string, with the same root mapping as the other header types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata", IsNullable:=false)>  _
    Public Class CallOptions
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Private clientField As String
        
        Public Property client() As String
            Get
                Return Me.clientField
            End Get
            Set
                Me.clientField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header type with flat repeated categories elements of LogInfo and a single debugLevel of
    ''' LogType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://soap.sforce.com/2006/04/metadata", IsNullable:=false)>  _
    Public Class DebuggingHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Flat repeated categories elements; may be Nothing when no categories are set, in which
        ''' case none are written.
        ''' </summary>
        Private categoriesField() As LogInfo
        
        Private debugLevelField As LogType
        
        <System.Xml.Serialization.XmlElementAttribute("categories")>  _
        Public Property categories() As LogInfo()
            Get
                Return Me.categoriesField
            End Get
            Set
                Me.categoriesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No Specified partner, so debugLevel is always written, carrying the default of LogType
        ''' when never assigned.
        ''' </summary>
        Public Property debugLevel() As LogType
            Get
                Return Me.debugLevelField
            End Get
            Set
                Me.debugLevelField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Argument object for the completion event of an asynchronous cancel call. The constructor is
    ''' Friend, so only code in this assembly builds it, passing the invoke results along with the
    ''' error, cancellation flag and user state to AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cancelDeployCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the completed invoke; Result reads slot 0 as the method's return
        ''' value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array reference is stored as given; the base constructor keeps the error,
        ''' cancellation flag and user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CancelDeployResult
            Get
                ' Throws a TargetInvocationException wrapping the stored Error when the call
                ' failed, and an InvalidOperationException when it was cancelled, so the cast
                ' below runs only for calls that completed normally.
                Me.RaiseExceptionIfNecessary
                ' CType casts the stored Object back to CancelDeployResult; a Nothing slot passes
                ' through as Nothing, and an object of another type throws InvalidCastException.
                Return CType(Me.results(0),CancelDeployResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion-event arguments for an asynchronous deploy status check; its Result yields the
    ''' DeployResult described above, following the same rethrow-then-cast steps as
    ''' cancelDeployCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkDeployStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DeployResult
            Get
                Me.RaiseExceptionIfNecessary
                ' For a results array holding one DeployResult, this returns that object; if Error
                ' was set, the preceding call throws and this line is never reached.
                Return CType(Me.results(0),DeployResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion-event arguments for an asynchronous retrieve status check; Result yields a
    ''' RetrieveResult, whose zipFile can be large because it is already decoded into memory.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkRetrieveStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RetrieveResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Same guard and cast as the other Result properties, targeting RetrieveResult.
                Return CType(Me.results(0),RetrieveResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion-event arguments for an asynchronous metadata create; unlike the single-object
    ''' results above, Result here is a SaveResult array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class createMetadataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SaveResult()
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting to an array type succeeds for a stored SaveResult array; a Nothing slot
                ' gives Nothing, not an empty array, so callers should check before indexing.
                Return CType(Me.results(0),SaveResult())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion-event arguments for an asynchronous metadata delete, returning a DeleteResult
    ''' array through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deleteMetadataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DeleteResult()
            Get
                Me.RaiseExceptionIfNecessary
                ' Same array cast as in createMetadataCompletedEventArgs, with DeleteResult as the
                ' element type; the same Nothing check applies.
                Return CType(Me.results(0),DeleteResult())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion-event arguments for an asynchronous deploy call. Result yields an AsyncResult
    ''' rather than a DeployResult; DeployResult is what checkDeployStatusCompletedEventArgs.Result
    ''' returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deployCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this throws first if the deploy call failed or was cancelled, and otherwise
        ''' casts slot 0 to AsyncResult.
        ''' </summary>
        Public ReadOnly Property Result() As AsyncResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AsyncResult)
            End Get
        End Property
    End Class
    
End Namespace
