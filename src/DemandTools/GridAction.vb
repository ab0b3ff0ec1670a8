Imports System.Threading
Imports System.Timers
Imports DataStreams.Csv
Imports DemandTools.sForceDT
Imports System.Web.Services.Protocols
Imports salesforce.Sforce
Imports System.Xml

''' <summary>
''' Posts grid edits on a worker thread. Every exit path raises Done and then sets GridActionDone,
''' so a Done handler still sees GridActionDone as False.
''' </summary>
Public Class GridAction
#Region "Properties and Events"
  Public Event Done()
  Public Property StartTime As Date = Now
  Public Property GridTable As DataTable

  Public Property DoNotUpdateCellsAfterPost() As Boolean
    Get
      Return m_DoNotUpdate
    End Get
    Set(value As Boolean)
      m_DoNotUpdate = value
    End Set
  End Property

  Public Property CellChangeData() As cellChangeDictionary
    Get
      Return m_cellChangeData
    End Get
    Set(ByVal value As cellChangeDictionary)
      m_cellChangeData = value
    End Set
  End Property

  Public Property Fields() As String()
    Get
      Return m_Fields
    End Get
    Set(ByVal value As String())
      m_Fields = value
    End Set
  End Property

  Public Property ReloadFields() As String()
    Get
      Return m_ReloadFields
    End Get
    Set(ByVal value As String())
      m_ReloadFields = value
    End Set
  End Property

  Public Property Types() As Integer()
    Get
      Return m_Types
    End Get
    Set(ByVal value As Integer())
      m_Types = value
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
  Private m_Status As String

  Public Property StatusMin() As Integer
    Get
      Return m_StatusMin
    End Get
    Set(ByVal value As Integer)
      m_StatusMin = value
    End Set
  End Property
  Private m_StatusMin As Integer = 0

  Public Property StatusMax() As Integer
    Get
      Return m_StatusMax
    End Get
    Set(ByVal value As Integer)
      m_StatusMax = value
    End Set
  End Property
  Private m_StatusMax As Integer = 100

  Public Property StatusVal() As Integer
    Get
      ' The counters start at 1 and rise once per item, so they end one past the max. For example,
      ' 10 deletes leave m_StatusVal at 11, and this getter reports 10.
      Return Math.Min(m_StatusVal, m_StatusMax)
    End Get
    Set(ByVal value As Integer)
      m_StatusVal = value
    End Set
  End Property
  Private m_StatusVal As Integer = 1

  Public Property sfdcObject() As String
    Get
      Return m_Object
    End Get
    Set(ByVal value As String)
      m_Object = value
    End Set
  End Property

