' Keeps an ordered list of strings on CollectionBase. Items are read back with a cast to String
' and written through the base List, which refuses Nothing, so empty strings can be stored but
' null ones cannot.
Namespace SfdcBulkDataObj
Public Class StringCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
Default Public Overridable Property Item(ByVal index As Integer) As String
	Get
		Return CType(Me.List(index),String)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
Public Shared Function ToArray( StringCollection As StringCollection) As String()
	If StringCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(StringCollection.InnerList.ToArray(GetType(String)),String())
	End If
End Function
Public Shared Function FromArray( Array As String()) As StringCollection
	Dim tempCollection As New StringCollection()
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
''' <summary>
''' Add(Nothing) throws ArgumentNullException from the base validation; the return value is the new
''' item's index, e.g. 0 for the first string.
''' </summary>
Public Overridable Function Add( [String] As String) As Integer
	Return Me.List.Add([String])
End Function
Public Overridable Sub AddRange(ByVal StringCollection As StringCollection)
	Dim e As System.Collections.IEnumerator
	e = StringCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As String
		current = CType(e.Current,String)
		Me.List.Add(current)
	End While
End Sub
''' <summary>
''' String equality is by value and case-sensitive, so Contains("abc") finds an item "abc" stored as
''' a different instance but not "ABC".
''' </summary>
Public Overridable Function Contains( [String] As String) As Boolean
	Return Me.List.Contains([String])
End Function
Public Overridable Sub Remove( [String] As String)
	Me.List.Remove([String])
End Sub
Public Overridable Sub Insert(ByVal index As Integer, ByVal [String] As String)
	Me.List.Insert(index, [String])
End Sub
Public Overridable Function IndexOf( [String] As String) As Integer
	Return Me.List.IndexOf([String])
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
Public Shared Function FromXml(ByVal Xml As String) As StringCollection
	Return CType(Serializer.FromXml(Xml, GetType(StringCollection)),StringCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as StringCollection)
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
''' <summary>
''' Throws InvalidOperationException before the first MoveNext and after MoveNext has returned
''' False.
''' </summary>
Public Overridable ReadOnly Property Current() As String
	Get
		Return CType(_enumerator.Current,String)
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
''' <summary>
''' Returns False once every item has been visited; if the collection was changed since the
''' enumerator was made, it throws InvalidOperationException instead.
''' </summary>
Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
	Return _enumerator.MoveNext
End Function
End Class
End Class
End Namespace
