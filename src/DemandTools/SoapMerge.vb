''' <summary>
''' SingleMergeData holds one merge group: its master, its slaves, its field lists and an overall
''' Success flag. MergeDataDictionary stores these groups keyed by the lowercased group key. It also
''' keeps a second table from each slave id to that key, so results arriving per slave can be routed
''' back to their group. add fills both tables, and itemBySlave looks up through both.
''' </summary>
Public Class SingleMergeData
    Public GroupName As String
    Public MasterId As String
    Public Slaves As New List(Of SingleSlave)
    Public fList() As String = Nothing
    Public dList() As String = Nothing
    Public nList() As String = Nothing
    Public Success As Boolean = True
End Class

Public Class MergeDataDictionary
    Inherits DictionaryBase

    ''' <summary>
    ''' Keys are slave ids exactly as given, so lookup is case-sensitive. Values are lowercased
    ''' group keys.
    ''' </summary>
    Dim slaveIndex As New Hashtable
    Dim _mCount As Integer = 0

    Sub New()

    End Sub
    Sub add(ByVal groupKey As String, ByVal masterId As String, ByVal slaveIds() As String, ByVal fList() As String, ByVal dList() As String, ByVal nList() As String)
        Dim cData As New SingleMergeData
        cData.GroupName = groupKey
        cData.MasterId = masterId
        cData.fList = fList
        cData.dList = dList
        cData.nList = nList
        For Each Slaves In slaveIds
            cData.Slaves.Add(New SingleSlave(Slaves))
        Next
        ' A duplicate group key throws here, before any slave is indexed. A slave id already used
        ' by another group throws below, after this group is stored.
        Dictionary.Add(groupKey.ToLower, cData)
        For Each Slave In slaveIds
            slaveIndex.Add(Slave, groupKey.ToLower)
        Next
        ' Incremented only after both tables are filled without throwing.
        _mCount += 1
    End Sub
    ReadOnly Property TotalCount As Integer
        Get
            Return _mCount
        End Get
    End Property
    ''' <summary>
    ''' The key is not lowercased here, so a group key containing capitals must be lowercased by the
    ''' caller to match.
    ''' </summary>
    Default ReadOnly Property item(ByVal groupKey As String) As SingleMergeData
        Get
            Return Dictionary(groupKey)
        End Get
    End Property
    ReadOnly Property Items As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' An unknown slave yields Nothing from the index, whose ToString throws. The Catch turns that
    ''' into Nothing for the caller.
    ''' </summary>
    ReadOnly Property itemBySlave(ByVal slaveId As String) As SingleMergeData
        Get
            Try
                Return Dictionary(slaveIndex(slaveId).ToString.ToLower)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get

    End Property

End Class
