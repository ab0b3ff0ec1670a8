''' <summary>
''' Collects a per-object table of candidate duplicate ids with accumulated scores, resolves
''' overlapping groups, and exports the result. SingleObjectPotentalMatches builds scores through
''' addMatch or addMatchCheckAll, which prunes candidates that can no longer reach
''' MinMatchesRequired. ProcessMatches then drops candidates below that minimum and records the top
''' candidate. MaxMatchCount and MaxMatchItem stay at 0 and "" until ProcessMatches has run with at
''' least one survivor. ObjectPotentialMatchesDictionary holds these objects by string key.
''' RemoveDoubleObjects lets each id belong to one group only, and the groups can then be written as
''' CSV or turned into a FoundDuplicates.
''' </summary>
Public Class ObjectPotentialMatchesDictionary
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' Dictionary.Add throws if the key is already present.
    ''' </summary>
    Public Sub [add](ByVal key As String, ByVal sopm As SingleObjectPotentalMatches)
        Dictionary.Add(key, sopm)
    End Sub

    Default Public ReadOnly Property Item(ByVal key As String) As SingleObjectPotentalMatches
        Get
            Item = CType(Dictionary.Item(key), SingleObjectPotentalMatches)
        End Get
    End Property

    ''' <summary>
    ''' Returns a fresh array, or an empty one when the dictionary is empty, so callers may remove
    ''' entries while looping over it.
    ''' </summary>
    Public ReadOnly Property Keys() As String()
        Get
            Dim keyList() As String
            ReDim keyList(Dictionary.Count - 1)
            Dictionary.Keys.CopyTo(keyList, 0)
            Keys = keyList
        End Get
    End Property


    Public ReadOnly Property Values() As System.Collections.ICollection
        Get
            Values = Dictionary.Values
        End Get
    End Property

   

    ''' <summary>
    ''' Each object is upserted against itself and then against each of its candidate ids.
    ''' MaxGroupStringLength grows only from candidate id lengths, not from the object's own id.
    ''' </summary>
    Public ReadOnly Property GetFoundDuplicateClass
        Get
            Dim dFoundDuplictes As New FoundDuplicates
            For Each de As SingleObjectPotentalMatches In Dictionary.Values
                dFoundDuplictes.UpSert(de.ObjectId, de.ObjectId)
                For Each kvp As DictionaryEntry In de.PotentialMatches
                    dFoundDuplictes.MaxGroupStringLength = Math.Max(dFoundDuplictes.MaxGroupStringLength, kvp.Key.ToString.Length)
                    dFoundDuplictes.UpSert(de.ObjectId, kvp.Key)
                Next
            Next
            Return dFoundDuplictes
        End Get
    End Property

    ''' <summary>
    ''' Writes one row per object and candidate pair. The master score column repeats MaxScore, and
    ''' the other column holds the candidate's accumulated score. For A with candidate B scored 15
    ''' and MaxScore 20, the row is "A,B,20,15".
    ''' </summary>
    Public Sub WriteDupesToFile(ByVal FileName As String, ByVal MaxScore As Integer)
        If IO.File.Exists(FileName) Then
            Kill(FileName)
        End If

        Dim objWriter As New System.IO.FileStream(FileName, IO.FileMode.Create)
        Dim strmWriter As New System.IO.StreamWriter(objWriter)
        strmWriter.WriteLine("Master,Non-Master,MasterScore,Non-MasterScore")
        For Each de As SingleObjectPotentalMatches In Dictionary.Values
            For Each kvp As DictionaryEntry In de.PotentialMatches
                strmWriter.WriteLine(de.ObjectId & "," & kvp.Key & "," & MaxScore & "," & kvp.Value)
            Next
        Next
        ' Closing the StreamWriter flushes its buffered text to the file.
        strmWriter.Close()
        objWriter.Close()
    End Sub

    ''' <summary>
    ''' Writes one headerless line per object: its id followed by its candidates, such as "A,B,C".
    ''' An object with no candidates yields just its id.
    ''' </summary>
    Public Sub WriteDupesToFileOld(ByVal FileName As String)
        If IO.File.Exists(FileName) Then
            Kill(FileName)
        End If
        Dim objWriter As New System.IO.FileStream(FileName, IO.FileMode.Create)
        Dim strmWriter As New System.IO.StreamWriter(objWriter)
        Dim line As String
        For Each de As SingleObjectPotentalMatches In Dictionary.Values
            line = de.ObjectId & ","
            For Each kvp As DictionaryEntry In de.PotentialMatches
                line = line & kvp.Key & ","
            Next
            line = line.TrimEnd(New Char() {","c})
            strmWriter.WriteLine(line)
        Next
        strmWriter.Close()
        objWriter.Close()
    End Sub

    ''' <summary>
    ''' The first object visited claims its id and its remaining candidates. A later object whose id
    ''' is already claimed is deleted, and its claimed candidates are stripped otherwise. With
    ''' A{B,C} then B{C,D} then D{C,E}, B is deleted and D becomes D{E}. An object left with no
    ''' candidates claims nothing but stays. Results depend on Hashtable enumeration order, which is
    ''' not defined.
    ''' </summary>
    Public Sub RemoveDoubleObjects()
        Dim killList As New List(Of String)
        Dim removeLocalList As New List(Of String)
        Dim filterHash As New Hashtable
        For Each de As SingleObjectPotentalMatches In Dictionary.Values
            removeLocalList.Clear()
            If filterHash.Contains(de.ObjectId) = True Then
                killList.Add(de.ObjectId)
            Else
                For Each kvp As DictionaryEntry In de.PotentialMatches
                    If filterHash.Contains(kvp.Key) = True Then
                        removeLocalList.Add(kvp.Key)
                    End If
                Next
                If removeLocalList.Count > 0 Then
                    For Each key As String In removeLocalList
                        de.PotentialMatches.Remove(key)
                    Next
                End If
                If de.PotentialMatches.Count > 0 Then
                    filterHash.Add(de.ObjectId, de.ObjectId)
                    For Each kvp As DictionaryEntry In de.PotentialMatches
                        filterHash.Add(kvp.Key, kvp.Key)
                    Next
                End If
            End If
        Next
        ' Keys returns a copy, so entries can be removed while walking it.
        For Each key As String In Keys
            ' Removal is decided by the entry's ObjectId, not by its dictionary key.
            If killList.Contains(Item(key).ObjectId) Then
                Dictionary.Remove(key)
            End If
        Next
    End Sub
End Class


Public Class SingleObjectPotentalMatches
    Private _mObjectId As String
    ''' <summary>
    ''' The threshold that both ClearNonMatches and addMatchCheckAll compare scores against.
    ''' </summary>
    Private _mMinMatchesRequired As Integer = 13
    Private _mMaxMatchCount As Integer = 0
    Private _mMaxMatchItem As String = ""
    Dim _mSortedKeyList() As String
    Dim _mSortedValueList() As Integer
    Public PotentialMatches As New Hashtable
    Public CurrentMaxScore As Integer = 0
    Public IgnoreMatchHash As New Hashtable
    Private xx As String

    Public ReadOnly Property ObjectId As String
        Get
            Return _mObjectId
        End Get
    End Property

    Public Property MinMatchesRequired As Integer
        Get
            Return _mMinMatchesRequired
        End Get
        Set(value As Integer)
            _mMinMatchesRequired = value
        End Set
    End Property

    Public ReadOnly Property TotalPotentialMatches As Integer
        Get
            Return PotentialMatches.Count
        End Get
    End Property

    Public ReadOnly Property MaxMatchCount As Integer
        Get
            Return _mMaxMatchCount
        End Get
    End Property


    Public ReadOnly Property MaxMatchItem As String
        Get
            Return _mMaxMatchItem
        End Get
    End Property


    Public Sub New(ByVal objectId As String)
        _mObjectId = objectId
    End Sub

    ''' <summary>
    ''' The first call stores a shallow clone, so later changes to the caller's table don't leak in.
    ''' Later calls merge in only keys not already present.
    ''' </summary>
    Public Sub addIgnoreHash(ByVal inIgnoreHash As Hashtable)
        If IgnoreMatchHash.Count.Equals(0) = True Then
            IgnoreMatchHash = DirectCast(inIgnoreHash.Clone(), Hashtable)
        Else
            For Each key As String In inIgnoreHash.Keys
                If IgnoreMatchHash.ContainsKey(key) = False Then
                    IgnoreMatchHash.Add(key, key)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' An existing candidate always gains addScore. A new one is added only when availableScore is
    ''' True and it isn't this object. Calls ("B",5,False), ("B",5,True) and ("B",3,False) leave B
    ''' at 8.
    ''' </summary>
    Public Sub addMatch(ByVal MatchId As String, ByVal addScore As Integer, ByVal availableScore As Boolean)
        If PotentialMatches.Contains(MatchId) = True Then
            PotentialMatches.Item(MatchId) += addScore
        Else
            If availableScore = True Then
                If MatchId.Equals(_mObjectId) = False Then
                    PotentialMatches.Add(MatchId, addScore)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ids already used or ignored are skipped. An existing candidate survives only if its score
    ''' plus maxAvailable reaches the minimum. With minimum 13, a score of 4 with maxAvailable 8 is
    ''' removed, while 6 with 8 gains addScore. A new candidate needs maxAvailable alone to reach
    ''' the minimum.
    ''' </summary>
    Public Sub addMatchCheckAll(ByVal MatchID As String, ByVal addScore As Integer, ByVal maxAvailable As Integer, ByRef alreadyUsedIds As Hashtable)
        If alreadyUsedIds.ContainsKey(MatchID) = False _
            AndAlso IgnoreMatchHash.ContainsKey(MatchID) = False Then

            If PotentialMatches.Contains(MatchID) = True Then
                If PotentialMatches(MatchID) + maxAvailable >= _mMinMatchesRequired Then
                    PotentialMatches.Item(MatchID) += addScore
                    ' CurrentMaxScore only rises. It is not lowered when a candidate is later
                    ' removed.
                    CurrentMaxScore = Math.Max(CurrentMaxScore, PotentialMatches.Item(MatchID))
                Else
                    PotentialMatches.Remove(MatchID)
                End If
            Else
                If maxAvailable >= _mMinMatchesRequired Then
                    If MatchID.Equals(_mObjectId) = False Then
                        PotentialMatches.Add(MatchID, addScore)
                        CurrentMaxScore = Math.Max(CurrentMaxScore, addScore)
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub ProcessMatches()
        ClearNonMatches()
        ' The guard matters because CreateSortedArrays reads the last element, which would be
        ' index -1 for an empty table.
        If PotentialMatches.Count > 0 Then
            CreateSortedArrays()
        End If
    End Sub

    Private Sub CreateSortedArrays()
        ReDim _mSortedKeyList(PotentialMatches.Count - 1)
        ReDim _mSortedValueList(PotentialMatches.Count - 1)
        ' Hashtable enumerates Keys and Values in the same order, so the two arrays start aligned.
        PotentialMatches.Keys.CopyTo(_mSortedKeyList, 0)
        PotentialMatches.Values.CopyTo(_mSortedValueList, 0)
        ' Sorts scores ascending and reorders ids in step, so the last slot holds the top score.
        ' With {B:14,C:20,D:15}, MaxMatchCount is 20 and MaxMatchItem is C. Which id wins a tie is
        ' unspecified.
        Array.Sort(_mSortedValueList, _mSortedKeyList)
        _mMaxMatchCount = _mSortedValueList(PotentialMatches.Count - 1)
        _mMaxMatchItem = _mSortedKeyList(PotentialMatches.Count - 1)
    End Sub

    ''' <summary>
    ''' A new table is built instead of removing in place, because removing during enumeration
    ''' throws. With minimum 13, {B:12,C:13} becomes {C:13}.
    ''' </summary>
    Private Sub ClearNonMatches()
        Dim nHash As New Hashtable
        For Each kvp As DictionaryEntry In PotentialMatches
            If CInt(kvp.Value) >= _mMinMatchesRequired Then
                nHash.Add(kvp.Key, kvp.Value)
            End If
        Next
        PotentialMatches = nHash
    End Sub
End Class
