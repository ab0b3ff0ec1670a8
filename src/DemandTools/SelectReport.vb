''' <summary>
''' Lets the user either take every Report record or narrow them with conditions from the
''' where-condition control, then downloads the matching Id and Name values. The Get Reports button
''' either closes at once when "use all" is chosen, or checks the criteria and calls DownloadData.
''' DownloadData starts the select and a timer, the timer polls the select's counters until it
''' reports done, and DownLoadDone turns the rows into SelectedIds. IsCancelled starts True and is
''' cleared only on the Get Reports path, so callers can read it after the form closes.
''' LoadScenarioInformation puts a saved choice back into the controls, and the Where properties
''' read the current one out.
''' </summary>
Public Class SelectReport
    ''' <summary>
    ''' Stays Nothing until a download finishes, so SelectedIdCount gives 0 both for the use-all
    ''' path and for a cancelled dialog.
    ''' </summary>
    Private _mSelectedIds As Hashtable = Nothing
    Private SelReport As sForceDT.SelectIntoDataSetX
    Private _mReportDataSet As DataSet
    Public IsCancelled As Boolean = True


    Public WriteOnly Property VisualStyleInfo As DemandTools.DTGlobals.VisualStyleInformation

        Set(value As DemandTools.DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public ReadOnly Property UseAll As Boolean
        Get
            Return Me.uIRadioButtonUseAll.Checked
        End Get
    End Property
    Public ReadOnly Property SelectedIds() As Hashtable
        Get
            Return _mSelectedIds
        End Get
    End Property

    Public ReadOnly Property SelectedIdCount() As Integer
        Get
            If IsNothing(_mSelectedIds) Then
                Return 0
            End If
            Return _mSelectedIds.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing under use-all, so conditions left in the disabled control are not handed to
    ''' callers.
    ''' </summary>
    Public ReadOnly Property WhereDataSet() As DataSet
        Get
            If Me.UseAll Then
                Return Nothing
            Else
                Return Me.whereCond3SelectReports.wc_WhereDataSet
            End If
        End Get
    End Property

    Public ReadOnly Property WhereExpertMode() As Boolean
        Get
            If Me.UseAll Then
                Return False
            Else
                Return Me.whereCond3SelectReports.wc_ExpertMode
            End If
        End Get
    End Property

    Public ReadOnly Property WhereLastSOQL() As String
        Get
            If Me.UseAll Then
                Return ""
            Else
                Return Me.whereCond3SelectReports.wc_SOQL
            End If
        End Get
    End Property
    Public Sub LoadScenarioInformation(ByVal inWhereUseAll As Boolean, ByVal inWhereDataset As DataSet, ByVal inWhereExpertMode As Boolean)
        If inWhereUseAll Then
            Me.uIRadioButtonUseAll.Checked = True
        Else
            Me.UiRadioButtonUseConditions.Checked = True
        End If


        ' The control must be set up for the Report object before a saved dataset can be loaded
        ' into it.
        If IsNothing(Me.whereCond3SelectReports.wc_Object) Then
            Me.whereCond3SelectReports.wc_Object = "Report"
            Me.whereCond3SelectReports.SetupWhere()
        End If
        If inWhereUseAll = False Then
            Me.whereCond3SelectReports.wc_WhereDataSet = inWhereDataset
            Me.whereCond3SelectReports.wc_ExpertMode = inWhereExpertMode
            Me.whereCond3SelectReports.wc_LoadWhere(inWhereExpertMode)
        End If
    End Sub

    Private Sub uIButtonGetReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonGetReports.Click
        If Me.UseAll Then
            Me.IsCancelled = False

            Me.Close()
            Exit Sub
        End If

        If Me.UiRadioButtonUseConditions.Checked Then

            ' Stops here when the condition table has no rows, since nothing would follow the
            ' WHERE that DownloadData appends.
            If Me.whereCond3SelectReports.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                MsgBox("You are using a condition for Report to compare but have no criteria")
                Exit Sub
            End If
        End If
        ' Cleared before the download starts, because the form is later closed from the timer path
        ' rather than from this button.
        Me.IsCancelled = False
        Me.DownloadData()
    End Sub

    Private Sub SelectReport_Loaded(sender As Object, e As EventArgs) Handles Me.Load
        If IsNothing(Me.whereCond3SelectReports.wc_Object) OrElse Me.whereCond3SelectReports.wc_Object.Length.Equals(0) Then
            Me.whereCond3SelectReports.wc_Object = "Report"
            Me.whereCond3SelectReports.SetupWhere()
        End If
        ' Called directly so the condition control's enabled state matches the radio buttons at
        ' startup, without waiting for a change event.
        UiRadioButtonUseConditions_CheckedChanged(Nothing, Nothing)

    End Sub

    Private Sub UiRadioButtonUseConditions_CheckedChanged(sender As Object, e As EventArgs) Handles UiRadioButtonUseConditions.CheckedChanged
        Me.whereCond3SelectReports.Enabled = Me.UiRadioButtonUseConditions.Checked

    End Sub

    Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click
        Me.IsCancelled = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' With conditions, the query becomes "SELECT Id, Name FROM Report WHERE " followed by the
    ''' control's SOQL text. The Report table gets Id and Name columns to match the pulled fields,
    ''' and the select fills it in batches of 1000 while the timer polls its progress.
    ''' </summary>
    Private Sub DownloadData()
        Dim inSearchFields() As String = {"Id", "Name"}
        Dim SOQL As String = "SELECT Id, Name FROM Report"
        If Me.UiRadioButtonUseConditions.Checked Then

            SOQL &= " WHERE " & Me.whereCond3SelectReports.wc_SOQL

        End If
        Me._mReportDataSet = New DataSet
        Call DemandTools.sfUtility.BuildDumpDataTable(Me._mReportDataSet, "Report", inSearchFields, "")

        Me.SelReport = New sForceDT.SelectIntoDataSetX
        Me.SelReport.IDS_SqlString = SOQL
        Me.SelReport.BatchSize = 1000S
        Me.SelReport.BatchSizeSpecified = True
        Me.SelReport.IDS_InDataSet = Me._mReportDataSet
        Me.SelReport.IDS_inTable = "Report"
        Me.SelReport.IDS_pullFields = inSearchFields
        Me.SelReport.IDS_startTime = Now()
        Me.SelReport.SelectIntoDataSet()
        Me.lblLabelDownLoadStatus.Visible = True
        Me.uIProgressBarDownLoad.Visible = True
        Me.downLoadTimer.Start()
    End Sub

    Private Sub downLoadTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downLoadTimer.Tick
        Dim ts As System.TimeSpan = System.DateTime.Now.Subtract(SelReport.IDS_startTime)
        ' Maximum is set before Value on each tick, so Value stays within range as the select's
        ' total count changes.
        Me.uIProgressBarDownLoad.Maximum = Me.SelReport.IDS_totalCount
        Me.lblLabelDownLoadStatus.Text = CStr(Me.SelReport.IDS_curCount) & " of " & CStr(Me.SelReport.IDS_totalCount)
        Me.uIProgressBarDownLoad.Value = Me.SelReport.IDS_curCount
        If Me.SelReport.IDS_Done Then
            ' The timer is disabled first so DownLoadDone runs only once.
            downLoadTimer.Enabled = False
            Call Me.DownLoadDone()
        End If
    End Sub

    Private Sub DownLoadDone()

        If Me._mReportDataSet.Tables("Report").Rows.Count = 0 Then
            Me.Close()
        End If
        Me._mSelectedIds = New Hashtable

        For Each Row As DataRow In Me._mReportDataSet.Tables("Report").Rows
            ' Each Id is used as both key and value, so the Hashtable works as a set of the
            ' downloaded Ids.
            Me._mSelectedIds.Add(Row("Id"), Row("Id"))
        Next
        Me.Close()
    End Sub

End Class
