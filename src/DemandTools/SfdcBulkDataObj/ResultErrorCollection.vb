' Stores ResultError objects in an ordered, index-addressable list built on CollectionBase. Reads
' cast the stored Object to ResultError, writes and removals go through the validating List
' wrapper, and conversion helpers move the contents to and from arrays and XML text through the
' shared Serializer.
Namespace SfdcBulkDataObj
Public Class ResultErrorCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
''' <summary>
''' Index must be from 0 to Count - 1 or ArgumentOutOfRangeException follows; setting Nothing throws
''' ArgumentNullException and leaves the slot unchanged.
''' </summary>
Default Public Overridable Property Item(ByVal index As Integer) As ResultError
	Get
		Return CType(Me.List(index),ResultError)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
''' <summary>
''' Returns Nothing, not an empty array, for a Nothing collection; FromArray treats a Nothing array
''' as empty, so a round trip turns Nothing into an empty collection.
''' </summary>
Public Shared Function ToArray( ResultErrorCollection As ResultErrorCollection) As ResultError()
	If ResultErrorCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(ResultErrorCollection.InnerList.ToArray(GetType(ResultError)),ResultError())
	End If
End Function
Public Shared Function FromArray( Array As ResultError()) As ResultErrorCollection
	Dim tempCollection As New ResultErrorCollection()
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
Public Overridable Function Add( ResultError As ResultError) As Integer
	Return Me.List.Add(ResultError)
End Function
Public Overridable Sub AddRange(ByVal ResultErrorCollection As ResultErrorCollection)
	Dim e As System.Collections.IEnumerator
	e = ResultErrorCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As ResultError
		current = CType(e.Current,ResultError)
		Me.List.Add(current)
	End While
End Sub
Public Overridable Function Contains( ResultError As ResultError) As Boolean
	Return Me.List.Contains(ResultError)
End Function
Public Overridable Sub Remove( ResultError As ResultError)
	Me.List.Remove(ResultError)
End Sub
''' <summary>
''' Index may equal Count, which appends; e.g. with two items Insert(2, x) puts x last, while
''' Insert(3, x) throws.
''' </summary>
Public Overridable Sub Insert(ByVal index As Integer, ByVal ResultError As ResultError)
	Me.List.Insert(index, ResultError)
End Sub
Public Overridable Function IndexOf( ResultError As ResultError) As Integer
	Return Me.List.IndexOf(ResultError)
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
''' <summary>
''' Passes the runtime type, so a derived collection is handed to Serializer as itself, whereas
''' FromXml always requests exactly ResultErrorCollection.
''' </summary>
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
''' <summary>
''' A Nothing result passes the CType as Nothing; an object of any unrelated type throws
''' InvalidCastException.
''' </summary>
Public Shared Function FromXml(ByVal Xml As String) As ResultErrorCollection
	Return CType(Serializer.FromXml(Xml, GetType(ResultErrorCollection)),ResultErrorCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as ResultErrorCollection)
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
Public Overridable ReadOnly Property Current() As ResultError
	Get
		Return CType(_enumerator.Current,ResultError)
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
