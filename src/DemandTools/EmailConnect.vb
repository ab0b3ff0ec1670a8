' Lets the user pick Contact or Lead records, an email field and optional conditions, then
' verifies those emails with a remote service and writes the results back to the records. Choosing
' an object fills the field lists. The process button starts two background Salesforce queries: a
' count and a data pull into mc18DataSet. Timer1_Tick polls both queries until they finish and
' then unlocks verification. CallBvAsync sends the emails, polls for results, and pairs each
' result with a row by hash order. It then saves a restore file and batch-updates status and date
' fields. In batch mode, Scenario_loadScenario drives the whole chain and the program ends
' afterwards.
Imports Newtonsoft.Json
Imports BVApiLibrary
Public Class EmailConnect
    ''' <summary>
    ''' Sent as the source id when the key is not an API key, and passed as the token on every
    ''' status poll.
    ''' </summary>
    Const BVToken As String = "<BV_SOURCE_TOKEN>"
    ''' <summary>
    ''' Default endpoints; a saved application setting of the same name under DemandTools/Globals
    ''' overrides each one through GetSetting.
    ''' </summary>
    Const BVAPI_New As String = "https://app.briteverify.com/api/v1/public/list_jobs"
    Const BVAPI_Old As String = "https://app.briteverify.com/api/list_jobs"
    ''' <summary>
    ''' When True, the confirmation prompt is skipped and Timer1_Tick chains straight into
    ''' verification. EndDemandTools is called once the run finishes or fails.
    ''' </summary>
    Public BatchMode As Boolean = False
    ''' <summary>
    ''' Passed to every util.dtBatchMsgBox call.
    ''' </summary>
    Public ShowPrompts As Boolean = True
    Public isLoaded As Boolean = False
    ''' <summary>
    ''' Set True by any failed check or caught exception. Scenario_loadScenario reads it right after
    ''' Button1_Click to decide whether to end the program at once.
    ''' </summary>
    Private BatchDone As Boolean = False
    Private mstrLine As String
    Private tableObject As String
    ''' <summary>
    ''' Data pull that Timer1_Tick polls. getReqData replaces it with a new instance on each run, so
    ''' progress and counts always come from the latest query.
    ''' </summary>
    Private dtGet As New sForceDT.SelectIntoDataSetX
    ''' <summary>
    ''' Count query, replaced with a new instance on each run by getDataCount.
    ''' </summary>
    Private dtGetCount As New sForceDT.SelectIntoDataSetX
    Private GlobalDataRow As DataRow
#Region "used for building update dataset and batchupdate object"
    Private m_UpdatedDataFields() As String
    Private m_UpdatedIdx As Integer = 0
#End Region
#Region "used for building update dataset and batchupdate object"
    Private countUpdatedDataFields() As String
    Private countUpdatedIdx As Integer = 0
#End Region
    ''' <summary>
    ''' Holds one table named after m_Object. The table has the pulled fields plus CRMfusion_Use,
    ''' CRMfusion_Change and EmailHash. Those extra columns drive row selection, hash sorting and
    ''' status writes.
    ''' </summary>
    Private mc18DataSet As DataSet
    Dim countDataSet As DataSet
    ''' <summary>
    ''' Used both as the SOQL FROM object and as the table name in mc18DataSet.
    ''' </summary>
    Private m_Object As String = ""
    ''' <summary>
    ''' Table name in countDataSet. The Lead radio sets it to lowercase "lead", so the code compares
    ''' it through ToLower.
    ''' </summary>
    Private count_Object As String = ""
    Private _batchUpdate As New sForceDT.BatchUpdateObjects
    Private m_ShowHelpIcons As Boolean = True
    ''' <summary>
    ''' Email addresses sent for verification, grown one slot at a time with fIdx as the next index.
    ''' </summary>
    Private itemDescriptions() As String = {}
    Private fIdx As Integer
    ''' <summary>
    ''' Reset to True by DisplayPreviousScreen. CallBvAsync applies results only while it is True.
    ''' </summary>
    Private test As Boolean = True
    ''' <summary>
    ''' Tallies filled by CountEmailStatus and shown by DisplayChart. PushToMetricsGatewayAsync also
    ''' reports them.
    ''' </summary>
    Private unknown As Integer = 0
    Private valid As Integer = 0
    Private invalid As Integer = 0
    Private acceptatll As Integer = 0
    Private ticks As Integer = 0
    ''' <summary>
    ''' Full path of the last restore file. BackUpRecords sets it, and the completion message shows
    ''' it.
    ''' </summary>
    Private BulkBaseRestoreName As String
    Dim _mCurrentScenarioFile As String = ""
#Region "Utility functions"
#Region "Properties to control the UI"
    Public Property CurrentScenarioFile() As String
        Get
            Return _mCurrentScenarioFile
        End Get
        Set(ByVal Value As String)
            _mCurrentScenarioFile = Value
        End Set
    End Property
    Public Property ShowHelpIcons() As Boolean
        Get
            Return m_ShowHelpIcons
        End Get
        Set(ByVal Value As Boolean)
            m_ShowHelpIcons = Value

            ' Setting the flag also pushes the visibility to the control's help icons through
            ' util.
            util.setHelpIconVisibility(Me, Value)
        End Set
    End Property
