' Lists SOAP and XML schema type names as an enum. Each XmlEnum attribute gives the exact prefixed
' text that XmlSerializer writes for the member and expects when reading it back.
Imports System.Xml.Serialization

Public Enum SoapType
    ''' <summary>
    ''' The prefix is part of the matched text, so for example only "tns:ID" maps to TnsId. A value
    ''' matching none of these names makes deserialization fail.
    ''' </summary>
    <XmlEnum("tns:ID")>
    TnsId
    <XmlEnum("xsd:base64Binary")>
    Xsdbase64Binary
    <XmlEnum("xsd:boolean")>
    Xsdboolean
    <XmlEnum("xsd:double")>
    Xsddouble
    <XmlEnum("xsd:int")>
    Xsdint
    <XmlEnum("xsd:string")>
    Xsdstring
    <XmlEnum("xsd:date")>
    Xsddate
    <XmlEnum("xsd:dateTime")>
    XsddateTime
    <XmlEnum("xsd:time")>
    Xsdtime
    <XmlEnum("tns:location")>
    Tnslocation
    <XmlEnum("tns:address")>
    Tnsaddress
    <XmlEnum("xsd:anyType")>
    XsdanyType
    ''' <summary>
    ''' The urn-prefixed members name structured metadata types rather than primitive schema types.
    ''' </summary>
    <XmlEnum("urn:RelationshipReferenceTo")>
    UrnRelationshipReferenceTo
    <XmlEnum("urn:JunctionIdListNames")>
    UrnJunctionIdListNames
    <XmlEnum("urn:SearchLayoutFieldsDisplayed")>
    UrnSearchLayoutFieldsDisplayed
    <XmlEnum("urn:SearchLayoutField")>
    UrnSearchLayoutField
    <XmlEnum("urn:SearchLayoutButtonsDisplayed")>
    UrnSearchLayoutButtonsDisplayed
    <XmlEnum("urn:SearchLayoutButton")>
    UrnSearchLayoutButton
    <XmlEnum("urn:RecordTypesSupported")>
    UrnRecordTypesSupported
    <XmlEnum("tns:StringList")>
    TnsStringList
    <XmlEnum("tns:ChangeEventHeader")>
    TnsChangeEventHeader
End Enum
