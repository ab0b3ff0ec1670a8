''' <summary>
''' Groups record ids by duplicate key, keeps a score for each record, and flags the highest scorer
''' in each group as master and the others as slaves. Add fills both an id-to-record dictionary and
''' a key-to-id-array table. Callers then raise scores through Item and ScoreAdd before calling
''' FindMasters. FindMasters sorts each group with SingleRecordScoreComparer, highest score first,
''' and sets the flags.
''' </summary>
Public Class SingleRecord

    Public Id As String = ""
    Public DupeKey As String = ""
    Public Master As Boolean = False
    Public Slave As Boolean = False
    Public Score As Integer = 0

    Public ReadOnly Property Icon() As Integer
        Get
            ' Master wins over Slave when both are set.
            If Master Then
                Return 28
            ElseIf Slave Then
                Return 29
            Else
                Return 31
            End If
        End Get
    End Property

    Public ReadOnly Property isSet() As Boolean
        Get
            Return Master Or Slave
        End Get
    End Property

    Sub ScoreAdd(ByVal addScore As Integer)
        Score += addScore
    End Sub

    Public Sub New(ByVal recordId As String, ByVal recordDupeKey As String)
        Id = recordId
        DupeKey = recordDupeKey
    End Sub

End Class

Public Class MasterScoreDictionary
    Inherits System.Collections.DictionaryBase

    ''' <summary>
    ''' Maps each duplicate key to a String() of ids, in the order they were added.
    ''' </summary>
    Private DupeKeyHash As New Hashtable

    Public CalculatedFieldAdded As Boolean = False

    Public Sub Add(ByVal id As String, ByVal dupeKey As String)
        Dim dataRecord As SingleRecord
        dataRecord = New SingleRecord(id, dupeKey)
        ' A repeated id throws here before the key table is touched, which keeps both collections
        ' in step.
        Me.Dictionary.Add(id, dataRecord)
        Dim kArr() As String
        If DupeKeyHash.ContainsKey(dupeKey) Then
            'Add to the existing array
            kArr = CType(DupeKeyHash(dupeKey), String())
            ' ReDim Preserve yields a new array one element longer, e.g. {"a"} becomes {"a","b"},
            ' so the result must be stored back into the table.
            ReDim Preserve kArr(UBound(kArr) + 1)
            kArr(UBound(kArr)) = id
            DupeKeyHash(dupeKey) = kArr
        Else
            ReDim kArr(0)
            kArr(0) = id
            DupeKeyHash.Add(dupeKey, kArr)
        End If
    End Sub

    Default Public ReadOnly Property IdByDupeKey(ByVal dupeKey As String) As String()
        Get
            ' A key that was never added gives Nothing.
            Return DupeKeyHash.Item(dupeKey)
        End Get
    End Property

    Public ReadOnly Property IdByDupeKeySorted(ByVal dupeKey As String) As SingleRecord()
        Get
            ' The key must have been added; otherwise kArr is Nothing and UBound throws.
            Dim kArr() As String = DupeKeyHash.Item(dupeKey)
            Dim retRay(UBound(kArr)) As SingleRecord
            Dim x As Integer
            x = 0
            For Each str As String In kArr
                retRay(x) = Me.Dictionary(str)
                x += 1
            Next
            Dim comparer As Global.System.Collections.IComparer = New SingleRecordScoreComparer()
            ' Sorts highest score first. Array.Sort is not stable, so the order of equal scores,
            ' and hence which of them becomes master, is not fixed.
            Array.Sort(retRay, comparer)
            Return retRay
        End Get
    End Property

    Public ReadOnly Property Item(ByVal id As String) As SingleRecord
        Get
            Return Me.Dictionary.Item(id)
        End Get
    End Property

    ''' <summary>
    ''' The default of -1 turns off the margin test, so every group of two or more records gets a
    ''' master.
    ''' </summary>
    Public Sub FindMasters(Optional ByVal delta As Integer = -1)
        Dim key As DictionaryEntry
        Dim DataRecordRay() As SingleRecord
        Dim index As Integer

        For Each key In DupeKeyHash
            DataRecordRay = IdByDupeKeySorted(key.Key)
            If Not IsNothing(DataRecordRay) AndAlso DataRecordRay.Length <> 1 Then
                If delta > -1 Then
                    'Use the delta to select the master
                    If (DataRecordRay(0).Score - DataRecordRay(1).Score) < delta Then
                        'Do not select a master
                        Continue For
                    End If
                End If
                'Grab the mastrary
                Me.Item(DataRecordRay(0).Id).Master = True
                For index = 1 To DataRecordRay.Length - 1
                    Me.Item(DataRecordRay(index).Id).Slave = True
                Next index
            End If
        Next key

    End Sub

End Class

Public Class SingleRecordScoreComparer
    Implements System.Collections.IComparer
    ''' <summary>
    ''' Returns -1 when x scores higher, which puts higher scores first.
    ''' </summary>
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim pass1 As SingleRecord = CType(x, SingleRecord)
        Dim pass2 As SingleRecord = CType(y, SingleRecord)
        Dim iPass1Score As Integer = pass1.Score
        Dim iPass2Score As Integer = pass2.Score
        Try
            If iPass1Score = iPass2Score Then
                Compare = 0
            ElseIf iPass1Score < iPass2Score Then
                Compare = 1
            ElseIf iPass1Score > iPass2Score Then
                Compare = -1
            End If

        Catch
            'incase there is alphabetic stuff in the data
            Compare = 0
        End Try

    End Function
End Class
