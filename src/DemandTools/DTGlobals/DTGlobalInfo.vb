' Holds metadata caches for entities and picklists. SingleEntityDefinintion records one entity's
' names and its create, read, write and delete flags. EntityDefinitions stores these records under
' lower-cased keys and keeps four name lists matched to those flags as entries are added and
' removed. PickListHash pairs each option name with its integer value in two hashtables plus a
' name list in insertion order. On first read it builds a sorted name array, a pipe-joined string
' and a sorted PickListItem array from that list.
Imports Newtonsoft.JSon
Imports DynamicsApiGW
Namespace DTGlobals
    ''' <summary>
    ''' One entity's names and identifiers plus its four permission flags; the constructor sets
    ''' every flag to False, so a new instance grants nothing until the flags are set.
    ''' </summary>
    Public Class SingleEntityDefinintion
        Public Sub New()
            Me.CanCreate = False
            Me.CanRead = False
            Me.CanWrite = False
            Me.CanDelete = False
        End Sub
        Public LogicalName As String
        Public SchemaName As String
        Public EntitySetName As String
        Public MetaDataId As String
        Public CanCreate As Boolean
        Public CanRead As Boolean
        Public CanWrite As Boolean
        Public CanDelete As Boolean

    End Class
    ''' <summary>
    ''' Case-insensitive store of entity definitions; the four permission lists are filled by Add
    ''' and emptied by Remove, which keep them in step with the flags of the stored entries.
    ''' </summary>
    Public Class EntityDefinitions
        Inherits DictionaryBase

        Public Sub New()
            MyBase.New()
            CreateableEntities = New List(Of String)
            ReadableEntities = New List(Of String)
            WriteableEntities = New List(Of String)
            DeleteableEntities = New List(Of String)
        End Sub
        Public Sub Add(key As String, addItem As SingleEntityDefinintion)
            ' Keys are lower-cased here and in Remove and Item. A duplicate key throws before any
            ' permission list is updated.
            MyBase.Dictionary.Add(key.ToLower, addItem)
            ' Each list receives the LogicalName, not the key, so the lists are searched by the
            ' entity's logical name whatever key it was stored under.
            If (addItem.CanCreate) Then
                CreateableEntities.Add(addItem.LogicalName)
            End If
            If (addItem.CanRead) Then
                ReadableEntities.Add(addItem.LogicalName)
            End If
            If (addItem.CanWrite) Then
                WriteableEntities.Add(addItem.LogicalName)
            End If
            If (addItem.CanDelete) Then
                DeleteableEntities.Add(addItem.LogicalName)
            End If
        End Sub
        Public Sub Remove(key As String)
            ' The entry's name is also taken out of the permission lists.
            Dim removeItem As SingleEntityDefinintion = DirectCast(MyBase.Dictionary.Item(key.ToLower), SingleEntityDefinintion)
            If removeItem IsNot Nothing Then
                CreateableEntities.Remove(removeItem.LogicalName)
                ReadableEntities.Remove(removeItem.LogicalName)
                WriteableEntities.Remove(removeItem.LogicalName)
                DeleteableEntities.Remove(removeItem.LogicalName)
            End If
            MyBase.Dictionary.Remove(key.ToLower)
        End Sub
        Public ReadOnly Property EntityCount As Integer
            Get
                Return MyBase.Dictionary.Count
            End Get
        End Property
        Public CreateableEntities As List(Of String)
        Public ReadableEntities As List(Of String)
        Public WriteableEntities As List(Of String)
        Public DeleteableEntities As List(Of String)
        Default Public ReadOnly Property Item(key As String) As SingleEntityDefinintion
            Get
                ' An unknown key returns Nothing instead of throwing, because the base dictionary
                ' is backed by a Hashtable.
                Return MyBase.Dictionary.item(key.ToLower)
            End Get
        End Property

    End Class
    '  A slightly augmented PickList item that links picklist option names to picklist option values
    Public Class PickListItem
        Public PickValue As Integer
        Public PickName As String
    End Class

    Public Class PickListHash
        Public NameHash As Hashtable
        Public Itemhash As Hashtable
        Public NameList As List(Of String)

        Private _mSortedNameList As String()
        Public Sub New()
            NameHash = New Hashtable
            Itemhash = New Hashtable
            NameList = New List(Of String)
            _mSortedNameList = Nothing
            _mSortedPickListItems = Nothing
            _mSortedPickListCsvItems = String.Empty
        End Sub
        Public ReadOnly Property SortedNameList As String()
            Get
                'If the list has not been built yet
                If IsNothing(_mSortedNameList) Then
                    'sort and create as a string array
                    NameList.Sort()
                    ' NameList is sorted in place, so after the first read it no longer keeps
                    ' insertion order; the resulting array is kept and returned on every later
                    ' read.
                    _mSortedNameList = NameList.ToArray
                End If
                'return the mSortedNameList. This will be the ones previously created, or the most recently created from above
                Return _mSortedNameList
            End Get
        End Property
        Default Public ReadOnly Property ItemName(ItemValue As Integer) As String
            Get
                ' A value with no option gives Nothing, as a Hashtable returns null for a missing
                ' key.
                Return Itemhash.Item(ItemValue)
            End Get
        End Property
        Public ReadOnly Property ItemValue(itemName As String) As Integer
            Get
                ' An unknown name yields Nothing from the Hashtable, which converts to 0 for the
                ' Integer result.
                Return NameHash.Item(itemName)
            End Get
        End Property
        Private _mSortedPickListCsvItems As String
        Public ReadOnly Property SortedPickListCsvItems As String
            Get
                ' An empty string marks the value as unbuilt, so with no names it is rebuilt, to
                ' empty again, on each read. Example: names c, a, b give a|b|c| and the trim
                ' leaves a|b|c.
                If _mSortedPickListCsvItems.Length = 0 Then
                    For Each s As String In SortedNameList
                        _mSortedPickListCsvItems &= s & "|"
                    Next
                    _mSortedPickListCsvItems = _mSortedPickListCsvItems.Trim("|")
                End If
                Return _mSortedPickListCsvItems
            End Get
        End Property
        Private _mSortedPickListItems As PickListItem()
        Public ReadOnly Property SortedPickListItems As PickListItem()
            Get
                'If the list has not been built yet...
                If IsNothing(_mSortedPickListItems) Then
                    Try
                        'create a new array
                        ReDim _mSortedPickListItems(UBound(SortedNameList))
                        'Create an array of PickListItem
                        Dim x As PickListItem
                        Dim s As Integer = 0
                        For Each n As String In SortedNameList
                            x = New PickListItem
                            x.PickName = n
                            ' Each name reached NameList through Add, so its value is present in
                            ' NameHash; the stored Object is narrowed to Integer here.
                            x.PickValue = NameHash.Item(n)
                            _mSortedPickListItems(s) = x
                            s += 1
                        Next
                    Catch ex As Exception
                        Return Nothing
                    End Try

                End If
                'return the list. Newly created or old.
                Return _mSortedPickListItems
            End Get
        End Property

        ''' <summary>
        ''' NameHash is written first, then Itemhash, and each Hashtable.Add throws on a key it
        ''' already holds, so a repeated value throws only after its name has been stored in
        ''' NameHash.
        ''' </summary>
        Public Sub Add(pValue As Integer, pName As String)
            NameHash.Add(pName, pValue)
            Itemhash.Add(pValue, pName)
            NameList.Add(pName)

        End Sub
    End Class



End Namespace