#End Region
#Region "Main properties passed from the main"
    Property Line() As String
        Get
            Return mstrLine
        End Get
        Set(ByVal Value As String)
            mstrLine = Value
        End Set
    End Property
    Property TableName() As String
        Get
            Return tableObject
        End Get
        Set(ByVal Value As String)
            tableObject = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Adds one to the tally matching the status text. Any string other than the three listed,
    ''' including an empty one, counts as accept-all. DoEvents keeps the UI responsive while the
    ''' matching loop in CallBvAsync calls this once per row.
    ''' </summary>
    Private Sub CountEmailStatus(ByVal emailStatus As String)
        Select Case emailStatus
            Case "unknown"
                unknown += 1
            Case "valid"
                valid += 1
            Case "invalid"
                invalid += 1
            Case Else
                acceptatll += 1
        End Select
        My.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Called before each verification and when returning to the first screen, so tallies never
    ''' carry over between runs.
    ''' </summary>
    Private Sub ClearEmailCounts()
        unknown = 0
        invalid = 0
        valid = 0
        acceptatll = 0
    End Sub
#End Region
#Region "Components for user control"
#Region "Checks"
    ''' <summary>
    ''' Both checks always run, so both messages can appear in one call. Any failure sets BatchDone
    ''' so batch mode can stop.
    ''' </summary>
    Private Function CheckObjects() As Boolean
        Dim retVal = True
        If UIContactRd.Checked = False And UiLeadRd.Checked = False Then
            util.dtBatchMsgBox(ShowPrompts, "You must select an object to verify", "EmailConnect", "CheckObjects")
            retVal = False
        End If
        If ComboEmailTypes.SelectedItem Is Nothing Then
            util.dtBatchMsgBox(ShowPrompts, "You must select an email field to verify", "EmailConnect", "CheckObjects")
            retVal = False
        End If

        If Not retVal Then BatchDone = True
        Return retVal
    End Function
    ''' <summary>
    ''' Fails only when the conditions option is chosen but the condition builder produced empty
    ''' SOQL.
    ''' </summary>
    Private Function CheckProcessRecords() As Boolean
        Dim retVal = True
        If RadioButtonUseConditions.Checked AndAlso WhereCond31.wc_SOQL.Equals("") Then
            util.dtBatchMsgBox(ShowPrompts, "Limiting conditions selected but no conditions provided", "EmailConnect", "CheckProcessRecords")
            retVal = False
        End If
        If Not retVal Then BatchDone = True
        Return retVal
    End Function
    ''' <summary>
    ''' Blocks verification when the key is empty or the pull exceeds 100000 rows. Exactly 100000
    ''' still passes. On success it re-enables the verify and back buttons and hides the count
    ''' error.
    ''' </summary>
    Private Function IsEmailCountValid() As Boolean
        If StartupGlobals.DTGlobalUserVars.StrikeIronKey.Length <= 0 Then
            licenseErrorLabel.Visible = True
            If BatchMode Then util.dtBatchMsgBox(ShowPrompts, licenseErrorLabel.Text, "EmailConnect")
            BatchDone = True
            Return False
        End If
        licenseErrorLabel.Visible = False
        If dtGet.IDS_totalCount > 100000 Then
            countErrorLabel.Visible = True
            UiButtonVerifyRecords.Enabled = False
            UiButtonBack.Enabled = True
            If BatchMode Then
                util.dtBatchMsgBox(ShowPrompts, countErrorLabel.Text, "EmailConnect")
            End If
            BatchDone = True
            Return False
        Else
            UiButtonVerifyRecords.Enabled = True
            UiButtonBack.Enabled = True
            countErrorLabel.Visible = False
            Return True
        End If
    End Function
    ''' <summary>
    ''' Both target fields are required, because CallBvAsync writes the status and the verification
    ''' date into them.
    ''' </summary>
    Private Function CheckSaveFields() As Boolean
        Dim retVal = True
        If (UiComboBoxVerificationDate.SelectedItem Is Nothing) Or (UiComboBoxVerificationStatus.SelectedItem Is Nothing) Then
            util.dtBatchMsgBox(ShowPrompts, "Please select fields to store the data", "EmailConnect", "CheckSaveFields")
            retVal = False
        End If
        If Not retVal Then BatchDone = True
        Return retVal
    End Function
