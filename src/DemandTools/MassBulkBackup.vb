' Lets the user pick Salesforce objects and back them up, either into an Access database file or
' as CSV files in a directory, and saves or loads those choices as scenario files. mcLoad fills
' the object checklist from global metadata. UiButtonExport_Click checks the selection and target,
' adds the date or time suffix, builds a fresh TableLoadDictionary with one entry per object, and
' then turns on TimerStatus. Each tick starts the next table when none is loading and repaints the
' status tree. When the dictionary reports LoadDone, the tick logs a summary and either re-enables
' the form or, in batch mode, ends the program. RunBatch loads a scenario and sets the target, and
' when BatchMode is set it also starts the export.
Imports DemandTools.BulkAPI
Imports Crownwood.DotNetMagic.Controls

Public Class MassBulkBackup
    ''' <summary>
    ''' Applies the incoming style only to the first color scheme of the form's style manager.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Keeps mcLoad from adding the object list a second time. It stays False after a failed load,
    ''' so a later call tries again.
    ''' </summary>
    Public IsLoaded As Boolean = False
    ''' <summary>
    ''' Holds the database file path or the CSV directory, depending on the backup type. It is
    ''' stored without the date or time suffix, which is added at export time. The radio handler and
    ''' loadScenarioFile clear it.
    ''' </summary>
    Private ExportFileName As String = ""
    Private ExportTables() As String = Nothing
    ''' <summary>
    ''' Replaced with a new instance on every export run. The timer, the status display and cancel
    ''' all read whichever instance is current.
    ''' </summary>
    Private masterBackupDictionary As New TableLoadDictionary
    ''' <summary>
    ''' The lower-case name of the table most recently started. UpdateStatusDisplay paints the
    ''' matching node red, and it is set back to "" at completion or cancel so no node stays red.
    ''' </summary>
    Private currentLoadingTable As String = String.Empty
    Dim m_batchMode As Boolean = False
    ''' <summary>
    ''' Changes only through the radio-button handler, so it always matches whichever radio button
    ''' was checked last.
    ''' </summary>
    Private _mBackupType As BulkAPI.BackupType = BulkAPI.BackupType.DatabaseBackup
    Private _mCurrentScenarioFile As String = ""
    Public Property CurrentScenarioFile() As String
        Get
            Return _mCurrentScenarioFile
        End Get
        Set(ByVal value As String)
            _mCurrentScenarioFile = value
        End Set
    End Property
    Public ReadOnly Property IsDatabaseBackup() As Boolean
        Get
            If _mBackupType.Equals(BulkAPI.BackupType.DatabaseBackup) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property BackupType() As BackupType
        Get
            Return _mBackupType
        End Get
    End Property

    ''' <summary>
    ''' Maps the words "comma" and "tab" in any case, and passes any other text through unchanged.
    ''' For example ";" returns ";" and "Tab" returns a tab character. Empty text is prevented by
    ''' the TextChanged handler, which resets the combo box to its first item.
    ''' </summary>
    Public ReadOnly Property CsvSeparator() As String
        Get
            Dim csvSep As String = UiComboBoxCSVsep.Text.ToLower
            Select Case csvSep
                Case "comma"
                    Return ","
                Case "tab"
                    Return vbTab
                Case Else
                    Return _UiComboBoxCSVsep.Text
            End Select
        End Get
    End Property
    ''' <summary>
    ''' A Nothing text, "default" or any unrecognized name falls back to Encoding.Default. A known
    ''' name is matched without regard to case, so "UTF8" returns Encoding.UTF8.
    ''' </summary>
    Public ReadOnly Property CsvEncoding() As System.Text.Encoding
        Get
            If IsNothing(UiComboBoxEncoding.Text) Then
                Return System.Text.Encoding.Default
            Else
                Select Case UiComboBoxEncoding.Text.ToLower
                    Case "default"
                        Return System.Text.Encoding.Default
                    Case "bigendianunicode"
                        Return System.Text.Encoding.BigEndianUnicode
                    Case "ascii"
                        Return System.Text.Encoding.ASCII
                    Case "unicode"
                        Return System.Text.Encoding.Unicode
                    Case "utf32"
                        Return System.Text.Encoding.UTF32
                    Case "utf7"
                        Return System.Text.Encoding.UTF7
                    Case "utf8"
                        Return System.Text.Encoding.UTF8
                    Case Else
                        Return System.Text.Encoding.Default
                End Select
            End If

        End Get
    End Property
    Public WriteOnly Property ShowHelpIcons() As Boolean
        Set(ByVal value As Boolean)
            util.setHelpIconVisibility(Me, value)
        End Set
    End Property

    Public Property BatchMode() As Boolean
        Get
            Return m_batchMode
        End Get

        Set(ByVal value As Boolean)
            m_batchMode = value
        End Set
    End Property
    ''' <summary>
    ''' Runs unattended from a scenario file and an export target. The target decides the backup
    ''' type: an existing directory means a CSV backup, and any other path is treated as a database
    ''' file name.
    ''' </summary>
    Public Sub RunBatch(ByVal inExportFileName As String,
                        ByVal scenarioFile As String,
                        Optional ByVal encoding As String = "")
        Dim rObjs() As String


        ' If the scenario cannot be loaded, the failure is logged and the program is ended instead
        ' of going on.
        If loadScenarioFile(scenarioFile) Then


            ' An encoding given by the caller overrides the one stored in the scenario.
            If encoding.Length > 0 Then
                UiComboBoxEncoding.Text = encoding
            End If


            rObjs = buildExportObjs()



            ' With nothing checked, the run is logged as having no objects and the program is
            ' ended.
            If rObjs Is Nothing OrElse rObjs.Length = 0 Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Load scenario in batch", "", "No objects selected to export")
                util.EndDemandTools(False)
            End If
            If IO.Directory.Exists(inExportFileName) Then
                UiRadioButtonCSV.Checked = True

                If encoding.Length > 0 Then
                    UiComboBoxEncoding.Text = encoding
                End If

            Else : UiRadioButtonDatabase.Checked = True
            End If
            ExportFileName = inExportFileName

            ' For CSV backups, UiButtonExport_Click replaces ExportFileName with
            ' FolderBrowser.SelectedPath whenever the two differ, so both must carry the same
            ' path.
            FolderBrowser.SelectedPath = inExportFileName

            ' The export starts immediately only in batch mode. Otherwise the form is just left
            ' prepared with the scenario and target.
            If m_batchMode Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Batch backup started with scenario [" & scenarioFile & "] and export file [" & inExportFileName & "]",
                                                                  "", "")
                UiButtonExport_Click(Nothing, Nothing)
            End If
        Else
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Load scenario in batch", "", "failed to load scenario")
            util.EndDemandTools(False)
        End If

    End Sub
    ''' <summary>
    ''' The save-dialog filter is reset on every call: a 64-bit process offers only .accdb, and a
    ''' 32-bit one also offers .mdb. The object list is built once, skipping objects in
    ''' DoNotExportTables and those that are not queryable.
    ''' </summary>
    Public Sub mcLoad()
        If System.Environment.Is64BitProcess Then
            sdExport.Filter = "Access 2007 Database|*.accdb"
        Else
            sdExport.Filter = "Access Pre 2007 Database|*.mdb|Access 2007 Database|*.accdb"
        End If

        If Not IsLoaded Then
            Me.Refresh()
            Try
                For Each salesObj As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
                    If Not util.inList(salesObj.name, StartupGlobals.DTGlobalPrims.DoNotExportTables) And salesObj.queryable Then
                        CLBObjects.Items.Add(salesObj.name)
                    End If
                Next
                IsLoaded = True
            Catch ex As Exception
                ' An exception while reading the metadata leaves the list as far as it got and
                ' keeps IsLoaded False.
                MsgBox("Error accessing data from salesforce", MsgBoxStyle.Critical, "DemandTools")
                IsLoaded = False
            End Try

        End If
    End Sub
    ''' <summary>
    ''' In database mode this asks for a file, and in CSV mode it asks for a directory.
    ''' </summary>
    Private Sub UiButtonSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonSelectFile.Click
        If IsDatabaseBackup Then
            If sdExport.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The extension is checked without regard to case, so "BACKUP.ACCDB" is accepted.
                If Not (sdExport.FileName.ToLower.EndsWith(".mdb") Or sdExport.FileName.ToLower.EndsWith(".accdb")) Then
                    MsgBox("Invalid database name.  Name must have the extension .mdb or .accdb", MsgBoxStyle.Exclamation, "Invalid Database Name")
                    Exit Sub
                End If
                ' An existing file at the suffixed name is deleted now. However, the unsuffixed
                ' name is what gets stored, and the suffix is applied again at export time,
                ' possibly with a later clock value.
                Dim finalFileName As String = getFinalFileName(sdExport.FileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)
                If IO.File.Exists(finalFileName) Then
                    Try
                        Kill(finalFileName)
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
        Else 'user has selected CSV back up.
            Me.FolderBrowser.ShowNewFolderButton = True
            If FolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                If FolderBrowser.SelectedPath.Length > 0 Then
                    LabelExportFileName.Text = FolderBrowser.SelectedPath
                    ExportFileName = FolderBrowser.SelectedPath

                    ' Builds the final CSV path, which hands the date/time subdirectory to
                    ' util.createDirectory. It then warns when that directory already has files,
                    ' because the backup may delete some of them.
                    If IO.Directory.GetFiles(getFinalCsvPath(FolderBrowser.SelectedPath, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)).Count > 0 Then
                        MsgBox("There are " & IO.Directory.GetFiles(getFinalCsvPath(FolderBrowser.SelectedPath, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)).Count & " files in the directory " & getFinalCsvPath(FolderBrowser.SelectedPath, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked) & ".  Some of these files could be deleted during the backup", MsgBoxStyle.Critical)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Inserts the suffixes before the extension. For example, "C:\bk\org.accdb" with both flags
    ''' becomes "C:\bk\org_yyyyMMdd_HHmmss.accdb". Now is read separately for the date part and the
    ''' time part.
    ''' </summary>
    Private Function getFinalFileName(ByVal curFileName As String, ByVal useDate As Boolean, ByVal useTime As Boolean) As String
        Dim rString As String = IO.Path.GetDirectoryName(curFileName) & "\" & IO.Path.GetFileNameWithoutExtension(curFileName)
        Dim fExt As String = IO.Path.GetExtension(curFileName)
        If useDate Then
            rString = rString & "_" & Now.ToString("yyyyMMdd")
        End If
        If useTime Then
            rString = rString & "_" & Now.ToString("HHmmss")
        End If
        Return rString & fExt
    End Function
    ''' <summary>
    ''' Adds a subdirectory named after the date and/or time. "D:\out\" with only the date flag
    ''' becomes "D:\out\yyyyMMdd", and with both flags the folder name is "yyyyMMdd_HHmmss". With
    ''' neither flag the path comes back unchanged and no directory call is made.
    ''' </summary>
    Private Function getFinalCsvPath(ByVal curPath As String, ByVal useDate As Boolean, ByVal useTime As Boolean) As String
        Dim rString As String = String.Empty
        If useDate And useTime Then
            rString = Now.ToString("yyyyMMdd") & "_" & Now.ToString("HHmmss")
        ElseIf useDate Then
            rString = Now.ToString("yyyyMMdd")
        ElseIf useTime Then
            rString = Now.ToString("HHmmss")
        End If
        If rString.Length > 0 Then
            ' Trailing backslashes are trimmed first, so the result never has a doubled separator.
            curPath = curPath.TrimEnd("\"c) & "\" & rString
            util.createDirectory(curPath)
        End If
        Return curPath
    End Function
    ''' <summary>
    ''' Grows the array by one slot for each checked item. When nothing is checked, rArr is never
    ''' dimensioned and Nothing is returned rather than an empty array. Callers therefore test
    ''' IsNothing, and Nothing is also returned on any exception.
    ''' </summary>
    Private Function buildExportObjs() As String()
        Dim rArr() As String = Nothing
        Dim i As Integer = 0
        Try
            For n As Integer = 0 To CLBObjects.CheckedItems.Count - 1
                ReDim Preserve rArr(i)
                rArr(i) = CStr(CLBObjects.CheckedItems(n))
                i += 1
            Next
            Return rArr
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The root node is the database file or directory. Each child's Tag holds the lower-cased
    ''' table name, and UpdateStatusDisplay, the log writer and cancel use that Tag as the key into
    ''' masterBackupDictionary.
    ''' </summary>
    Private Sub buildTreeView(ByVal dbName As String, ByVal tableList() As String)
        buTV.Nodes.Clear()
        Dim rNode As New Node(dbName)
        rNode.NodeFont = New Font("Tahoma", 9.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        buTV.Nodes.Add(rNode)
        Dim tNode As Node
        For Each tbl As String In tableList
            tNode = New Node(tbl)
            tNode.Tag = tbl.ToLower
            tNode.SelectedImageIndex = 0
            tNode.ImageIndex = 0
            tNode.NodeFont = New Font("Tahoma", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            rNode.Nodes.Add(tNode)
        Next
        buTV.ExpandAll()

        buTV.Refresh()
        ' Lets the form repaint, because the export click builds the tree and creates jobs in a
        ' loop on the UI thread.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Walks the table nodes and updates only those for which the dictionary's default member
    ''' returns True. Image indexes are 1 for in progress, 2 for batch done/hold, 3 for loading, 4
    ''' for success and 5 for failed. Any other status keeps the previous image.
    ''' </summary>
    Private Sub UpdateStatusDisplay()
        Dim curTable As String
        For Each n As Node In buTV.Nodes.Item(0).Nodes
            curTable = n.Tag.ToString.ToLower
            If masterBackupDictionary(curTable) Then
                If curTable.ToLower.Equals(currentLoadingTable.ToLower) Then
                    n.ForeColor = System.Drawing.Color.Red
                Else
                    n.ForeColor = Nothing
                End If
                Dim bltItem As BulkAPI.BulkLoadTable = masterBackupDictionary.bltItem(curTable)

                n.Text = bltItem.sfdcObject & " - " & bltItem.Status

                Select Case bltItem.LoadStatus
                    Case DTConstants.BulkLoadTableStatus.InProgress
                        n.ImageIndex = 1
                        n.SelectedImageIndex = 1
                    Case DTConstants.BulkLoadTableStatus.BatchDoneHold
                        n.ImageIndex = 2
                        n.SelectedImageIndex = 2
                    Case DTConstants.BulkLoadTableStatus.Success
                        n.ImageIndex = 4
                        n.SelectedImageIndex = 4
                    Case DTConstants.BulkLoadTableStatus.Failed
                        n.ImageIndex = 5
                        n.SelectedImageIndex = 5
                        ' A failed table shows its error message in place of its status text.
                        n.Text = bltItem.sfdcObject & " - " & bltItem.ErrorMsg
                    Case DTConstants.BulkLoadTableStatus.LoadingTable
                        n.ImageIndex = 3
                        n.SelectedImageIndex = 3
                    Case Else
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts at most one table at a time. A new table is started only when the dictionary reports
    ''' an empty CurrentLoadingTable, and an empty NextTableToLoad means none are left. The display
    ''' is refreshed before ProcessTableLoad so the new table already shows red.
    ''' </summary>
    Private Sub tryFillTables()
        If masterBackupDictionary.CurrentLoadingTable.Length = 0 Then
            currentLoadingTable = masterBackupDictionary.NextTableToLoad
            If currentLoadingTable.Length > 0 Then
                UpdateStatusDisplay()
                masterBackupDictionary.bltItem(currentLoadingTable).ProcessTableLoad()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Polls until LoadDone is reached. The timer is switched off first so that later ticks cannot
    ''' produce the summary again.
    ''' </summary>
    Private Sub TimerStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStatus.Tick
        If masterBackupDictionary.LoadDone = False Then
            tryFillTables()
            UpdateStatusDisplay()
        Else
            TimerStatus.Enabled = False
            ' With two failed tables, the message reads "...there were 2 tables that did not
            ' backup." followed by the bulk-API explanation, which is appended only when the count
            ' is above zero.
            Dim fStr As String = "BulkBackup completed and there were " & CType(masterBackupDictionary.nonSuccessTables, String) & " tables that did not backup. "
            If masterBackupDictionary.nonSuccessTables > 0 Then
                fStr = fStr & "This could be due to a failure in the bulk export or that the object is NOT supported by the Salesforce Bulk API."
            End If
            ' Spaces in the paths are replaced with "~" in the message text.
            fStr = fStr & vbCrLf & vbCrLf & "Results have been logged in the file:  file://" & StartupGlobals.DTGlobalLogFile.LogFileName.Replace(" ", "~")
            If IsDatabaseBackup Then
                fStr = fStr & vbCrLf & vbCrLf & "Data has been saved to the file:  file://" & ExportFileName.Replace(" ", "~")
            Else
                fStr = fStr & vbCrLf & vbCrLf & "Data has been saved to the directory:  file://" & ExportFileName.Replace(" ", "~")
            End If
            currentLoadingTable = ""
            UpdateStatusDisplay()
            ' Runs after the final repaint, so the per-table log entries use the same final
            ' statuses the tree shows.
            recordBulkStatusToLogFile()
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", fStr, "", "")
            StartupGlobals.DTGlobalLogFile.ForceWriteLog()
            mbbPB.Value = mbbPB.Maximum
            mbbPB.Style = ProgressBarStyle.Continuous
            LabelStatus.Text = "Done"
            ' In batch mode the program ends here. buttonSet is skipped and no message box is
            ' shown, and a task is created only when CreateBatchTasks is on.
            If BatchMode Then
                If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("BulkBackup Completed", fStr, 1)
                End If
                util.EndDemandTools(False)
                Exit Sub
            Else : util.DMsgBox(fStr, "BulkBackup completed")
            End If
            buttonSet(True)
        End If
    End Sub
    ''' <summary>
    ''' Writes one log entry per table, keyed by the lower-cased node Tag, with a readable form of
    ''' its load status. Failed tables include their error message.
    ''' </summary>
    Private Sub recordBulkStatusToLogFile()
        Dim curTable As String = String.Empty
        Dim statStr As String = String.Empty

        For Each n As Node In buTV.Nodes.Item(0).Nodes
            curTable = n.Tag.ToString.ToLower
            If masterBackupDictionary(curTable) Then
                Dim bltItem As BulkAPI.BulkLoadTable = masterBackupDictionary.bltItem(curTable)

                Select Case bltItem.LoadStatus
                    Case DTConstants.BulkLoadTableStatus.InProgress
                        statStr = "In Progress"
                    Case DTConstants.BulkLoadTableStatus.BatchDoneHold
                        statStr = "On Hold"
                    Case DTConstants.BulkLoadTableStatus.Success
                        statStr = "Success"
                    Case DTConstants.BulkLoadTableStatus.Failed
                        statStr = "Failed - " & bltItem.ErrorMsg
                    Case DTConstants.BulkLoadTableStatus.LoadingTable
                        statStr = "Loading"
                    Case Else
                End Select
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Table load", curTable, statStr)

            End If
        Next
    End Sub
    Private Sub UiButtonSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectNone.Click
        For n As Integer = 0 To CLBObjects.Items.Count - 1
            CLBObjects.SetItemChecked(n, False)
        Next
    End Sub
    Private Sub UiButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectAll.Click
        For n As Integer = 0 To CLBObjects.Items.Count - 1
            CLBObjects.SetItemChecked(n, True)
        Next
    End Sub
    ''' <summary>
    ''' Checking the box ticks every object and locks the list. Unchecking it unlocks the list but
    ''' leaves the items ticked.
    ''' </summary>
    Private Sub UiCheckBoxExportAllTables_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiCheckBoxExportAllTables.CheckedChanged
        If UiCheckBoxExportAllTables.Checked Then UiButtonSelectAll_Click(Nothing, Nothing)
        CLBObjects.Enabled = Not UiCheckBoxExportAllTables.Checked
    End Sub
    ''' <summary>
    ''' Handles both radio buttons. A switch unchecks one and checks the other, so this runs twice,
    ''' and both runs leave the same state. The target is cleared because a file path and a
    ''' directory cannot stand in for each other.
    ''' </summary>
    Private Sub UiRadioButtonDatabase_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiRadioButtonDatabase.CheckedChanged, UiRadioButtonCSV.CheckedChanged
        If UiRadioButtonDatabase.Checked Then
            _mBackupType = BulkAPI.BackupType.DatabaseBackup
            UiGroupBoxExportFileName.Text = "Export File Name"
            UiButtonSelectFile.Text = "Select File"
            UiCheckBoxAppendDate.Text = "Append Date To Access File Name (yyyymmdd)"
            UiCheckBoxAppendTime.Text = "Append Time To Access File Name (hhmmss)"
        Else
            _mBackupType = BulkAPI.BackupType.CsvBackup
            UiGroupBoxExportFileName.Text = "CSV Export Directory"
            UiButtonSelectFile.Text = "Select Directory"
            UiCheckBoxAppendDate.Text = "Append Date To Export Directory (yyyymmdd)"
            UiCheckBoxAppendTime.Text = "Append Time To Export Directory (hhmmss)"
        End If
        ' Encoding and separator controls apply only to CSV backups, so they are shown only in
        ' that mode.
        UiComboBoxEncoding.Visible = UiRadioButtonCSV.Checked
        LabelEncoding.Visible = UiRadioButtonCSV.Checked
        UiComboBoxCSVsep.Visible = UiRadioButtonCSV.Checked
        LabelCSVSeparator.Visible = UiRadioButtonCSV.Checked
        ExportFileName = ""
        LabelExportFileName.Text = ""
    End Sub
    ''' <summary>
    ''' Enables or disables the run-setup buttons together and gives Cancel the opposite state, so
    ''' Cancel is usable only while a run is active.
    ''' </summary>
    Private Sub buttonSet(ByVal offOn As Boolean)
        UiButtonExport.Enabled = offOn
        UiButtonLoadScenario.Enabled = offOn
        UiButtonSaveScenario.Enabled = offOn
        UiButtonClearScenario.Enabled = offOn
        UiButtonSelectAll.Enabled = offOn
        UiButtonSelectFile.Enabled = offOn
        UiButtonSelectNone.Enabled = offOn
        UiButtonCancel.Enabled = Not offOn
    End Sub
    ''' <summary>
    ''' Stops polling and cancels only tables in progress, on hold or loading. Finished and failed
    ''' tables are left as they are. Unlike completion, no summary is logged or shown.
    ''' </summary>
    Private Sub UiButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonCancel.Click
        TimerStatus.Enabled = False
        Dim curTable As String
        For Each n As Node In buTV.Nodes.Item(0).Nodes
            curTable = n.Tag.ToString.ToLower
            If masterBackupDictionary(curTable) Then
                Dim bltItem As BulkAPI.BulkLoadTable = masterBackupDictionary.bltItem(curTable)
                Select Case bltItem.LoadStatus
                    Case DTConstants.BulkLoadTableStatus.InProgress, DTConstants.BulkLoadTableStatus.BatchDoneHold, DTConstants.BulkLoadTableStatus.LoadingTable
                        LabelStatus.Text = "Cancelling job: " & bltItem.sfdcObject
                        bltItem.CancelLoad()
                    Case Else
                End Select
            End If
        Next
        currentLoadingTable = ""
        UpdateStatusDisplay()
        mbbPB.Value = mbbPB.Maximum
        mbbPB.Style = ProgressBarStyle.Continuous
        buttonSet(True)
    End Sub
    ''' <summary>
    ''' When "export all" is on, ExportAll is set and no table list is stored. Otherwise the checked
    ''' names are saved. Format, separator, encoding and suffix flags are always saved, but the
    ''' export target is not.
    ''' </summary>
    Private Sub UiButtonSaveScenario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonSaveScenario.Click
        Dim i As New DTdataStore.BulkBackupScenario
        Dim s As New DTdataStore


        Dim ExportObjs() As String = Nothing
        Try
            ExportObjs = buildExportObjs()
            ' The check passes when tables are selected or "export all" is on, because
            ' buildExportObjs returns Nothing only when nothing is checked.
            If IsNothing(ExportObjs) And Not UiCheckBoxExportAllTables.Checked Then
                MsgBox("You must select at least one table to export or export all tables")
                Exit Sub
            End If
            If UiCheckBoxExportAllTables.Checked Then
                i.ExportAll = True
            Else
                i.ExportAll = False
                i.ExportTables = ExportObjs
            End If
            i.DataBaseBackup = UiRadioButtonDatabase.Checked
            i.CsvSep = UiComboBoxCSVsep.Text
            i.CsvEncoding = UiComboBoxEncoding.Text
            i.AppendDate = UiCheckBoxAppendDate.Checked
            i.AppendTime = UiCheckBoxAppendTime.Checked

            Me.SaveScenario.DefaultExt = "BBxml"
            Me.SaveScenario.Filter = "BulkBackup Scenarios|*.BBxml"
            If SaveScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
                s.SerializeToFile(CObj(i), SaveScenario.FileName, i.GetType)
                CurrentScenarioFile = SaveScenario.FileName
                hst_snMain.ShowFormTxt()
            End If
        Catch ex As Exception
            MsgBox("Error saving scenario")
        End Try
    End Sub
    Private Sub UiButtonLoadScenario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click
        Me.LoadScenario.DefaultExt = "BBxml"
        Me.LoadScenario.Filter = "BulkBackup Scenarios|*.BBxml"
        If LoadScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not loadScenarioFile(Me.LoadScenario.FileName) Then
                MsgBox("Error Loading Scenario")
            End If
        End If
    End Sub
    Private Sub UiButtonClearScenario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonClearScenario.Click
        LabelExportFileName.Text = ""
        ExportFileName = ""
        UiRadioButtonDatabase.Checked = True
        UiCheckBoxExportAllTables.Checked = False
        buTV.Nodes.Clear()
        CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()
        UiButtonSelectNone_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Clears the export target first, since scenarios do not carry one. Returns False for a
    ''' missing file or any error while filling the form. Deserialization runs before the Try block,
    ''' so its exceptions go to the caller.
    ''' </summary>
    Private Function loadScenarioFile(ByVal fName As String) As Boolean
        Dim i As New DTdataStore.BulkBackupScenario
        Dim s As New DTdataStore

        ExportFileName = ""
        LabelExportFileName.Text = ""

        If Not My.Computer.FileSystem.FileExists(fName) Then Return False
        s.DeSerializeFromFile(fName, i, i.GetType)
        Try
            'Try to load the data into the form
            If i.ExportAll Then
                UiCheckBoxExportAllTables.Checked = True
            Else
                UiCheckBoxExportAllTables.Checked = False
                ' The list is passed to util.clearCLB, and then each item whose text is found in
                ' the scenario's ExportTables is ticked.
                util.clearCLB(Me.CLBObjects)
                For n As Integer = 0 To CLBObjects.Items.Count - 1
                    If util.InListArray(CLBObjects.Items.Item(n).ToString, i.ExportTables, False) Then
                        CLBObjects.SetItemChecked(n, True)
                    End If
                Next
            End If

            ' Setting the radio button runs its handler, which resets labels and clears the target
            ' again.
            If i.DataBaseBackup Then
                UiRadioButtonDatabase.Checked = True
            Else
                UiRadioButtonCSV.Checked = True
            End If
            UiComboBoxEncoding.Text = i.CsvEncoding
            UiComboBoxCSVsep.Text = i.CsvSep
            UiCheckBoxAppendDate.Checked = i.AppendDate
            UiCheckBoxAppendTime.Checked = i.AppendTime
            CurrentScenarioFile = fName

            hst_snMain.ShowFormTxt()

        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Rejects an empty separator by resetting to the first item. That change raises this event
    ''' again with non-empty text, so the message box shows only once.
    ''' </summary>
    Private Sub UiComboBoxCsVsepTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiComboBoxCSVsep.TextChanged
        If UiComboBoxCSVsep.Text = "" Then
            MsgBox("You must supply a CSV separator")
            UiComboBoxCSVsep.SelectedIndex = 0
        End If
    End Sub

    Private Sub HelpIcon1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles HelpIcon1.Load

    End Sub

    ''' <summary>
    ''' Validates the selection and target, then applies the suffixes and prepares the database
    ''' file. Next it creates one bulk job per table, and finally hands progress to TimerStatus. In
    ''' batch mode the validation message boxes are skipped.
    ''' </summary>
    Private Async Sub UiButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonExport.Click
        Dim lfe As DTGlobals.LogFileEntry
        lfe = New DTGlobals.LogFileEntry
        StartupGlobals.DTGlobalLogFile.ResetErrorCount()

        lfe = New DTGlobals.LogFileEntry
        lfe.Action = "BulkBackup Started"
        lfe.DemandToolsComponent = "BulkBackup"
        StartupGlobals.DTGlobalLogFile.WriteLog(lfe)

        Me.ExportTables = buildExportObjs()

        ' Nothing from buildExportObjs means no checked items.
        If IsNothing(Me.ExportTables) And Not BatchMode Then
            MsgBox("You must select at least one table to export", MsgBoxStyle.Information, "BulkBackup")
            Exit Sub
        End If

        If Me.ExportTables.Length = 0 And Not BatchMode Then
            MsgBox("You must select at least one table to export", MsgBoxStyle.Information, "BulkBackup")
            Exit Sub
        End If

        If Me.ExportFileName.Length = 0 And Not BatchMode Then
            MsgBox("You must provide a file or directory to export to", MsgBoxStyle.Information, "BulkBackup")
            Exit Sub
        End If
        'Check if the export directory has changed.  If so change the export directory
        If Not IsDatabaseBackup Then
            ' For CSV backups the folder dialog's SelectedPath wins over the stored target.
            ' RunBatch sets both to the same path.
            If Not ExportFileName.ToLower.Equals(FolderBrowser.SelectedPath.ToLower) Then
                ExportFileName = FolderBrowser.SelectedPath
            End If
        End If
        ' The suffix is added here, at run time. For CSV backups the date/time subdirectory is
        ' also handed to util.createDirectory.
        If IsDatabaseBackup Then
            ExportFileName = getFinalFileName(ExportFileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)
        Else
            ExportFileName = getFinalCsvPath(ExportFileName, UiCheckBoxAppendDate.Checked, UiCheckBoxAppendTime.Checked)
        End If

        If IsDatabaseBackup Then
            ' A file reported by util.FileReadOnly stops the run. Interactively a message is
            ' shown; in batch mode the failure is logged and the program ends.
            If util.FileReadOnly(Me.ExportFileName) Then
                If Not BatchMode Then
                    MsgBox("That file is already open.  Please close the file and try again", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup ended as the save to file was in use", "", "", "")
                    util.EndDemandTools(False)
                    Exit Sub
                End If

            End If

            If My.Computer.FileSystem.FileExists(Me.ExportFileName) Then
                If Not BatchMode Then
                    ' Any answer other than Yes, including No and Cancel, aborts. In batch mode
                    ' the existing file is deleted without asking.
                    If MsgBox("The file " & Me.ExportFileName & " exists.  Overwrite?", MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
                My.Computer.FileSystem.DeleteFile(Me.ExportFileName)
            End If
        End If

        ' The analytics push is awaited before the form is locked, so the form stays usable until
        ' it completes.
        Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "BulkBackup", "Export button clicked", "")

        buttonSet(False)
        ' Cancel stays hidden while jobs are being created and is shown only after every table has
        ' been added.
        UiButtonCancel.Visible = False
        mbbPB.Value = 0
        mbbPB.Maximum = ExportTables.Length
        LabelStatus.Text = ""
        ' A fresh dictionary is created for every run. Database runs set only DataBaseName, and
        ' CSV runs set the directory, encoding and separator.
        masterBackupDictionary = New TableLoadDictionary
        If IsDatabaseBackup Then
            masterBackupDictionary.DataBaseName = ExportFileName
        Else : masterBackupDictionary.CsvDirectory = ExportFileName
            masterBackupDictionary.CsvEncoding = CsvEncoding
            masterBackupDictionary.CsvSeparator = CsvSeparator
        End If


        buildTreeView(ExportFileName, ExportTables)
        LabelStatus.Text = "Creating Salesforce Bulk Load Jobs"
        mbbPB.Value = 0
        mbbPB.Maximum = ExportTables.Length
        Me.Refresh()

        ' Each add creates that table's job, and the progress bar counts jobs created. For
        ' example, 5 tables step the bar from 0 to 5 before it switches to marquee mode.
        For Each exportObj As String In ExportTables
            LabelStatus.Text = "Creating Salesforce Bulk Load Jobs [" & exportObj & "]"
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Creating bulk load job", exportObj, "")

            masterBackupDictionary.add(exportObj)
            mbbPB.Value += 1
            UpdateStatusDisplay()
            Application.DoEvents()
        Next

        LabelStatus.Text = "Bulk Jobs Processing"
        mbbPB.Style = ProgressBarStyle.Marquee
        ' From here TimerStatus_Tick drives the loading one table at a time, until LoadDone or a
        ' cancel.
        TimerStatus.Enabled = True
        UiButtonCancel.Visible = True
    End Sub

End Class
