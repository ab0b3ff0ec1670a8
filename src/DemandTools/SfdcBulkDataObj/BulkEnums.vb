Option Explicit On
Option Strict On

Namespace SfdcBulkDataObj

''' <summary>
''' Enumerations of the Bulk API job and batch documents. Each member name is the text that
''' travels in the XML, so every value the server may send is listed.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Enum OperationEnum
    insert
    upsert
    update
    delete
    hardDelete
    query
    queryAll
End Enum

<System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Enum JobStateEnum
    Open
    Closed
    Aborted
    Failed
End Enum

<System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Enum BatchStateEnum
    Queued
    InProgress
    Completed
    Failed
    NotProcessed
End Enum

<System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Enum ContentType
    XML
    CSV
    ZIP_XML
    ZIP_CSV
End Enum

<System.Xml.Serialization.XmlType(Namespace:="http://www.force.com/2009/06/asyncapi/dataload")> _
Public Enum ConcurrencyModeEnum
    Parallel
    Serial
End Enum

End Namespace