#End Region
    Public WriteOnly Property VisualStyleInfo() As DemandTools.DTGlobals.VisualStyleInformation
        Set(ByVal value As DemandTools.DTGlobals.VisualStyleInformation)
            ' Applies the main form's visual style to the first color scheme of this control.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Estimates run time at 40000 records per hour. For example, 50000 gives 1.25, rounded up to
    ''' "2 hours". 20000 gives 0.5, shown as "30 minutes". 8000 gives 0.2 and 0.25 exactly gives "15
    ''' minutes". 4000 gives 0.1, shown as "Less than 15 minutes".
    ''' </summary>
    Private Function CalculateTime() As String
        Dim timeToComplete As Decimal
        Dim retval As String = String.Empty
        timeToComplete = (dtGet.IDS_totalCount / 40000)

        If (timeToComplete >= 0.75) Then
            timeToComplete = Math.Ceiling(timeToComplete)
            retval = timeToComplete.ToString + " hours"
        Else
            If (timeToComplete > 0.25 And timeToComplete < 0.75) Then
                retval = "30 minutes"
            ElseIf (timeToComplete > 0.1 And timeToComplete <= 0.25) Then
                retval = "15 minutes"
            ElseIf (timeToComplete <= 0.1) Then
                retval = "Less than 15 minutes"
            End If
        End If
        Return retval
    End Function
    ''' <summary>
    ''' Draws the pie created in Form1_Load from the four tallies. Points with a zero value are
    ''' marked empty, so they get no slice or label.
    ''' </summary>
    Private Sub DisplayChart()
        Chart1.Visible = True
        ' Order must match names and the point indexes coloured below: valid, invalid, unknown,
        ' accept-all.
        Dim yval As Double() = {valid, invalid, unknown, acceptatll}
        Dim names As String() = {"Valid", "Invalid", "Unknown", "Accept All"}
        Dim cols(3) As Drawing.Color

        cols(0) = Drawing.Color.Green
        cols(1) = Drawing.Color.Red
        cols(2) = Drawing.Color.Gray
        cols(3) = Drawing.Color.Beige
        Chart1.Series("ChartInv").Points.DataBindXY(names, yval)

        Chart1.Series("ChartInv").Points(0).Color = Drawing.ColorTranslator.FromHtml("#69C568")
        Chart1.Series("ChartInv").Points(1).Color = Drawing.ColorTranslator.FromHtml("#EC6660")
        Chart1.Series("ChartInv").Points(2).Color = Drawing.ColorTranslator.FromHtml("#BCC9DB")
        Chart1.Series("ChartInv").Points(3).Color = Drawing.ColorTranslator.FromHtml("#3095B4")

        Chart1.Series("ChartInv").Points(0).LabelForeColor = Drawing.Color.White
        Chart1.Series("ChartInv").Points(1).LabelForeColor = Drawing.Color.White
        Chart1.Series("ChartInv").Points(2).LabelForeColor = Drawing.Color.White
        Chart1.Series("ChartInv").Points(3).LabelForeColor = Drawing.Color.White
        For Each point As DataVisualization.Charting.DataPoint In Chart1.Series("ChartInv").Points
            If point.YValues(0) = 0.0 Then
                point.IsEmpty = True
            Else
                ' The series label shows the count above the category name. It is set as soon as
                ' any point is non-zero.
                Chart1.Series("ChartInv").Label = "#VALY" & vbLf & "#VALX"
            End If
        Next
        My.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' An API key skips the monthly limit. Otherwise it returns True whenever the saved date is in
    ''' an earlier month or year. In the same month it passes only if the stored count plus this
    ''' pull stays below the key value, compared as a number. For example, 900 stored, 50 pulled and
    ''' a key of 1000 gives 950, which passes. A saved date later than now returns False.
    ''' </summary>
    Private Function IsCountValid() As Boolean

        If StartupGlobals.DTGlobalUserVars.StrikeIronKeyIsApiKey Then
            Return True
        End If

        Dim count As Long = My.Settings.DemandTools_DemandToolsCount
        Dim lastdate As Date = My.Settings.DemandTools_DemandToolsDate

        If lastdate.Year < Date.Now.Year Then
            Return True
        ElseIf lastdate.Month < Date.Now.Month And lastdate.Year.Equals(Date.Now.Year) Then
            Return True
        ElseIf lastdate.Month.Equals(Date.Now.Month) And lastdate.Year.Equals(Date.Now.Year) Then
            If ((CULng(count) + dtGet.IDS_curCount) < StartupGlobals.DTGlobalUserVars.StrikeIronKey) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Keeps the running monthly total that IsCountValid checks. In the same month it adds this
    ''' run's pull. In a new month it restarts at this run's count. The date always becomes today.
    ''' </summary>
    Private Sub SaveEmailsCounts()
        Dim count As Long = My.Settings.DemandTools_DemandToolsCount
        Dim lastdate As Date = My.Settings.DemandTools_DemandToolsDate
        My.Settings.DemandTools_DemandToolsDate = Date.Now.Date
        If lastdate.Month.Equals(Date.Now.Month) And lastdate.Year.Equals(Date.Now.Year) Then
            My.Settings.DemandTools_DemandToolsCount = count + dtGet.IDS_curCount

        Else
            My.Settings.DemandTools_DemandToolsCount = dtGet.IDS_curCount
        End If
        ' Save persists the values; Reload refreshes the in-memory settings from storage.
        My.Settings.Save()
        My.Settings.Reload()
    End Sub
    ''' <summary>
    ''' Exports the rows about to be updated to a restore file before their status is overwritten.
    ''' The file uses the configured CSV delimiter, text qualifier and encoding.
    ''' </summary>
    Private Sub BackUpRecords()
        Dim exp As New RallaRex.DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter,
                                                                         StartupGlobals.DTGlobalPrims.CSV_TextQualifier,
                                                                         StartupGlobals.DTGlobalPrims.CSV_Encoding,
                                                                         StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes,
                                                                         False)

        Dim fileExt As String
        Dim fileFound As Boolean = False
        Dim fileCount As Integer = 0
        exp.dataTable = getUpdatingRecordsDataTable(mc18DataSet.Tables(m_Object))
        fileExt = util.GetRestoreFileExtension(StartupGlobals.DTGlobalPrims.RestoreFileExtension, exp.dataTable.Rows.Count)
        ' Base name is ECRestore_, the object, and today's date in MMMddyyyy form; a five-digit
        ' sequence is appended below.
        BulkBaseRestoreName = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "ECRestore_" & m_Object & "_" & Now.ToString("MMMddyyyy")

        ' Takes the first unused sequence number. If _00000 and _00001 exist, the file becomes
        ' _00002.
        Do Until (fileFound)
            If Dir(BulkBaseRestoreName & "_" & fileCount.ToString("00000") & "." & fileExt) = "" Then
                fileFound = True
            Else
                fileCount += 1
            End If
        Loop

        BulkBaseRestoreName &= "_" & fileCount.ToString("00000") & "." & fileExt
        exp.FileName = BulkBaseRestoreName
        exp.saveData()
    End Sub
    ''' <summary>
    ''' Works on a copy so mc18DataSet is untouched. It projects to the id, status, date and email
    ''' columns plus CRMfusion_Use and drops rows whose flag is False. It then projects again
    ''' without the flag, so the restore file holds only field columns.
    ''' </summary>
    Private Function getUpdatingRecordsDataTable(ByRef inDataTable As DataTable) As DataTable
        Dim retVal As DataTable
        Dim showFields() As String = {"Id",
                                      UiComboBoxVerificationStatus.SelectedValue,
                                      UiComboBoxVerificationDate.SelectedValue,
                                      ComboEmailTypes.SelectedValue
                                     }
        Dim fields() As String = {"Id",
                                  UiComboBoxVerificationStatus.SelectedValue,
                                  UiComboBoxVerificationDate.SelectedValue,
                                  ComboEmailTypes.SelectedValue,
                                  "CRMfusion_Use"
                                 }

        Dim tbl As DataTable = inDataTable.Copy
        Dim vw As DataView = New DataView(tbl)
        tbl = vw.ToTable("Selected", False, fields)
        For Each row As DataRow In tbl.Select("Not(CRMfusion_Use)")
            row.Delete()
        Next
        ' Commits the deletes so the deleted rows are physically removed before the second
        ' projection.
        tbl.AcceptChanges()

        vw = New DataView(tbl)
        retVal = vw.ToTable("RestoreFile", False, showFields)
        Return retVal
    End Function
#End Region
#Region "wire in events"
    ''' <summary>
    ''' Verification is enabled only when a key exists. The pie series is created here under the
    ''' name "ChartInv", which DisplayChart and the data binding look up by name.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim seriesName As String
        fIdx = 0
        Me.Dock = DockStyle.Fill
        Chart1.BackColor = Color.Transparent
        If StartupGlobals.DTGlobalUserVars.StrikeIronKey.Length > 0 Then
            UiButtonVerifyRecords.Enabled = True
        Else
            UiButtonVerifyRecords.Enabled = False
        End If
        seriesName = Nothing
        seriesName = "ChartInv"
        'Add new series
        Chart1.Series.Add(seriesName)
        'Make that series not show in legend
        Chart1.Series(seriesName).IsVisibleInLegend = False
        'Instruct series as pie type
        Chart1.Series(seriesName).ChartType = DataVisualization.Charting.SeriesChartType.Pie
        'Make transparent the series chart area
        Chart1.ChartAreas("ChartArea1").BackColor = Color.Transparent
    End Sub
#End Region
#Region "Email handling functions"
    ''' <summary>
    ''' Points the condition builder at the chosen object. It fills the email, text and date combo
    ''' boxes from that object's fields, then resets the set-condition control to the same object.
    ''' Runs on every object radio change.
    ''' </summary>
    Private Sub GetEmails()
        WhereCond31.wc_Object = Line
        WhereCond31.wc_ExpertMode = False
        WhereCond31.SetupWhere()
        ComboEmailTypes.DataSource = WhereCond31.ReturnEmails()
        UiComboBoxVerificationStatus.DataSource = WhereCond31.ReturnTextFields()
        UiComboBoxVerificationDate.DataSource = WhereCond31.ReturnDateFields()
        SetCond181.ClearSetCond()
        SetCond181.sc_Object = m_Object
        SetCond181.sc_StartUp(True)
    End Sub