#End Region

  Friend WithEvents DownLoadTimer As System.Timers.Timer
  Public SaveFileName As String = "Not yet provided"
  Public DeleteError As Boolean = False
  Public nothingToPost As Boolean = False
  Public GridActionDone As Boolean = False

  Private m_Object As String
  Private m_cellChangeData As cellChangeDictionary
  Private m_Fields() As String
  Private m_Types() As Integer
  Private m_DoNotUpdate As Boolean = False
  Private m_ReloadFields() As String = Nothing
  Private sThread As System.Threading.Thread

  Public Sub StartProcessChangesThread()
    sThread = New System.Threading.Thread(AddressOf Me.ProcessGridChanges)
    sThread.Name = "GridChanges"
    sThread.Start()
  End Sub

  ''' <summary>
  ''' Order matters here. The backup is written before anything is posted, and any delete failure
  ''' stops the run before updates and reloads.
  ''' </summary>
  Public Sub ProcessGridChanges()
    ' find out if we have any updates to post...
    If (m_cellChangeData.deleteRowCount = 0 And m_cellChangeData.changeRowCount = 0) Then
      nothingToPost = True
      RaiseEvent Done()
      GridActionDone = True
      Exit Sub
    End If
    StartupGlobals.DTGlobalLogFile.ResetErrorCount()

    ' save some backup info.
    If m_cellChangeData.changeRowCount > 0 Then
      SaveBackup()
    End If

    ' do deletes (which update the errors in the celldata)
    If (m_cellChangeData.deleteRowCount > 0) Then
      m_Status = "Searching for Records to Delete"
      DeleteRecords()
      ' errorCount counts failed deletes here, so a single failure skips every update.
      If m_cellChangeData.errorCount > 0 Then
        DeleteError = True
        RaiseEvent Done()
        GridActionDone = True
        Exit Sub
      End If
    End If

    Application.DoEvents()

    ' do update/inserts on data
    If m_cellChangeData.changeRowCount > 0 Then
      m_Status = "Updating Data"
      updateData()
      Application.DoEvents()
    End If

    ' ReloadFields defaults to Nothing, so the reload runs only when a caller has set it.
    If Me.DoNotUpdateCellsAfterPost = False And Not IsNothing(ReloadFields) Then
      m_Status = "Retrieving related fields"
      RetrieveData()
    End If

    ' raise done event!
    RaiseEvent Done()
    GridActionDone = True
  End Sub

  Private Sub DeleteRecords()
    m_Status = "Deleting Records"
    ' Each phase resets the progress range to its own row count.
    Me.m_StatusMax = m_cellChangeData.deleteRowCount
    Me.m_StatusVal = 1

    ' add everything to the batchDelete
    Dim bDelete As New BatchDeleteObjects
    bDelete.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
    bDelete.tableName = m_Object

    Dim cellChange As cellChange
    For Each id As String In m_cellChangeData.DeletedIDs(False)
      bDelete.addDeleteObject(id)
      m_StatusVal += 1
    Next
    ' Sends the last partial batch. Results are read only after it, so every id has one.
    bDelete.forceDelete()

    ' now loop thru and update the cellChanges.
    Dim success As Boolean
    m_Status = "Checking Delete Results"
    For Each id As String In m_cellChangeData.DeletedIDs(False)
      cellChange = m_cellChangeData.Item(id)
      ' Ids with no matching cellChange are skipped and do not count as errors.
      If Not IsNothing(cellChange) Then
        success = bDelete.deleteResults.DeleteSuccessful(id)
        cellChange.success = success
        If Not success Then
          m_cellChangeData.errorCount += 1
        End If
      End If
    Next
  End Sub

  Private Sub updateData()

    Dim bUpdate As New BatchUpdateObjects
    bUpdate.tableName = m_Object
    bUpdate.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize

    Me.m_StatusMax = m_cellChangeData.changeRowCount
    Me.m_StatusVal = 1

    For Each cellChange As cellChange In m_cellChangeData.items
      If Not cellChange.IsDeleted Then
        Dim newFieldCount As Integer = 0
        Dim fields_Names() As String = Nothing
        Dim newValues() As String = Nothing
        Dim filedNullVals() As String = Nothing
        Dim nullValCount As Integer = 0

        For Each change As FieldChangeData In cellChange.changeArrayList
          Dim change_newValue As String
          change_newValue = util.DbVarAsString(change.NewValue, m_cellChangeData.fieldTypeList.Item(change.FieldName))

          ' An empty converted value is passed in the null-field list rather than sent as a value.
          If change_newValue.Length = 0 Then
            '  Adjust the filedNullVals array
            ReDim Preserve filedNullVals(nullValCount)
            filedNullVals(nullValCount) = change.FieldName
            nullValCount += 1
          Else
            ' Adjust the array of fields and correstponding values.
            ReDim Preserve fields_Names(newFieldCount)
            ReDim Preserve newValues(newFieldCount)
            fields_Names(newFieldCount) = change.FieldName
            newValues(newFieldCount) = change_newValue
            newFieldCount += 1
          End If
        Next
        ' add the update if we have values to send.
        If (nullValCount + newFieldCount > 0) Then
          bUpdate.addUpdateObject(cellChange.Id, fields_Names, newValues, filedNullVals, "")
        End If

        ' Progress advances for every row that is not deleted, whether it was queued or not.
        Me.m_StatusVal += 1
      End If
    Next
    bUpdate.forceUpdate()

    For Each cellChange As cellChange In m_cellChangeData.items
      If Not cellChange.IsDeleted Then
        cellChange.success = bUpdate.updateResults(cellChange.Id)
        If Not cellChange.success Then
          m_cellChangeData.errorCount += 1
        End If
      End If
    Next
    m_Status = m_cellChangeData.changeRowCount & "Records Updated"
  End Sub

  Private Sub RetrieveData()
    Dim ids() As String
    Dim thisCellChange As cellChange
    Dim retrCount As Integer
    ' With no updated ids this is -1 and the loop does not run. For example, RetrieveMax 2000 and
    ' 4500 ids give chunks at 0, 2000 and 4000 of sizes 2000, 2000 and 500.
    Dim lB As Integer = UBound(m_cellChangeData.updatedIDs(False), 1)
    Dim sObjs() As sObject
    Dim singleObj As sObject
    Dim singleAnyField As XmlElement

    ' we need to loop in chuncks of size ... the retrieve max!
    For prtIndx = 0 To lB Step StartupGlobals.DTGlobalPrims.RetrieveMax

      ' figure out the size of the ids array
      retrCount = Math.Min(StartupGlobals.DTGlobalPrims.RetrieveMax, m_cellChangeData.updatedIDs(False).Length - prtIndx)
      ReDim ids(retrCount - 1)

      ' shift the ids over into the smaller array
      System.Array.Copy(m_cellChangeData.updatedIDs(False), prtIndx, ids, 0, retrCount)

      ' now, go get the sobjects!
      ' NOTE:  This w'ill NOT WORK if the field id is masked in data for the OBJECT.  For example,
      ' if we are updating User, EntityId or OperatingHoursID will fail since Id is masked in Data.
      sObjs = globalSforce.retrieve(util.strArray2CSV(Me.ReloadFields, ",", "", "", ""), m_Object, ids)

      ' ok, now take the returned sObjs and stash in the CellChangeData.
      For Each singleObj In sObjs
        ' get the CellChange object
        thisCellChange = m_cellChangeData.Item(singleObj.Id)
        ' Returned records without a matching cellChange are ignored.
        If Not IsNothing(thisCellChange) Then
          ' finally, move readfields into cehngeData
          For Each singleAnyField In singleObj.Any
            Me.LoadXData(thisCellChange, singleAnyField, Me.m_ReloadFields)
          Next

        End If
      Next
    Next
  End Sub

  ' encapsulate all the anys.
  Private Sub LoadXData(ByRef cellCD As cellChange, ByRef singleAny As XmlElement, ByVal pullFields() As String, Optional ByVal Prefix As String = "")
    ' An element with more than one child is treated as a nested record. Child 0 is skipped, and
    ' names build dotted paths, for example "Account." plus "Name" gives "Account.Name", which is
    ' matched against pullFields. Leaf values that are empty are not stored.
    If singleAny.ChildNodes.Count > 1 Then
      Dim newPrefix As String = Prefix & singleAny.LocalName & "."
      For ii = 1 To singleAny.ChildNodes.Count - 1
        LoadXData(cellCD, CType(singleAny.ChildNodes.Item(ii), XmlElement), pullFields, newPrefix)
      Next
    Else
      If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
        If singleAny.InnerText.Length > 0 Then
          Call cellCD.AddRetrieveField(Prefix & singleAny.LocalName, singleAny.InnerText)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Writes one row per changed record: Id, then the original values, then the current values. For
  ''' example, 3 fields give 7 columns.
  ''' </summary>
  Private Function SaveBackup() As String

    ' get the backup file from util.
    Dim Filename As String = util.getBackupFileName("GridRestore", m_Object)
    Dim csvWriter As New CsvWriter(Filename)
    ' set some values, loop counters etc...
    Dim recIndex As Integer = 1
    Dim fields() As String = m_cellChangeData.SaveFields(False)

    SaveFileName = Filename

    ' write out header with both original data and new data
    csvWriter.WriteRecord(GetHeaderList(fields))

    Dim bkdRow As DataRow
    Dim bkdData() As String

    ' get the backup record and write to file
    For Each cellChange As cellChange In m_cellChangeData.items
      If cellChange.ChangeCount > 0 Then
        ' cellChangeDic init.  Create the backupData... (resize the array)
        ReDim bkdData(fields.Length * 2)

        ' get the id and the data table
        bkdData(0) = cellChange.Id
        ' Each changed Id must be the primary key of a GridTable row that still has an Original
        ' version.
        bkdRow = GridTable.Rows.Find(cellChange.Id)

        ' create backup orgRec
        For recIndex = 0 To fields.Length - 1
          bkdData(recIndex + 1) = util.DbVarAsString(bkdRow.Item(fields(recIndex), DataRowVersion.Original))
        Next
        ' create backup newRec
        For recIndex = 0 To fields.Length - 1
          bkdData(recIndex + fields.Length + 1) = util.DbVarAsString(bkdRow.Item(fields(recIndex), DataRowVersion.Current))
        Next
        csvWriter.WriteRecord(bkdData)
      End If
    Next

    csvWriter.Close()
    csvWriter = Nothing
    Return Filename
  End Function

  Private Function GetHeaderList(ByVal fieldList() As String) As String()
    ' An upper bound of n*2 gives n*2+1 slots: Id, then n originals, then n NEW_ names.
    Dim defaultFields(fieldList.Length * 2) As String
    ' load up the headerts for everytihng.
    defaultFields(0) = "Id"
    For ii = 0 To fieldList.Length - 1
      defaultFields(ii + 1) = fieldList(ii)
    Next
    For ii = 0 To fieldList.Length - 1
      defaultFields(fieldList.Length + 1 + ii) = "NEW_" & fieldList(ii)
    Next
    Return defaultFields
  End Function
End Class
