' Holds Result objects in insertion order as a typed wrapper over CollectionBase. Every typed
' member forwards to the base List, so index checks and null checks come from the base class; the
' nested Enumerator wraps the base enumerator and casts Current to Result.
Namespace SfdcBulkDataObj
Public Class ResultCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
Default Public Overridable Property Item(ByVal index As Integer) As Result
	Get
		Return CType(Me.List(index),Result)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
Public Shared Function ToArray( ResultCollection As ResultCollection) As Result()
	If ResultCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(ResultCollection.InnerList.ToArray(GetType(Result)),Result())
	End If
End Function
Public Shared Function FromArray( Array As Result()) As ResultCollection
	Dim tempCollection As New ResultCollection()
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
Public Overridable Function Add( Result As Result) As Integer
	Return Me.List.Add(Result)
End Function
Public Overridable Sub AddRange(ByVal ResultCollection As ResultCollection)
	Dim e As System.Collections.IEnumerator
	e = ResultCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As Result
		current = CType(e.Current,Result)
		Me.List.Add(current)
	End While
End Sub
''' <summary>
''' Matches with the Result's Equals, so without an override only the same instance counts.
''' </summary>
Public Overridable Function Contains( Result As Result) As Boolean
	Return Me.List.Contains(Result)
End Function
''' <summary>
''' Throws ArgumentException when the item is absent, rather than ignoring it, and
''' ArgumentNullException for Nothing; only the first equal item is removed.
''' </summary>
Public Overridable Sub Remove( Result As Result)
	Me.List.Remove(Result)
End Sub
Public Overridable Sub Insert(ByVal index As Integer, ByVal Result As Result)
	Me.List.Insert(index, Result)
End Sub
''' <summary>
''' Returns -1 when no equal item is found, so check the result before indexing Item.
''' </summary>
Public Overridable Function IndexOf( Result As Result) As Integer
	Return Me.List.IndexOf(Result)
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
Public Shared Function FromXml(ByVal Xml As String) As ResultCollection
	Return CType(Serializer.FromXml(Xml, GetType(ResultCollection)),ResultCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as ResultCollection)
	' The cast reaches CollectionBase's own GetEnumerator over the inner list; calling the
	' collection's typed GetEnumerator here would build another Enumerator and recurse without
	' end.
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
Public Overridable ReadOnly Property Current() As Result
	Get
		Return CType(_enumerator.Current,Result)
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