#End Region
#Region "update the user on progress"
    ''' <summary>
    ''' Polls both background selects. Cancel stops both and clears IsCancelled so the next run does
    ''' not start out cancelled. The timer stops only once both selects are done. Once both are,
    ''' batch mode goes straight to verification if there is something to verify; otherwise it sets
    ''' BatchDone and ends the program.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim elapsed As TimeSpan = Date.Now.Subtract(dtGet.IDS_startTime)
        DownloadStatus.Stat_max = dtGet.IDS_totalCount
        DownloadStatus.Stat_currentValue = dtGet.IDS_curCount
        ' Formats elapsed time as hh:mm:ss from the Hours, Minutes and Seconds parts.
        DownloadStatus.Stat_totalTime = elapsed.Hours.ToString("00") & ":" & elapsed.Minutes.ToString("00") & ":" & elapsed.Seconds.ToString("00")

        If DownloadStatus.IsCancelled() Then
            Timer1.Enabled = False
            DownloadStatus.Stat_HideStatus()
            dtGet.killSelect()
            dtGetCount.killSelect()
            DownloadStatus.IsCancelled = False
            Return
        End If
        ' Both queries must finish before the timer stops, so a count that finishes early does not
        ' end polling.
        If dtGetCount.IDS_Done And dtGet.IDS_Done Then
            Timer1.Enabled = False
        End If
        If dtGetCount.IDS_Done Then
            nRecords.Text = dtGetCount.IDS_totalCount.ToString("N0")
        End If
        If dtGetCount.IDS_Done And dtGet.IDS_Done Then
            DownloadStatus.Visible = False
            DownloadStatus.SendToBack()
            timeLabel.Text = CalculateTime()
            nRecords.Text = dtGetCount.IDS_totalCount.ToString("N0")
            emailCountLabel.Text = dtGet.IDS_curCount.ToString("N0")
            UiButtonProcessRecords.Enabled = True
            ' Verification proceeds only when the key and row-count checks pass and at least one
            ' email row was pulled.
            If IsEmailCountValid() And dtGet.IDS_curCount > 0 Then
                UiButtonVerifyRecords.Enabled = True
                'Call the  verify button click if batch mode is enabled
                If BatchMode And Not Timer1.Enabled Then Button2_Click(Nothing, Nothing)
            Else
                UiButtonVerifyRecords.Enabled = False
                If BatchMode And Not Timer1.Enabled Then
                    BatchDone = True
                    util.dtBatchMsgBox(ShowPrompts, "0 records downloaded for verification", "EmailConnect")
                    ' With nothing to verify, batch mode reports it and ends the program.
                    util.EndDemandTools(False)
                End If
            End If

            My.Application.DoEvents()
        Else
            UiButtonVerifyRecords.Enabled = False
            ' Counts polls while the queries run; Button2_Click resets it.
            ticks += 1
            nRecords.Text = dtGetCount.IDS_totalCount.ToString("N0")
            emailCountLabel.Text = dtGet.IDS_curCount.ToString("N0")
            My.Application.DoEvents()
        End If
    End Sub
#End Region
#Region "run DT"
    ''' <summary>
    ''' Choosing Contact sets all three object names and reloads the field lists.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UIContactRd.CheckedChanged
        Line = "Contact"
        m_Object = "Contact"
        count_Object = "Contact"
        GetEmails()

    End Sub
    ''' <summary>
    ''' Lead uses a lowercase count object name. getDataCount compares it through ToLower to add the
    ''' converted-lead filter.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiLeadRd.CheckedChanged
        Line = "Lead"
        m_Object = "Lead"
        count_Object = "lead"
        GetEmails()

    End Sub
    ''' <summary>
    ''' Starts both background queries and then shows the progress panel. The two Async functions
    ''' contain no Await, so GetResult returns as soon as each one has started its select.
    ''' Timer1_Tick then carries the run to completion.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonProcessRecords.Click
        Try
            If CheckObjects() Then
                getDataCount().GetAwaiter().GetResult()
                getReqData().GetAwaiter().GetResult()

                If CheckProcessRecords() = True Then

                    Chart1.Visible = False
                    Timer1.Enabled = True

                    _UiGroupBoxChartPanel.BringToFront()
                    _UiGroupBoxChartPanel.Show()
                    _UiGroupBoxChartPanel.Visible = True
                    _UiGroupBoxChooseRecordsPanel.Visible = False
                    _UiGroupBoxChooseRecordsPanel.SuspendLayout()
                    Me.Refresh()
                    My.Application.DoEvents()
                End If
            End If
        Catch ex As Exception
            StartupGlobals.DTGlobalLogFile.WriteException(ex)
            ' Logging the exception and setting BatchDone lets Scenario_loadScenario end a batch
            ' run instead of waiting on the timer.
            BatchDone = True
        End Try
    End Sub
    Private Sub RadioButton1_CheckedChanged_1(sender As Object, e As EventArgs) Handles RadioButtonUseConditions.CheckedChanged, RadioButtonUseAll.CheckedChanged
        ' The condition builder is editable only while the conditions option is chosen.
        WhereCond31.Enabled = RadioButtonUseConditions.Checked
    End Sub
