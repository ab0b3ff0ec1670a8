''' <summary>
''' Reloads a list of records by ID into a grid's DataSet and reports progress while they arrive.
''' The caller sets Fields, RecordsToLoad, GridDataSet and sfdcObject, then calls StartReload. The
''' rows are pulled by RetreiveIntoDataSetX into a new "updated" table that has the same columns as
''' the object's table. A one-second timer copies the retriever's count into StatusVal until the
''' retriever reports done, then sets IsDone and raises ReloadDataDone.
''' </summary>
Public Class ReloadData
    Dim retData As New sForceDT.RetreiveIntoDataSetX
    Friend WithEvents DownLoadTimer As System.Timers.Timer
    Public Event ReloadDataDone()
    Private m_Status As String
    Private m_StatusMin As Integer = 0
    Private m_StatusMax As Integer = 100
    Private m_StatusVal As Integer = 00
    Private m_Object As String
    Private m_GridDataSet As DataSet
    Private m_Fields As String()
    Private m_RowsToLoad As ArrayList = Nothing
    Property IsDone As Boolean = False
    Property Fields() As String()
        Get
            Return m_Fields
        End Get
        Set(ByVal value() As String)
            m_Fields = value
        End Set
    End Property
    Property RecordsToLoad As ArrayList
        Get
            Return m_RowsToLoad
        End Get
        Set(value As ArrayList)
            m_RowsToLoad = value
        End Set
    End Property
    Property GridDataSet() As DataSet
        Get
            Return m_GridDataSet
        End Get
        Set(ByVal value As DataSet)
            m_GridDataSet = value
        End Set
    End Property
    Property Status() As String
        Get
            Return m_Status
        End Get
        Set(ByVal value As String)
            m_Status = value
        End Set
    End Property
    Property StatusMin() As Integer
        Get
            Return m_StatusMin
        End Get
        Set(ByVal value As Integer)
            m_StatusMin = value
        End Set
    End Property
    Property StatusMax() As Integer
        Get
            Return m_StatusMax
        End Get
        Set(ByVal value As Integer)
            m_StatusMax = value
        End Set
    End Property
    ''' <summary>
    ''' Reads are capped at StatusMax: a stored 120 with StatusMax 100 returns 100.
    ''' </summary>
    Property StatusVal() As Integer
        Get
            Return Math.Min(m_StatusVal, m_StatusMax)
        End Get
        Set(ByVal value As Integer)
            m_StatusVal = value
        End Set
    End Property
    Property sfdcObject As String
        Get
            Return m_Object
        End Get
        Set(value As String)
            m_Object = value
        End Set
    End Property
    Sub StartReload()
        ReloadRows()
    End Sub

    Private Sub ReloadRows()
        ' Nothing to load sets IsDone and raises ReloadDataDone at once; a Nothing list
        ' throws NullReferenceException here.
        If RecordsToLoad.Count = 0 Then
            ReloadDataDoneSub()
        Else
            Status = "Reloading data"
            StatusMin = 0
            StatusMax = RecordsToLoad.Count
            StatusVal = 0

            ' Clone copies only the schema, so "updated" starts empty. Adding a second table with
            ' that name to the same DataSet throws DuplicateNameException.
            Dim updated As DataTable = GridDataSet.Tables(m_Object).Clone
            updated.TableName = "updated"
            GridDataSet.Tables.Add(updated)

            ' Throws InvalidCastException if any element of the list is not a String.
            retData.IDS_IDlist = RecordsToLoad.ToArray(GetType(String))
            retData.IDS_InDataSet = GridDataSet
            retData.IDS_inTable = m_Object
            retData.IDS_AcceptDataSetChanges = False
            retData.IDS_saveTableName = "updated"
            retData.IDS_pullFields = Fields
            retData.SelectIntoDataSet()
            ' No SynchronizingObject is set, so Elapsed and then ReloadDataDone run on a
            ' thread-pool thread rather than the caller's thread.
            DownLoadTimer = New Timers.Timer
            DownLoadTimer.Interval = 1000
            AddHandler DownLoadTimer.Elapsed, AddressOf ObjectTimerTick
            DownLoadTimer.Start()
        End If
    End Sub
    Private Sub ObjectTimerTick(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Progress is sampled once per second, so StatusVal can lag behind the retriever's count
        ' by up to one interval.
        StatusVal = retData.IDS_curCount
        If retData.IDS_Done Then
            DownLoadTimer.Enabled = False
            DownLoadTimer.Stop()
            RemoveHandler DownLoadTimer.Elapsed, AddressOf ObjectTimerTick
            ReloadDataDoneSub()
        End If
    End Sub
    Private Sub ReloadDataDoneSub()
        ' IsDone is set before the event is raised, so handlers already read it as True.
        IsDone = True
        RaiseEvent ReloadDataDone()
    End Sub
End Class
