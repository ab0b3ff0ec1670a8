''' <summary>
''' Groups object ids by the match-key value they share and orders the key fields that produced
''' those groups. SingleDupeKeyDictionary maps each key string to a SingleDupeKeyItem whose
''' matchedIds table holds the ids seen with that key. The dictionary can drop keys seen with only
''' one id, or strip given ids from every key and drop keys left empty. DupeKeyStorage pairs one
''' such dictionary with its field settings and a Multiplier. Its CompareTo decides the sort order
''' of DupeKeyStorage instances.
''' </summary>
Public Class SingleDupeKeyDictionary
    Inherits System.Collections.DictionaryBase

    Public IdsToDelete As List(Of String)

    'This adds a keyvaluePair to the hashTable
    Public Sub Add(ByVal key As String, ByVal objectId As String)
        Dim item As SingleDupeKeyItem = CType(Dictionary.Item(key), SingleDupeKeyItem)  'Tries to get the item
        If IsNothing(item) = True Then 'if the matchvalue does not exist
            item = New SingleDupeKeyItem 'Create the item
            item.keyValue = key
            item.matchedIds.Add(objectId, objectId)
            Dictionary.Add(key, item) 'add matchvalue and class with id
        Else
            item.matchedIds.Add(objectId, objectId) 'just add the id
        End If
    End Sub

    ''' <summary>
    ''' The backing Hashtable returns Nothing for a key that is absent, so callers get Nothing
    ''' instead of an exception.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Key As String) As SingleDupeKeyItem
        Get
            Item = CType(Dictionary.Item(Key), SingleDupeKeyItem)
        End Get
    End Property

    ''' <summary>
    ''' Sums the id counts of all keys, so keys holding 2 and 3 ids give 5.
    ''' </summary>
    Public ReadOnly Property TotalIdsStored() As Integer
        Get
            Dim intCount As Integer = 0
            For Each mValues As SingleDupeKeyItem In Dictionary.Values
                intCount = intCount + mValues.MatchCount
            Next
            Return intCount
        End Get
    End Property

    ''' <summary>
    ''' Keys are gathered first and removed after the loop, because removing from Dictionary while
    ''' enumerating its Values throws.
    ''' </summary>
    Public Sub RemoveSingleMatches()
        Dim arrl As New ArrayList
        Dim intTemp As Integer
        For Each mvalues As SingleDupeKeyItem In Dictionary.Values
            intTemp = mvalues.MatchCount
            If intTemp.Equals(1) Then
                arrl.Add(mvalues.keyValue)
            End If
        Next
        For Each KeyValue As String In arrl
            Dictionary.Remove(KeyValue)
        Next
    End Sub

    ''' <summary>
    ''' Removes each listed id from every key's matchedIds, then deletes keys whose id set became
    ''' empty. Ids not present are ignored.
    ''' </summary>
    Public Sub RemoveKeysIfTheyExist(ByVal keyList As List(Of String))
        Dim filterHash As New List(Of String)
        Dim removeLocalList As New List(Of String)
        For Each mvalues As SingleDupeKeyItem In Dictionary.Values
            removeLocalList.Clear()
            For Each id As String In keyList
                If mvalues.matchedIds.ContainsKey(id) = True Then
                    removeLocalList.Add(id)
                End If
            Next
            If removeLocalList.Count > 0 Then
                For Each id As String In removeLocalList
                    mvalues.matchedIds.Remove(id)
                Next
            End If
            If mvalues.matchedIds.Count.Equals(0) Then
                filterHash.Add(mvalues.keyValue)
            End If
        Next
        For Each KeyValue As String In filterHash
            Dictionary.Remove(KeyValue)
        Next
    End Sub

    ''' <summary>
    ''' Same as RemoveKeysIfTheyExist but reads the ids from IdsToDelete, which must be set before
    ''' the call. It returns this dictionary as an untyped Object.
    ''' </summary>
    Public Function RemoveKeysIfTheyExist2()
        Dim filterHash As New List(Of String)
        Dim removeLocalList As New List(Of String)
        For Each mvalues As SingleDupeKeyItem In Dictionary.Values
            removeLocalList.Clear()
            For Each id As String In IdsToDelete
                If mvalues.matchedIds.ContainsKey(id) = True Then
                    removeLocalList.Add(id)
                End If
            Next
            If removeLocalList.Count > 0 Then
                For Each id As String In removeLocalList
                    mvalues.matchedIds.Remove(id)
                Next
            End If
            If mvalues.matchedIds.Count.Equals(0) Then
                filterHash.Add(mvalues.keyValue)
            End If
        Next
        For Each KeyValue As String In filterHash
            Dictionary.Remove(KeyValue)
        Next
        Return Me
    End Function

End Class
''' <summary>
''' Ids are stored as both key and value, so MatchCount is the number of distinct ids.
''' </summary>
Public Class SingleDupeKeyItem
    Public keyValue As String
    Public matchedIds As New Hashtable
    Public ReadOnly Property MatchCount() As Integer
        Get
            Return matchedIds.Count
        End Get
    End Property
End Class

Public Class DupeKeyStorage
    Implements IComparable(Of DupeKeyStorage)

    Public Index As Integer
    Public FieldName As String
    Public DataFieldName As String
    Public KeyFieldName As String
    Public SecondaryMatchKey As Boolean = False
    Public MappingType As String
    Public Multiplier As Integer
    Public dupeKeyDic As SingleDupeKeyDictionary
    Public ScoreAvailableRemainingIncludingThis As Integer = 0

    Public ReadOnly Property KeyStorageCount As Integer
        Get
            Return dupeKeyDic.Count
        End Get
    End Property

    ''' <summary>
    ''' Sorts Multiplier 0 first, then higher multipliers, then larger dictionaries. Multipliers 3,
    ''' 0 and 5 sort as 0, 5, 3. KeyStorageCount needs dupeKeyDic to be set.
    ''' </summary>
    Public Function CompareTo(other As DupeKeyStorage) As Integer Implements IComparable(Of DupeKeyStorage).CompareTo
        If Me.Multiplier.Equals(0) = True AndAlso Not other.Multiplier.Equals(0) Then
            Return -1
        ElseIf other.Multiplier.Equals(0) AndAlso Not Me.Multiplier.Equals(0) Then
            Return 1
        End If
        If Me.Multiplier < other.Multiplier Then
            Return 1
        ElseIf Me.Multiplier > other.Multiplier Then
            Return -1
        End If
        If Me.KeyStorageCount < other.KeyStorageCount Then
            Return 1
        ElseIf Me.KeyStorageCount > other.KeyStorageCount Then
            Return -1
        End If
        Return 0
    End Function

End Class
