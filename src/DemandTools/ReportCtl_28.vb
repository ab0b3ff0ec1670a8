' Lets a user choose Salesforce reports, loads report and dashboard metadata in the background,
' shows the reports in a grid grouped by folder, and sends folder moves, renames, description
' edits and deletions back through the Metadata API. StartGettingMeta or LoadScenario collect the
' selection criteria, and MetaDataAccess starts two asynchronous downloads. A timer polls those
' downloads, and ContinueGettingMeta then merges their results into SfdcReportMetaData before
' ShowDupeGrid binds the grid. Grid edits and buttons only set flag columns on the Report table,
' and nothing is sent until the Update button runs UpdateChangedReports. The session header set in
' MetaDataAccess is reused by the report and dashboard detail views, so those views depend on a
' completed load.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports System.Security
Imports salesforce
Imports DemandTools.BVSoftware.Bvdb
Imports System.Data.SqlClient
Imports DemandTools.SalesforceMetaData_39
Imports Janus.Windows.GridEX

Public Class ReportCtl_28

    ''' <summary>
    ''' Shared Metadata API client. MetaDataAccess sets its session header and URL, and
    ''' ViewReportClick and ViewDashboardClick later call readMetadata on it with that same session.
    ''' </summary>
    Public MetaDataBinding As New SalesforceMetaData_39.MetadataService

    ''' <summary>
    ''' Holds the "Report" table that the grid binds to, and every button and update routine reads
    ''' its flag columns. It stays Nothing until ContinueGettingMeta builds it from the downloaded
    ''' metadata.
    ''' </summary>
    Public SfdcReportMetaData As DataSet
    ''' <summary>
    ''' Folder lookup for the load. MetaDataAccess recreates it, CheckForUnfiledPublicReportFolder
    ''' adds to it, and it fills the Folder combo and resolves folder edits in the grid.
    ''' </summary>
    Public SfdcFolderInformation As FolderInformation
    ''' <summary>
    ''' Report and dashboard listings are both recreated for each load. The dashboard listing is
    ''' indexed by the comma-separated ids in linkedObjectIds to produce menu text and tooltips.
    ''' </summary>
    Public SfdcReportListing As MetaListing39
    Public SfdcDashboardListing As MetaListing39
    ''' <summary>
    ''' Width in pixels given to every resizable data column when the grid is built and when Fit
    ''' Grid is checked.
    ''' </summary>
    Const DefaultWidth As Integer = 150
    Private _mfConditions As New MasterFilterConditions
    ''' <summary>
    ''' The two background downloaders started by MetaDataAccess. TimerMetaTick polls both, and
    ''' ContinueGettingMeta reads their results once both report IsDone.
    ''' </summary>
    Private _getDashBoardMeta As GetMetaZipData39
    Private _getReportMeta As GetMetaZipData39
    Private Shared _nsMgr As XmlNamespaceManager

    ' show deletion or update status
    Private DeletionStyle As GridEXFormatStyle
    ''' <summary>
    ''' Row colours assigned in ControlStartup. GridEXReport_FormattingRow applies pink to rows
    ''' marked for deletion and aquamarine to rows with pending updates.
    ''' </summary>
    Private UpdateStyle As GridEXFormatStyle

#Region "IntitilizationArea"

    Private _mIsLoaded As Boolean = False

    Private _DeleteReports As DeleteMetaData39
    ''' <summary>
    ''' Creates the two row styles only once. The _mIsLoaded guard makes repeat calls do nothing,
    ''' and FormattingRow needs these styles to exist before any rows are drawn.
    ''' </summary>
    Public Sub ControlStartup()
        If Not _mIsLoaded Then

            DeletionStyle = New GridEXFormatStyle
            UpdateStyle = New GridEXFormatStyle

            DeletionStyle.BackColor = Color.Pink
            UpdateStyle.BackColor = Color.Aquamarine

            _mIsLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the host's visual style settings into the first colour scheme of this control's style
    ''' manager. It is write-only because nothing reads the settings back.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            With VisualStyleManagerMain
                .ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
                .ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
                .ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
            End With
        End Set
    End Property

    Private _mShowHelpIcons As Boolean = False
    ''' <summary>
    ''' Stores the flag and also updates the help icons on this control at once, so the visible
    ''' state always matches the stored value.
    ''' </summary>
    Public Property ShowHelpIcons() As Boolean
        Get
            Return _mShowHelpIcons
        End Get
        Set(ByVal value As Boolean)
            _mShowHelpIcons = value

            util.setHelpIconVisibility(Me, value)
        End Set
    End Property

    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return _mIsLoaded
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Serializes the selection criteria from the last report selection, not the grid edits, to a
    ''' file the user chooses. A false result from SerializeToFile is the only failure that gets
    ''' reported.
    ''' </summary>
    Private Sub SaveScenario()

        Dim oReportEdit As New DTdataStore.ReportEdit
        Dim ds As New DTdataStore
        With oReportEdit
            .ReportSOQL = LastReportSOQL
            .ReportWhereDataSet = LastReportWhereDataSet
            .ReportWhereExpertMode = LastReportWhereExperMode
            .ReportWhereUseAll = LastReportWhereUseAll
        End With

        If SaveFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim result As Boolean = ds.SerializeToFile(oReportEdit, SaveFileScenario.FileName, oReportEdit.GetType)

            If Not result Then
                MsgBox("Could not save scenarios", MsgBoxStyle.Information, "Error saving scenario")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores saved selection criteria into the report selection dialog so the user can review
    ''' them. If the user confirms, loading continues exactly as in StartGettingMeta.
    ''' </summary>
    Private Sub LoadScenario()

        Dim ds As New DTdataStore
        Dim oReportEdit As New DTdataStore.ReportEdit
        If OpenFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim oReports As Object = Nothing

            ' The deserializer hands back the object through the ByRef argument, and the cast on
            ' the next line turns it into a ReportEdit.
            ds.DeSerializeFromFile(OpenFileScenario.FileName, oReports, oReportEdit.GetType())
            oReportEdit = CType(oReports, DTdataStore.ReportEdit)

            Dim oSelectReport As New SelectReport
            With oSelectReport
                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, oSelectReport, .officeFormAdornerDT)

                util.setHelpIconVisibility(oSelectReport, DTGlobalPrims.ShowHelpIcons)
                .LoadScenarioInformation(oReportEdit.ReportWhereUseAll, oReportEdit.ReportWhereDataSet, oReportEdit.ReportWhereExpertMode)

                .ShowDialog()
                ' Criteria are recorded only when the dialog is not cancelled, so SaveScenario
                ' always saves the last confirmed selection.
                If Not .IsCancelled Then
                    LastReportWhereDataSet = .WhereDataSet
                    LastReportWhereUseAll = .UseAll
                    LastReportWhereExperMode = .WhereExpertMode
                    LastReportSOQL = .WhereLastSOQL
                    MetaDataAccess(.SelectedIds)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' These defaults apply before any selection is made: no where dataset, expert mode off,
    ''' use-all on and an empty SOQL string. Saving a scenario at that point stores these values.
    ''' </summary>
    Private LastReportWhereDataSet As DataSet = Nothing
    Private LastReportWhereExperMode As Boolean = False
    Private LastReportWhereUseAll As Boolean = True
    Private LastReportSOQL As String = ""


    ''' <summary>
    ''' Entry point for the Get Report Data button. It shows the selection dialog, remembers the
    ''' confirmed criteria for SaveScenario, and passes the selected ids to MetaDataAccess.
    ''' </summary>
    Public Sub StartGettingMeta()

        Dim oSelectReport As New SelectReport
        With oSelectReport
            util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, oSelectReport, .officeFormAdornerDT)

            util.setHelpIconVisibility(oSelectReport, DTGlobalPrims.ShowHelpIcons)

            .ShowDialog()
            If Not .IsCancelled Then
                LastReportWhereDataSet = .WhereDataSet
                LastReportWhereUseAll = .UseAll
                LastReportWhereExperMode = .WhereExpertMode
                LastReportSOQL = .WhereLastSOQL
                MetaDataAccess(.SelectedIds)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Starts a load and then returns at once. It resets the listings, points the shared binding at
    ''' the current session, starts the dashboard and report downloads, and shows both status
    ''' panels. TimerMetaTick then picks up control when both downloads finish.
    ''' </summary>
    Private Sub MetaDataAccess(idsToDownload As Hashtable)

        SfdcFolderInformation = New FolderInformation
        SfdcReportListing = New MetaListing39
        SfdcDashboardListing = New MetaListing39

        Dim lmqList(0) As ListMetadataQuery
        Dim lmquery As New ListMetadataQuery
        lmquery.type = "Report" 'Needed for child objects
        lmqList(0) = lmquery

        ' The session id and URL must be set before any Metadata API call. Later readMetadata
        ' calls in the detail views rely on these values as well.
        MetaDataBinding.SessionHeaderValue = New SalesforceMetaData_39.SessionHeader
        MetaDataBinding.SessionHeaderValue.sessionId = DTGlobalPrims.MetaDataSessionID
        MetaDataBinding.Url = DTGlobalPrims.MetaDataURL

        MetaDataBinding.listMetadata(lmqList, CDbl(DTGlobalPrims.MetaDataApiVersion))

        _getDashBoardMeta = New GetMetaZipData39()
        _getDashBoardMeta.MetaDataUrl = DTGlobalPrims.MetaDataURL
        _getDashBoardMeta.SessionId = DTGlobalPrims.MetaDataSessionID
        _getDashBoardMeta.MetaListType = "Dashboard"
        _getDashBoardMeta.MetaRootFolder = "DashboardFolder"
        ' The save name is made unique with a yyyyMMdd pattern. The cache name includes the
        ' organization id, so each org keeps its own dashboard cache. ContinueGettingMeta later
        ' reads this cache file to find which reports are used by dashboards.
        _getDashBoardMeta.SaveZipFile = util.GetUniqueFileName(DTGlobalFiles.BaseDirCache(False) & "DashBoardDataZip", "zip", "yyyyMMdd")
        _getDashBoardMeta.CacheZipFile = DTGlobalFiles.BaseDirCache(False) & DTGlobalUserVars.OrganizationID & "_DashBoardDataCache.zip"
        _getDashBoardMeta.AccessMetaDataAsync()

        _getReportMeta = New GetMetaZipData39()
        _getReportMeta.MetaDataUrl = DTGlobalPrims.MetaDataURL
        _getReportMeta.SessionId = DTGlobalPrims.MetaDataSessionID

        ' Only the report ids chosen in the selection dialog are fetched. Dashboards are not
        ' limited this way, because every dashboard must be scanned for report links.
        _getReportMeta.LimitByIds = idsToDownload

        _getReportMeta.MetaListType = "Report"
        _getReportMeta.MetaRootFolder = "ReportFolder"
        ' Reports skip the zip download, while dashboards download theirs.
        _getReportMeta.DoNotDownloadZipData = True
        _getReportMeta.AccessMetaDataAsync()

        StatusReport.Stat_StatusTextOnly()
        StatusDashboard.Stat_StatusTextOnly()
        StatusReport.StatusTitle = "Report MetaData Access"
        StatusDashboard.StatusTitle = "Dashboard MetaData Access"

        StatusReport.Visible = True
        StatusReport.BringToFront()

        StatusDashboard.Visible = True
        StatusDashboard.BringToFront()

        ' The timer replaces an awaited completion. Each tick refreshes the status text until both
        ' downloads are done.
        TimerMeta.Start()

    End Sub

    Private Sub TimerMetaTick(sender As Object, e As EventArgs) Handles TimerMeta.Tick
        StatusDashboard.Stat_Status = _getDashBoardMeta.Status
        StatusReport.Stat_Status = _getReportMeta.Status
        ' Both downloads must be finished. The timer is disabled before continuing so that a later
        ' tick cannot start ContinueGettingMeta a second time.
        If _getDashBoardMeta.IsDone And _getReportMeta.IsDone Then
            TimerMeta.Enabled = False
            ContinueGettingMeta()
        End If

    End Sub

    ''' <summary>
    ''' Runs the post-download steps in order: listings, dashboard links, the merged report dataset,
    ''' the unfiled folder, last-run data and then the grid. DoEvents after each status change lets
    ''' the panel repaint. Any exception hides both panels and shows its message.
    ''' </summary>
    Private Sub ContinueGettingMeta()

        Try

            StatusReport.Stat_Status = "Loading report folder information"
            Application.DoEvents()
            ' The report listing uses the filtered file properties, which match the ids limited at
            ' MetaDataAccess. The dashboard listing takes the full property set.
            SfdcReportListing.LoadListingData(_getReportMeta.FinalMetaFilePropertiesFiltered)

            StatusReport.Stat_Status = "Loading dashboard folder information"
            Application.DoEvents()
            SfdcDashboardListing.LoadListingData(_getDashBoardMeta.FinalMetaFileProperties)

            StatusReport.Stat_Status = "Finding reports uses in dashboards"
            Application.DoEvents()

            ' This runs before CreateReportMetaDataSet, which reads SfdcReportListing after it has
            ' been updated by this call.
            ReportUtility.AddReportsLinkedInDashboards(_getDashBoardMeta.CacheZipFile, SfdcDashboardListing, SfdcReportListing)


            ' If either download produced no file properties, both status panels are hidden and
            ' the method exits before any dataset or grid is built.
            If IsNothing(_getReportMeta.FinalMetaFileProperties) Or IsNothing(_getDashBoardMeta.FinalMetaFileProperties) Then
                MsgBox("Invalid Report or Dashboard data or no data")
                StatusReport.Visible = False
                StatusReport.SendToBack()
                StatusDashboard.Visible = False
                StatusDashboard.SendToBack()

                Exit Sub
            End If

            StatusReport.Stat_Status = "Merging folder data with report data"
            Application.DoEvents()

            SfdcReportMetaData = ReportUtility.CreateReportMetaDataSet(_getReportMeta.CacheZipFile, SfdcReportListing, SfdcFolderInformation)

            ' Must run before ShowDupeGrid, because the Folder combo's value list is filled from
            ' SfdcFolderInformation when the grid is built.
            CheckForUnfiledPublicReportFolder()

            StatusReport.Stat_Status = "Access last run report data"
            Application.DoEvents()
            ReportUtility.LoadReportWsdLinfo(SfdcReportMetaData)

            StatusReport.Stat_Status = "Building display grid"
            Application.DoEvents()
            ShowDupeGrid()

            StatusReport.Visible = False
            StatusReport.SendToBack()
            StatusDashboard.Visible = False
            StatusDashboard.SendToBack()

        Catch ex As Exception
            StatusReport.Visible = False
            StatusReport.SendToBack()
            StatusDashboard.Visible = False
            StatusDashboard.SendToBack()
            MsgBox("Could not load report data: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a folder entry for each downloaded report item whose full name is unfiled$public,
    ''' compared without regard to case. This makes that folder available in the Folder combo.
    ''' </summary>
    Private Sub CheckForUnfiledPublicReportFolder()

        For Each mFileProperties As FileProperties In _getReportMeta.MetaFileProperties
            If mFileProperties.fullName.ToLower.Equals("unfiled$public") Then
                Dim oNewFolder As New FolderItem
                oNewFolder.name = mFileProperties.fileName
                oNewFolder.type = "Report"
                oNewFolder.developerName = mFileProperties.fullName
                ' Trim only removes underscores at the two ends. With namespacePrefix empty, the
                ' key becomes Report____unfiled$public, and the four underscores in the middle
                ' remain.
                oNewFolder.key = (oNewFolder.type & "__" & oNewFolder.namespacePrefix & "__" & oNewFolder.developerName).Trim("_"c)

                SfdcFolderInformation.add(oNewFolder)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Moves every checked report that is not delete-only to one folder picked in a dialog. This
    ''' handler serves both the toolbar button and the group-row menu item. Moved rows are flagged
    ''' for update and unchecked.
    ''' </summary>
    Protected Sub ChangeFolderClick(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonChangeDirectoryChecked.Click

        ' DataTable.Select with a bare Boolean column name returns the rows where that column is
        ' True. The same filter syntax is used by all the Select calls in this class.
        If SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use").Length = 0 Then
            MsgBox("No Reports are selected")
            Exit Sub
        End If

        ' Delete-only rows are warned about here and then excluded by the NOT DeleteOnly filter,
        ' so they never get a new folder.
        If SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use AND DeleteOnly").Length > 0 Then
            If MsgBox("You have selected some reports to change folder that are marked as 'Delete Only' and cannot be moved.  Continue moving updateable reports?", MsgBoxStyle.YesNoCancel, "Can not move some reports") <> vbYes Then
                Exit Sub
            End If
        End If

        If SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use AND linkedReport").Length > 0 Then
            If MsgBox("Some of the selected reports are linked to dashboards. Changing the location could affect data integrity. Continue moving these reports?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Critical, "Moving will cause data loss") <> vbYes Then
                Exit Sub
            End If
        End If


        With New NewReportFolder
            .FolderNames = SfdcFolderInformation.ReportFolderNames
            .ShowDialog()
            If .OkData Then
                For Each dRow As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use and NOT DeleteOnly")
                    dRow("reportFolder") = .SelectedField
                    dRow("CRMfusion__Update") = True
                    dRow("CRMfusion__Use") = False
                Next
            End If
            ' Commits the row edits to the dataset. It runs even when the folder dialog is
            ' cancelled.
            SfdcReportMetaData.AcceptChanges()
        End With

    End Sub


    ''' <summary>
    ''' Left-clicking the Use cell while several rows are selected applies the check state to the
    ''' whole selection. Right-clicking opens a menu that depends on what was hit: report actions on
    ''' a cell, or group actions on a group row.
    ''' </summary>
    Private Sub GridExReportMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GridEXReport.MouseDown

        Dim hti As Janus.Windows.GridEX.GridArea
        hti = GridEXReport.HitTest(e.X, e.Y)

        Select Case e.Button
            Case MouseButtons.Left
                If hti = Janus.Windows.GridEX.GridArea.Cell Then
                    If GridEXReport.ColumnFromPoint(e.X, e.Y).Key.ToLower.Equals("use") Then
                        If GridEXReport.SelectedItems.Count > 1 Then
                            Dim iTop As Integer = GridEXReport.RowPositionFromPoint(e.X, e.Y)
                            CheckSelectedRows(iTop)
                        End If
                    End If
                End If

            Case MouseButtons.Right

                Select Case hti

                    Case Janus.Windows.GridEX.GridArea.Cell

                        ' Moves the current row to the clicked row first, because every menu
                        ' handler reads GridEXReport.CurrentRow or GetRow.
                        GridEXReport.Row = GridEXReport.RowPositionFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()

                        ' both dashboards and reports can be run
                        MasterMenu.MenuItems.Add("View Report in Salesforce", AddressOf Me.ViewReportSfdc)
                        MasterMenu.MenuItems.Add("View Report Details", AddressOf Me.ViewReportClick)

                        If GridEXReport.CurrentRow.DataRow("linkedreport") Then

                            MasterMenu.MenuItems.Add("-") ' divider

                            ' linkedObjectIds holds comma-separated dashboard ids. Each id adds
                            ' one menu item, and its text is the prefix followed by the
                            ' dashboard's full name. ViewDashboardClick later strips that prefix
                            ' off again.
                            Dim oIds As String() = util.DbVarAsString(GridEXReport.CurrentRow.DataRow("linkedObjectIds")).Split(","c)
                            For Each linkedID As String In oIds
                                Dim oDashName As String = "Linked Dashboard: " & SfdcDashboardListing(linkedID).Fullname
                                MasterMenu.MenuItems.Add(oDashName, AddressOf Me.ViewDashboardClick)
                            Next

                        End If

                        MasterMenu.Show(GridEXReport, New Point(e.X, e.Y))

                    Case Janus.Windows.GridEX.GridArea.GroupRow

                        GridEXReport.Row = GridEXReport.RowPositionFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()

                        MasterMenu.MenuItems.Add("Check Group", AddressOf Me.CheckGroupClick)
                        MasterMenu.MenuItems.Add("UnCheck Group", AddressOf Me.UnCheckGroupClick)
                        MasterMenu.MenuItems.Add("-") ' divider

                        MasterMenu.MenuItems.Add("Change Folder for Checked Reports", AddressOf Me.ChangeFolderClick)

                        MasterMenu.Show(GridEXReport, New Point(e.X, e.Y))

                End Select
        End Select

    End Sub

    Protected Sub UnCheckGroupClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' CheckRows is given the group row the right-click selected, and False unchecks the
            ' reports in that group.
            ReportUtility.CheckRows(GridEXReport.CurrentRow, False)
        Catch ex As Exception

        End Try

    End Sub

    Protected Sub CheckGroupClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ReportUtility.CheckRows(GridEXReport.CurrentRow, True)
        Catch ex As Exception

        End Try
    End Sub


    Protected Sub ViewReportSfdc(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the record by the id of the current grid row.
        util.ShowSalesforceData(CStr(GridEXReport.GetRow.DataRow("id")), False)
    End Sub


    ''' <summary>
    ''' Reads the report's metadata by full name through the shared binding, then opens a view
    ''' dialog placed over the clicked cell. Any failure, including a missing session, results in
    ''' one generic message.
    ''' </summary>
    Protected Sub ViewReportClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim oReport As SalesforceMetaData_39.Report
        Dim sReportFullNames(0) As String

        Try
            sReportFullNames(0) = CStr(GridEXReport.GetRow.DataRow("fullname"))

            oReport = MetaDataBinding.readMetadata("Report", sReportFullNames)(0)

            Dim oReportView As New DemandTools.Reporting.SingleReporView
            With oReportView

                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, oReportView, .officeFormAdornerDT)

                .InObject = oReport
                .Name = CType(GridEXReport.GetRow.DataRow("reportName"), String)
                .Description = util.DbVarAsString(GridEXReport.GetRow.DataRow("description"))
                .Title = "Report - " & GridEXReport.GetRow.DataRow("Name")
                .FormLocation = GridEXReport.PointToScreen(GridEXReport.GetCellBounds(GridEXReport.GetRow.Position, GridEXReport.Col).Location)
                .ShowTree()
                .ShowDialog()
            End With

        Catch ex As Exception
            MsgBox("Cannot view report")
        End Try

    End Sub

    Protected Sub ViewDashboardClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim oDashboard As SalesforceMetaData_39.Dashboard

        Dim sDashboardFullNames(0) As String
        Dim oMenuItem As MenuItem = DirectCast(sender, MenuItem)

        Try

        ' 18 is the length of "Linked Dashboard: ", so Substring(18) recovers the full name that
        ' the right-click menu built. If that prefix text changes, this offset must change with
        ' it.
        Dim oMetaListingItem As MetaListingItem = SfdcDashboardListing.ItemByFullName(oMenuItem.Text.Substring(18))

        sDashboardFullNames(0) = oMenuItem.Text.Substring(18)
        oDashboard = MetaDataBinding.readMetadata("Dashboard", sDashboardFullNames)(0)

            Dim oDashboardView As New DemandTools.Reporting.SingleReporView
            With oDashboardView

                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, oDashboardView, .officeFormAdornerDT)

                .InObject = oDashboard
                .Name = oMetaListingItem.Fullname
                .Description = oDashboard.description
                .Title = "Dashboard - " & oDashboard.title
                .FormLocation = GridEXReport.PointToScreen(GridEXReport.GetCellBounds(GridEXReport.GetRow.Position, GridEXReport.Col).Location)
                .ShowTree()
                .ShowDialog()

            End With

        Catch ex As Exception
            MsgBox("Cannot view dashboard")
        End Try

    End Sub

    ''' <summary>
    ''' A real change to the Folder, Name or Description cell flags the row for update. Re-entering
    ''' the same value leaves the flag as it was, because InitialValue is compared with Value.
    ''' </summary>
    Private Sub GridExReportUpdatingCell(sender As Object, e As Janus.Windows.GridEX.UpdatingCellEventArgs) Handles GridEXReport.UpdatingCell
        Try

            Select Case e.Column.Key.ToLower
                Case "reportfolder"

                    If e.InitialValue.Equals(e.Value) Then
                        Exit Sub
                    End If

                    GridEXReport.CurrentRow.DataRow("CRMfusion__Update") = True

                    ' The combo value is looked up as a Report folder, and the folder's name is
                    ' what gets stored in the row.
                    Dim theItem As FolderItem = SfdcFolderInformation(CStr(e.Value), "Report")
                    GridEXReport.CurrentRow.DataRow("reportFolder") = theItem.name
                    GridEXReport.CurrentRow.DataRow("CRMfusion__Update") = True

                Case "name", "description"

                    If e.InitialValue.Equals(e.Value) Then
                        Exit Sub
                    End If

                    GridEXReport.CurrentRow.DataRow("CRMfusion__Update") = True
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the Use checkbox stays editable on delete-only rows. For every other column the edit is
    ''' cancelled whenever the row's DeleteOnly is True.
    ''' </summary>
    Private Sub GridExReportEditingCell(sender As Object, e As Janus.Windows.GridEX.EditingCellEventArgs) Handles GridEXReport.EditingCell

        Select Case True
            Case e.Column.DataMember.ToLower.Equals("crmfusion__use")
                ' do nothing

            Case Else
                e.Cancel = CBool(GridEXReport.GetRow.DataRow("DeleteOnly"))

        End Select

    End Sub

    ''' <summary>
    ''' Builds the tooltip text: a header line, then one "- name" line for each dashboard id. For
    ''' example, ids "a,b" give three lines, with names looked up in SfdcDashboardListing.
    ''' </summary>
    Private Function GetLinkedObjectText(linkedIDs As String) As String
        Dim sToolText As String = "Linked to objects:" & vbCrLf
        For Each s As String In linkedIDs.Split(","c)
            sToolText &= "- " & SfdcDashboardListing(s).Fullname & vbCrLf
        Next
        Return sToolText.Trim(vbCr)

    End Function

    Private Sub GridExReportFetchCellToolTipText(sender As Object, e As Janus.Windows.GridEX.FetchCellToolTipTextEventArgs) Handles GridEXReport.FetchCellToolTipText

        If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
            ' Only reports linked to dashboards get a tooltip, and it lists those dashboards.
            If e.Row.DataRow("linkedReport") Then
                e.ToolTipText = (GetLinkedObjectText(CStr(e.Row.DataRow("linkedObjectIds"))))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Colours and icons are set only for record rows of the report table. The deletion colour wins
    ''' over the update colour.
    ''' </summary>
    Private Sub GridEXReport_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXReport.FormattingRow
        If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then

            If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
                With CType(e.Row.DataRow, DataRowView)
                    If e.Row.Table.Key.ToLower.Equals("reporttable") Then
                        If CBool(.Item("CRMfusion__MarkForDeletion")) Then
                            e.Row.RowStyle = DeletionStyle
                        ElseIf CBool(.Item("CRMfusion__Update")) Then
                            e.Row.RowStyle = UpdateStyle
                        End If

                        ' Icon precedence: delete-only shows image 2, a dashboard-linked report
                        ' shows 0, and any other report shows 1.
                        If e.Row.DataRow("DeleteOnly") Then
                            e.Row.Cells("StatusIcon").ImageIndex = 2
                        ElseIf e.Row.DataRow("linkedreport") Then
                            e.Row.Cells("StatusIcon").ImageIndex = 0
                        Else
                            e.Row.Cells("StatusIcon").ImageIndex = 1
                        End If
                    End If

                End With
            End If

        End If

    End Sub


    ''' <summary>
    ''' Only marks checked rows. Nothing is deleted until the Update button runs, and clearing Use
    ''' unchecks the rows after the action.
    ''' </summary>
    Private Sub MarkReportsForDeletion(sender As Object, e As EventArgs) Handles UiButtonDeleteReports.Click
        For Each dRow As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use")
            dRow("CRMfusion__MarkForDeletion") = True
            dRow("CRMfusion__Use") = False
        Next
    End Sub

    ''' <summary>
    ''' Reverses the deletion mark on checked rows and unchecks them. Pending update flags are left
    ''' as they are.
    ''' </summary>
    Private Sub UnMarkReportsForDeletion(sender As Object, e As EventArgs) Handles UiButtonUnMarkReportsForDeletion.Click
        For Each dRow As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__Use")
            dRow("CRMfusion__MarkForDeletion") = False
            dRow("CRMfusion__Use") = False
        Next
    End Sub

    Private Sub UiButtonGetReportData_Click(sender As Object, e As EventArgs) Handles UiButtonGetReportData.Click
        StartGettingMeta()
    End Sub


    Private Sub UiButtonLoadScenario_Click(sender As Object, e As EventArgs) Handles UiButtonLoadScenario.Click
        LoadScenario()
    End Sub

    Private Sub UiButtonSaveScenario_Click(sender As Object, e As EventArgs) Handles UiButtonSaveScenario.Click
        SaveScenario()
    End Sub

    ''' <summary>
    ''' Turns column auto-resize on or off. When it is switched on, every resizable column whose
    ''' data member does not start with the internal flag prefix is reset to DefaultWidth first.
    ''' </summary>
    Private Sub UiCheckBoxFitGridCheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxFitGrid.CheckedChanged
        Try
            GridEXReport.ColumnAutoResize = UiCheckBoxFitGrid.Checked
            If UiCheckBoxFitGrid.Checked Then
                For Each col As GridEXColumn In GridEXReport.Tables("ReportTable").Columns
                    If Not col.DataMember.ToLower.StartsWith("crmfusion_") And col.AllowSize Then
                        col.Width = DefaultWidth
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox("Cound not fit grid: " & ex.Message)
        End Try
    End Sub

    Private Sub UiButtonExpandClick(sender As Object, e As EventArgs) Handles UiButtonExpand.Click
        GridEXReport.ExpandGroups()
    End Sub

    Private Sub UiButtonCollapseClick(sender As Object, e As EventArgs) Handles UiButtonCollapse.Click
        GridEXReport.CollapseGroups()
    End Sub


    ''' <summary>
    ''' Sets Use on every selected record row to the opposite of the clicked row's current value.
    ''' For example, clicking an unchecked row checks the whole selection. UpdateData then pushes
    ''' the cell edits into the bound table.
    ''' </summary>
    Protected Sub CheckSelectedRows(ByVal selRow As Integer)

        Dim BoolCheck As Boolean = Not GridEXReport.GetRow(selRow).Cells("Use").Value

        For Each row As GridEXSelectedItem In GridEXReport.SelectedItems
            If row.RowType.Equals(RowType.Record) Then
                With row.GetRow
                    .BeginEdit()
                    .Cells("Use").Value = BoolCheck
                    .EndEdit()
                End With
            End If
        Next
        GridEXReport.UpdateData()

    End Sub

    ''' <summary>
    ''' Sends the pending changes. Deletions run first, then updates for rows that are flagged and
    ''' not marked for deletion. Each phase writes a summary to the log, and the two summaries are
    ''' combined into a final message.
    ''' </summary>
    Private Sub UpdateChangedReports(updateRows As Boolean, deleteRows As Boolean)

        Dim sResultsDeleteMsg As String = ""
        Dim sResultsUpdateMsg As String = ""

        ' The error count is reset first, so the later update count subtracts only the errors
        ' logged during this run.
        DTGlobalLogFile.ResetErrorCount()
        DTGlobalLogFile.QuickWriteLogEntry("Report Edit", "Update Reports", "Report", "Report Update started")

        If deleteRows Then
            Dim iDeleting As Int32 = CInt(SfdcReportMetaData.Tables("Report").Select("CRMfusion__MarkForDeletion").Length)

            _DeleteReports = New DeleteMetaData39
            LabelStatus.Text = "Deleting " & iDeleting.ToString() & " Reports"
            Application.DoEvents()

            DTGlobalLogFile.QuickWriteLogEntry("Report Manager", "Report Delete Started", "Report", "")

            ' move list to delete to deletion object
            For Each row As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__MarkForDeletion")
                _DeleteReports.AddDeleteMata(CStr(row("fullname")))
            Next

            _DeleteReports.ForceDeleteMeta()

            ' delete rows of the reports that were deleted successfully
            If Not IsNothing(_DeleteReports.SuccessfulDeletions) Then
                If _DeleteReports.SuccessfulDeletions.Length > 0 Then
                    For Each sDelete As String In _DeleteReports.SuccessfulDeletions
                        Dim row As DataRow = SfdcReportMetaData.Tables("Report").Select("FullName = '" & sDelete & "'")(0)
                        If Not IsNothing(row) Then
                            row.Delete()
                        End If
                    Next
                    SfdcReportMetaData.AcceptChanges()
                End If
            End If

            Dim iErrorCount As Int32 = CInt(_DeleteReports.ErrorCount)
            ' Reports deleted = rows marked minus delete errors. For example, 10 marked and 2
            ' errors gives "8 Reports deleted." followed by the error note.
            Dim iNumDeleted As Int32 = CInt(iDeleting - iErrorCount)
            sResultsDeleteMsg = iNumDeleted.ToString() & " Reports deleted."
            If iErrorCount > 0 Then
                _DeleteReports.LogErrorsToLogFile()
                sResultsDeleteMsg &= "  " & CStr(iErrorCount) & " Reports did not delete and caused an error."
            End If

            DTGlobalLogFile.QuickWriteLogEntry("Report Manager", sResultsDeleteMsg, "", "")
        End If


        If updateRows Then
            Dim oUpdateReports As New UpdateMetaData39UsingUpdateCall
            ' Rows marked for deletion are left out even if they are flagged for update, so the
            ' same report is never both deleted and updated.
            Dim iUpdateReports As Int32 = CInt(SfdcReportMetaData.Tables("Report").Select("CRMfusion__Update And NOT CRMfusion__MarkForDeletion").Length())

            LabelStatus.Text = "Updating " & iUpdateReports.ToString() & " Reports"
            Application.DoEvents()

            'Don't delete and update reports at the same time
            For Each row As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__Update And NOT CRMfusion__MarkForDeletion")
                ' The last argument tells the updater whether the name or description differs from
                ' the snapshot kept in the __Org columns.
                oUpdateReports.AddUpdateMeta(CStr(row("Id")), CStr(row("FullName")), CStr(row("reportFolder")), CStr(row("name")), util.DbVarAsString(row("description")), isRowNewNameOrDescription(row))
            Next

            oUpdateReports.ForceInsertMeta()

            ' For example, 5 queued updates with 1 logged error gives "4 Reports updated" followed
            ' by the error note.
            Dim iNumUpdated As Integer = iUpdateReports - DTGlobalLogFile.ErrorCount
            sResultsUpdateMsg = iNumUpdated.ToString() & " Reports updated"
            If DTGlobalLogFile.ErrorCount > 0 Then
                sResultsUpdateMsg &= "  " & CStr(DTGlobalLogFile.ErrorCount) & " Reports did not update and caused an error"
            End If

            ' Writes the per-report results back into the table. Successful rows get new
            ' snapshots, failed rows are rolled back.
            applyUpdateChangesInDb(oUpdateReports.SingleReportsCol)

            DTGlobalLogFile.QuickWriteLogEntry("Report Manager", sResultsUpdateMsg, "", "")
        End If

        LabelStatus.Text = ""
        DTGlobalLogFile.ForceWriteLog()

        Dim sFinalMsg As String
        ' Spaces in the log path are replaced with "~" in the file link. When only one phase ran,
        ' the blank message leaves leading line breaks, and the Trim on the next line removes
        ' them.
        sFinalMsg = sResultsDeleteMsg & vbCrLf & vbCrLf & sResultsUpdateMsg & vbCrLf & vbCrLf & "Results have been logged in the file:  file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~")

        sFinalMsg = sFinalMsg.Trim()

        sFinalMsg.TrimStart(vbCrLf)
        sFinalMsg.TrimStart(vbCr)
        util.DMsgBox(sFinalMsg, "Report Changes Complete")
    End Sub

    ''' <summary>
    ''' A row counts as renamed or re-described when Name differs from Name__Org, or when
    ''' Description differs from Description__Org. The descriptions are compared after
    ''' util.DbVarAsString converts both values.
    ''' </summary>
    Private Function isRowNewNameOrDescription(ByRef dRow As DataRow) As Boolean
        If Not dRow("Name").Equals(dRow("Name__Org")) Then
            Return True

        ElseIf Not util.DbVarAsString(dRow("Description")).Equals(util.DbVarAsString(dRow("Description__Org"))) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Each update result clears the row's update flag. On success, the __Org snapshots take the
    ''' current values, and fullName and fileName ("reports/" plus the new name) are updated. On
    ''' error, the folder, name and description are restored from the snapshots.
    ''' </summary>
    Private Sub applyUpdateChangesInDb(upResults As ReportUpdateDictionary)

        Dim singleReport As DataRow
        For Each ustr As SingleReportToUpdate In upResults.Values
            ' Each result is matched to its row by Id, and the first matching row is used.
            singleReport = SfdcReportMetaData.Tables("Report").Select("Id = '" & ustr.Id & "'")(0)

            singleReport.Item("CRMfusion__Update") = False
            If Not ustr.HasError Then
                singleReport.Item("reportFolder__Org") = singleReport.Item("reportFolder")
                singleReport.Item("Description__Org") = singleReport.Item("Description")
                singleReport.Item("Name__Org") = singleReport.Item("Name")

                singleReport.Item("fullName") = ustr.FullName
                singleReport.Item("fileName") = "reports/" & ustr.FullName

            Else
                singleReport.Item("reportFolder") = singleReport.Item("reportFolder__Org")
                singleReport.Item("Description") = singleReport.Item("Description__Org")

                singleReport.Item("Name") = singleReport.Item("Name__Org")

            End If
        Next

        SfdcReportMetaData.AcceptChanges()

        ' wipe out all those updates - These will be resaved when the updates are sucessful.
        RevertChangesInDb()

    End Sub

    ''' <summary>
    ''' Any row still flagged for update is returned to its __Org snapshot values and unflagged.
    ''' After applyUpdateChangesInDb, these are rows that got no update result.
    ''' </summary>
    Private Sub RevertChangesInDb()
        For Each singleReport As DataRow In SfdcReportMetaData.Tables("Report").Select("CRMfusion__Update")
            singleReport.Item("CRMfusion__Update") = False
            singleReport.Item("reportFolder") = singleReport.Item("reportFolder__Org")
            singleReport.Item("Description") = singleReport.Item("Description__Org")

            singleReport.Item("Name") = singleReport.Item("Name__Org")
        Next

        SfdcReportMetaData.AcceptChanges()

    End Sub

    Private Function UpdateErrorString(ByRef dResult As SalesforceMetaData_39.DeployResult) As String
        Dim sbReport As New StringBuilder
        If IsNothing(dResult.details.retrieveResult.messages) Then
            sbReport.AppendLine("No error result provided")
            Return sbReport.ToString
        End If
        For Each mMess As SalesforceMetaData_39.RetrieveMessage In dResult.details.retrieveResult.messages
            sbReport.AppendLine("Error in report: " & mMess.fileName & ". " & util.DbVarAsString(mMess.problem))
        Next
        Return sbReport.ToString
    End Function

    ''' <summary>
    ''' Rebuilds the grid from scratch on each load. It creates a checkbox, a status icon, a hidden
    ''' id and a Folder combo, adds editable Name and Description columns and read-only date and
    ''' user columns, binds the Report table, and groups the rows by folder.
    ''' </summary>
    Private Sub ShowDupeGrid()
        ' Wipe out contents of grid before reusing - Initialized in the layout
        GridEXReport.Tables.Clear()
        GridEXReport.Layouts.Clear()

        Dim gtReports As New GridEXTable
        gtReports.DataMember = "CRMfusion__Reports"
        gtReports.Key = "ReportTable"
        gtReports.ColumnHeaders = InheritableBoolean.True

        ' The key "Use" is the name the mouse handler and CheckSelectedRows look up. The data
        ' member is the selection flag that all the Select filters test.
        Dim oCol As GridEXColumn = gtReports.Columns.Add("Use")
        oCol.ColumnType = ColumnType.CheckBox
        oCol.DataMember = "CRMfusion__Use"
        oCol.Caption = ""
        oCol.EditType = Janus.Windows.GridEX.EditType.CheckBox
        oCol.Width = 25
        oCol.AllowSize = False

        ' This image column is not bound to data. FormattingRow sets its icon on each record row.
        oCol = gtReports.Columns.Add("StatusIcon")
        oCol.ColumnType = ColumnType.Image
        oCol.Caption = ""
        oCol.Width = 20
        oCol.AllowSize = False
        oCol.AllowSort = False
        oCol.CellToolTip = CellToolTip.Automatic

        oCol = gtReports.Columns.Add("CRMfusion__Id")
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "CRMfusion__Id"
        oCol.Caption = "Id"
        oCol.Visible = False
        oCol.Width = 0
        oCol.AllowSize = False
        oCol.AllowSort = False

        ' The combo's choices come from SfdcFolderInformation, so the unfiled folder must already
        ' have been added. The list is sorted for display.
        oCol = gtReports.Columns.Add("reportFolder")
        oCol.HasValueList = True
        SfdcFolderInformation.SetReportFolderValueList(oCol.ValueList)
        oCol.ValueList.Sort()

        oCol.DataMember = "reportFolder"
        oCol.Caption = "Folder"
        oCol.Visible = True
        oCol.Width = DefaultWidth
        oCol.EditType = EditType.Combo


        oCol = gtReports.Columns.Add("Name")
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "Name"
        oCol.Caption = "Name"
        oCol.HeaderImageIndex = 25
        oCol.EditType = EditType.TextBox
        oCol.FilterEditType = FilterEditType.TextBox
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("Description")
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "Description"
        oCol.Caption = "Description"
        oCol.HeaderImageIndex = 25
        oCol.EditType = EditType.TextBox
        oCol.FilterEditType = FilterEditType.TextBox
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("createdByName")
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "createdByName"
        oCol.Caption = "Created By"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("createdDate")
        oCol.FormatString = "D"
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "createdDate"
        oCol.Caption = "Created Date"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("lastModifiedByName")
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "lastModifiedByname"
        oCol.Caption = "Modified By"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("lastModifiedDate")
        oCol.FormatString = "D"
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "lastModifiedDate"
        oCol.Caption = "Modified Date"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("lastvieweddate")
        oCol.FormatString = "D"
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "lastvieweddate"
        oCol.Caption = "Last Viewed Date"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth


        oCol = gtReports.Columns.Add("lastreferenceddate")
        oCol.FormatString = "D"
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "lastreferenceddate"
        oCol.Caption = "Last Referenced Date"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        oCol = gtReports.Columns.Add("lastrundate")
        oCol.FormatString = "D"
        oCol.ColumnType = ColumnType.Text
        oCol.DataMember = "lastrundate"
        oCol.Caption = "Last Run Date"
        oCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        oCol.Width = DefaultWidth

        GridEXReport.RootTable = gtReports
        ' Set layout for color formatting
        Dim layout As GridEXLayout = GridEXReport.GetLayout()
        layout.Key = "ReportLayout"
        layout.DataSource = SfdcReportMetaData
        layout.DataMember = "Report"
        GridEXReport.Layouts.Add(layout)
        GridEXReport.CurrentLayout = GridEXReport.Layouts("ReportLayout")

        GridEXReport.SetDataBinding(SfdcReportMetaData.Tables("Report"), "")

        GridEXReport.GroupByBoxVisible = True
        GridEXReport.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        ' Grouping by folder, collapsed by default, produces the group rows that offer the Check
        ' Group, UnCheck Group and Change Folder menu.
        GridEXReport.RootTable.Groups.Add(New GridEXGroup(GridEXReport.RootTable.Columns("reportFolder")))

        GridEXReport.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed

        FindGridEx1.GridExToSearch = GridEXReport
        GridEXReport.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2010
    End Sub

    ''' <summary>
    ''' Counts pending updates and deletions, asks the user to confirm with the matching message,
    ''' records the click, and then runs UpdateChangedReports with flags for the phases that have
    ''' work.
    ''' </summary>
    Private Async Sub UiButtonUpdateReportsClick(sender As Object, e As EventArgs) Handles UiButtonUpdateReports.Click
        Try
            ' This count includes every flagged row. UpdateChangedReports later also leaves out
            ' rows that are marked for deletion.
            Dim ToUpdateCount As Int32 = CInt(SfdcReportMetaData.Tables("Report").Select("CRMfusion__Update").Length())
            Dim ToDeleteCount As Int32 = CInt(SfdcReportMetaData.Tables("Report").Select("CRMfusion__MarkForDeletion").Length())
            Dim doUpdate As Boolean = False
            Dim doDelete As Boolean = False

            Dim sUpConfirmMsg As String = "NO RESTORE FILES are created for changes. " & _
                                          "Deleted reports do go to the recycle bin and can be undeleted if necessary.  Continue?"
            If ToUpdateCount + ToDeleteCount = 0 Then
                MsgBox("No updates or deletions to process")
                Exit Sub
            End If
            If ToUpdateCount > 0 And ToDeleteCount > 0 Then
                doUpdate = True
                doDelete = True
                If MsgBox("You are about to update " & ToUpdateCount.ToString() & " reports" & " and delete " & ToDeleteCount.ToString() & " reports." & vbCrLf & vbCrLf & sUpConfirmMsg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            ElseIf (ToUpdateCount > 0) Then
                doUpdate = True
                If MsgBox("You are about to update " & ToUpdateCount.ToString() & " reports." & vbCrLf & vbCrLf & sUpConfirmMsg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                doDelete = True
                If MsgBox("You are about to delete " & ToDeleteCount.ToString() & " reports." & vbCrLf & vbCrLf & sUpConfirmMsg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            ' An exception from this call is reported by the Catch below, and
            ' UpdateChangedReports then does not run.
            Await DTGlobalGoogleAnalytics.PushAsync("Run", "ReportEdit", "Update Reports button clicked", "")

            UpdateChangedReports(doUpdate, doDelete)
        Catch ex As Exception
            LabelStatus.Text = ""
            MsgBox("Could not complete report changes: " & ex.Message)
        End Try

    End Sub

End Class
