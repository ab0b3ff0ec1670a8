' Maps field names to their Salesforce SOAP types without regard to case: every key is lowercased
' on each write and read, and the stored FieldType keeps the name in its original case.
Option Explicit On
Option Strict On

Public Class FieldType
    Public field As String ' field so we can reverse lookup
    Public SoapType As salesforce.Sforce.soapType
End Class
Public Class FieldTypeDictionary
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal Key As String, ByVal Item As FieldType)
        ' Throws if the lowercased key is already present, whereas UpSert and AddCheck replace the
        ' existing entry.
        Dictionary.Add(Key.ToLower, Item)
    End Sub

    Public Sub UpSert(ByVal Key As String, ByVal Item As FieldType)
        If Dictionary.Contains(Key.ToLower) Then
            Dictionary.Item(Key.ToLower) = Item
        Else
            Dictionary.Add(Key.ToLower, Item)
        End If
    End Sub

    Public Sub AddCheck(ByVal Key As String, ByVal SoapType As salesforce.Sforce.soapType)
        Dim newFieldType As New FieldType
        newFieldType.field = Key
        newFieldType.SoapType = SoapType

        If IsNothing(Dictionary.Item(Key.ToLower)) Then
            Dictionary.Add(Key.ToLower, newFieldType)
        Else
            Dictionary.Item(Key.ToLower) = newFieldType
        End If
    End Sub

    Default Public ReadOnly Property SoapTypeFromKey(ByVal key As String) As salesforce.Sforce.soapType
        Get
            Dim fld As FieldType
            fld = CType(Dictionary.Item(key.ToLower), FieldType)
            ' A key that was never added leaves fld as Nothing, so the key must be added before it
            ' is read.
            Return fld.SoapType
        End Get
    End Property
End Class
