Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesforceMetaData_39

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MetadataBinding", [Namespace]:="http://soap.sforce.com/2006/04/metadata"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Metadata))>  _
    Partial Public Class MetadataService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the session header. Each web method's SoapHeader attribute points at
        ''' SessionHeaderValue, so every call reads this field when it is invoked. A value assigned
        ''' between calls is used from the next call onward.
        ''' </summary>
        Private sessionHeaderValueField As SessionHeader
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint is read from application settings once, at construction. Changing that
            ' setting later does not move an existing instance, but Url can still be reassigned on
            ' the instance before making calls.
            Me.Url = Global.DemandTools.My.MySettings.Default.DemandTools_SalesforceMetaData_39_MetadataService
        End Sub
        
        ''' <summary>
        ''' This property's name must match the "SessionHeaderValue" string in every SoapHeader
        ''' attribute below, because the protocol finds the header member by reflection at call
        ''' time. Renaming only one side breaks header sending at run time, not at compile time.
        ''' </summary>
        Public Property SessionHeaderValue() As SessionHeader
            Get
                ' Returns Nothing until a header has been assigned.
                Return Me.sessionHeaderValueField
            End Get
            Set
                ' Stores the caller's reference as is; whatever it holds when a later call runs is
                ' what gets serialized.
                Me.sessionHeaderValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function listMetadata(<System.Xml.Serialization.XmlElementAttribute("queries")> ByVal queries() As ListMetadataQuery, ByVal asOfVersion As Double) As <System.Xml.Serialization.XmlElementAttribute("result")> FileProperties()
            ' Invoke looks up this method by the given name and serializes the argument array
            ' against its parameters in order, so the array must match the signature order. Each
            ' query becomes a repeated "queries" element, and asOfVersion is sent as a double.
            Dim results() As Object = Me.Invoke("listMetadata", New Object() {queries, asOfVersion})
            ' The wrapped response comes back as an object array whose first slot is the return
            ' value. If that slot is Nothing, CType yields Nothing, so callers should test for it
            ' before iterating.
            Return CType(results(0),FileProperties())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function readMetadata(ByVal [type] As String, <System.Xml.Serialization.XmlElementAttribute("fullNames")> ByVal fullNames() As String) As <System.Xml.Serialization.XmlArrayAttribute("result"), System.Xml.Serialization.XmlArrayItemAttribute("records", IsNullable:=false)> Metadata()
            ' The response is read as a "result" array of "records" items typed as Metadata. The
            ' serializer picks the concrete class from each record's xsi:type, so a caller may
            ' need to test for subclasses such as Profile or Queue.
            Dim results() As Object = Me.Invoke("readMetadata", New Object() {type, fullNames})
            ' Null items are not expected, since the records item is declared not nullable.
            Return CType(results(0),Metadata())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateMetadata(<System.Xml.Serialization.XmlElementAttribute("metadata")> ByVal metadata() As Metadata) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' The whole array goes out in a single request as repeated "metadata" elements, and
            ' the SaveResult array is returned exactly as the server supplies it.
            Dim results() As Object = Me.Invoke("updateMetadata", New Object() {metadata})
            Return CType(results(0),SaveResult())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function renameMetadata(ByVal [type] As String, ByVal oldFullName As String, ByVal newFullName As String) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult
            ' The three strings are sent in this order, matching the parameter order. Unlike the
            ' array operations, the result is a single SaveResult.
            Dim results() As Object = Me.Invoke("renameMetadata", New Object() {type, oldFullName, newFullName})
            ' Casts to the scalar SaveResult type; casting to an array here would fail at run
            ' time.
            Return CType(results(0),SaveResult)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteMetadata(ByVal [type] As String, <System.Xml.Serialization.XmlElementAttribute("fullNames")> ByVal fullNames() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DeleteResult()
            ' The type name is a plain string, and each full name becomes its own repeated
            ' "fullNames" element.
            Dim results() As Object = Me.Invoke("deleteMetadata", New Object() {type, fullNames})
            Return CType(results(0),DeleteResult())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function retrieve(ByVal retrieveRequest As RetrieveRequest) As <System.Xml.Serialization.XmlElementAttribute("result")> AsyncResult
            ' The request object is sent as one element, and the reply is an AsyncResult rather
            ' than the retrieved content.
            Dim results() As Object = Me.Invoke("retrieve", New Object() {retrieveRequest})
            Return CType(results(0),AsyncResult)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkRetrieveStatus(ByVal asyncProcessId As String, ByVal includeZip As Boolean) As <System.Xml.Serialization.XmlElementAttribute("result")> RetrieveResult
            ' The process id is sent as a plain string. includeZip is passed through as a boolean
            ' element, so the shape of the returned RetrieveResult depends on the caller's choice.
            Dim results() As Object = Me.Invoke("checkRetrieveStatus", New Object() {asyncProcessId, includeZip})
            Return CType(results(0),RetrieveResult)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deploy(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal ZipFile() As Byte, ByVal DeployOptions As DeployOptions) As <System.Xml.Serialization.XmlElementAttribute("result")> AsyncResult
            ' ZipFile is serialized as base64Binary text, which grows the payload by about a
            ' third. For example, 3,000,000 bytes become 4,000,000 characters. DeployOptions
            ' follows as a second element in the same request.
            Dim results() As Object = Me.Invoke("deploy", New Object() {ZipFile, DeployOptions})
            Return CType(results(0),AsyncResult)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://soap.sforce.com/2006/04/metadata", ResponseNamespace:="http://soap.sforce.com/2006/04/metadata", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkDeployStatus(ByVal asyncProcessId As String, ByVal includeDetails As Boolean) As <System.Xml.Serialization.XmlElementAttribute("result")> DeployResult
            ' Mirrors checkRetrieveStatus. The process id goes out as a string and includeDetails
            ' as a boolean element.
            Dim results() As Object = Me.Invoke("checkDeployStatus", New Object() {asyncProcessId, includeDetails})
            ' As with the other calls, the first response slot is cast directly, so an empty
            ' result comes back as Nothing.
            Return CType(results(0),DeployResult)
        End Function
        
    End Class
End Namespace