#End Region
#Region "other buttons"
    ''' <summary>
    ''' Returns to the selection panel. It resets tallies, the test flag, progress labels and any
    ''' collected emails, so a new run starts clean.
    ''' </summary>
    Private Sub DisplayPreviousScreen()
        ClearEmailCounts()
        test = True
        UiButtonVerifyRecords.Enabled = True
        status.Text = "Not Started"
        Label1.Enabled = False
        Label11.Enabled = False
        Label10.Enabled = False
        nProcessed.Text = "0"
        nProcessed.Enabled = False
        status.Enabled = False
        percentCompleted.Text = "0%"
        percentCompleted.Enabled = False
        timeLabel.Text = String.Empty
        countErrorLabel.Visible = False
        itemDescriptions = {}
        _UiGroupBoxChartPanel.Hide()
        _UiGroupBoxChartPanel.Show()
        _UiGroupBoxChartPanel.SendToBack()
        _UiGroupBoxChartPanel.SuspendLayout()
        _UiGroupBoxChartPanel.Visible = False
        _UiGroupBoxChooseRecordsPanel.BringToFront()
        _UiGroupBoxChooseRecordsPanel.Visible = True
        Me.Refresh()
        My.Application.DoEvents()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonBack.Click
        DisplayPreviousScreen()
    End Sub
    ''' <summary>
    ''' Saves the object type, the three field names and, only when conditions are used, the
    ''' condition dataset and its expert flag. Everything is serialized to the given file. A failed
    ''' write shows an error.
    ''' </summary>
    Private Sub Scenario_saveScenario(ByVal fName As String)

        Dim dws As New DTdataStore
        Dim whereSerialize As New DTdataStore.EmailConnectStore

        If UIContactRd.Checked Then
            whereSerialize.ObjectType = "Contact"
        ElseIf UiLeadRd.Checked Then
            whereSerialize.ObjectType = "Lead"
        End If

        If RadioButtonUseConditions.Checked Then
            whereSerialize.WhereUseCondition = True
            ' Commits pending edits in the condition dataset before it is stored.
            WhereCond31.wc_WhereDataSet.AcceptChanges()
            whereSerialize.WhereDataSet = WhereCond31.wc_WhereDataSet
            whereSerialize.WhereExpertMode = WhereCond31.wc_ExpertMode
        Else
            whereSerialize.WhereUseCondition = False
        End If

        whereSerialize.VerificationField = ComboEmailTypes.SelectedValue
        whereSerialize.VerificationStatusField = UiComboBoxVerificationStatus.SelectedValue
        whereSerialize.VerificationDateField = UiComboBoxVerificationDate.SelectedValue

        If Not dws.SerializeToFile(CType(whereSerialize, DTdataStore.EmailConnectStore), fName, whereSerialize.GetType) Then
            util.dtBatchMsgBox(ShowPrompts, "Scenario cannot be saved - Error saving scenario", "EmailConnect", "Save Scenario")
        End If
    End Sub
    ''' <summary>
    ''' Resets every selection and the condition builder, clears the current scenario name,
    ''' refreshes the main form title, and returns to the first screen.
    ''' </summary>
    Private Sub Scenario_ClearScenario()
        Dim whereSerialize As New DTdataStore.EmailConnectStore

        whereSerialize.ObjectType = ""
        whereSerialize.WhereUseCondition = True
        WhereCond31.wc_WhereDataSet.AcceptChanges()
        RadioButtonUseConditions.Checked = True
        RadioButtonUseAll.Checked = False
        whereSerialize.VerificationStatusField = ""
        whereSerialize.VerificationDateField = ""
        whereSerialize.VerificationField = ""
        UiComboBoxVerificationStatus.SelectedValue = ""
        UiComboBoxVerificationDate.SelectedValue = ""
        ComboEmailTypes.SelectedValue = ""
        UIContactRd.Checked = False
        UiLeadRd.Checked = False
        m_Object = ""
        WhereCond31.wc_ClearWhere()

        CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()
        DisplayPreviousScreen()

    End Sub
    ''' <summary>
    ''' Restores a saved scenario; a file that cannot be read ends a batch run. An object type of
    ''' "lead" in any letter case selects Lead, and anything else selects Contact. The radio change
    ''' runs GetEmails, which fills the combo boxes before their values are set below.
    ''' </summary>
    Public Sub Scenario_loadScenario(ByVal fName As String)

        Dim dds As New DTdataStore
        Dim whereSerialize As New DTdataStore.EmailConnectStore
        Dim loadedStore As Object = Nothing

        dds.DeSerializeFromFile(fName, loadedStore, whereSerialize.GetType())
        whereSerialize = CType(loadedStore, DTdataStore.EmailConnectStore)
        If whereSerialize Is Nothing Then
            util.dtBatchMsgBox(ShowPrompts, "Scenario cannot be loaded - Error loading scenario", "EmailConnect", "Load Scenario")
            If BatchMode Then util.EndDemandTools(False)
            Return
        End If

        If whereSerialize.ObjectType.ToLower.Equals("lead") Then
            UiLeadRd.Checked = True
        Else
            UIContactRd.Checked = True
        End If

        If whereSerialize.WhereUseCondition Then
            RadioButtonUseConditions.Checked = True
            ' The condition builder is pointed at the saved object before loading its dataset, so
            ' the conditions resolve against that object's fields.
            WhereCond31.wc_Object = whereSerialize.ObjectType
            WhereCond31.wc_ExpertMode = False
            WhereCond31.wc_WhereDataSet = whereSerialize.WhereDataSet
            WhereCond31.wc_LoadWhere(whereSerialize.WhereExpertMode)
        Else
            RadioButtonUseAll.Checked = True
        End If


        ' These values are looked up in the combo data sources that GetEmails filled when the
        ' radio changed.
        ComboEmailTypes.SelectedValue = whereSerialize.VerificationField
        UiComboBoxVerificationStatus.SelectedValue = whereSerialize.VerificationStatusField
        UiComboBoxVerificationDate.SelectedValue = whereSerialize.VerificationDateField
        m_Object = whereSerialize.ObjectType

        'save last scenario used
        CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()

        'Batch Mode
        'Start the process
        If BatchMode Then
            ' Resets BatchDone before starting. If any check fails during Button1_Click, the
            ' program ends here; otherwise Timer1_Tick continues the run.
            BatchDone = False
            Button1_Click(Nothing, Nothing)
            If BatchDone Then
                util.EndDemandTools(False)
            End If
        End If
    End Sub
    Private Sub UiButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click
        ' Opens in the scenario folder and lists only .ECxml files.
        OpenFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirEmailConnectScenario(True)
        OpenFileScenario.DefaultExt = "ECxml"
        OpenFileScenario.Filter = "EmailConnect Scenarios|*.ECxml"
        OpenFileScenario.FileName = ""
        If OpenFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
            Scenario_loadScenario(OpenFileScenario.FileName)

        End If
    End Sub
    Private Sub UiButtonSaveScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveScenario.Click
        ' Saving needs a condition dataset and a chosen object.
        If (Not WhereCond31.wc_WhereDataSet Is Nothing) And (Not (m_Object Is String.Empty)) Then
            SaveFileScenario.DefaultExt = "ECxml"
            SaveFileScenario.Filter = "EmailConnect Scenarios|*.ECxml"
            'See if there is a file name to use in Command Line Mode
            'If no file name is assigned don't change the InitialDirectory just go to last one used.
            'Else use that.
            If StartupGlobals.DTGlobalPrims.commandLineParse.LoadOnly Then
                SaveFileScenario.InitialDirectory = System.IO.Path.GetDirectoryName(StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile)
                SaveFileScenario.FileName = StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile
            Else
                SaveFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirEmailConnectScenario(True)
                SaveFileScenario.FileName = ""
            End If

            If SaveFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then

                Scenario_saveScenario(SaveFileScenario.FileName)
            End If
        Else
            util.dtBatchMsgBox(ShowPrompts, "No salesforce object provided. Scenario cannot be saved", "EmailConnect", "Save Scenario")
        End If
    End Sub

    Private Sub UiButtonClearScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearScenario.Click
        Scenario_ClearScenario()
    End Sub
