' Builds a lookup of pick-list value/label sets from a metadata table, one set per object and
' field. Each set is keyed by the lowercase object name and field name joined with "__". Each
' object is loaded only once, and callers test for a set with the default property and fetch it
' with Item.
Namespace DTGlobals

    Public Class PickListCollection
        Inherits DictionaryBase

        ''' <summary>
        ''' Holds the lowercase names of objects already loaded, so a second addMetaTable call for
        ''' the same object does nothing.
        ''' </summary>
        Public TableAdded As New List(Of String)

        Public Sub addMetaTable(ByVal crmObject As String, ByVal mTable As DataTable)
            If Not TableAdded.Contains(crmObject.ToLower) Then
                Dim crntField As String = ""
                Dim newField As String

                Dim pHash As PickListHash = Nothing

                ' Sorting by FieldName keeps each field's rows together, so a change of name marks
                ' the end of one group; rows with an empty FieldName are skipped.
                Dim rows = mTable.Select("FieldName <> ''", "FieldName")
                For Each dRow In rows
                    newField = CStr(dRow("FieldName"))
                    If Not newField.ToLower.Equals(crntField.ToLower) Then
                        If Not IsNothing(pHash) Then
                            'OK, we need to add to dictionary
                            Dictionary.Add(crmObject.ToLower & "__" & crntField.ToLower, pHash)
                        End If
                        pHash = New PickListHash()
                        pHash.Add(CInt(dRow("PickValue")), CStr(dRow("PickName")))
                    Else
                        pHash.Add(CInt(dRow("PickValue")), CStr(dRow("PickName")))
                    End If
                    crntField = newField
                Next

                ' Stores the last group, which the loop never closes; with no qualifying rows this
                ' stores Nothing under a key ending in "__".
                Dictionary.Add(crmObject.ToLower & "__" & crntField.ToLower, pHash)
                TableAdded.Add(crmObject.ToLower)
            End If
        End Sub

        ''' <summary>
        ''' As the default property, coll(obj, name) only says whether a set exists; Item is needed
        ''' to fetch it.
        ''' </summary>
        Default Public ReadOnly Property FieldExists(ByVal crmobject As String, ByVal pickListName As String) As Boolean
            Get
                Return Dictionary.Contains(crmobject.ToLower & "__" & pickListName.ToLower)
            End Get
        End Property

        Public ReadOnly Property Item(ByVal crmObject As String, ByVal pickListName As String) As PickListHash
            Get
                Return CType(Dictionary.Item(crmObject.ToLower & "__" & pickListName.ToLower), PickListHash)
            End Get
        End Property

    End Class

End Namespace
