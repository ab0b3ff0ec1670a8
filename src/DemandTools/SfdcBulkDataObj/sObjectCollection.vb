' Wraps CollectionBase to hold sObject items in order with typed access. The typed members forward
' to the base List, so its checks apply: no Nothing items, index within range and Remove only on
' present items. Arrays convert in both directions with different Nothing handling, and Xml output
' goes through Serializer.
Namespace SfdcBulkDataObj
Public Class sObjectCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
Default Public Overridable Property Item(ByVal index As Integer) As sObject
	Get
		Return CType(Me.List(index),sObject)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
''' <summary>
''' A Nothing collection returns Nothing; an empty one returns a zero-length sObject array.
''' </summary>
Public Shared Function ToArray( sObjectCollection As sObjectCollection) As sObject()
	If sObjectCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(sObjectCollection.InnerList.ToArray(GetType(sObject)),sObject())
	End If
End Function
Public Shared Function FromArray( Array As sObject()) As sObjectCollection
	Dim tempCollection As New sObjectCollection()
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
''' Returns the index where the item landed, which is Count before the call; e.g. adding to a list
''' of four returns 4.
''' </summary>
Public Overridable Function Add( sObject As sObject) As Integer
	Return Me.List.Add(sObject)
End Function
Public Overridable Sub AddRange(ByVal sObjectCollection As sObjectCollection)
	Dim e As System.Collections.IEnumerator
	e = sObjectCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As sObject
		current = CType(e.Current,sObject)
		Me.List.Add(current)
	End While
End Sub
Public Overridable Function Contains( sObject As sObject) As Boolean
	Return Me.List.Contains(sObject)
End Function
Public Overridable Sub Remove( sObject As sObject)
	Me.List.Remove(sObject)
End Sub
Public Overridable Sub Insert(ByVal index As Integer, ByVal sObject As sObject)
	Me.List.Insert(index, sObject)
End Sub
''' <summary>
''' Uses the sObject's Equals to search from the front and returns -1 when nothing matches.
''' </summary>
Public Overridable Function IndexOf( sObject As sObject) As Integer
	Return Me.List.IndexOf(sObject)
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
Public Shared Function FromXml(ByVal Xml As String) As sObjectCollection
	Return CType(Serializer.FromXml(Xml, GetType(sObjectCollection)),sObjectCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as sObjectCollection)
	' Takes the base enumerator through CollectionBase rather than this class's GetEnumerator,
	' which would create another Enumerator and recurse; the wrapped enumerator still sees the
	' live list.
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
Public Overridable ReadOnly Property Current() As sObject
	Get
		Return CType(_enumerator.Current,sObject)
	End Get
End Property
Private ReadOnly Property IEnumerator_Current() As Object Implements System.Collections.IEnumerator.Current
	Get
		Return Current
	End Get
End Property
''' <summary>
''' Moves back to before the first item, so MoveNext must be called again before Current is read.
''' </summary>
Public Overridable Sub Reset() Implements System.Collections.IEnumerator.Reset
	_enumerator.Reset
End Sub
Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
	Return _enumerator.MoveNext
End Function
End Class
End Class
End Namespace
