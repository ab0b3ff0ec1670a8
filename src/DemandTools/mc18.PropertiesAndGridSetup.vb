' Lets the user pick an updateable Salesforce object, choose fields and set conditions, download
' the matching records into a DataSet and review them in a GridEX grid. FillDedupeObjects fills
' the object list once. ButtonUse_Click fixes m_Object and restarts the field picker
' (FieldSelection1), the where-clause builder (wc3) and the set-condition editor (SetCond181).
' getReqData turns their choices into a column list, a DataSet and a SOQL query, then starts
' dtGet. dupeTimer_Tick polls dtGet until it is cancelled, fails or finishes, and setupGrid binds
' grid columns to that DataSet. Pages are switched through nextPrevAsync and CurrentPage, while
' m_Object, mc18DataSet, m_UpdatedDataFields and dtGet carry state between these steps.
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX

Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This control handles ScenarioLoaded and MatchesFound itself (see below), so raising either
    ''' one also drives its own page flow, not only outside listeners.
    ''' </summary>
    Public Event ScenarioLoaded As ScenarioLoadedEventHandler
    Public Event MatchesFound As MatchesFoundEventHandler
    Public Event miBatchDone As miBatchDoneEventHandler

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme of the manager is changed, and the property is
            ' write-only, so the applied style cannot be read back through it.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private Sub mc18_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub mc18_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    Private Sub mc18_ScenarioLoaded() Handles Me.ScenarioLoaded
        ' A loaded scenario jumps straight to page 3, and nextPrevAsync(0) redraws that page
        ' without stepping forward or back.
        CurrentPage = 3
        Me.nextPrevAsync(0)
    End Sub

    Private Sub mc18_MatchesFound() Handles Me.MatchesFound
        UpdateDataProcess()
        ' DoEvents lets the refreshed results paint before the log is flushed.
        Application.DoEvents()
        DTGlobalLogFile.ForceWriteLog()
    End Sub

    Private WriteOnly Property NextPrevButtonVisiblity() As Boolean
        Set(value As Boolean)
            ' Both buttons always switch together; getReqData hides them during a download, and
            ' the error path in dupeTimer_Tick brings back only Prev.
            UiButtonNext.Visible = value
            UiButtonPrev.Visible = value
        End Set
    End Property

    Public Property CurrentScenarioFile() As String
        Get
            Return m_CurrentScenarioFile
        End Get
        Set(ByVal value As String)
            m_CurrentScenarioFile = value
        End Set
    End Property
    Public Sub reloadEvaluator()
        ' Each call discards the old evaluator and its state for a fresh instance.
        FormulaEval = New Evaluator
    End Sub

    Public Property ShowPrompts() As Boolean
        Get
            Return m_showPrompts
        End Get
        Set(ByVal value As Boolean)
            m_showPrompts = value
        End Set
    End Property


    Public Property ShowHelpIcons() As Boolean
        Get
            Return m_ShowHelpIcons
        End Get
        Set(ByVal value As Boolean)
            m_ShowHelpIcons = value
            ' The setter also pushes visibility to the help icons inside this control, while the
            ' getter only returns the stored flag.
            util.setHelpIconVisibility(Me, value)
        End Set
    End Property
    Public Sub FillDedupeObjects()
        ' IsLoaded is set at the end even when the metadata read fails, so the combo fill and
        ' style setup run at most once per control.
        If Not IsLoaded Then
            errorStyle.BackColor = Color.LightCoral
            errorStyle.FontBold = Janus.Windows.GridEX.TriState.True
            changeStyle.BackColor = Color.PaleGreen
            Refresh()
            Try
                UiComboBoxChangeObject.Items.Clear()
                For Each sfObj As salesforce.Sforce.DescribeGlobalSObjectResult In DTGlobalMetaData.SalesforceObjects.sobjects
                    ' Only objects flagged updateable are offered, matching the IsUpdateable check
                    ' in ButtonUse_Click.
                    If sfObj.updateable Then UiComboBoxChangeObject.Items.Add(sfObj.name)
                Next
                ' An organization type starting with "prof" in any casing turns off the bulk
                ' option.
                If DTGlobalPrims.OrganizationType.ToLower.StartsWith("prof") Then Me.UiCheckBoxUseBulk.Enabled = False
            Catch ex As Exception
                ' The prompt is shown only when the global ShowPrompts flag is on, although this
                ' control's own ShowPrompts value is what gets passed in.
                If DTGlobalUserVars.ShowPrompts Then dtBatchMsgBox(ShowPrompts, "Error accessing data from salesforce", "MassImpact", m_Object, "Select", "", False)
            End Try

            Me.nextPrevAsync(0)
            IsLoaded = True

        End If
    End Sub
    Public WriteOnly Property sfImageList() As ImageList
        Set(ByVal value As ImageList)
            GridEXResults.ImageList = value
        End Set
    End Property


    Public Sub Clear()


    End Sub
    Private Sub ButtonUse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonUseObject.Click
        ' Text is lowercased, so both an empty selection and "None Selected" in any casing are
        ' rejected before the metadata check.
        Select Case UiComboBoxChangeObject.Text.ToLower()
            Case "".ToLower
                MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools")
                Exit Sub
            Case "none selected"
                MsgBox("You must first select an object that you want to update", MsgBoxStyle.Information, "DemandTools")
                Exit Sub

        End Select
        If Not DTGlobalMetaData.IsUpdateable(UiComboBoxChangeObject.Text) Then
            MsgBox("This object can not be updated", MsgBoxStyle.Information, "Update Object")
            Exit Sub
        End If
        ' Options from a previous object are reset so they cannot carry over to the new one.
        TextBoxShortScenarioDescription.Text = ""
        Me.UiCheckBoxFitGrid.Checked = False
        Me.UiCheckBoxShowGroups.Checked = False
        Me.UiCheckBoxProcessBlank.Checked = False
        Me.UiCheckBoxUpdateUnchanged.Checked = False

        FieldSelection1.FieldObject = UiComboBoxChangeObject.Text
        ' m_Object is assigned before the child controls start, because wc3 and SetCond181 receive
        ' it below and getReqData and setupGrid key their tables on it.
        m_Object = UiComboBoxChangeObject.Text

        FieldSelection1.SetupControl()

        wc3.wc_Object = m_Object
        wc3.wc_ExpertMode = False
        wc3.SetupWhere()

        ' Conditions are cleared while the old object is still set, and only then is sc_StartUp
        ' run against the new object.
        SetCond181.ClearSetCond()

        SetCond181.sc_Object = m_Object
        SetCond181.sc_StartUp(True)

    End Sub

    Private Sub UiCheckBoxUseBulk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxUseBulk.CheckedChanged
        UiGroupBoxBulkOptions.Visible = UiCheckBoxUseBulk.Checked
    End Sub

    Private Sub UiButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonNext.Click
        Me.nextPrevAsync(1)
    End Sub

    Private Sub UiButtonPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonPrev.Click
        Me.nextPrevAsync(-1)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: the editable Use checkbox, the read-only Data Changed flag,
    ''' an unbound View button, a hidden Id when needed, the selected fields sorted by Order, and
    ''' finally the New_ columns tinted yellow. It relies on getReqData having built mc18DataSet and
    ''' m_UpdatedDataFields first.
    ''' </summary>
    Private Sub setupGrid()
        Dim col As GridEXColumn
        GridEXResults.Layouts.Clear()
        GridEXResults.Tables.Clear()

        Dim table1 As New GridEXTable
        table1.DataMember = m_Object
        table1.Key = m_Object

        'GridWizzard to add column to order grid
        col = table1.Columns.Add("AlvoRix_Use")
        col.DataMember = "AlvoRix_Use"
        col.EditType = EditType.CheckBox
        col.ColumnType = ColumnType.CheckBox
        col.Caption = "Use"

        col.UseHeaderSelector = True
        col.TextAlignment = TextAlignment.Far

        col = table1.Columns.Add("AlvoRix_Change")
        col.DataMember = "AlvoRix_Change"
        col.EditType = EditType.NoEdit
        col.ColumnType = ColumnType.CheckBox
        col.Caption = "Data Changed"
        col.TextAlignment = TextAlignment.Far
        col.UseHeaderSelector = True

        col = table1.Columns.Add("CRMfusion_View")
        col.Caption = ""
        ' UnboundNoRecord gives this column no data member, so gridOrder leaves it out.
        col.BoundMode = ColumnBoundMode.UnboundNoRecord
        col.ButtonStyle = ButtonStyle.EditButton
        col.ButtonDisplayMode = CellButtonDisplayMode.Always
        col.ButtonText = "View"
        col.Width = 40
        col.TextAlignment = TextAlignment.Far
        col.EditType = EditType.NoEdit
        ' Id is added as a hidden bound column only when the field selection lacks it, so it
        ' appears once either way.
        If Not sfUtility.colExists(FieldSelection1.FieldSelectTable, "id") Then
            col = table1.Columns.Add("Id")
            col.DataMember = "Id"
            col.EditType = EditType.NoEdit
            col.Visible = False
        End If
        ' The filter skips rows whose Field is empty, and the second argument sorts the remaining
        ' rows by Order.
        For Each row As DataRow In FieldSelection1.FieldSelectTable.Select("Field <> ''", "Order")
            col = table1.Columns.Add(row("Field"))
            col.DataMember = row("Field")
            col.Key = row("Field")
            col.Caption = row("Field")
            col.AllowSize = True
            col.EditType = EditType.NoEdit
            If row("SoapType") = salesforce.Sforce.soapType.xsddouble Then
                ' Doubles show up to 15 decimals with no trailing zeros, so 2.5 displays as "2.5".
                col.FormatString = "0.###############"
            End If

            col.AllowSort = True
        Next
        For Each newCol As String In m_UpdatedDataFields
            col = table1.Columns.Add(newCol)
            col.Key = newCol
            col.DataMember = newCol
            col.Caption = newCol
            col.Width = 120
            col.AllowSize = True
            col.EditType = EditType.NoEdit
            col.AllowSort = True
            col.CellStyle.BackColor = Color.LightGoldenrodYellow
        Next
        Me.GridEXResults.RootTable = table1
        ' GetLayout captures the root table just assigned; keying both table and layout on
        ' m_Object lets Layouts(m_Object) find the layout added here.
        Dim layout1 As GridEXLayout = GridEXResults.GetLayout
        layout1.Key = m_Object
        layout1.DataSource = mc18DataSet
        layout1.DataMember = m_Object
        Me.GridEXResults.Layouts.Add(layout1)
        Me.GridEXResults.CurrentLayout = Me.GridEXResults.Layouts(m_Object)
        GridEXResults.AllowAddNew = InheritableBoolean.True
        GridEXResults.AllowDelete = InheritableBoolean.True
        GridEXResults.GroupByBoxVisible = UiCheckBoxShowGroups.Checked
        GridEXResults.RowHeaders = InheritableBoolean.False
        GridEXResults.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        FindGridEx1.GridExToSearch = GridEXResults
        ' The counts are refreshed only after the layout is bound to mc18DataSet.
        DisplayCheckResults()
        GridEXResults.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
    End Sub
    Private Function gridOrder() As String() 'Grid: string collection of database fields in proper order 
        ' The array starts as Nothing and grows one slot per bound column, so the third bound
        ' column found makes it length 3, and a table with no bound columns returns Nothing.
        Dim bCols() As String = Nothing
        Dim i As Integer = 0
        For Each col As GridEXColumn In GridEXResults.RootTable.Columns
            If col.BoundMode = ColumnBoundMode.Bound Then
                ReDim Preserve bCols(i)
                bCols(i) = col.DataMember
                i = i + 1
            End If
        Next
        Return bCols
    End Function

    Private Sub ClearCheckResults()
        LabelObjectsFound.Text = "Records found: "
        LabelObjectsChange.Text = "Records to change: "

    End Sub
    Private Sub DisplayCheckResults()
        ' Any missing object name, DataSet or table leaves the labels unchanged instead of raising
        ' an error.
        If IsNothing(m_Object) Then Exit Sub
        If m_Object.Length.Equals(0) Then Exit Sub
        If IsNothing(mc18DataSet) Then Exit Sub
        If Not sfUtility.tabExists(mc18DataSet, m_Object) Then Exit Sub

        Try
            ' "n0" adds group separators and drops decimals, so 12345 shows as "12,345" under an
            ' en-US culture; any exception is swallowed and the labels keep their old text.
            LabelObjectsFound.Text = "Records found: " & mc18DataSet.Tables(m_Object).Rows.Count.ToString("n0")
            LabelObjectsChange.Text = "Records to change: " & GetRecordsToUpdate.ToString("n0")
        Catch ex As Exception
        End Try
    End Sub

    Private Function GetRecordsToUpdate() As Integer
        Dim rows() As DataRow
        ' With 10 rows of which 8 are marked Use and 3 of those are also marked Changed, this
        ' returns 8 when unchanged rows are to be updated and 3 otherwise.
        If UiCheckBoxUpdateUnchanged.Checked Then
            rows = mc18DataSet.Tables(m_Object).Select("AlvoRix_Use")
        Else
            rows = mc18DataSet.Tables(m_Object).Select("AlvoRix_Use AND AlvoRix_Change")
        End If

        Return rows.Length
    End Function

    Public Function GetDefaultNullValue(ByVal inObjType As Type) As String
        ' Type.ToString yields full names such as "System.Int32", which are lowercased here to
        ' match the cases, and any unlisted type falls back to the quoted empty string literal.
        Select Case inObjType.ToString.ToLower
            Case "system.string"
                Return "''"
            Case "system.integer", "system.int32"
                Return "0"
            Case "system.double"
                Return "0.0"
            Case "system.datetime", "system.date"
                Return "01/01/1901"
            Case Else
                Return "''"
        End Select

    End Function

    Private Sub getReqData()
        ' gets Required fields in proper order for grid

        Dim cRF(0) As String
        ' cRF holds field names and cRFT the matching type codes at the same index; id is always
        ' first, with code 5.
        Dim cRFT(0) As Integer
        Dim curCount As Integer = 1

        NextPrevButtonVisiblity = False
        ' A new select object per run keeps a finished or killed download from being reused.
        dtGet = New sForceDT.SelectIntoDataSetX
        'add the id field
        ReDim cRF(curCount - 1)
        ReDim cRFT(curCount - 1)
        cRF(0) = "id"
        cRFT(0) = 5

        'setup the m_UpdatedDataFields
        Me.m_UpdatedDataFields = Nothing
        Me.m_UpdatedIdx = 0
        Me.LabelObjectsFound.Text = "Records found: "
        Me.LabelObjectsChange.Text = "Records to change:"
        DownloadStatus.Stat_ResetStatus()
        ' Pending edits in the field and set-condition data are committed before they are read.
        FieldSelection1.FieldSelectTable.AcceptChanges()
        FieldSelection1.FieldSelectDataSet.AcceptChanges()
        SetCond181.sc_SetDataSet.AcceptChanges()

        ' first see field selections
        For Each row As DataRow In FieldSelection1.FieldSelectTable.Rows
            ' Each field name is added once, so a selected field that repeats id or an earlier
            ' entry is skipped.
            If Not InListArray(row("Field"), cRF) Then
                ReDim Preserve cRF(curCount)
                ReDim Preserve cRFT(curCount)
                cRF(curCount) = row("Field")
                cRFT(curCount) = row("SoapType")
                curCount = curCount + 1
            End If
        Next

        'add fields that are set fields
        Me.SetCond181.BuildRequiredFields()
        Dim reqF() As String = SetCond181.sc_RequiredFields
        Dim reqT() As Integer = SetCond181.sc_RequiredTypes
        ' Fields needed by the set conditions are appended after the user's own fields, again
        ' skipping names already in cRF.
        For i As Integer = 0 To UBound(reqF)
            If Not (InListArray(reqF(i), cRF, False)) Then
                ReDim Preserve cRF(curCount)
                ReDim Preserve cRFT(curCount)
                cRF(curCount) = reqF(i)
                cRFT(curCount) = reqT(i)
                curCount = curCount + 1
            End If
        Next

        'set new scenario class fields to current object, fields, and types
        mc18DataSet = sfUtility.BuildDumpDataSet("Mc18", m_Object, cRF, cRFT)
        ' Case-sensitive compares apply to later Select filters on this DataSet.
        mc18DataSet.CaseSensitive = True
        'create new fields
        Me.SetCond181.BuildSetFields()
        Dim newCol As DataColumn
        Dim existingCol As DataColumn
        ' For each set field a string column "New_" plus the table's own column name is added, so
        ' a set field Status yields New_Status; m_UpdatedDataFields records these names in the
        ' same order for setupGrid.
        For i As Integer = 0 To UBound(SetCond181.sc_SetFields)
            existingCol = mc18DataSet.Tables(m_Object).Columns(SetCond181.sc_SetFields(i))
            newCol = New DataColumn()
            newCol.ColumnName = "New_" & existingCol.ColumnName
            newCol.DataType = GetType(String)

            ReDim Preserve Me.m_UpdatedDataFields(Me.m_UpdatedIdx)
            Me.m_UpdatedDataFields(Me.m_UpdatedIdx) = newCol.ColumnName
            mc18DataSet.Tables(m_Object).Columns.Add(newCol)
            Me.m_UpdatedIdx += 1
        Next

        'add a changed field and Set the default value of this column to false. 
        'thus, any new row wil automatically be unchanged.
        newCol = New DataColumn("AlvoRix_Use", GetType(Boolean))
        ' Use defaults to True, so every downloaded row starts selected, and Change defaults to
        ' False, so every row starts as unchanged.
        newCol.DefaultValue = True
        mc18DataSet.Tables(m_Object).Columns.Add(newCol)
        newCol = New DataColumn("AlvoRix_Change", GetType(Boolean))
        newCol.DefaultValue = False
        mc18DataSet.Tables(m_Object).Columns.Add(newCol)

        Dim qString As String
        qString = "SELECT "
        For Each c As String In cRF
            qString = qString & c & ","
        Next
        ' Trim removes the trailing comma, so {"id","Name"} gives "SELECT id,Name".
        qString = qString.Trim(","c)
        qString = qString & " FROM " & m_Object & " "
        ' The WHERE clause built by wc3 is always appended.
        qString += " WHERE " & Me.wc3.wc_SOQL
        ' Converted leads are excluded from lead queries.
        If m_Object.ToLower.Equals("lead") Then qString += " And (isconverted = false)"

        dtGet.BatchSize = 1000
        dtGet.BatchSizeSpecified = True
        dtGet.IDS_InDataSet = mc18DataSet
        dtGet.IDS_inTable = m_Object
        dtGet.IDS_pullFields = cRF
        dtGet.IDS_SqlString = qString
        ' The start time is what dupeTimer_Tick measures elapsed time from.
        dtGet.IDS_startTime = Now() 'Time In

        ' The select is only started here; completion is found by dupeTimer_Tick polling IDS_Done,
        ' which is why the timer is enabled last.
        dtGet.SelectIntoDataSet() ' lets start it gang :> 
        Me.DownloadStatus.Visible = True
        DownloadStatus.Stat_Status = "Downloading " & m_Object & " records"
        DownloadStatus.ShowCancel()
        DownloadStatus.BringToFront()
        Me.Refresh()
        Application.DoEvents()
        dupeTimer.Enabled = True
    End Sub


    Private Sub dupeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dupeTimer.Tick
        ' Elapsed time is shown as hh:mm:ss, so 3725 seconds displays as "01:02:05".
        Dim ts As TimeSpan = Date.Now.Subtract(dtGet.IDS_startTime)
        DownloadStatus.Stat_max = dtGet.IDS_totalCount
        DownloadStatus.Stat_currentValue = dtGet.IDS_curCount
        DownloadStatus.Stat_totalTime = ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")

        ' Cancellation is checked before completion, so a cancel wins even if the download has
        ' just finished.
        If DownloadStatus.IsCancelled Then
            dupeTimer.Enabled = False
            DownloadStatus.Stat_HideStatus()
            dtGet.killSelect()
            CurrentPage = 1 ' set back one page for canceled
            Me.nextPrevAsync(0)
            ' The flag is reset so the next download is not cancelled on its first tick.
            DownloadStatus.IsCancelled = False
        Else
            If dtGet.IDS_Done = True Then
                ' The timer stops before any result handling, so the completion path runs only
                ' once per download.
                dupeTimer.Enabled = False
                If dtGet.IDS_Error = True Then
                    DTGlobalLogFile.QuickWriteLogEntry("MassImpact", "Downloading data", m_Object, dtGet.IDS_ErrorMsg)
                    Me.DownloadStatus.Visible = False
                    DownloadStatus.SendToBack()
                    If Not BatchMode Then
                        MsgBox("Error accessing data. Error: " & dtGet.IDS_ErrorMsg, MsgBoxStyle.Information, "MassImpact Error")
                        ' Only Prev comes back: Next on this page would update the failed download.
                        UiButtonPrev.Visible = True
                    Else

                        ' In batch mode an error ends the whole run instead of waiting for user
                        ' input.
                        util.EndDemandTools(False)
                    End If
                Else
                    Me.DownloadStatus.Visible = False
                    DownloadStatus.SendToBack()
                    ' On success the status panel is hidden before downloadDone takes over the
                    ' results.
                    downloadDone()
                End If
            End If
        End If
    End Sub

End Class
