' Tracks the merge of one master record with its slave records, and separately estimates how many
' batches of merge calls a run needs. NextSlaves hands out at most two unused slaves per call,
' marks them Used and counts them. Completed and AdditionalMergeRequired compare that count with
' Slaves.Count. The success properties read each slave's Success flag. MergeTimeEstimator spreads
' merge calls into slots of at most BatchSize, pushing multi-slave follow-ups into later slots.
Imports salesforce

Public Class SingleMergeRequest
    Public GroupName As String = String.Empty ' added 10/25/2014 to facilitate custom group names
    Public MasterId As String = String.Empty
    Public MasterOwnerId As String = String.Empty
    Public MasterXtraField As String = String.Empty
    ''' <summary>
    ''' Values must be SingleSlave, since every loop casts them; Hashtable enumeration order is not
    ''' insertion order.
    ''' </summary>
    Public Slaves As New Hashtable
    ''' <summary>
    ''' Count of slaves handed out by NextSlaves; it only grows.
    ''' </summary>
    Dim _usedSlaveCount As Int32 = 0
    Public Flist() As String = Nothing
    Public Dlist() As String = Nothing
    Public Nlist() As String = Nothing
    Public Processing As Boolean = False
    Public Failed As Boolean = False
    Public Success As Boolean = False
    Public ReassignOwnerIds() As String = Nothing
    Public SfdcError() As Sforce.Error
    Public MergeTime As Date = Now
    Public ReadOnly Property Completed As Boolean
        Get
            ' True once every slave has been handed out, whatever each slave's Success; e.g. 3
            ' slaves after two NextSlaves calls gives 3 = 3.
            If Not Failed And Slaves.Count = _usedSlaveCount Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property FirstMerge As Boolean
        Get
            If _usedSlaveCount <= 2 Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property AdditionalMergeRequired As Boolean
        Get
            If Slaves.Count > _usedSlaveCount Then Return True Else Return False
        End Get
    End Property
    Public ReadOnly Property SlavesRemainingToMerge
        Get
            Return Slaves.Count = _usedSlaveCount
        End Get
    End Property
    Public ReadOnly Property ReadyToMerge As Boolean
        Get
            ' A request that has not failed is ready when not yet processing, or while processing
            ' if slaves still wait.
            Return Not Failed And (Not Processing Or AdditionalMergeRequired)
        End Get
    End Property
    Public ReadOnly Property AllSlavesAsCsv As String
        Get
            Dim str As String = String.Empty
            For Each slave As SingleSlave In Slaves.Values
                str = str & slave.Id & ","
            Next
            ' Trim strips the trailing comma; with no slaves the result is an empty string.
            Return str.Trim(",")
        End Get
    End Property
    ''' <summary>
    ''' With 5 slaves successive calls return 2, 2 and 1 ids, then Nothing, as no unused slave is
    ''' left.
    ''' </summary>
    Public Function NextSlaves() As String()
        Dim slist() As String = Nothing
        Dim i As Integer = 0
        For Each slave As SingleSlave In Slaves.Values
            If Not slave.Used Then
                slave.Used = True
                ReDim Preserve slist(i)
                slist(i) = slave.Id
                i += 1
                _usedSlaveCount += 1
            End If
            ' Checked after each slave, so the loop stops as soon as two ids are collected.
            If i >= 2 Then Return slist 'We can only merge two additional slaves at a time
        Next
        Return slist
    End Function
    Public ReadOnly Property SuccessfulSlaves() As String()
        Get
            ' Stays Nothing, not an empty array, when no slave succeeded.
            Dim slist() As String = Nothing
            Dim i As Integer = 0
            For Each slave As SingleSlave In Slaves.Values
                If slave.Success Then
                    ReDim Preserve slist(i)
                    slist(i) = slave.Id
                    i += 1
                End If
            Next
            Return slist
        End Get
    End Property
    Public ReadOnly Property SuccessfulSlaveCount As Integer
        Get
            Dim total As Integer = 0
            For Each slave As SingleSlave In Slaves.Values
                If slave.Success Then total += 1
            Next
            Return total
        End Get
    End Property
    Public ReadOnly Property SlaveCount As Integer
        Get
            Return Slaves.Count
        End Get
    End Property
    Public ReadOnly Property FdListLength As Integer
        Get
            ' Flist must be assigned first, or reading Length raises NullReferenceException.
            Return Me.Flist.Length
        End Get
    End Property
End Class
''' <summary>
''' Used is set by NextSlaves; Success feeds SuccessfulSlaves and SuccessfulSlaveCount.
''' </summary>
Public Class SingleSlave
    Public Id As String
    Public XtraLogField As String
    Public OwnerId As String
    Public Used As Boolean = False
    Public Success As Boolean = False
    Public Mergetime As Date = Nothing
    Public ErrorMsg As String = ""
    Public Sub New(ByVal iDvalue As String)
        Id = iDvalue
    End Sub

End Class
Public Class MergeTimeEstimator
    ''' <summary>
    ''' A slot is closed once AddSingleMerge raises it to this size.
    ''' </summary>
    Public BatchSize As Integer = 200
    Private _estimateArray() As Integer = New Integer(0) {}
    Private _topIdx As Integer = 1
    Private _workingIdx As Integer = 0
    Public ReadOnly Property MergeCount() As Integer
        Get
            ' A zero last slot was opened but not yet used, so it is not counted; e.g. 200 merges
            ' give [200,0] and a count of 1.
            If _estimateArray(UBound(_estimateArray)) = 0 Then
                Return _estimateArray.Length - 1
            Else
                Return _estimateArray.Length
            End If

        End Get
    End Property
    Public Sub AddSingleMerge()

        _estimateArray(_workingIdx) += 1
        If _estimateArray(_workingIdx) >= BatchSize Then
            _workingIdx += 1
            If _estimateArray.Count <= _workingIdx Then
                ReDim Preserve _estimateArray(_workingIdx)
                _estimateArray(_workingIdx) = 0
                ' _topIdx tracks the array length so AddNewMergeGroups knows when to grow it.
                _topIdx = UBound(_estimateArray) + 1
            End If

        End If
    End Sub
    Public Sub AddNewMergeGroups(ByVal numToAdd As Integer)
        For i As Integer = 1 To numToAdd

            If i + _workingIdx >= _topIdx Then  'Ub separate from the working index so that we can do multiple passes
                ' From the start, adding 2 groups grows the array to [0,1,1].
                ReDim Preserve _estimateArray(i + _workingIdx)
                _estimateArray(i + _workingIdx) = 1
                _topIdx += 1
            Else
                _estimateArray(i + _workingIdx) += 1
            End If
        Next

    End Sub
    Public Sub AddMultiMerge(ByVal slaveCount As Integer)
        ' Ceiling of slaveCount/2 minus one: 5 slaves give 2+1-1 = 2 follow-up merges, matching
        ' two slaves per call.
        Dim newMergeGroups As Integer = slaveCount \ 2 + (slaveCount Mod 2) - 1
        AddSingleMerge()
        If newMergeGroups > 0 Then AddNewMergeGroups(newMergeGroups)

    End Sub
    Public Sub New()
        _estimateArray(0) = 0
    End Sub
End Class
