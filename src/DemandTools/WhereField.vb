''' <summary>
''' Keeps WhereField records in a dictionary keyed by string. Each WhereField stores a field's name,
''' label, type, display and relationship text, reference lookup text and a growing list of extra
''' relationship names. Two read-only properties build display labels from those values.
''' </summary>
Public Class WhereFieldData : Inherits System.Collections.DictionaryBase
    Public Sub Add(ByVal Key As String, ByVal wField As WhereField)
        Try
            ' Swallowing the exception means a duplicate or Nothing key is ignored silently and
            ' the existing entry stays.
            Dictionary.Add(Key, wField)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Remove(ByVal Key As String)
        Dictionary.Remove(Key)
    End Sub

    Default Public ReadOnly Property Item(ByVal key As String) As WhereField
        Get
            ' A missing key returns Nothing instead of throwing.
            Return Dictionary.Item(key)
        End Get
    End Property


End Class
Public Class WhereField
    'Public property fields
    Public Field As String = ""
    Public Label As String = ""
    Public FieldType As String = ""
    Public DisplayValue As String = ""
    Public DisplayType As String = ""
    Public ParentObject As String = ""
    Public ParentRelationship As String = ""
    Public Relationship As String = ""
    Public ReadOnly Property fieldLabel As String
        Get
            ' For Field "Name" and Label "Account Name" this gives "Name [Account Name]".
            Return Field & " [" & Label & "]"
        End Get
    End Property
    Public ReadOnly Property relationLabel As String
        Get
            ' Prefixes the parent relationship unless the label already begins with it, ignoring
            ' case: "Owner" with "Name" gives "Owner Name", while "Owner" with "Owner Name"
            ' returns the label unchanged.
            If ParentRelationship.Length > 0 And Not (Label.ToLower.StartsWith(ParentRelationship.ToLower)) Then
                Return ParentRelationship & " " & Label
            Else
                Return Label
            End If

        End Get
    End Property


    'Public relatlonship pieces
    Public relationship2() As String  '20190621
    Public relationship2Count As Integer = 0

    'Public reference lookup fields
    Public reference As String = ""
    Public RefTo As String = ""
    Public RefValue As String = ""
    Public RefDisplay As String = ""

    'things to make querying easier
    Public Key As String = ""
    Public TreeNode As LidorSystems.IntegralUI.Lists.TreeNode
    Public SoapType As Integer = 5
    Public ProperCaseFullFieldName As String = ""

    'Empty constructor
    Public Sub New()

    End Sub

    'Constructor given initial field, label, datatype, display value, parent object and relationship
    Public Sub New(ByRef fld As String, ByVal lbl As String, ByVal Ftype As String, ByVal dVal As String, _
          ByVal pObj As String, ByVal relName As String)
        Field = fld
        Label = lbl
        FieldType = Ftype
        DisplayValue = dVal
        ParentObject = pObj
        Relationship = relName
    End Sub
    Public Sub addRel2(ByVal relName As String)
        ' Grows the array by one and keeps its contents, since the new upper bound is the old
        ' count. Starting from zero, the name goes to index 0 and the count becomes 1.
        ReDim Preserve relationship2(relationship2Count)
        relationship2(relationship2Count) = relName
        relationship2Count += 1
    End Sub
End Class