#End Region
    ''' <summary>
    ''' Reports the run's user, object, record count and status tallies. Each dictionary is
    ''' serialized to its own indented JSON string before posting. Any exception is swallowed, so a
    ''' metrics failure never interrupts the verification flow.
    ''' </summary>
    Private Async Function PushToMetricsGatewayAsync() As Task
        Try
            Dim userD As New Dictionary(Of String, String)
            Dim events As New Dictionary(Of String, String)
            Dim metrics As New Dictionary(Of String, Integer)
            Dim data As New Dictionary(Of String, Object)
            userD.Add("userId", StartupGlobals.DTGlobalUserVars.CurrentUserID)
            userD.Add("orgId", StartupGlobals.DTGlobalUserVars.OrganizationID)
            events.Add("batchMode", BatchMode)
            events.Add("module", "EmailConnect")
            events.Add("event", "Verify records button click")
            events.Add("objectName", m_Object.ToString)
            metrics.Add("noOfRecordsVerified", dtGet.IDS_curCount)
            metrics.Add("valid", valid)
            metrics.Add("invalid", invalid)
            metrics.Add("unknown", unknown)
            metrics.Add("acceptAll", acceptatll)

            data.Add("userDetails", JsonConvert.SerializeObject(userD, Formatting.Indented))
            data.Add("events", JsonConvert.SerializeObject(events, Formatting.Indented))
            data.Add("metrics", JsonConvert.SerializeObject(metrics, Formatting.Indented))

            Await StartupGlobals.DTGlobalMetricGateway.postDataAsync(data)
        Catch ex As Exception
        End Try
    End Function
#Region "Get the file from BriteVerify"
    ''' <summary>
    ''' Runs the whole verification once the monthly limit allows it. It collects and hashes the
    ''' emails, posts them, polls until results arrive, and backs up the rows. It then applies each
    ''' result to its row, batch-updates the records, reports metrics, saves the monthly count and
    ''' logs a summary.
    ''' </summary>
    Private Async Function CallBvAsync() As Task
        If IsCountValid() Then
            ' Resetting the error count lets the final message report only errors from this run.
            StartupGlobals.DTGlobalLogFile.ResetErrorCount()
            itemDescriptions = {}
            fIdx = 0
            Timer2.Enabled = True
            nRecords.Text = dtGetCount.IDS_totalCount.ToString("N0")
            emailCountLabel.Text = dtGet.IDS_curCount.ToString("N0")
            ' Only rows flagged CRMfusion_Use are sent, and rows with a null email are skipped.
            ' Each sent email is also stored on its row as a SHA-512 hash.
            Dim recs() As DataRow = mc18DataSet.Tables(m_Object).Select("CRMfusion_Use")
            For Each dr As DataRow In recs
                Dim val As String = ComboEmailTypes.SelectedValue
                If Not dr.Item(val) Is DBNull.Value Then
                    ReDim Preserve itemDescriptions(fIdx)
                    itemDescriptions(fIdx) = dr.Item(ComboEmailTypes.SelectedValue)
                    dr("EmailHash") = SHA.GenerateSHA512String(dr.Item(ComboEmailTypes.SelectedValue))
                    fIdx = fIdx + 1
                End If
            Next
            ' Sorting the row view by EmailHash lets results, sorted after re-hashing below, be
            ' paired with rows by position.
            mc18DataSet.Tables(m_Object).DefaultView.Sort = "EmailHash"

            Dim requestId As String = ""
            Dim bVUrl As String = ""
            Dim bvEm As New BVApiLibrary.BVEmail()
            Dim postResp As New BVApiLibrary.PostResponseBV()
            bvEm.Name = "test23232.csv"
            bvEm.CompanyId = StartupGlobals.DTGlobalUserVars.OrganizationID
            bvEm.CustomerId = StartupGlobals.DTGlobalUserVars.CurrentUserID

            ' Without an API key, the older endpoint is used with the source token and an empty
            ' request id. With one, the newer endpoint is used and the key serves as the request
            ' id.
            If StartupGlobals.DTGlobalUserVars.StrikeIronKeyIsApiKey = False Then
                bvEm.soureceId = BVToken
                bVUrl = GetSetting("DemandTools", "Globals", "BVAPI_Old", BVAPI_Old)
            Else
                requestId = StartupGlobals.DTGlobalUserVars.StrikeIronKey
                bVUrl = GetSetting("DemandTools", "Globals", "BVAPI_New", BVAPI_New)
            End If

            bvEm.EmailList = itemDescriptions
            status.Text = "Preparing Emails for Verification"
            ' The job id from this response identifies the job for every status poll.
            postResp = Await BriteVerify.PostEmails(bVUrl, requestId, bvEm)
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", "Verification Started", m_Object, "Verifying email with BV")
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()

            Dim getResp As New BVApiLibrary.PostResponseBV()
            ' Polls until the response carries results, waiting BVCheckStatusDelay between polls.
            ' Progress labels show the previous response, so the first pass shows its defaults.
            While getResp.results Is Nothing
                status.Text = "Verifying Emails"
                percentCompleted.Text = String.Concat(CStr(getResp.percent_complete), "%")
                nProcessed.Text = getResp.total_verifieds.ToString("N0")
                getResp = Await BriteVerify.GetEmailStatus(bVUrl, postResp.id, BVToken, requestId, StartupGlobals.DTGlobalUserVars.CurrentUserID, StartupGlobals.DTGlobalUserVars.OrganizationID)
                Await Task.Delay(StartupGlobals.DTGlobalUserVars.BVCheckStatusDelay)
            End While
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", "Results from BV complete", m_Object, "Got the results from BV")
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            ' Runs before the matching loop writes new statuses into the rows, so the restore file
            ' keeps the previous values.
            BackUpRecords()
            If test And Not getResp.results Is Nothing Then
                'Go get output then get paste 
                itemDescriptions = {}
                Dim result As DemandTools.DTGlobals.LogFileEntry
                For r As Integer = 0 To getResp.results.Count - 1
                    ' Each result is re-hashed from its returned email, so results and rows are
                    ' keyed the same way before sorting.
                    getResp.results.Item(r).email_hash = SHA.GenerateSHA512String(getResp.results.Item(r).email)
                Next
                getResp.results.Sort()

                percentCompleted.Text = String.Concat(0.ToString(), "%")
                nProcessed.Text = "0"
                Dim emIdx As Long = 0
                status.Text = "Updating System Records"
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", "Matching results from BV with SalesForce data", m_Object, "Aligning data")
                mc18DataSet.Tables(m_Object).DefaultView.RowFilter = "CRMfusion_Use"
                For I As Integer = 0 To mc18DataSet.Tables(m_Object).DefaultView.Count - 1

                    Dim dr As DataRow = mc18DataSet.Tables(m_Object).DefaultView(I).Row
                    nProcessed.Text = emIdx
                    ' Int truncates the percentage: 250 of 1000 rows shows "25%".
                    percentCompleted.Text = String.Concat(CStr(Int(emIdx / dtGet.IDS_curCount * 100)), "%")
                    dr(UiComboBoxVerificationStatus.SelectedValue) = getResp.results.Item(emIdx).email_status
                    CountEmailStatus(getResp.results.Item(emIdx).email_status)
                    emIdx += 1
                Next
                emIdx += 1

                percentCompleted.Text = "100%"

                _batchUpdate.batchSize = StartupGlobals.DTGlobalPrims.MassEffectBatchSize
                _batchUpdate.tableName = Line
                DisplayChart()

                Dim colNames() As String = {}
                Dim vals() As String = {}
                Dim colIdx As Integer = 0
                ' Exactly two fields are written: the status copied from the row and the
                ' verification date.
                Dim dtFields1() As String = {UiComboBoxVerificationStatus.SelectedValue, UiComboBoxVerificationDate.SelectedValue}
                result = New DemandTools.DTGlobals.LogFileEntry
                result.Action = "EmailConnect Started updating status to SalesForce"
                result.DemandToolsComponent = Me.Text
                result.SalesforceObject = m_Object
                StartupGlobals.DTGlobalLogFile.WriteLog(result)
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                recs = mc18DataSet.Tables(m_Object).Select("CRMfusion_Use")
                For Each dr As DataRow In recs
                    colIdx = 0
                    Dim valChk As Integer = 0

                    'http://stackoverflow.com/questions/727454/how-to-append-a-new-value-to-an-existing-array
                    For Each s As String In dtFields1
                        ReDim Preserve colNames(colIdx)
                        ReDim Preserve vals(colIdx)
                        colNames(colIdx) = s
                        If s.Equals(UiComboBoxVerificationDate.SelectedValue) Then
                            ' Stamps the current time in UTC using the yyyy-MM-ddTHH:mm:ssZ
                            ' pattern.
                            vals(colIdx) = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                        Else
                            vals(colIdx) = dr.Item(UiComboBoxVerificationStatus.SelectedValue)
                        End If
                        colIdx += 1
                    Next
                    ' colIdx ends at 2 for every row, because dtFields1 has two entries, so each
                    ' used row is queued.
                    If (colIdx + valChk) >= 1 Then
                        _batchUpdate.addUpdateObject(dr("id"),
                                                    colNames,
                                                    vals, Nothing, "")
                    End If
                Next
                ' Called once, after every used row has been queued with addUpdateObject.
                _batchUpdate.forceUpdate()

                nProcessed.Text = dtGet.IDS_curCount.ToString("N0")
                percentCompleted.Text = "100%"
                My.Application.DoEvents()
                status.Text = "Complete"
            End If
            ' Metrics and the monthly count run after the updates whether or not results were
            ' applied. SaveEmailsCounts adds this pull to the stored total.
            Await PushToMetricsGatewayAsync()
            SaveEmailsCounts()

            ' The success entries are written only if no errors were logged since the reset at the
            ' start of this run.
            If StartupGlobals.DTGlobalLogFile.ErrorCount.Equals(0) Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", "Verified Record Count : ", dtGet.IDS_curCount, "Number of records that are verified with BV and saved to SalesForce")
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", "Verification Complete", m_Object, "Verified email with BV and Saved to SalesForce")
                StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            End If

            Dim msg As String = String.Concat("EmailConnect is complete and there were ", StartupGlobals.DTGlobalLogFile.ErrorCount, " errors." & vbCrLf & vbCrLf,
                                              "Results have been logged in the file:  file://" & StartupGlobals.DTGlobalLogFile.LogFileName.Replace(" ", "~") & vbCrLf & vbCrLf,
                                              "Restore file has been saved as: file://" & BulkBaseRestoreName.Replace(" ", "~"))
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("EmailConnect", msg, m_Object, "")
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            ' The summary is always logged, but shown in a dialog only outside batch mode.
            If Not BatchMode Then util.dtBatchMsgBox(ShowPrompts, msg, "EmailConnect",, m_Object)
        Else
            Dim logCnt As Long = My.Settings.DemandTools_DemandToolsCount
            util.dtBatchMsgBox(ShowPrompts, "Processing this number of records would exceed the monthly limit of " & StartupGlobals.DTGlobalUserVars.StrikeIronKey & ". You have currently processed " & logCnt & " records this month. Please change your selection criteria or postpone this project until next month.")
        End If
    End Function
    ''' <summary>
    ''' Builds and starts the count query. For Lead, converted leads are excluded. With all records,
    ''' the query is "Select count() FROM Lead where (isconverted = False)". With a condition X, it
    ''' is "... WHERE X And (isconverted = False)".
    ''' </summary>
    Private Async Function getDataCount() As Task
        WhereCond31.wc_WhereDataSet.AcceptChanges()
        Dim fields() As String = {"id"}
        Dim defaults() As Integer = {5}
        'Start the select into dataset
        dtGetCount = New sForceDT.SelectIntoDataSetX

        ' Only an id column is requested; the flag columns mirror those in the data pull's table.
        countDataSet = sfUtility.BuildDumpDataSet("countDataSet", count_Object, fields, defaults)
        countDataSet.CaseSensitive = True
        Dim dc As DataColumn = New DataColumn("CRMfusion_Use", GetType(System.Boolean))
        dc.DefaultValue = True
        countDataSet.Tables(count_Object).Columns.Add(dc)

        dc = New DataColumn("CRMfusion_Change", GetType(System.Boolean))
        dc.DefaultValue = False
        countDataSet.Tables(count_Object).Columns.Add(dc)
        Dim SoqlCount As String = "Select count()"
        SoqlCount += " FROM " & m_Object & " "
        If WhereCond31.wc_SOQL.Equals("") Or RadioButtonUseAll.Checked Then
            SoqlCount += ""
            If count_Object.ToLower.Equals("lead") Then
                SoqlCount += "where (isconverted = False)"
            End If

        Else
            SoqlCount += " WHERE " & WhereCond31.wc_SOQL
        End If

        If count_Object.ToLower.Equals("lead") And RadioButtonUseConditions.Checked Then
            SoqlCount += " And (isconverted = False)"
        End If



        dtGetCount.IDS_InDataSet = countDataSet

        dtGetCount.IDS_inTable = count_Object
        dtGetCount.IDS_SqlString = SoqlCount
        dtGetCount.IDS_startTime = Now()
        ' Starts the select; Timer1_Tick watches IDS_Done and reads IDS_totalCount.
        dtGetCount.SelectIntoDataSet()
    End Function
    ''' <summary>
    ''' Pulls id, the email field, and every date and text field the condition builder offers. This
    ''' covers the chosen status and date targets, so the backup and update columns exist in
    ''' mc18DataSet.
    ''' </summary>
    Private Async Function getReqData() As Task
        WhereCond31.wc_WhereDataSet.AcceptChanges()
        Dim fields() As String = {"id"}
        Dim defaults() As Integer = {5}
        Dim startIdx As Integer = 1
        dtGet = New sForceDT.SelectIntoDataSetX
        m_UpdatedDataFields = Nothing
        m_UpdatedIdx = 0
        ReDim Preserve fields(startIdx)
        ReDim Preserve defaults(startIdx)
        fields(startIdx) = ComboEmailTypes.SelectedValue
        defaults(startIdx) = 5
        startIdx += 1
        For Each s As String In WhereCond31.ReturnDateFields
            ReDim Preserve fields(startIdx)
            ReDim Preserve defaults(startIdx)
            fields(startIdx) = s
            defaults(startIdx) = 5
            startIdx += 1
        Next
        For Each s As String In WhereCond31.ReturnTextFields
            ReDim Preserve fields(startIdx)
            ReDim Preserve defaults(startIdx)
            fields(startIdx) = s
            defaults(startIdx) = 5
            startIdx += 1
        Next
        'Start the select into dataset
        mc18DataSet = sfUtility.BuildDumpDataSet("Mc18",
                m_Object, fields, defaults)
        mc18DataSet.CaseSensitive = True
        Dim dc As DataColumn = New DataColumn("CRMfusion_Use", GetType(System.Boolean))
        dc.DefaultValue = True
        mc18DataSet.Tables(m_Object).Columns.Add(dc)

        dc = New DataColumn("CRMfusion_Change", GetType(System.Boolean))
        dc.DefaultValue = False
        mc18DataSet.Tables(m_Object).Columns.Add(dc)

        dc = New DataColumn("EmailHash", GetType(System.String))
        dc.DefaultValue = ""
        mc18DataSet.Tables(m_Object).Columns.Add(dc)


        ' Joins the fields and strips the trailing comma. With fields {id, Email} on Contact and
        ' no conditions, it yields "Select id,Email FROM Contact  WHERE Email != ''", then the
        ' sort clause. Only rows with a non-empty email are pulled, and Lead adds the converted
        ' filter.
        Dim Soql As String = "Select "
        For Each s As String In fields
            Soql &= s & ","
        Next
        Soql = Soql.Trim(",")    'remove the last comma
        Soql &= " FROM " & m_Object & " "
        If WhereCond31.wc_SOQL.Equals("") Or RadioButtonUseAll.Checked Then
            Soql += " WHERE " & ComboEmailTypes.SelectedValue & " != ''"
        Else
            Soql += " WHERE " & WhereCond31.wc_SOQL & "and " + ComboEmailTypes.SelectedValue & " != ''"
        End If

        If m_Object.ToLower.Equals("lead") Then
            Soql &= " And (isconverted = false)"
        End If
        Soql &= " order by " & ComboEmailTypes.SelectedValue & " ASC"
        ' The pull is requested in batches of 1000 records.
        dtGet.BatchSize = 1000
        dtGet.BatchSizeSpecified = True

        dtGet.IDS_InDataSet = mc18DataSet

        dtGet.IDS_inTable = m_Object
        dtGet.IDS_pullFields = fields
        dtGet.IDS_SqlString = Soql

        dtGet.IDS_startTime = Now()
        dtGet.SelectIntoDataSet()
        ' Shows the progress panel with a Cancel button; Timer1_Tick watches for the cancel.
        DownloadStatus.Visible = True
        DownloadStatus.Stat_Status = "Analyzing Email Addresses"
        DownloadStatus.ShowCancel()
        DownloadStatus.BringToFront()
    End Function
    'Update the sFSD with this information
    Private Async Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonVerifyRecords.Click
        Try
            If CheckSaveFields() Then

                Dim msg As String = "This process will verify the selected records, overwriting the previous verification value (where it exists). Are you sure you would like to proceed?"
                Dim res As Integer
                If BatchMode Then
                    ' res is an Integer, so the DialogResult from MessageBox.Show and
                    ' MsgBoxResult.Yes compare by value; both Yes members equal 6.
                    res = MsgBoxResult.Yes
                Else
                    res = MessageBox.Show(msg, "DemandTools", MessageBoxButtons.YesNo)
                End If

                If res = MsgBoxResult.Yes Then
                    Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "EmailConnect", "Verify Records button clicked")
                    ClearEmailCounts()

                    ticks = 0
                    status.Text = "Not Started"
                    ' Both buttons stay disabled for the whole awaited run, so verification cannot
                    ' start twice or leave mid-way.
                    UiButtonVerifyRecords.Enabled = False
                    UiButtonBack.Enabled = False
                    Await CallBvAsync()
                    Label1.Enabled = True
                    Label11.Enabled = True
                    Label10.Enabled = True
                    nProcessed.Enabled = True
                    status.Enabled = True
                    percentCompleted.Enabled = True
                    UiButtonVerifyRecords.Enabled = True
                    UiButtonBack.Enabled = True

                End If
            End If
        Catch ex As Exception
            StartupGlobals.DTGlobalLogFile.WriteException(ex)
            ' On failure the buttons are re-enabled and the error is logged and shown.
            UiButtonVerifyRecords.Enabled = True
            UiButtonBack.Enabled = True
            util.dtBatchMsgBox(ShowPrompts, "EmailConnect could not complete the verification: " & ex.Message, "EmailConnect")
        Finally
            If BatchMode Then util.EndDemandTools(False)
        End Try
    End Sub
#End Region
End Class
