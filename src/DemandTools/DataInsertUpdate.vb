' Declares a class with no members, so it carries no behavior.
Imports System.Xml.Serialization
Imports DynamicsApiGW.CrmWebApiClasses

Public Class DataInsertUpdate

End Class
