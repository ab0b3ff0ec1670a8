''' <summary>
''' Gathers distinct id strings in a DictionaryBase, keyed and valued by the id itself, optionally
''' keeping only ids of length 15 or 18 and ids starting with a given prefix; IdList returns them as
''' an array.
''' </summary>
Public Class UniqueIdList
    Inherits DictionaryBase

    Private _mCheckStringSize As Boolean = False

    ''' <summary>
    ''' Nothing and empty ids are ignored, and duplicates are skipped silently. The prefix test
    ''' ignores case, e.g. "001" accepts "001Ab...", but the duplicate test is an exact key match,
    ''' so ids differing only in case are both stored.
    ''' </summary>
    Public Sub UpSert(ByVal objectId As String, Optional ByVal startCode As String = "")
        If Not IsNothing(objectId) Then
            If startCode.Length > 0 Then
                If objectId.ToLower.StartsWith(startCode.ToLower) Then
                    If _mCheckStringSize Then
                        If objectId.Length = 15 Or objectId.Length = 18 Then
                        Else
                            Exit Sub
                        End If
                    End If
                    If objectId.Length = 0 Then
                        Exit Sub
                    ElseIf Dictionary.Contains(objectId) Then
                    Else
                        Dictionary.Add(objectId, objectId)
                    End If
                End If
            Else
                If _mCheckStringSize Then
                    If objectId.Length = 15 Or objectId.Length = 18 Then
                    Else
                        Exit Sub
                    End If
                End If
                If objectId.Length = 0 Then
                    Exit Sub
                ElseIf Dictionary.Contains(objectId) Then
                Else
                    Dictionary.Add(objectId, objectId)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty list yields a zero-length array; the order follows the hashtable's enumeration, not
    ''' the order of insertion.
    ''' </summary>
    Public ReadOnly Property IdList() As String()
        Get
            Dim x(Dictionary.Count - 1) As String
            Dim i As Integer = 0
            For Each st In Dictionary.Values
                x(i) = CStr(st)
                i += 1
            Next
            Return x
        End Get
    End Property

    Public Sub New(ByVal checkForStringSize As Boolean)
        MyBase.New()
        _mCheckStringSize = checkForStringSize
    End Sub
End Class
