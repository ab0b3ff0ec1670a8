' Keeps an ordered list of BatchInfo objects on CollectionBase and casts each read back to
' BatchInfo. Writes pass through the base List wrapper, which validates them and rejects Nothing,
' while ToArray copies the raw InnerList. FromArray and ToArray convert to and from plain arrays,
' and the nested Enumerator gives typed iteration.
Namespace SfdcBulkDataObj
Public Class BatchInfoCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
Default Public Overridable Property Item(ByVal index As Integer) As BatchInfo
	Get
		Return CType(Me.List(index),BatchInfo)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
''' <summary>
''' Nothing in gives Nothing out, not an empty array. InnerList.ToArray creates an array whose
''' element type is BatchInfo, so the CType succeeds; three stored items give a three-element array
''' in list order.
''' </summary>
Public Shared Function ToArray( BatchInfoCollection As BatchInfoCollection) As BatchInfo()
	If BatchInfoCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(BatchInfoCollection.InnerList.ToArray(GetType(BatchInfo)),BatchInfo())
	End If
End Function
''' <summary>
''' A Nothing array yields an empty collection instead. For an empty array the loop runs 0 To -1 and
''' adds nothing; a Nothing element makes Add throw ArgumentNullException.
''' </summary>
Public Shared Function FromArray( Array As BatchInfo()) As BatchInfoCollection
	Dim tempCollection As New BatchInfoCollection()
	Dim index As Integer
	If Array Is Nothing  Then
		Return tempCollection
	Else
		For index = 0 To Array.GetLength(0) - 1
			tempCollection.Add(Array(index))
		Next
		Return tempCollection
	End If
End Function
Public Overridable Function Add( BatchInfo As BatchInfo) As Integer
	Return Me.List.Add(BatchInfo)
End Function
''' <summary>
''' Appends in the source's enumeration order through List, so each item is validated. Passing this
''' same collection throws InvalidOperationException, as the list grows under its own enumerator.
''' </summary>
Public Overridable Sub AddRange(ByVal BatchInfoCollection As BatchInfoCollection)
	Dim e As System.Collections.IEnumerator
	e = BatchInfoCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As BatchInfo
		current = CType(e.Current,BatchInfo)
		Me.List.Add(current)
	End While
End Sub
Public Overridable Function Contains( BatchInfo As BatchInfo) As Boolean
	Return Me.List.Contains(BatchInfo)
End Function
Public Overridable Sub Remove( BatchInfo As BatchInfo)
	Me.List.Remove(BatchInfo)
End Sub
Public Overridable Sub Insert(ByVal index As Integer, ByVal BatchInfo As BatchInfo)
	Me.List.Insert(index, BatchInfo)
End Sub
Public Overridable Function IndexOf( BatchInfo As BatchInfo) As Integer
	Return Me.List.IndexOf(BatchInfo)
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
Public Shared Function FromXml(ByVal Xml As String) As BatchInfoCollection
	Return CType(Serializer.FromXml(Xml, GetType(BatchInfoCollection)),BatchInfoCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as BatchInfoCollection)
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
Public Overridable ReadOnly Property Current() As BatchInfo
	Get
		Return CType(_enumerator.Current,BatchInfo)
	End Get
End Property
Private ReadOnly Property IEnumerator_Current() As Object Implements System.Collections.IEnumerator.Current
	Get
		Return Current
	End Get
End Property
Public Overridable Sub Reset() Implements System.Collections.IEnumerator.Reset
	_enumerator.Reset
End Sub
Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
	Return _enumerator.MoveNext
End Function
End Class
End Class
End Namespace
