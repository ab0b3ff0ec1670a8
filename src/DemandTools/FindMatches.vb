' Runs a Find IDs match pass. It prepares the caller's input table with a match key for each step,
' downloads records of the scenario's object from salesforce while matching them against those
' keys, then retrieves display fields for every found record and links them back to the input
' rows. Callers set FIDS_MainDataSet, FIDS_MainTable and FIDS_InScenario, then call
' DownLoadsfData; the rest runs as a chain driven by two 1000 ms timers, the download tick handing
' off to getDisplayInfo and the display tick to CleanUpDataSet. MainInputMatchCheckDictionary is
' the shared state: it is built from the input keys, passed to the select, and read afterwards for
' found IDs and counts. Progress and status are exposed through polled properties, with
' ObjectDownloadStart, ObjectDownloadEnd and Done events at the phase boundaries.
Imports sforce = DemandTools.SforceDT
Imports FentaLio

Public Class FindMatches

  Private m_StatusMessage As String = ""
  Private m_percentDone As Integer = 0
  Private m_IsDone As Boolean = False
  Private MainDS As System.Data.DataSet = Nothing
  ''' <summary>
  ''' Scenario supplying the match steps, object type, download and display field lists and the
  ''' WHERE choice; every phase reads it, so it must be set before DownLoadsfData.
  ''' </summary>
  Private m_InScenario As DTdataStore.FindIDsMulti
  Private MainTable As String
  Private m_Status As String = "Idle"
  Private ObjectDownLoadFields() As String
  Private ObjectDownLoadTypes() As Integer
  Friend WithEvents DownLoadTimer As System.Timers.Timer
  Public Event ObjectDownloadStart()
  Public Event ObjectDownloadEnd()
  Public Event Done()
  Private m_ObjectPbMax As Integer
  Private m_ObjectPbValue As Integer
  Private m_ObjectDownloadStatusText As String
  Private m_ObjectDownloadTimeText As String
  Private m_ObjectDownloadStatusText2 As String = "Idle"
  Dim fIdsGet As New FIDS_SelectIntoMatchSet
  ''' <summary>
  ''' Set once the download tick sees completion; CancelFind only kills the match select while this
  ''' is still False.
  ''' </summary>
  Public DownloadDone As Boolean = False
  Dim RetreiveProc As New sforce.RetreiveIntoDataSetX

  Friend WithEvents DisplayDownloadTimer As System.Timers.Timer
  ''' <summary>
  ''' Polled by both timer ticks; when True, the running select is killed and its timer stopped on
  ''' the next tick.
  ''' </summary>
  Public Cancel As Boolean = False

  ''' <summary>
  ''' Built in addKeysToLoadData from the input rows' keys and handed to the match select;
  ''' getDisplayInfo and CleanUpDataSet later read found IDs and counts from it.
  ''' </summary>
  Dim MainInputMatchCheckDictionary As FIDS_FoundMatchesDictionary

  ''' <summary>
  ''' Kills both workers, then replaces them with fresh instances so a later find starts from idle
  ''' objects, and returns progress and status to their idle values.
  ''' </summary>
  Public Sub CancelFind()
    If Not DownloadDone Then
      fIdsGet.killSelect()
    End If
    fIdsGet = New FIDS_SelectIntoMatchSet
    RetreiveProc.killSelect()
    RetreiveProc = New sforce.RetreiveIntoDataSetX
    m_ObjectDownloadStatusText2 = "Idle"
    DownloadDone = False
    m_StatusMessage = ""
    m_percentDone = 0
    m_IsDone = False
    m_Status = "Idle"

  End Sub

  Public ReadOnly Property Status() As String
    Get
      Return m_Status
    End Get
  End Property


  ''' <summary>
  ''' DataSet.Reset drops the tables and relations of MainDS, and the scenario is cleared, so the
  ''' dataset contents, FIDS_MainTable and FIDS_InScenario must be supplied again before the next
  ''' DownLoadsfData.
  ''' </summary>
  Public Sub Reset()
    m_Status = "Idle"
    m_StatusMessage = ""
    m_percentDone = 0
    m_IsDone = False
    If Not IsNothing(MainDS) Then MainDS.Reset()
    m_InScenario = Nothing
    MainTable = ""
    DownloadDone = False
  End Sub

  Public ReadOnly Property FIDS_ObjectPbMax() As Integer
    Get
      Return m_ObjectPbMax
    End Get
  End Property

  Public ReadOnly Property FIDS_ObjectPbValue() As Integer
    Get
      ' Clamped so a current count past the reported total never overflows a progress bar; for
      ' example, 120 of 100 reports 100.
      Return Math.Min(m_ObjectPbValue, m_ObjectPbMax)
    End Get
  End Property

  Public ReadOnly Property FIDS_ObjectDownloadStatusText() As String
    Get
      Return m_ObjectDownloadStatusText
    End Get
  End Property

  Public ReadOnly Property FIDS_ObjectDownloadTimeText() As String
    Get
      Return m_ObjectDownloadTimeText
    End Get
  End Property

  Public Property FIDS_MainDataSet() As System.Data.DataSet
    Get
      Return MainDS
    End Get
    Set(ByVal value As System.Data.DataSet)
      MainDS = value
    End Set
  End Property
  Public Property FIDS_MainTable() As String
    Get
      Return MainTable
    End Get
    Set(ByVal value As String)
      MainTable = value
    End Set
  End Property
  Public Property FIDS_InScenario() As DTdataStore.FindIDsMulti
    Get
      Return m_InScenario
    End Get
    Set(ByVal value As DTdataStore.FindIDsMulti)
      m_InScenario = value
    End Set
  End Property

  Public ReadOnly Property FIDS_Status() As String
    Get
      Return m_StatusMessage
    End Get
  End Property
  Public ReadOnly Property FIDS_PercentDone() As Integer
    Get
      Return m_percentDone
    End Get
  End Property

  Public Property ObjectDownloadStatusText2 As String
    Get
      Return m_ObjectDownloadStatusText2
    End Get
    Set(ByVal value As String)
      m_ObjectDownloadStatusText2 = value
    End Set
  End Property

  ''' <summary>
  ''' Finds the first free numbered name rather than overwriting: CRMfusionField_MatchCount becomes
  ''' Old_CRMfusionField_MatchCount_1, or _2 if _1 already exists, and so on.
  ''' </summary>
  Private Sub renameDataColumnToOld(ByRef dCol As System.Data.DataColumn)
    Dim count As Integer = 1
    Dim newName As String = "Old_" & dCol.ColumnName
    While sfUtility.colExists(dCol.Table, newName & "_" & count)
      count += 1
    End While
    dCol.ColumnName = newName & "_" & count
  End Sub

  ''' <summary>
  ''' Adds the working columns the later phases write into, but only where they are missing. On a
  ''' rerun over the same table, earlier results are kept aside: Match_X columns become Match_OLDX,
  ''' and count columns are renamed by renameDataColumnToOld before fresh ones are added, so a
  ''' second run leaves Old_..._1 and a third Old_..._2.
  ''' </summary>
  Private Sub SetupInitialDataSet(ByRef dTab As System.Data.DataTable)
    Dim dCol As System.Data.DataColumn
    For Each dCol In dTab.Columns
      If dCol.ColumnName.StartsWith("Match_") Then
        dCol.ColumnName = dCol.ColumnName.Replace("Match_", "Match_OLD")
      End If
      If dCol.ColumnName.ToLower.StartsWith("crmfusionfield_matchcount") Then
        renameDataColumnToOld(dCol)
      End If
      If dCol.ColumnName.ToLower.StartsWith("crmfusionfield_uniquematchcount") Then
        renameDataColumnToOld(dCol)
      End If
    Next
    dTab.AcceptChanges()

    If Not sfUtility.colExists(dTab, "CRMfusionField_RowId") Then
      dCol = New System.Data.DataColumn("CRMfusionField_RowId", GetType(Long))
      dTab.Columns.Add(dCol)
      dTab.AcceptChanges()
    End If

    ' One key column per match step, named by StepNumber; existing key columns are reused and
    ' overwritten by addKeysToLoadData.
    For Each aStep In m_InScenario.Matches
      If Not sfUtility.colExists(dTab, "FentaLioKey_" & aStep.StepNumber) Then
        dCol = New System.Data.DataColumn("FentaLioKey_" & aStep.StepNumber, GetType(String))
        dTab.Columns.Add(dCol)
      End If
    Next
    If Not sfUtility.colExists(dTab, "CRMfusionField_Use") Then
      dCol = New System.Data.DataColumn("CRMfusionField_Use", GetType(Boolean))
      dCol.DefaultValue = True
      dTab.Columns.Add(dCol)
    End If
    If Not sfUtility.colExists(dTab, "CRMfusionField_MatchCount") Then
      dCol = New System.Data.DataColumn("CRMfusionField_MatchCount", GetType(Integer))
      dCol.DefaultValue = 0
      dTab.Columns.Add(dCol)
    End If
    If Not sfUtility.colExists(dTab, "CRMfusionField_UniqueMatchCount") Then
      dCol = New System.Data.DataColumn("CRMfusionField_UniqueMatchCount", GetType(Integer))
      dCol.DefaultValue = 0
      dTab.Columns.Add(dCol)
    End If
    dTab.AcceptChanges()
    ' Must follow the Match_ renames above, since match steps refer to input columns by their
    ' FromField names.
    FixMatchingStepForChangesInMatchColNames()
  End Sub

  ''' <summary>
  ''' Applies the same Match_ to Match_OLD rename to each step's FromField values, so every step
  ''' still points at the renamed input column.
  ''' </summary>
  Public Sub FixMatchingStepForChangesInMatchColNames()
    Dim sVal As String = vbNullString
    Dim theChange As Boolean = False
    For Each aStep In m_InScenario.Matches
      theChange = False
      For Each dRow As System.Data.DataRow In aStep.MatchDataSet.Tables(aStep.objectType).Rows
        sVal = dRow.Item("FromField")
        If sVal.StartsWith("Match_") Then
          sVal = sVal.Replace("Match_", "Match_OLD")
          dRow.Item("FromField") = sVal
          theChange = True
        End If
      Next
      If theChange Then aStep.MatchDataSet.AcceptChanges()
    Next
  End Sub


  ''' <summary>
  ''' Builds one key per input row per step by mapping each of the step's FromField values through
  ''' the step's mapping options and joining them. For step 2 with values mapped to ACME and BOSTON,
  ''' the key is 2@ACME_BOSTON_; the step prefix keeps keys of different steps apart in the shared
  ''' dictionary and is parsed back in CleanUpDataSet.
  ''' </summary>
  Private Sub addKeysToLoadData()
    Dim aKey As String = ""
    Dim fromFieldValue As String = ""
    Dim StepCount As Integer = 1
    Dim loopCount As Integer = 1
    Dim FromFieldVar As Object
    ' True when the current culture's decimal separator is a comma; fields whose soaptype metadata
    ' is "3" are then converted with util.Convert2Double before mapping, so the key is built from
    ' a number rather than the culture-formatted text.
    Dim isMoney As Boolean = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.Equals(",")
    Dim fieldInfoTable As System.Data.DataTable

    m_StatusMessage = "Adding Keys To Load Data"
    For Each dRow As System.Data.DataRow In MainDS.Tables(MainTable).Rows
      dRow.Item("CRMfusionField_Use") = True
    Next
    For Each aStep In m_InScenario.Matches
      loopCount = 1
      For Each dRow As System.Data.DataRow In MainDS.Tables(MainTable).Rows
        aKey = ""
        For Each subRow As System.Data.DataRow In aStep.MatchDataSet.Tables(aStep.objectType).Rows
          FromFieldVar = dRow.Item(subRow("FromField"))
          If isMoney AndAlso util.DbVarAsString(FromFieldVar).Length > 0 Then
            fieldInfoTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(aStep.objectType)
            If util.getMetaFieldVariableExtended(fieldInfoTable, subRow("FromField"), "soaptype").Equals("3") Then
              FromFieldVar = util.Convert2Double(FromFieldVar)
            End If
          End If
          fromFieldValue = StartupGlobals.DTGlobalFentaLio.getMapValueExtended(FromFieldVar, subRow("MappingType"), subRow("Transpose"), subRow("Fuzzy"), subRow("AlphaClean"), subRow("FirstLetters"), "", subRow("RegEx"))
          aKey &= fromFieldValue & "_"
        Next
        dRow.Item("FentaLioKey_" & aStep.StepNumber) = aStep.StepNumber & "@" & aKey
        ' Every 100th row, the status is updated and DoEvents lets the UI repaint during this
        ' synchronous loop.
        If Math.IEEERemainder(loopCount, 100).Equals(0) Then
          m_StatusMessage = "Processing Step/Row: " & StepCount & "/" & loopCount
          System.Windows.Forms.Application.DoEvents()
        End If
        loopCount += 1
      Next
      StepCount += 1
    Next
    MainDS.Tables(MainTable).AcceptChanges()
    ' Created fresh here so keys from an earlier run do not carry over; it must be loaded after
    ' every key column is filled.
    MainInputMatchCheckDictionary = New FIDS_FoundMatchesDictionary
    MainInputMatchCheckDictionary.LoadInputMatchData(MainDS.Tables(MainTable), m_InScenario.Matches)
  End Sub

  ''' <summary>
  ''' Runs the synchronous preparation (columns, keys) on the calling thread, then starts the
  ''' asynchronous match select and returns; completion is picked up by ObjectTimerTick.
  ''' </summary>
  Public Sub DownLoadsfData()
    Dim sqlString As New System.Text.StringBuilder
    m_StatusMessage = "Downloading " & m_InScenario.objectType & " Data"
    ObjectDownloadStatusText2 = "Downloading Data"
    m_ObjectPbValue = 0
    m_Status = "Processing"
    m_StatusMessage = "Processing"
    m_percentDone = 0
    System.Windows.Forms.Application.DoEvents()
    m_Status = "Creating data repositories"
    m_StatusMessage = "Creating data repositories"
    m_percentDone = 5
    SetupInitialDataSet(MainDS.Tables(MainTable))
    System.Windows.Forms.Application.DoEvents()
    m_Status = "Creating Keys on Input Data"
    m_StatusMessage = "Creating Keys on Input Data"
    m_percentDone = 10
    addKeysToLoadData()
    System.Windows.Forms.Application.DoEvents()

    m_Status = "Downloading " & m_InScenario.objectType & " Data"
    m_StatusMessage = "Downloading " & m_InScenario.objectType & " Data"
    m_percentDone = 15
    DownloadDone = False

    ObjectDownLoadFields = m_InScenario.DownLoadFields
    ObjectDownLoadTypes = m_InScenario.DownLoadTypes

    sqlString.Append("SELECT ")
    For Each downLoadfield In ObjectDownLoadFields
      sqlString.Append(downLoadfield)
      sqlString.Append(",")
    Next
    ' Drops the trailing comma left by the loop, giving for example SELECT Id,Name FROM Account
    ' followed by an optional WHERE.
    sqlString.Length -= 1
    sqlString.Append(" FROM " & m_InScenario.objectType & " ")

    If Not m_InScenario.WhereUseAll Then
      sqlString.Append("WHERE ")
      ' When WhereUseAll is False, the condition text comes from wc3 on the Find IDs main control.
      sqlString.Append(hst_snMain.FindIDsNewMainControl.wc3.wc_SOQL)
    End If

    fIdsGet = New FIDS_SelectIntoMatchSet
    ' The select receives the same dictionary that holds the input keys, which is how downloaded
    ' records are matched to input rows.
    fIdsGet.IDS_ParentMatch_TS_Dictionary = MainInputMatchCheckDictionary
    fIdsGet.IDS_Matches = m_InScenario.Matches 'MatchSteps
    fIdsGet.IDS_inTable = m_InScenario.objectType
    fIdsGet.IDS_pullFields = ObjectDownLoadFields
    fIdsGet.IDS_pullTypes = ObjectDownLoadTypes
    fIdsGet.IDS_SqlString = sqlString.ToString
    fIdsGet.IDS_startTime = Now
    fIdsGet.SelectIntoDataSet()
    RaiseEvent ObjectDownloadStart()

    '   Start timer
    DownLoadTimer = New System.Timers.Timer()
    DownLoadTimer.Interval = 1000
    ' Completion is detected only by polling fIdsGet every 1000 ms. Elapsed is raised on the Find
    ' IDs control's thread, so everything reached from ObjectTimerTick runs on the UI thread.
    DownLoadTimer.SynchronizingObject = hst_snMain.FindIDsNewMainControl
    AddHandler DownLoadTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf ObjectTimerTick)
    DownLoadTimer.Start()

  End Sub

  ''' <summary>
  ''' Each tick copies the select's counts into the progress fields read through the FIDS_
  ''' properties. On error, polling stops without raising an event, so callers see the failure only
  ''' through Status and FIDS_Status.
  ''' </summary>
  Private Sub ObjectTimerTick(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
    ' Cancel stops the timer and exits, so the error and done checks below do not run in this
    ' tick.
    If Me.Cancel Then
      fIdsGet.killSelect()
      DownLoadTimer.Enabled = False
      Exit Sub
    End If
    If fIdsGet.IDS_Error Then
      DownLoadTimer.Enabled = False
      m_Status = "error"
      m_StatusMessage = fIdsGet.IDS_ErrorMsg
      Exit Sub
    End If
    ' Elapsed time is shown as HH:MM:SS from the TimeSpan's hour, minute and second components.
    Dim timeSpan As TimeSpan = System.DateTime.Now.Subtract(fIdsGet.IDS_startTime)
    m_ObjectPbMax = fIdsGet.IDS_totalCount
    m_ObjectDownloadStatusText = fIdsGet.IDS_curCount & " of " & fIdsGet.IDS_totalCount
    m_ObjectPbValue = fIdsGet.IDS_curCount
    m_ObjectDownloadTimeText = timeSpan.Hours.ToString("00") & ":" & timeSpan.Minutes.ToString("00") & ":" & timeSpan.Seconds.ToString("00")
    If fIdsGet.IDS_Done Then
      DownLoadTimer.Enabled = False
      ' Forces the bar to full even if the last polled count was lower.
      m_ObjectPbValue = m_ObjectPbMax
      RaiseEvent ObjectDownloadEnd()
      ' Set before moving on, so a CancelFind during the display phase no longer kills the
      ' finished select.
      DownloadDone = True
      ' The display phase starts from within this tick, after the timer is disabled so the tick
      ' does not fire again.
      DownLoadsfDataDone()
    End If
  End Sub

  Private Sub DownLoadsfDataDone()
    If fIdsGet.IDS_Error Then
      MsgBox("An error occurred downloading Data.  The message from salesforce is: " & fIdsGet.IDS_ErrorMsg, MsgBoxStyle.Exclamation, "Error downloading data")
      m_Status = "Error"
    Else
      ObjectDownloadStatusText2 = "Download Complete"
      ' Commits the key values and the downloaded changes before the display tables are built.
      MainDS.AcceptChanges()
      m_percentDone = 90
      System.Windows.Forms.Application.DoEvents()

      m_Status = "Accessing Display Data"
      m_StatusMessage = "Accessing Display Data"
      m_percentDone = 95
      getDisplayInfo()
    End If

  End Sub

  ''' <summary>
  ''' Builds the &lt;objectType&gt;Display table for the display fields of every unique found ID,
  ''' then retrieves those records asynchronously while DisplayDownloadTick polls. The progress
  ''' fields are reset first because they now report this second retrieval.
  ''' </summary>
  Private Sub getDisplayInfo()
    m_ObjectPbValue = 0
    m_ObjectDownloadStatusText = "0 of ?"

    Dim DisplayIDs() As String = MainInputMatchCheckDictionary.UniqueFoundIDs
    Dim DisplayFields() As String = m_InScenario.DisplayFields

    ObjectDownloadStatusText2 = "Retrieving " & m_InScenario.objectType & " Display Data"
    m_StatusMessage = "Retrieving " & m_InScenario.objectType & " Display Data"
    sfUtility.BuildDumpDataTable(MainDS, m_InScenario.objectType & "Display", DisplayFields, m_InScenario.DisplayTypes, True)

    Dim dCol As System.Data.DataColumn
    'this column will hold the match key of the found record
    dCol = New System.Data.DataColumn("CRMfusion__MatchKey", GetType(String))
    MainDS.Tables(m_InScenario.objectType & "Display").Columns.Add(dCol)
    dCol = New System.Data.DataColumn("CRMfusion__MatchStep", GetType(Short))
    MainDS.Tables(m_InScenario.objectType & "Display").Columns.Add(dCol)
    dCol = New System.Data.DataColumn("CRMfusion__MatchStepName", GetType(String))
    MainDS.Tables(m_InScenario.objectType & "Display").Columns.Add(dCol)

    ' Moves the three match columns to the front so they lead the display table.
    MainDS.Tables(m_InScenario.objectType & "Display").Columns("CRMfusion__MatchKey").SetOrdinal(0)
    MainDS.Tables(m_InScenario.objectType & "Display").Columns("CRMfusion__MatchStep").SetOrdinal(1)
    MainDS.Tables(m_InScenario.objectType & "Display").Columns("CRMfusion__MatchStepName").SetOrdinal(2)
    MainDS.AcceptChanges()

    ' With no found IDs, the retrieve is skipped; the empty display table still has every column,
    ' so CleanUpDataSet runs the same way.
    If IsNothing(DisplayIDs) Then 'nothing to download
      DisplayDownloadDone()
      Exit Sub
    End If
    RetreiveProc = New sforce.RetreiveIntoDataSetX
    RetreiveProc.IDS_IDlist = DisplayIDs
    RetreiveProc.IDS_inTable = m_InScenario.objectType
    RetreiveProc.IDS_saveTableName = m_InScenario.objectType & "Display"
    RetreiveProc.IDS_startTime = Now
    RetreiveProc.IDS_pullFields = DisplayFields
    RetreiveProc.IDS_InDataSet = MainDS
    RetreiveProc.SelectIntoDataSet()

    '   Start timer
    DisplayDownloadTimer = New System.Timers.Timer()
    DisplayDownloadTimer.Interval = 1000
    DisplayDownloadTimer.SynchronizingObject = hst_snMain.FindIDsNewMainControl
    AddHandler DisplayDownloadTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf DisplayDownloadTick)
    DisplayDownloadTimer.Start()

  End Sub

  ''' <summary>
  ''' While the retrieve runs, progress is copied into the shared fields; once it is done, an error
  ''' stops polling with status "error", otherwise the dataset is finalised.
  ''' </summary>
  Private Sub DisplayDownloadTick()
    If Me.Cancel Then
      RetreiveProc.killSelect()
      DisplayDownloadTimer.Enabled = False
      Exit Sub
    End If
    If RetreiveProc.IDS_Done = False Then
      Dim timeSpan As TimeSpan = System.DateTime.Now.Subtract(RetreiveProc.IDS_startTime)
      m_ObjectPbMax = RetreiveProc.IDS_totalCount
      m_ObjectDownloadStatusText = RetreiveProc.IDS_curCount & " of " & RetreiveProc.IDS_totalCount
      m_ObjectPbValue = RetreiveProc.IDS_curCount
      m_ObjectDownloadTimeText = timeSpan.Hours.ToString("00") & ":" & timeSpan.Minutes.ToString("00") & ":" & timeSpan.Seconds.ToString("00")
    Else
      If RetreiveProc.IDS_Error Then
        DisplayDownloadTimer.Enabled = False
        m_Status = "error"
        m_StatusMessage = RetreiveProc.IDS_ErrorMsg
        Exit Sub
      End If
      m_ObjectDownloadStatusText = "Done"
      DisplayDownloadTimer.Enabled = False
      DisplayDownloadDone()
    End If

  End Sub

  ''' <summary>
  ''' Reached from the display tick or directly from getDisplayInfo; Done is raised only after
  ''' CleanUpDataSet has rebuilt the tables.
  ''' </summary>
  Private Sub DisplayDownloadDone()
    CleanUpDataSet()
    m_Status = "Done"
    RaiseEvent Done()
  End Sub

  ''' <summary>
  ''' Holds one row per found key and ID pair, so an ID found by several keys appears several times.
  ''' The relation is created without constraints because Id is not unique on the key side.
  ''' </summary>
  Private Sub BuildKeyIDLinkTable()
    Dim aTable As System.Data.DataTable = MainDS.Tables.Add("CRMfusion__KeyId")
    Dim dCol As New System.Data.DataColumn("Key", GetType(String))
    aTable.Columns.Add(dCol)
    dCol = New System.Data.DataColumn("Id", GetType(String))
    aTable.Columns.Add(dCol)
    aTable.AcceptChanges()

    For Each aTSfind As FIDS_MatchInputData In MainInputMatchCheckDictionary.Items
      If aTSfind.MatchCount > 0 Then
        For Each idfound As FIDS_SingleMatch In aTSfind.MatchIDs
          Dim dRow As System.Data.DataRow = aTable.NewRow
          dRow.Item("Key") = aTSfind.DupeKey
          dRow.Item("Id") = idfound.ID
          aTable.Rows.Add(dRow)
        Next
      End If
    Next
    MainDS.Relations.Add("KeyIdLink", aTable.Columns("Id"), MainDS.Tables(m_InScenario.objectType & "Display").Columns("Id"), False)
  End Sub

  ''' <summary>
  ''' Produces the final shape: one &lt;objectType&gt;DisplayMulti row per key and found ID, match
  ''' counts on each input row, and one relation per step from the input key column to the Multi
  ''' table's match key. The intermediate tables are then removed.
  ''' </summary>
  Private Sub CleanUpDataSet()
    Dim aStepKey As String
    Dim cTotal As Integer
    Dim cStep As Integer

    Dim mKey As String = String.Empty
    Dim mStep As Integer
    Dim usedIDs As New Hashtable
    BuildKeyIDLinkTable()
    ' Clone copies the schema only; the name gets Multi appended so it can sit beside the Display
    ' table.
    Dim multiDisplayTable As System.Data.DataTable = MainDS.Tables(m_InScenario.objectType & "Display").Clone
    multiDisplayTable.TableName &= "Multi"
    MainDS.Tables.Add(multiDisplayTable)
    MainDS.AcceptChanges()
    For Each thekey As System.Data.DataRow In MainDS.Tables("CRMfusion__KeyId").Rows
      For Each fRow As System.Data.DataRow In thekey.GetChildRows("KeyIdLink")
        mKey = thekey("Key")
        ' The step number is the text before @, e.g. 2 from 2@ACME_BOSTON_. StepName is looked up
        ' at index step minus 1, so Matches must be ordered by StepNumber starting at 1.
        mStep = mKey.Substring(0, mKey.IndexOf("@"))
        fRow("CRMfusion__MatchKey") = mKey
        fRow("CRMfusion__MatchStep") = mStep
        fRow("CRMfusion__MatchStepName") = m_InScenario.Matches(mStep - 1).StepName
        ' The same display row is stamped again whenever its ID matches another key; ImportRow
        ' copies it each time, so each copy keeps the key it was stamped with.
        multiDisplayTable.ImportRow(fRow)
      Next
    Next

    ' MatchCount sums the matches of every step, while UniqueMatchCount counts distinct IDs across
    ' steps. If step 1 finds a and b and step 2 finds b and c, they are 4 and 3.
    For Each row As System.Data.DataRow In MainDS.Tables(MainTable).Rows
      cStep = 0
      usedIDs.Clear()
      For Each aStep In m_InScenario.Matches
        aStepKey = row("FentaLioKey_" & aStep.StepNumber)
        ' Every row's key must be present in the dictionary, which holds because it was loaded
        ' from these same rows.
        cStep = cStep + MainInputMatchCheckDictionary.Item(aStepKey).MatchCount
        If MainInputMatchCheckDictionary.Item(aStepKey).MatchCount > 0 Then
          For Each idKey In MainInputMatchCheckDictionary.Item(aStepKey).Ids
            If Not usedIDs.Contains(idKey) Then usedIDs.Add(idKey, idKey)
          Next
        Else
          'do nothing, there aren't any matches
        End If
      Next
      row("CRMfusionField_MatchCount") = cStep
      row("CRMfusionField_UniqueMatchCount") = usedIDs.Count
    Next
    ' The KeyIdLink relation must go before its tables can be removed below.
    MainDS.Relations.Clear()

    For Each aStep In m_InScenario.Matches
      ' Because keys start with their step number, each relation only reaches Multi rows found by
      ' its own step.
      MainDS.Relations.Add(m_InScenario.objectType & "DisplayRel" & aStep.StepNumber, MainDS.Tables(MainTable).Columns("FentaLioKey_" & aStep.StepNumber), MainDS.Tables(m_InScenario.objectType & "DisplayMulti").Columns("CRMfusion__MatchKey"), False)
    Next
    MainDS.Tables.Remove("CRMfusion__KeyId")
    MainDS.Tables.Remove(m_InScenario.objectType & "Display")
    MainDS.AcceptChanges()
  End Sub

End Class
