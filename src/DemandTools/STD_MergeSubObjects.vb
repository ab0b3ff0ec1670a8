' Moves or copies the child records of merged-away (slave) records onto a master record, handling
' one child relationship at a time. Process reads the relationship rows from childObjectTable and
' hands each one to a new STD_MergeObject. Updateable relationships are reparented first. Unless
' ReparentOnly is set, relationships that are only createable are then cloned. Callers set the
' properties first, then run Process either on a background thread with StartProcess or inline
' with ProcessSerial. While it runs they can poll Status, PercentageDone and Done, and afterwards
' read InactiveReassign, which holds the reassignments gathered from every relationship processed.
Imports DataTableExport
Imports Janus.Windows.GridEX

Public Class STD_MergeSubObjects
    ''' <summary>
    ''' These are the records being merged away. The whole array is handed to every STD_MergeObject,
    ''' so each relationship is moved from all slaves in one pass.
    ''' </summary>
    Private m_SlaveIDs() As String
    Private m_MasterID As String
    Private m_MasterOwnerID As String
    Private m_ObjectType As String
    Private m_UpdateOwner As Boolean = False
    Private m_FixInactive As STD_InactiveUserOptions
    Private m_childObjectTable As DataTable
    ''' <summary>
    ''' Nothing means every relationship in childObjectTable is processed. Otherwise only rows whose
    ''' ChildSObject is listed are processed, and the array's length also sets the progress step.
    ''' </summary>
    Private m_childObjectsToUse() As String = Nothing
    Private m_ReassignOwnerTable As DataTable
    ''' <summary>
    ''' Gathers the urList of every STD_MergeObject run; Reset swaps in an empty list.
    ''' </summary>
    Private m_InactiveReassign As New UserReassignList
    Private m_Status As String = ""
    Private m_PercentageDone As Integer = 0
    Private m_Done As Boolean = False
    Private m_ShowEndMsg As Boolean = False
    Private m_PassThroughStatus As String = ""
    Private m_CampaignUseMaster As Boolean
    Private m_LogField As String = ""
    Private m_ReparentOnly As Boolean = False
    Private m_ReparentClonedCustom As Boolean = False
    Private m_ForceCloneReparent As Boolean = False
    ''' <summary>
    ''' Only StartProcess assigns this; KillProcess uses it to find a running background run.
    ''' </summary>
    Private MergeThread As Threading.Thread

    ''' <summary>
    ''' Clears run state and the merge inputs. ShowEndMsg, LogField, CampaignUseMaster,
    ''' ReassignOwnerTable, MasterOwnerID, the reparent flags and the cached childObjectTable keep
    ''' their values across runs.
    ''' </summary>
    Public Sub Reset()
        m_Done = False
        m_PercentageDone = 0
        m_Status = ""
        m_UpdateOwner = False
        m_SlaveIDs = Nothing
        m_MasterID = ""
        m_ObjectType = ""
        m_FixInactive = STD_InactiveUserOptions.useMasterOwner
        m_childObjectsToUse = Nothing
        m_InactiveReassign = New UserReassignList
    End Sub

    Public Property ShowEndMsg() As Boolean
        Get
            Return m_ShowEndMsg
        End Get
        Set(ByVal value As Boolean)
            m_ShowEndMsg = value
        End Set
    End Property


    Public Property LogField() As String
        Get
            Return m_LogField
        End Get
        Set(ByVal value As String)
            m_LogField = value
        End Set
    End Property


    Public Property CampaignUseMaster() As Boolean
        Get
            Return m_CampaignUseMaster
        End Get

        Set(ByVal value As Boolean)
            m_CampaignUseMaster = value
        End Set
    End Property

    Public ReadOnly Property InactiveReassign() As UserReassignList
        Get
            Return m_InactiveReassign
        End Get
    End Property


    Public Property ReassignOwnerTable() As DataTable
        Get
            Return m_ReassignOwnerTable
        End Get
        Set(ByVal value As DataTable)
            m_ReassignOwnerTable = value
        End Set
    End Property


    Public ReadOnly Property Done() As Boolean
        Get
            Return m_Done
        End Get

    End Property

    Public Property PercentageDone() As Integer
        Get
            Return m_PercentageDone
        End Get
        Set(ByVal value As Integer)
            ' Clamps the value to 0..100, so 125 becomes 100 and -5 becomes 0; Process relies on
            ' this when it keeps adding runFactor.
            m_PercentageDone = Math.Min(value, 100)
            m_PercentageDone = Math.Max(m_PercentageDone, 0)
        End Set
    End Property

    Public Property Status() As String
        Get
            Return m_Status
        End Get
        Set(ByVal value As String)
            m_Status = value
        End Set
    End Property

    Public Property childObjectsToUse() As String()
        Get
            Return Me.m_childObjectsToUse
        End Get
        Set(ByVal value As String())
            Me.m_childObjectsToUse = value
        End Set
    End Property

    Public Property Objecttype() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal value As String)
            m_ObjectType = value
        End Set
    End Property

    Public Property childObjectTable() As DataTable
        Get
            ' Loaded lazily from metadata for m_ObjectType, so Objecttype must be set before the
            ' first read. Once cached, the table is not reloaded when Objecttype changes.
            If IsNothing(m_childObjectTable) Then
                m_childObjectTable = StartupGlobals.DTGlobalMetaData.ChildTable(m_ObjectType)
            End If
            Return m_childObjectTable
        End Get
        Set(ByVal value As DataTable)
            m_childObjectTable = value
        End Set
    End Property


    Public Property SlaveIDs() As String()
        Get
            Return m_SlaveIDs
        End Get
        Set(ByVal value As String())
            m_SlaveIDs = value
        End Set
    End Property

    Public Property MasterID() As String
        Get
            Return m_MasterID
        End Get
        Set(ByVal value As String)
            m_MasterID = value
        End Set
    End Property

    Public Property MasterOwnerID() As String
        Get
            Return m_MasterOwnerID
        End Get
        Set(ByVal value As String)
            m_MasterOwnerID = value
        End Set
    End Property

    Public Property UpdateOwner() As Boolean
        Get
            Return m_UpdateOwner
        End Get
        Set(ByVal value As Boolean)
            m_UpdateOwner = value
        End Set
    End Property

    Public Property FixInactive() As STD_InactiveUserOptions
        Get
            Return m_FixInactive
        End Get
        Set(ByVal value As STD_InactiveUserOptions)
            m_FixInactive = value
        End Set
    End Property

    Public Property PassThroughStatus() As String
        Get
            Return m_PassThroughStatus
        End Get
        Set(ByVal value As String)
            m_PassThroughStatus = value
        End Set
    End Property


    Public Property ReparentOnly() As Boolean
        Get
            Return m_ReparentOnly
        End Get
        Set(ByVal value As Boolean)
            m_ReparentOnly = value
        End Set
    End Property

    Public Property ReparentClonedCustom() As Boolean
        Get
            Return m_ReparentClonedCustom
        End Get
        Set(ByVal value As Boolean)
            m_ReparentClonedCustom = value
        End Set
    End Property

    Public Property ForceCloneReparent() As Boolean
        Get
            Return m_ForceCloneReparent
        End Get
        Set(ByVal value As Boolean)
            m_ForceCloneReparent = value
        End Set
    End Property


    Public Sub StartProcess()
        ' The run happens on a separate thread and StartProcess returns at once; callers learn of
        ' completion through Done.
        MergeThread = New System.Threading.Thread(AddressOf Process)
        MergeThread.Name = "MergeProcess"
        MergeThread.Start()
    End Sub

    Public Sub ProcessSerial()
        ' Runs on the caller's thread and returns only after both loops have finished.
        Process()
    End Sub

    Public Sub KillProcess()
        If Not IsNothing(MergeThread) Then
            If MergeThread.IsAlive Then
                ' Only a thread that is still alive is aborted, so calling this before
                ' StartProcess or after the run has ended does nothing.
                MergeThread.Abort()
            End If
        End If
    End Sub

    Private Sub Process()

        Dim Row As DataRow
        Dim InUseList As Boolean = False
        ' With no child filter the step stays 100, so the first relationship processed takes
        ' progress straight to 100.
        Dim runFactor As Integer = 100
        Dim UpdateObj As STD_MergeObject

        m_PercentageDone = 0
        m_Done = False

        If Not IsNothing(m_childObjectsToUse) AndAlso m_childObjectsToUse.Length > 0 Then
            ' The division gives a Double that is rounded into the Integer. For example, 3 listed
            ' objects give 33 per step and 4 give 25; the PercentageDone setter caps the total at
            ' 100.
            runFactor = 100 / (m_childObjectsToUse.Length) 'how much progress will be made on each iteration of the loop
            ' Runs only when a filter list is given, so a case merge without a filter keeps the
            ' EmailMessage RelatedToId relationship.
            cleanChildObjectTable()                'remove any child relationships that may be trouble
        End If

        ' Updateable relationships can have their reference field repointed at the master, so they
        ' are handled with Clone = False.
        For Each Row In Me.childObjectTable.Select("Updateable")
            InUseList = False
            If IsNothing(m_childObjectsToUse) Then
                InUseList = True
            ElseIf util.InListArray(Row("ChildSObject"), m_childObjectsToUse) Then
                InUseList = True
            End If

            If InUseList Then
                UpdateObj = New STD_MergeObject
                UpdateObj.ParentObject = m_ObjectType
                UpdateObj.FixInactive = m_FixInactive
                UpdateObj.MasterID = m_MasterID
                UpdateObj.MasterOwnerID = m_MasterOwnerID
                UpdateObj.UpdateOwner = m_UpdateOwner

                Status = "Reparenting " & Row("childSObject") & " Objects"

                UpdateObj.ObjectType = CStr(Row("childSObject"))
                UpdateObj.MetaTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(CStr(Row("childSObject")))
                UpdateObj.SlaveID = m_SlaveIDs
                UpdateObj.HasOwnerID = CBool(Row("ContainsOwnerID"))
                UpdateObj.RefField = CStr(Row("field"))
                ' False makes STD_MergeObject reparent the existing child records instead of
                ' copying them.
                UpdateObj.Clone = False
                UpdateObj.CurrentReassignOwnerTable = m_ReassignOwnerTable
                UpdateObj.CampaignUseMaster = m_CampaignUseMaster
                UpdateObj.LogField = m_LogField


                UpdateObj.Process()

                ' Goes through the clamping property rather than the field, so the sum of steps
                ' never exceeds 100.
                PercentageDone = PercentageDone + runFactor

                ' Each relationship's inactive-owner reassignments are added to the class-wide
                ' list that callers read after Done.
                m_InactiveReassign.urAppend(UpdateObj.CurrentInactiveReassign.urList)

            End If
            ' The log is flushed after every relationship row, including rows skipped by the
            ' filter.
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        Next

        If Not m_ReparentOnly Then
            ' These relationships' reference field cannot be updated but new records can be
            ' created, so the children are cloned onto the master instead of repointed.
            For Each Row In Me.childObjectTable.Select("NOT Updateable AND Createable")
                InUseList = False
                If IsNothing(m_childObjectsToUse) Then
                    InUseList = True
                ElseIf util.InListArray(Row("ChildSObject"), m_childObjectsToUse) Then
                    InUseList = True
                End If

                If InUseList Then
                    UpdateObj = New STD_MergeObject
                    UpdateObj.ParentObject = m_ObjectType
                    UpdateObj.FixInactive = m_FixInactive
                    UpdateObj.MasterID = m_MasterID
                    UpdateObj.MasterOwnerID = m_MasterOwnerID
                    UpdateObj.UpdateOwner = m_UpdateOwner

                    Status = "Cloning " & Row("childSObject") & " Objects"

                    UpdateObj.ObjectType = CStr(Row("childSObject"))
                    UpdateObj.MetaTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(CStr(Row("childSObject")))
                    UpdateObj.SlaveID = m_SlaveIDs
                    UpdateObj.HasOwnerID = CBool(Row("ContainsOwnerID"))
                    UpdateObj.RefField = CStr(Row("field"))
                    ' True switches STD_MergeObject to cloning; only this branch passes
                    ' ReparentClonedCustom and ForceCloneReparent.
                    UpdateObj.Clone = True
                    UpdateObj.CurrentReassignOwnerTable = m_ReassignOwnerTable
                    UpdateObj.CampaignUseMaster = m_CampaignUseMaster
                    UpdateObj.LogField = m_LogField
                    UpdateObj.ReparentClonedCustom = m_ReparentClonedCustom
                    UpdateObj.ForceCloneReparent = m_ForceCloneReparent
                    UpdateObj.Process()
                    PercentageDone = PercentageDone + runFactor
                    m_InactiveReassign.urAppend(UpdateObj.CurrentInactiveReassign.urList)
                End If
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            Next
        End If
        ' This is set only after both loops finish, so a poller sees Done only once every selected
        ' relationship has been processed.
        m_Done = True
    End Sub

    Private Sub cleanChildObjectTable()
        'The email object field RelatedToId will prevent case from gaining a child record if SFDC case RelatedToID
        If m_ObjectType.ToLower.Equals("case") Then
            ' The row is removed only when exactly one EmailMessage/RelatedToId relationship
            ' exists; zero or duplicate matches leave the table unchanged.
            If Me.childObjectTable.Select("childSObject = 'EmailMessage' AND field = 'RelatedToId'").Count = 1 Then
                Me.childObjectTable.Select("childSObject = 'EmailMessage' AND field = 'RelatedToId'")(0).Delete()
                ' Commits the delete, so the row is dropped from the table entirely and the later
                ' Select calls in Process never return it.
                Me.childObjectTable.AcceptChanges()
            End If
        End If
    End Sub
End Class
