''' <summary>
''' Holds the bookkeeping for a duplicate search. PI_ThreadContainer tracks worker threads by
''' integer key so callers can cap, count or abort them. FIDS_FoundMatchesDictionary maps each dupe
''' key string to a FIDS_MatchInputData that collects the record IDs found for that key. Keys are
''' seeded first with empty entries, by LoadInputMatchData or UpSert, and UpdateIfKeyExists then
''' appends matches only to keys already present. Each match is stored twice, as a FIDS_SingleMatch
''' and as a plain ID string, in parallel arrays that FoundIDs, UniqueFoundIDs and IdCount read
''' across all keys.
''' </summary>
Public Class PI_SingleThread
    Public threadIDX As Integer
    Public ThreadName As System.Threading.Thread
End Class
Public Class PI_ThreadContainer
    Private m_dic As ThreadSafeDictionary(Of Integer, PI_SingleThread)

    Public Sub New()
        m_dic = New ThreadSafeDictionary(Of Integer, PI_SingleThread)
    End Sub
    Public Sub Add(ByVal Key As Integer, ByVal inSingleThread As PI_SingleThread)
        m_dic.Add(Key, inSingleThread)
    End Sub
    ''' <summary>
    ''' Wraps the thread together with its key, so for entries added this way threadIDX and the
    ''' dictionary key agree.
    ''' </summary>
    Public Sub Add(ByVal Key As Integer, ByVal curThread As System.Threading.Thread)
        Dim newSingle As New PI_SingleThread
        newSingle.threadIDX = Key
        newSingle.ThreadName = curThread
        m_dic.Add(Key, newSingle)
    End Sub
    ''' <summary>
    ''' Aborts each registered thread that is still alive. Finished threads stay in the dictionary,
    ''' so Count does not drop.
    ''' </summary>
    Public Sub KillThreads()
        For Each curThread As PI_SingleThread In m_dic.Values
            If curThread.ThreadName.IsAlive Then
                curThread.ThreadName.Abort()
            End If
        Next
    End Sub
    Public ReadOnly Property Items() As ICollection
        Get
            Return CType(m_dic.Values, ICollection)
        End Get
    End Property
    ''' <summary>
    ''' Counts live threads and returns True as soon as the count reaches maxThreads, so with a
    ''' limit of 3 and three live threads it stops scanning. An empty container gives False for any
    ''' limit, while with at least one entry a limit of 0 or less gives True on the first pass.
    ''' </summary>
    Default Public ReadOnly Property OverMaxThreads(ByVal maxThreads As Integer) As Boolean
        Get
            Dim aliveCount As Integer = 0
            For Each curThread As PI_SingleThread In m_dic.Values
                If curThread.ThreadName.IsAlive Then
                    aliveCount += 1
                End If
                If aliveCount >= maxThreads Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Counts only threads whose state is exactly Running. ThreadState is a flag set, so a live
    ''' thread that is sleeping or waiting is not counted here, although OverMaxThreads counts it as
    ''' alive.
    ''' </summary>
    Public ReadOnly Property ActiveThreads As Integer
        Get
            Dim retCount As Integer = 0
            For Each curThread As PI_SingleThread In m_dic.Values
                If curThread.ThreadName.ThreadState = Threading.ThreadState.Running Then
                    retCount += 1
                End If
            Next
            Return retCount
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return m_dic.Count
        End Get
    End Property
End Class
Public Class FIDS_MatchInputData
    Public DupeKey As String = String.Empty
    Public MatchIDs() As FIDS_SingleMatch = Nothing
    Private m_idArray() As String  = Nothing
    Public MatchCount As Integer = 0
    ''' <summary>
    ''' Builds a quoted, comma-separated list such as ('a','b') for an IN clause. Each ID is
    ''' followed by a comma, and the last comma is cut by shortening the builder by one character
    ''' before the closing parenthesis.
    ''' </summary>
    Public ReadOnly Property selectInString As String
        Get
            Dim tmpSelIn As New System.Text.StringBuilder
            tmpSelIn.Append("(")
            For Each curMatch As FIDS_SingleMatch In MatchIDs
                tmpSelIn.Append("'" & curMatch.ID & "',")
            Next
            tmpSelIn.Length -= 1
            tmpSelIn.Append(")")

            Return tmpSelIn.ToString
        End Get
    End Property
    Public ReadOnly Property Ids As String()
        Get
            Return m_idArray
        End Get
    End Property
    ''' <summary>
    ''' Linear, ordinal (case-sensitive) search over the matches; returns Nothing when no ID is
    ''' equal.
    ''' </summary>
    Default Public ReadOnly Property SingleMatchGivenId(ByVal inID As String) As FIDS_SingleMatch
        Get
            For Each curMatch As FIDS_SingleMatch In MatchIDs
                If curMatch.Id.Equals(inID, StringComparison.Ordinal) Then
                    Return curMatch
                End If
            Next
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Grows MatchIDs and m_idArray by one slot each and keeps them parallel, so Ids(i) equals
    ''' MatchIDs(i).ID and MatchCount equals both lengths. After two calls both arrays have length 2
    ''' and MatchCount is 2.
    ''' </summary>
    Public Sub AddSingleMatch(ByVal ObjectId As String, ByVal MatchNumber As Integer)
        Dim newMatch As New FIDS_SingleMatch
        newMatch.ID = ObjectId
        newMatch.MatchNumber = MatchNumber
        ReDim Preserve MatchIDs(MatchCount)
        ReDim Preserve m_idArray(MatchCount)
        MatchIDs(MatchCount) = newMatch
        m_idArray(MatchCount) = newMatch.Id
        MatchCount += 1
    End Sub
End Class
Public Class FIDS_SingleMatch
    Public ID As String
    Public MatchNumber As Integer
End Class
Public Class FIDS_FoundMatchesDictionary
    Inherits Collections.DictionaryBase
    Public Sub Add(ByVal Key As String, ByVal MatchObject As FIDS_MatchInputData)
        Me.Dictionary.Add(Key, MatchObject)
    End Sub
    ''' <summary>
    ''' Creates a new entry holding one match. MatchNumber must convert with CInt, and unlike
    ''' UpSert, a key that is already present makes Dictionary.Add raise its duplicate-key error.
    ''' </summary>
    Public Sub Add(ByVal inDupeKey As String, ByVal MatchNumber As String, ByVal inIDMatch As String)
        Dim newSingle As New FIDS_MatchInputData
        With newSingle
            .DupeKey = inDupeKey
            .AddSingleMatch(inIDMatch, CInt(MatchNumber))
        End With
        Me.Dictionary.Add(inDupeKey, newSingle)
    End Sub

    ''' <summary>
    ''' Creates an empty entry only when the key is absent, so repeated calls with the same key
    ''' leave the matches already stored untouched.
    ''' </summary>
    Public Sub UpSert(ByVal inDupeKey As String)
        If Me.Dictionary.Contains(inDupeKey) = False Then
            Dim newSingle As New FIDS_MatchInputData
            With newSingle
                .DupeKey = inDupeKey
            End With
            Me.Dictionary.Add(inDupeKey, newSingle)
        End If
    End Sub
    ''' <summary>
    ''' Appends the match to an existing entry and reports True, and an absent key gives False. An
    ''' exception inside the Try is caught, and the function then returns its default value, False.
    ''' </summary>
    Public Function UpdateIfKeyExists(ByVal inDupeKey As String, ByVal inMatchNumber As String, ByVal inIDMatch As String) As Boolean
        Try
            If Me.Dictionary.Contains(inDupeKey) Then
                ' Late-bound call on the stored Object; the string match number is converted to
                ' Integer to fit AddSingleMatch's parameter.
                Me.Dictionary(inDupeKey).AddSingleMatch(inIDMatch, inMatchNumber)
                Return True
            End If
            Return False
        Catch ex As Exception
        End Try
    End Function
    Default Public ReadOnly Property Item(ByVal Key As String) As FIDS_MatchInputData
        Get
            Return CType(Me.Dictionary.Item(Key), FIDS_MatchInputData)
        End Get
    End Property
    Public ReadOnly Property ContainsKey(ByVal inKey As String) As Boolean
        Get
            Return Me.Dictionary.Contains(inKey)
        End Get
    End Property
    Public ReadOnly Property Items() As ICollection
        Get
            Return Me.Dictionary.Values
        End Get
    End Property
    ''' <summary>
    ''' Total matches across all keys, counting an ID once for each key it was found under.
    ''' </summary>
    Public ReadOnly Property IdCount As Integer
        Get
            Dim retCount As Integer = 0
            For Each curVal As FIDS_MatchInputData In Me.Dictionary.Values
                retCount += curVal.MatchCount
            Next
            Return retCount
        End Get
    End Property
    ''' <summary>
    ''' Removes duplicate IDs across all keys with a Hashtable and returns Nothing when none were
    ''' found. The order of the result follows the Hashtable's enumeration, not the order in which
    ''' IDs were added.
    ''' </summary>
    Public ReadOnly Property UniqueFoundIDs() As String()
        Get
            Dim uniqueHash As Hashtable = New Hashtable

            For Each sinDic As FIDS_MatchInputData In Me.Dictionary.Values
                For i As Integer = 0 To sinDic.MatchCount - 1
                    If Not uniqueHash.ContainsKey(sinDic.Ids(i)) Then
                        uniqueHash.Add(sinDic.Ids(i), sinDic.Ids(i))
                    End If
                Next
            Next

            Dim uniqueCount As Integer = uniqueHash.Count

            If uniqueCount.Equals(0) Then
                Return Nothing
            End If
            Dim retItems(uniqueCount - 1) As String
            Dim uCounter As Integer = 0


            Dim hDic As IDictionaryEnumerator = uniqueHash.GetEnumerator()
            While hDic.MoveNext
                Dim hs As DictionaryEntry = CType(hDic.Current, DictionaryEntry)
                retItems(uCounter) = CStr(hs.Key)
                uCounter += 1
            End While
            uniqueHash = Nothing

            Return retItems
        End Get
    End Property
    ''' <summary>
    ''' Flattens every key's IDs into one array of length IdCount, keeping duplicates, and returns
    ''' Nothing when there are no matches.
    ''' </summary>
    Public ReadOnly Property FoundIDs() As String()
        Get
            If Me.IdCount.Equals(0) Then
                Return Nothing
            End If
            Dim retItems(Me.IdCount - 1) As String
            Dim foundCount As Integer = 0
            For Each curMatch As FIDS_MatchInputData In Me.Dictionary.Values
                For i As Integer = 0 To curMatch.MatchCount - 1
                    retItems(foundCount) = curMatch.MatchIDs(i).Id
                    foundCount += 1
                Next
            Next
            Return retItems
        End Get
    End Property

    ''' <summary>
    ''' Seeds an empty entry for each row and each step from the column named FentaLioKey_ plus the
    ''' step number. A value repeated across rows or steps is created once, because UpSert skips
    ''' existing keys.
    ''' </summary>
    Public Sub LoadInputMatchData(ByRef inTab As DataTable, ByRef inMatches() As DTdataStore.FidsMatchingStep)
        For Each datr As DataRow In inTab.Rows
            For Each singStep As DTdataStore.FidsMatchingStep In inMatches
                UpSert(CStr(datr("FentaLioKey_" & singStep.StepNumber)))
            Next
        Next
    End Sub
End Class
