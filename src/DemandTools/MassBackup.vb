' A user control that lets the user choose queryable Salesforce objects and back them up into a
' file through an ExportMDB object running on its own thread. mcLoad fills the object list once,
' ButtonSelectFile_Click sets ExportFileName, and ButtonExport_Click or RunInBatch builds datEx
' and starts ExportThread. TimerExport then polls datEx on the UI thread for progress and
' completion, and it logs and reports the result. datEx, ExportFileName and ExportThread are
' shared between these handlers, so an export must be set up before the timer is enabled.
Imports salesforce.Sforce
Imports System.Threading
Imports System.Text

Public Class MassBackup
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Guards mcLoad so the object list is filled once; it stays False after a failed load so a
    ''' later call retries.
    ''' </summary>
    Dim DataLoaded As Boolean = False
    Private ExportFileName As String = ""
    ''' <summary>
    ''' Worker object read by the timer for Done, PercentDone and Status while ExportGo runs Export
    ''' on the other thread.
    ''' </summary>
    Private datEx As ExportMDB
    Private ExportThread As Thread

#Region "Help Icon and Properties"
    Private m_batchMode As Boolean = False
    Private m_ShowHelpIcons As Boolean = False

    Public Property ShowHelpIcons() As Boolean
        Get
            Return m_ShowHelpIcons
        End Get
        Set(ByVal Value As Boolean)
            m_ShowHelpIcons = Value
            setHelpIconVisibility(Me, Value)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree recursively and shows or hides controls whose name starts with
    ''' "helpicon". Their visibility comes from m_ShowHelpIcons, and vis is only passed down, so the
    ''' property setter stores the field before calling.
    ''' </summary>
    Public Sub setHelpIconVisibility(ByRef ParentCtl As Control, ByVal vis As Boolean)
        Dim ctl As Control
        For Each ctl In ParentCtl.Controls
            If ctl.Name.ToLower.StartsWith("helpicon") Then
                ctl.Visible = m_ShowHelpIcons
            Else
                setHelpIconVisibility(ctl, vis)
            End If
        Next
    End Sub

    Public Property BatchMode() As Boolean
        Get
            Return Me.m_batchMode
        End Get
        Set(ByVal Value As Boolean)
            Me.m_batchMode = Value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub mcLoad()
        If Not DataLoaded Then
            Me.Refresh()
            Try
                ' Objects in DoNotExportTables and objects that are not queryable are left off the
                ' list.
                For Each obj As DescribeGlobalSObjectResult In DTGlobalMetaData.SalesforceObjects.sobjects
                    If Not inList(obj.name, DTGlobalPrims.DoNotExportTables) And obj.queryable Then
                        Me.CLBObjects.Items.Add(obj.name)
                    End If
                Next
                DataLoaded = True
            Catch ex As Exception
                MsgBox("Error accessing data from salesforce", MsgBoxStyle.Critical, "DemandTools")
                DataLoaded = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unattended run: the given file is replaced, progress is logged rather than shown, and
    ''' TimerExport_Tick ends the application when datEx reports Done.
    ''' </summary>
    Public Sub RunInBatch(ByVal fName As String)
        Dim lEnt As New DTGlobals.LogFileEntry
        m_batchMode = True
        DTGlobalLogFile.ResetErrorCount()
        lEnt = New DTGlobals.LogFileEntry
        lEnt.Action = "MassBackup Batch Started"
        lEnt.DemandToolsComponent = "MassBackup"
        DTGlobalLogFile.WriteLog(lEnt)
        ' Dir returns an empty string when the file does not exist, so only an existing file is
        ' deleted first.
        If Dir(fName) <> "" Then
            Try
                Kill(fName)
            Catch ex As Exception
                lEnt = New DTGlobals.LogFileEntry
                lEnt.Action = "Could not erase the file " & fName & ".  It must be in use by another application"
                lEnt.DemandToolsComponent = "MassBackup"
                DTGlobalLogFile.WriteLog(lEnt)
                ' The log is flushed before EndDemandTools so the failure entry is kept when the
                ' batch stops here.
                DTGlobalLogFile.ForceWriteLog()
                EndDemandTools(False)
                Exit Sub
            End Try
        End If
        datEx = New ExportMDB
        datEx.dbName = fName
        ExportFileName = fName
        Me.TimerExport.Enabled = True
        ExportThread = New Thread(AddressOf Me.ExportGo)
        ExportThread.Name = "Export"
        ExportThread.Start()
    End Sub

    Private Sub CheckBoxExportAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxExportAll.CheckedChanged
        Me.CLBObjects.Enabled = Not Me.CheckBoxExportAll.Checked
    End Sub

    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        ' An existing file is deleted as soon as it is chosen. If it cannot be deleted, the stored
        ' name is cleared so ButtonExport_Click refuses to run.
        If sdExport.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Dir(sdExport.FileName) <> "" Then
                Try
                    Kill(sdExport.FileName)
                Catch ex As Exception
                    MsgBox("Could not erase that file")
                    LabelExportFileName.Text = ""
                    ExportFileName = ""
                    Exit Sub
                End Try
            End If
            If sdExport.FileName.Length > 0 Then
                LabelExportFileName.Text = sdExport.FileName
                ExportFileName = sdExport.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Joins the checked object names with commas, so Account and Contact give "Account,Contact,",
    ''' which is trimmed to "Account,Contact".
    ''' </summary>
    Private Function buildExportObjs() As String
        Dim i As Integer
        Dim sBuild As New StringBuilder
        Try
            For i = 0 To Me.CLBObjects.CheckedItems.Count - 1
                sBuild.Append(CStr(Me.CLBObjects.CheckedItems.Item(i)) & ",")
            Next
            ' With nothing checked the length would become -1, which throws, and the catch returns
            ' "" instead; ButtonExport_Click treats that as no selection.
            sBuild.Length = sBuild.Length - 1
            buildExportObjs = sBuild.ToString
        Catch ex As Exception
            buildExportObjs = ""
        End Try
    End Function


    Private Sub ExportGo()
        datEx.Export()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so controls are updated here rather than from the export thread.
    ''' </summary>
    Private Sub TimerExport_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerExport.Tick
        If datEx.Done Then
            Dim lEnt As New DTGlobals.LogFileEntry
            Me.TimerExport.Enabled = False
            Me.ButtonCancel.Enabled = False
            Dim returnText As String
            ' Spaces in the log and data file paths are replaced with "~" in the message.
            returnText = "MassBackup finished and there were " & DTGlobalLogFile.ErrorCount & " errors" _
              & ControlChars.CrLf & ControlChars.CrLf _
              & "Results have been logged in the file:  file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~")
            returnText = returnText & ControlChars.CrLf & "Data has been saved to the file:   file://" & Me.ExportFileName.Replace(" ", "~")
            lEnt = New DTGlobals.LogFileEntry
            lEnt.Action = "MassBackup Ended"
            lEnt.DemandToolsComponent = "MassBackup"
            DTGlobalLogFile.WriteLog(lEnt)
            DTGlobalLogFile.ForceWriteLog()
            ' The message box is shown only interactively. A batch run may record the text as a
            ' task and then ends the application.
            If Not m_batchMode Then
                DMsgBox(returnText, "MassBackup")
            End If
            Me.LabelStatus.Text = "Complete"
            If m_batchMode Then
                If DTGlobalPrims.CreateBatchTasks Then
                    MakeTask("MassBackup Completed", returnText, 1)
                End If
                EndDemandTools(False)
            Else
                DTGlobalLogFile.QuickWriteLogEntry("MassBackup", "", returnText, "")
            End If
        Else
            ' Until Done is set, each tick copies the worker's percentage and status text to the
            ' form.
            ProgressBar1.Value = datEx.PercentDone
            Me.LabelStatus.Text = datEx.Status
        End If
    End Sub

    Private Sub ButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click
        Dim i As Integer
        For i = 0 To Me.CLBObjects.Items.Count - 1
            Me.CLBObjects.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub ButtonSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectNone.Click
        Dim i As Integer
        For i = 0 To Me.CLBObjects.Items.Count - 1
            Me.CLBObjects.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Aborts the export thread directly. The timer keeps polling datEx afterwards.
        Me.ExportThread.Abort()
    End Sub

    Private Sub MassBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: table selection (skipped when exporting all, which sends an
    ''' empty table list), then that a file was chosen, then that the file is not open elsewhere.
    ''' Only then is the analytics event awaited and the thread started.
    ''' </summary>
    Private Async Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        Dim lEnt As DTGlobals.LogFileEntry = New DTGlobals.LogFileEntry
        DTGlobalLogFile.ResetErrorCount()
        lEnt = New DTGlobals.LogFileEntry
        lEnt.Action = "MassBackup Started"
        lEnt.DemandToolsComponent = "MassBackup"
        DTGlobalLogFile.WriteLog(lEnt)

        datEx = New ExportMDB
        If Me.CheckBoxExportAll.Checked Then
            datEx.dbTables = ""
        Else
            datEx.dbTables = buildExportObjs()
            If datEx.dbTables.Length = 0 Then
                MsgBox("You must select at least one table to export", MsgBoxStyle.Information, "MassBackup")
                Exit Sub
            End If
        End If

        datEx.dbName = ExportFileName
        ' Done is cleared before the timer starts so a finished earlier run is not reported again
        ' on the first tick.
        datEx.Done = False
        If ExportFileName.Length = 0 Then
            MsgBox("You must provide a file to export to", MsgBoxStyle.Information, "MassBackup")
            Exit Sub
        End If
        If FileReadOnly(ExportFileName) Then
            MsgBox("That file is already open.  Please close the file and try again", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Await DTGlobalGoogleAnalytics.PushAsync("Run", "MassBackup", "Export button clicked", "")

        ButtonCancel.Enabled = True
        TimerExport.Enabled = True
        ExportThread = New Thread(AddressOf Me.ExportGo)
        ExportThread.Name = "Export"
        ExportThread.Start()

    End Sub
End Class
