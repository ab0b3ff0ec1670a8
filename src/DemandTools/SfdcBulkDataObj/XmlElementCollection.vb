' Collects System.Xml.XmlElement nodes in a typed, ordered list derived from CollectionBase. Items
' enter through Add, Insert, AddRange or FromArray, all routed through the validating List
' wrapper, and leave through Item, ToArray or the nested Enumerator, which casts each stored
' Object back to XmlElement. The Xml property and FromXml round the whole collection through
' Serializer.
Namespace SfdcBulkDataObj
Public Class XmlElementCollection
	Inherits System.Collections.CollectionBase
Public Sub New()
End Sub
''' <summary>
''' Stores the element object itself, so later edits to that node show through this collection as
''' well.
''' </summary>
Default Public Overridable Property Item(ByVal index As Integer) As System.Xml.XmlElement
	Get
		Return CType(Me.List(index),System.Xml.XmlElement)
	End Get
	Set
		Me.List(index) = value
	End Set
End Property
Public Shared Function ToArray( XmlElementCollection As XmlElementCollection) As System.Xml.XmlElement()
	If XmlElementCollection Is Nothing  Then
		Return Nothing
	Else
		Return CType(XmlElementCollection.InnerList.ToArray(GetType(System.Xml.XmlElement)),System.Xml.XmlElement())
	End If
End Function
''' <summary>
''' Items keep the array's order; a Nothing array gives an empty collection, while a Nothing element
''' stops the copy with ArgumentNullException.
''' </summary>
Public Shared Function FromArray( Array As System.Xml.XmlElement()) As XmlElementCollection
	Dim tempCollection As New XmlElementCollection()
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
Public Overridable Function Add( XmlElement As System.Xml.XmlElement) As Integer
	Return Me.List.Add(XmlElement)
End Function
''' <summary>
''' Appends each element of the other collection by reference in its order; adding a collection to
''' itself throws InvalidOperationException because the enumerator sees its list change.
''' </summary>
Public Overridable Sub AddRange(ByVal XmlElementCollection As XmlElementCollection)
	Dim e As System.Collections.IEnumerator
	e = XmlElementCollection.GetEnumerator()
	While e.MoveNext()
		Dim current As System.Xml.XmlElement
		current = CType(e.Current,System.Xml.XmlElement)
		Me.List.Add(current)
	End While
End Sub
Public Overridable Function Contains( XmlElement As System.Xml.XmlElement) As Boolean
	Return Me.List.Contains(XmlElement)
End Function
''' <summary>
''' Throws ArgumentException if the element is not in the list, so test with Contains first when
''' absence is possible.
''' </summary>
Public Overridable Sub Remove( XmlElement As System.Xml.XmlElement)
	Me.List.Remove(XmlElement)
End Sub
Public Overridable Sub Insert(ByVal index As Integer, ByVal XmlElement As System.Xml.XmlElement)
	Me.List.Insert(index, XmlElement)
End Sub
Public Overridable Function IndexOf( XmlElement As System.Xml.XmlElement) As Integer
	Return Me.List.IndexOf(XmlElement)
End Function
Public Overridable Function GetEnumerator() As Enumerator
	Return New Enumerator(Me)
End Function
Public Overridable ReadOnly Property Xml() As String
    Get
        Return Serializer.ToXml(Me, Me.GetType)
    End Get
End Property
Public Shared Function FromXml(ByVal Xml As String) As XmlElementCollection
	Return CType(Serializer.FromXml(Xml, GetType(XmlElementCollection)),XmlElementCollection)
End Function
Public Class Enumerator
	Implements System.Collections.IEnumerator
Dim _enumerator As System.Collections.IEnumerator
Sub New(ByVal Collection as XmlElementCollection)
	_enumerator = CType(Collection, System.Collections.CollectionBase).GetEnumerator
End Sub
Public Overridable ReadOnly Property Current() As System.Xml.XmlElement
	Get
		Return CType(_enumerator.Current,System.Xml.XmlElement)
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
