' Runs a record export for one object type: the user or a saved scenario picks fields and an
' optional WHERE condition, and the records are downloaded either straight into a CSV file or into
' a DataSet that an exporter then writes in the chosen format. Setting ObjectType rebuilds the
' metadata, the condition editor and the field tree. dataExportProcess then checks the inputs,
' builds the SOQL string and starts a select object, and a timer polls that object until it
' reports done. At that point csvExportDone or ExportDone logs the result, reports it, releases
' the shared fields getRecs, getCSVrecs, dte and exportData, raises FileSaved and sets Done. In
' batch mode, BatchFileName must be set before dataExportBatch. LoadMapping then raises
' ScenarioLoaded, which starts the export, and FileSaved closes the form.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports sforce
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Janus.Windows.GridEX
Imports System.IO
Imports System.IO.Path
Imports Ionic
Imports Ionic.Zip
Imports Janus.Windows.ExplorerBar
Imports System.Text
Imports System.Security.Cryptography
Imports DataTableExport
Imports DemandTools.SFEntities


Public Class DataExport

    ''' <summary>
    ''' Write-only; copies the visual style, Office color scheme and custom color onto the first
    ''' color scheme of the style manager.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DemandTools.DTGlobals.VisualStyleInformation
        Set(ByVal Value As DemandTools.DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = Value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = Value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = Value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' The condition editor can be used only while the "use conditions" choice is checked;
    ''' otherwise the query has no WHERE clause.
    ''' </summary>
    Private Sub deRbUseConditions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deRbUseConditions.CheckedChanged
        WhereCondition.Enabled = deRbUseConditions.Checked
    End Sub
    Private Sub deButtonCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCheckAll.Click
        FieldTree1.ft_CheckAllFirstLevel()
    End Sub
    Private Sub deButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonClearAll.Click
        FieldTree1.ft_UncheckAll()
    End Sub
    ''' <summary>
    ''' The object name is used in the FROM clause, in metadata lookups, as the DataSet table name
    ''' and in the window caption.
    ''' </summary>
    Dim m_ObjectType As String

    ''' <summary>
    ''' Filled by getMetaDisplay through l_getMetaData each time ObjectType is set.
    ''' </summary>
    Dim metaDataSet As New DataSet

    ''' <summary>
    ''' Each export creates only one of these two, chosen by the output file extension. The matching
    ''' timer polls it, and FormClosing decides what to cancel by which one is not Nothing.
    ''' </summary>
    Dim getRecs As sForceDT.SelectIntoDataSetX = Nothing
    Dim getCSVrecs As sForceDT.SelectIntoCSVfile = Nothing

    ''' <summary>
    ''' exportData is built only for non-CSV output. dte is created by the BatchFileName setter,
    ''' replaced at the start of every export, and set to Nothing after a successful save.
    ''' </summary>
    Dim exportData As DataSet
    Dim dte As RallaRex.DataTableExporter

    ''' <summary>
    ''' Batch mode makes a loaded scenario start exporting at once and makes FileSaved close the
    ''' form.
    ''' </summary>
    Private m_batchMode As Boolean = False
    Private m_showPrompts As Boolean = True

    Private m_batchFileName As String = ""
    Private currentScenario As String = ""

    Public Event ScenarioLoaded()

    ''' <summary>
    ''' LoadMapping raises ScenarioLoaded. In batch mode the export runs with isBatch, so no dialogs
    ''' appear and failures go to the log instead.
    ''' </summary>
    Private Sub DataExport_ScenarioLoaded() Handles Me.ScenarioLoaded
        If m_batchMode Then
            dataExportProcess(True)
        End If
    End Sub
    Public Event FileSaved()

    ''' <summary>
    ''' EndOnBatchDone is read in DataExport_FileSaved to decide whether hst_snMain is closed as
    ''' well.
    ''' </summary>
    Public schedData As New ScheduleData

    ''' <summary>
    ''' Declared As Object, so objectssupported and Item are resolved late-bound at run time.
    ''' </summary>
    Dim m_exportObjectDataDic As Object = New ExportObjectInformationDictionary

    ''' <summary>
    ''' True when the current object type appears in the dictionary's objectssupported list. This
    ''' gates the body-to-file group and its extra fields and settings.
    ''' </summary>
    Private ReadOnly Property UseDocSave As Boolean
        Get
            Return InListArray(m_ObjectType, m_exportObjectDataDic.objectssupported, False)
        End Get
    End Property
    ''' <summary>
    ''' Walks the control tree recursively. A control whose lower-cased name starts with "helpicon"
    ''' gets its visibility from the global setting, and its own children are not visited.
    ''' </summary>
    Public Sub setHelpIconVisibility(ParentCtl As Control)
        For Each myCtl As Control In ParentCtl.Controls
            If myCtl.Name.ToLower().StartsWith("helpicon") Then
                myCtl.Visible = DTGlobalPrims.ShowHelpIcons
            Else
                setHelpIconVisibility(myCtl)
            End If
        Next
    End Sub

    Public Property BatchMode As Boolean
        Get
            Return m_batchMode
        End Get
        Set(value As Boolean)
            m_batchMode = value
        End Set
    End Property
    Public Property ShowPrompts As Boolean
        Get
            Return m_showPrompts
        End Get
        Set(value As Boolean)
            m_showPrompts = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the type rebuilds metadata, the condition editor and the field tree. LoadMapping
    ''' sets it first so these exist before it restores conditions and checked fields.
    ''' </summary>
    Public Property ObjectType() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal value As String)
            m_ObjectType = value
            Me.Text = "DataExport - " & value
            getMetaDisplay()
        End Set
    End Property
    ''' <summary>
    ''' Also creates a fresh exporter holding this file name, which dataExportBatch uses to validate
    ''' the name. This setter must therefore run before dataExportBatch.
    ''' </summary>
    Public Property BatchFileName() As String
        Get
            Return m_batchFileName
        End Get
        Set(ByVal value As String)
            m_batchFileName = value
            dte = New RallaRex.DataTableExporter
            dte.FileName = value
        End Set
    End Property
    ''' <summary>
    ''' The attachment group is only ever made visible here. LoadMapping sets its visibility both
    ''' ways.
    ''' </summary>
    Private Sub getMetaDisplay()
        DTGlobalMetaData.l_getMetaData(m_ObjectType, metaDataSet, False, "|")
        WhereCondition.wc_Object = m_ObjectType
        WhereCondition.SetupWhere()
        FieldTree1.ft_ShowChecks = True
        FieldTree1.ft_UserSpecialFields = False
        FieldTree1.ft_Object = m_ObjectType
        FieldTree1.ft_BuildFieldTreeView()
        If UseDocSave Then
            UiGroupBoxDocAttach.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Set only after a successful export, so callers can find where the data went.
    ''' </summary>
    Public batchOutputFileName As String
    Public batchOutputTableName As String

    ''' <summary>
    ''' Unless LoadOnly is set, a bad output file name is logged and the whole process is ended with
    ''' End. A good name is logged and any existing file with that name is deleted. The scenario is
    ''' loaded in every case.
    ''' </summary>
    Sub dataExportBatch(ByVal scenarioName As String)
        currentScenario = scenarioName
        If Not DTGlobalPrims.commandLineParse.LoadOnly Then
            If Not dte.checkFileType(BatchFileName) Then
                Dim thisEntry As New DTGlobals.LogFileEntry
                thisEntry.Action = "Export Data"
                thisEntry.DemandToolsComponent = "ExportData"
                thisEntry.ErrorMessage = "Bad file name: " & BatchFileName
                DTGlobalLogFile.WriteLog(thisEntry)
                DTGlobalLogFile.ForceWriteLog()
                End
            Else
                Dim thisEntry As New DTGlobals.LogFileEntry
                thisEntry.Action = "Export Data"
                thisEntry.DemandToolsComponent = "ExportData"
                thisEntry.Action = "Exporting Salesforce data from scenario: " & scenarioName
                thisEntry.ErrorMessage = "Exporting Data"
                DTGlobalLogFile.WriteLog(thisEntry)
                ' Dir$ returns the file name when the file exists and an empty string when it does
                ' not, so only an existing file is deleted.
                If Dir$(BatchFileName).Length > 1 Then Kill(BatchFileName)
            End If
        End If

        LoadMapping(scenarioName)

    End Sub
    ''' <summary>
    ''' In batch mode the form closes after every completion, including failed ones, because both
    ''' completion handlers raise FileSaved. EndOnBatchDone also closes hst_snMain.
    ''' </summary>
    Private Sub DataExport_FileSaved() Handles Me.FileSaved
        If BatchMode Then
            If schedData.EndOnBatchDone Then
                Me.Close()
                hst_snMain.Close()
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each validation failure below ends the method before any query starts. In batch mode the
    ''' reason is written and flushed to the log; interactively a message box shows it.
    ''' </summary>
    Private Sub dataExportProcess(Optional ByVal isBatch As Boolean = False)

        Dim fieldList As String() = Nothing
        Dim sqlString As String = ""
        Dim pullField As String
        Dim len As Integer = 0
        Dim fieldTypeArray() As Integer
        Dim myDelimeters As Char() = {","c}
        Dim hasExtension As Boolean = False

        Dim exportObjectInfo As New ExportObjectInformation

        ' Nothing when no field is checked. len tracks the element count so the download fields
        ' can be appended.
        fieldList = FieldTree1.ft_CheckedFields

        If Not IsNothing(fieldList) Then
            len = fieldList.Length
        End If

        ' When bodies are saved to files, the object's download fields are appended if not already
        ' checked. For example, 2 checked fields and 3 download fields, 1 of them already checked,
        ' take len from 2 to 4.
        If UseDocSave AndAlso UiCheckBoxSaveBody.Checked Then
            exportObjectInfo = m_exportObjectDataDic.Item(m_ObjectType)
            If LabelDirectory.Text.Length = 0 Then
                If isBatch Then
                    DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "Output file not specified")
                    DTGlobalLogFile.ForceWriteLog()
                    Return
                Else
                    MsgBox("You must specify an ouput directory for the files")
                    Return
                End If
            End If
            If Not IO.Directory.Exists(LabelDirectory.Text) Then
                If isBatch Then
                    DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "The directory " & LabelDirectory.Text & " does not exist")
                    DTGlobalLogFile.ForceWriteLog()
                    Return
                Else
                    MsgBox("The directory " & LabelDirectory.Text & " does not exist")
                    Return
                End If
            End If
            For Each fld As String In exportObjectInfo.downloadFields
                If Not InListArray(fld, fieldList, False) Then
                    ' ReDim Preserve to index len adds one slot. It also creates the array when
                    ' fieldList is Nothing, so this branch can supply fields even if none were
                    ' checked.
                    ReDim Preserve fieldList(len)
                    fieldList(len) = fld
                    len = len + 1
                End If
            Next
            If exportObjectInfo.extensionField.Length > 0 Then
                hasExtension = True
            End If
        End If


        If IsNothing(fieldList) Then
            If isBatch Then
                DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "You must select at least one field to download to the output file")
                DTGlobalLogFile.ForceWriteLog()
                Return
            Else
                MsgBox("You must select at least one field to download to the output file", MsgBoxStyle.Information, "DemandTools")
                Return
            End If
        End If

        ' Id is always fetched, appended last when missing. For example, {Name, Phone} becomes
        ' {Name, Phone, id}.
        If Not InListArray("id", fieldList, False) Then
            ReDim Preserve fieldList(UBound(fieldList) + 1)
            fieldList(UBound(fieldList)) = "id"
        End If


        ' Condition mode requires the editor to produce a non-empty SOQL fragment.
        If deRbUseConditions.Checked Then
            If WhereCondition.wc_SOQL.Length = 0 Then
                If isBatch Then
                    DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "Invalid conditional statement")
                    DTGlobalLogFile.ForceWriteLog()
                    Return
                Else
                    MsgBox("Invalid conditional statement")
                    Return
                End If
            End If
        End If

        mu_sdMetaTable.FileName = m_ObjectType & ".csv"
        ' A new exporter is created for every run from the global CSV delimiter, qualifier,
        ' encoding and quoting settings plus the save-body flag. If the interactive file dialog is
        ' cancelled, the method ends without a message.
        dte = New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, UiCheckBoxSaveBody.Checked)
        dte.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension
        If isBatch Then
            dte.FileName = m_batchFileName
        Else
            dte.ShowFileDialog()
        End If

        If Not dte.Cancel Then
            ' Attachment or document bodies in a file name ending in "csv" are refused unless the
            ' bodies are saved as separate files.
            If Not UiCheckBoxSaveBody.Checked And
                dte.FileName.ToLower.EndsWith("csv") And
                InListArray("body", fieldList, False) And
                (m_ObjectType.ToLower.Equals("attachment") Or m_ObjectType.ToLower.Equals("document")) Then
                If isBatch Then
                    DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "Exporting encoded documents or attachments to CSV is not supported due to possible data corruption. Please use Access (.accdb) as the output file type.")
                    DTGlobalLogFile.ForceWriteLog()
                    Return
                Else
                    MsgBox("Exporting encoded documents or attachments to CSV is not supported due to possible data corruption. Please use Access (.accdb) as the output file type.", MsgBoxStyle.Information, "DemandTools")
                    Return
                End If
            ElseIf (dte.FileName.ToLower.EndsWith("accdb") Or dte.FileName.ToLower.EndsWith("mdb") Or dte.FileName.ToLower.EndsWith("dbf")) And fieldList.Length > 255 Then
                If isBatch Then
                    DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Export", m_ObjectType, "You can only export 255 or fewer fields to an Access or DBF file")
                    DTGlobalLogFile.ForceWriteLog()
                    Return
                Else
                    MsgBox("You can only export 255 or fewer fields to an Access or DBF file")
                    Return
                End If
            End If
            ' The button stays disabled until a timer tick sees the fetch finished.
            Me.UiButtonExportData.Enabled = False
            ' Joins the fields with commas and trims the trailing comma. Fields {Name, id} on
            ' Account give "Select Name,id FROM Account ", and conditions append " WHERE " plus
            ' the SOQL.
            sqlString = "Select "
            For Each pullField In fieldList
                sqlString = sqlString & pullField & ","
            Next
            sqlString = sqlString.Trim(myDelimeters) & " FROM " & m_ObjectType & " "
            If deRbUseConditions.Checked Then
                sqlString = sqlString & " WHERE " & WhereCondition.wc_SOQL
            End If
            Dim fileName As String
            Dim fileExt As String
            ' The stamps go before the extension. For example, C:\out\report.csv with both boxes
            ' checked becomes C:\out\report_yyyyMMdd_HHmmss.csv, filled from the current clock.
            If UiCheckBoxAppendDate.Checked Or UiCheckBoxAppendTime.Checked Then
                fileName = System.IO.Path.GetDirectoryName(dte.FileName) & "\" & System.IO.Path.GetFileNameWithoutExtension(dte.FileName)
                fileExt = System.IO.Path.GetExtension(dte.FileName)
                If UiCheckBoxAppendDate.Checked Then
                    fileName &= "_" & Now.ToString("yyyyMMdd")
                End If
                If UiCheckBoxAppendTime.Checked Then
                    fileName &= "_" & Now.ToString("HHmmss")
                End If
                dte.FileName = fileName & fileExt

            End If
            ' CSV output is written by the select object itself, in batches of 1000. It uses the
            ' separator and encoding from this form's combo boxes, not the global settings given
            ' to dte.
            If dte.FileName.ToLower.EndsWith(".csv") Then
                getCSVrecs = New sForceDT.SelectIntoCSVfile
                getCSVrecs.BatchSize = 1000
                getCSVrecs.BatchSizeSpecified = True

                getCSVrecs.IDS_FileName = dte.FileName
                getCSVrecs.IDS_CSVsep = UiComboBoxCSVsep.SelectedValue
                getCSVrecs.IDS_Endcoding = UiComboBoxEncoding.Text
                getCSVrecs.IDS_inTable = m_ObjectType
                getCSVrecs.IDS_PullFields = fieldList
                getCSVrecs.IDS_SqlString = sqlString
                getCSVrecs.IDS_startTime = Now
                getCSVrecs.IDS_QueryAll = UiCheckBoxDeleted.Checked
                ' For body saving, the select object gets the directory, name field and base64
                ' data field. The extension field is passed only when the object defines one.
                If UseDocSave AndAlso UiCheckBoxSaveBody.Checked Then
                    getCSVrecs.IDS_ExportDirectory = LabelDirectory.Text
                    getCSVrecs.IDS_ExportFileNameField = exportObjectInfo.nameField
                    getCSVrecs.IDS_ExportField = exportObjectInfo.base64DataField
                    If hasExtension Then
                        getCSVrecs.IDS_ExtensionField = exportObjectInfo.extensionField
                    End If
                End If
                ' From here on, csvTimer polls progress and completion; this method does nothing
                ' more with the fetch.
                getCSVrecs.SelectIntoDataSet()
                csvTimer.Enabled = True

            Else

                ' Non-CSV output: each field's SOAP type is taken from the metadata to build a
                ' typed DataSet, which the fetch fills and ExportDone later saves through dte.
                fieldTypeArray = GetSoapTypeListExtended(DTGlobalMetaData.MetaDataTable(m_ObjectType), fieldList)

                exportData = New DataSet
                exportData = BuildDumpDataSet(m_ObjectType & "_data", m_ObjectType, fieldList, fieldTypeArray)

                getRecs = New sForceDT.SelectIntoDataSetX
                getRecs.BatchSize = 1000
                getRecs.BatchSizeSpecified = True
                getRecs.IDS_InDataSet = exportData
                getRecs.IDS_inTable = m_ObjectType
                getRecs.IDS_pullFields = fieldList
                getRecs.IDS_SqlString = sqlString
                getRecs.IDS_startTime = Now
                getRecs.IDS_QueryAll = UiCheckBoxDeleted.Checked
                If UseDocSave AndAlso UiCheckBoxSaveBody.Checked Then
                    getRecs.IDS_ExportDirectory = LabelDirectory.Text
                    getRecs.IDS_ExportFileNameField = exportObjectInfo.nameField
                    getRecs.IDS_ExportField = exportObjectInfo.base64DataField
                    If hasExtension Then
                        getRecs.IDS_ExtensionField = exportObjectInfo.extensionField
                    End If
                End If
                getRecs.SelectIntoDataSet()
                dupeTimer.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maximum is set before Value so the new count is never checked against an older, smaller
    ''' maximum. Elapsed time is shown from the Hours, Minutes and Seconds parts; for example, 1h 2m
    ''' 5s shows as "01:02:05".
    ''' </summary>
    Private Sub dupeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dupeTimer.Tick

        Dim runTimeSpan As TimeSpan = DateTime.Now.Subtract(getRecs.IDS_startTime)


        sftMuPb.Maximum = getRecs.IDS_totalCount
        ddwLblNumberRecords.Text = getRecs.IDS_curCount & " of " & getRecs.IDS_totalCount

        sftMuPb.Value = getRecs.IDS_curCount
        ddwLblTotalTime.Text = runTimeSpan.Hours.ToString("00") & ":" & runTimeSpan.Minutes.ToString("00") & ":" & runTimeSpan.Seconds.ToString("00")

        ' Completion turns this timer off first, so ExportDone runs only once per export.
        If getRecs.IDS_Done Then
            dupeTimer.Enabled = False
            UiButtonExportData.Enabled = True
            ExportDone()
        End If

    End Sub
    ''' <summary>
    ''' The same progress polling as dupeTimer_Tick, but for the direct-to-CSV fetch; on completion
    ''' it hands off to csvExportDone.
    ''' </summary>
    Private Sub csvTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csvTimer.Tick
        Dim runTimeSpan As TimeSpan = DateTime.Now.Subtract(getCSVrecs.IDS_startTime)
        sftMuPb.Maximum = getCSVrecs.IDS_totalCount
        ddwLblNumberRecords.Text = getCSVrecs.IDS_curCount & " of " & getCSVrecs.IDS_totalCount
        sftMuPb.Value = getCSVrecs.IDS_curCount
        ddwLblTotalTime.Text = runTimeSpan.Hours.ToString("00") & ":" & runTimeSpan.Minutes.ToString("00") & ":" & runTimeSpan.Seconds.ToString("00")
        If getCSVrecs.IDS_Done Then
            csvTimer.Enabled = False
            UiButtonExportData.Enabled = True
            csvExportDone()
        End If

    End Sub
    ''' <summary>
    ''' The file is already written by the fetch, so this only reports the outcome. An error shows
    ''' its message and, in batch mode with task creation on, adds a task. Success records the
    ''' output names, logs the count, optionally adds a task and shows the path.
    ''' </summary>
    Private Sub csvExportDone()
        Try
            If getCSVrecs.IDS_Error Then
                dtBatchMsgBox(ShowPrompts, "Error downloading data: " & getCSVrecs.IDS_ErrorMsg, "DataExport", "", m_ObjectType, "Select", False)
                If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                    Dim ttile As String = "Batch Data Export Error"
                    Dim tbody As String = "Batch Data Export did not complete" & vbCrLf & vbCrLf & "Error: " & getCSVrecs.IDS_ErrorMsg & vbCrLf & "Scenario used: " & currentScenario
                    MakeTask(ttile, tbody, 1)
                End If

            Else
                batchOutputFileName = dte.FileName
                batchOutputTableName = m_ObjectType
                Dim thisEntry As New DTGlobals.LogFileEntry
                thisEntry.Action = "Export Data"
                thisEntry.DemandToolsComponent = "ExportData"
                thisEntry.ErrorMessage = "Exported: " & getCSVrecs.IDS_totalCount & " " & m_ObjectType & " salesforce objects"
                DTGlobalLogFile.WriteLog(thisEntry)
                DTGlobalLogFile.ForceWriteLog()
                If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                    Dim ttile As String = "Batch Data Export Results"
                    Dim tbody As String = "Batch Data Export is complete" & vbCrLf & vbCrLf & "Exported: " & getCSVrecs.IDS_totalCount & " " & m_ObjectType & " salesforce objects" & "to the file: " & dte.FileName & vbCrLf & vbCrLf & "Scenario used: " & currentScenario
                    MakeTask(ttile, tbody, 1)
                End If


                ' Spaces in the shown path are replaced with "~".
                dtBatchMsgBox(ShowPrompts, "Data has been saved to the file: file:\\" & dte.FileName.Replace(" "c, "~"c), "Data Export", "", "", "", False)
                exportData = Nothing
                getCSVrecs = Nothing
                dte = Nothing
                GC.Collect()
            End If
        Catch ex As Exception
            dtBatchMsgBox(ShowPrompts, "There was a problem in exporting the data.  Check to see if the file is currently open and try again", "Data Export", "", "", "", False)
        End Try
        RaiseEvent FileSaved()
        Done = True
    End Sub


    ''' <summary>
    ''' Writes the filled DataSet through dte when a table named after the object exists, and
    ''' otherwise reports "No data to export". The row count for the log and task comes from that
    ''' table.
    ''' </summary>
    Private Sub ExportDone()
        Try
            If getRecs.IDS_Error Then
                dtBatchMsgBox(ShowPrompts, "Error downloading data: " & getRecs.IDS_ErrorMsg, "DataExport", "", m_ObjectType, "Select", False)
                If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                    Dim ttile As String = "Batch Data Export Error"
                    Dim tbody As String = "Batch Data Export did not complete" & vbCrLf & vbCrLf & "Error: " & getRecs.IDS_ErrorMsg & vbCrLf & "Scenario used: " & currentScenario
                    MakeTask(ttile, tbody, 1)
                End If
            Else
                If tabExists(exportData, m_ObjectType) Then
                    dte.dataTable = exportData.Tables(m_ObjectType)
                    dte.TableName = m_ObjectType
                    dte.MetaTable = DTGlobalMetaData.MetaDataTable(m_ObjectType)
                    dte.saveData()
                    batchOutputFileName = dte.FileName
                    batchOutputTableName = m_ObjectType
                    Dim thisEntry As New DTGlobals.LogFileEntry
                    thisEntry.Action = "Export Data"
                    thisEntry.DemandToolsComponent = "ExportData"
                    thisEntry.ErrorMessage = "Exported: " & dte.dataTable.Rows.Count & " " & m_ObjectType & " salesforce objects"
                    DTGlobalLogFile.WriteLog(thisEntry)
                    DTGlobalLogFile.ForceWriteLog()
                    If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                        Dim ttile As String = "Batch Data Export Results"
                        Dim tbody As String = "Batch Data Export is complete" & vbCrLf & vbCrLf & "Exported: " & dte.dataTable.Rows.Count & " " & m_ObjectType & " salesforce objects" & "to the file: " & dte.FileName & vbCrLf & vbCrLf & "Scenario used: " & currentScenario
                        MakeTask(ttile, tbody, 1)
                    End If
                    dtBatchMsgBox(ShowPrompts, "Data has been saved to the file: file:\\" & dte.FileName.Replace(" "c, "~"c), "Data Export", "", "", "", False)
                Else
                    dtBatchMsgBox(ShowPrompts, "No data to export", "Data Export", "", "", "", False)
                End If
                ' The DataSet, select object and exporter are released only on the success path.
                ' After an error they stay set, with IDS_Done true.
                exportData.Dispose()

                exportData = Nothing
                getRecs = Nothing
                dte = Nothing
                GC.Collect()

            End If
        Catch ex As Exception
            dtBatchMsgBox(ShowPrompts, "There was a problem in exporting the data.  Check to see if the file is currently open and try again", "Data Export", "", "", "", False)
        End Try
        RaiseEvent FileSaved()
        Done = True

    End Sub


    Private Sub deButtonExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonExportData.Click
        dataExportProcess()
    End Sub

    Private Sub deButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while a fetch exists and is not done. OK stops the timer, kills
    ''' the select and lets the form close; Cancel keeps the form open. getCSVrecs is examined only
    ''' when getRecs is Nothing.
    ''' </summary>
    Private Sub formClosing_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not IsNothing(getRecs) Or Not IsNothing(getCSVrecs) Then
            If IsNothing(getRecs) Then
                If Not getCSVrecs.IDS_Done Then
                    If MsgBox("This will cancel your current export?", MsgBoxStyle.OkCancel, "Data Export") = MsgBoxResult.Ok Then
                        csvTimer.Enabled = False
                        getCSVrecs.killSelect()
                        getCSVrecs = Nothing
                    Else
                        e.Cancel = True
                    End If
                End If
            Else
                If Not getRecs.IDS_Done Then
                    If MsgBox("This will cancel your current export?", MsgBoxStyle.OkCancel, "Data Export") = MsgBoxResult.Ok Then
                        dupeTimer.Enabled = False
                        getRecs.killSelect()
                        getRecs = Nothing
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Serializes the form's settings into a DTdataStore.DataExport record. Attachment settings are
    ''' stored only for objects where UseDocSave holds, and the name field is always "Name".
    ''' </summary>
    Private Sub SaveMapping(ByVal fName As String)
        Dim myDS As New DTdataStore
        Dim thisData As New DTdataStore.DataExport
        thisData.ExpertMode = WhereCondition.wc_ExpertMode
        thisData.ObjectType = m_ObjectType
        thisData.UseAllObjects = deRbAllObjects.Checked
        thisData.WhereDataSet = WhereCondition.wc_WhereDataSet
        thisData.ExportFields = FieldTree1.ft_CheckedFields
        thisData.CSVseparator = UiComboBoxCSVsep.SelectedValue
        thisData.AppendDate = UiCheckBoxAppendDate.Checked
        thisData.AppendTime = UiCheckBoxAppendTime.Checked
        thisData.ShortDescription = TextBoxScenarioDescription.Text
        thisData.Encoding = UiComboBoxEncoding.Text
        thisData.QueryDeletedObjects = UiCheckBoxDeleted.Checked
        If UseDocSave Then
            thisData.SaveAttachments = UiCheckBoxSaveBody.Checked
            thisData.SaveAttachmentsDirectory = LabelDirectory.Text
            thisData.SaveAttachmentsFieldName = "Name"
        End If
        myDS.SerializeToFile(thisData, fName, thisData.GetType)
    End Sub
    ''' <summary>
    ''' At least one checked field is required. With LoadOnly, the save dialog is pre-filled with
    ''' the scenario file path and folder from the command line.
    ''' </summary>
    Private Sub ButtonSaveMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveMapping.Click
        If IsNothing(Me.FieldTree1.ft_CheckedFields) Then
            MsgBox("You must select at least one field to download", MsgBoxStyle.Information, "DataExport")
            Exit Sub
        End If
        SaveFileDE.DefaultExt = "DExml"
        SaveFileDE.Filter = "DataExport Files|*.DExml"

        If DTGlobalPrims.commandLineParse.LoadOnly Then
            SaveFileDE.FileName = DTGlobalPrims.commandLineParse.ScenarioFile
            SaveFileDE.InitialDirectory = System.IO.Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
        Else
            SaveFileDE.FileName = ""
        End If

        If SaveFileDE.ShowDialog = DialogResult.OK Then
            SaveMapping(SaveFileDE.FileName)
        End If
    End Sub
    ''' <summary>
    ''' The setting order matters. ObjectType rebuilds the editor and tree first, and the where
    ''' dataset is assigned before the radio choice and wc_LoadWhere. An empty separator falls back
    ''' to "Comma" and a missing encoding to "Default". The method ends by raising ScenarioLoaded,
    ''' which starts a batch export.
    ''' </summary>
    Public Sub LoadMapping(ByVal fname As String)
        Dim myDS As New DTdataStore
        Dim thisData As New DTdataStore.DataExport
        Dim loadedData As Object = Nothing
        myDS.DeSerializeFromFile(fname, loadedData, thisData.GetType)
        thisData = CType(loadedData, DTdataStore.DataExport)

        TextBoxScenarioDescription.Text = thisData.ShortDescription
        Me.ObjectType = thisData.ObjectType
        WhereCondition.wc_Object = m_ObjectType
        WhereCondition.wc_WhereDataSet = thisData.WhereDataSet
        If thisData.UseAllObjects Then
            deRbAllObjects.Checked = True
        Else
            deRbUseConditions.Checked = True
        End If
        WhereCondition.wc_LoadWhere(thisData.ExpertMode)
        FieldTree1.ft_Object = m_ObjectType
        If Not IsNothing(thisData.ExportFields) Then
            FieldTree1.ft_SetCheckFields(thisData.ExportFields)
        Else
            ' Missing export fields only produce a warning; in batch mode the export still starts
            ' and then stops at the field check unless download fields are added.
            dtBatchMsgBox(ShowPrompts, "Warning: There are no fields selected to download", "DataExport", "", m_ObjectType, "Load Scenario", False)
        End If
        If thisData.CSVseparator.Length > 0 Then
            UiComboBoxCSVsep.Text = thisData.CSVseparator
        Else
            UiComboBoxCSVsep.Text = "Comma"
        End If
        If IsNothing(thisData.Encoding) Then
            UiComboBoxEncoding.Text = "Default"
        Else
            UiComboBoxEncoding.Text = thisData.Encoding
        End If
        UiCheckBoxAppendDate.Checked = thisData.AppendDate
        UiCheckBoxAppendTime.Checked = thisData.AppendTime
        UiCheckBoxDeleted.Checked = thisData.QueryDeletedObjects
        UiGroupBoxDocAttach.Visible = UseDocSave
        If UseDocSave Then
            UiCheckBoxSaveBody.Checked = thisData.SaveAttachments
            LabelDirectory.Text = thisData.SaveAttachmentsDirectory
        End If
        Me.Text = "DataExport - " & ObjectType & " Scenario: " & fname
        RaiseEvent ScenarioLoaded()

    End Sub

    Private Sub ButtonLoadMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadMapping.Click
        OpenFileDE.DefaultExt = "DExml"
        OpenFileDE.Filter = "DataExport Files|*.DExml"
        OpenFileDE.Multiselect = False
        If OpenFileDE.ShowDialog() = DialogResult.OK Then
            ' Dir$ returns an empty string when the chosen file does not exist, so only existing
            ' files are loaded.
            If Dir$(OpenFileDE.FileName) <> "" Then
                LoadMapping(OpenFileDE.FileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The directory button and label are enabled only while body saving is checked.
    ''' </summary>
    Private Sub UiCheckBoxSaveBodyCheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxSaveBody.CheckedChanged
        UiButtonSelectDir.Enabled = UiCheckBoxSaveBody.Checked
        LabelDirectory.Enabled = UiCheckBoxSaveBody.Checked
    End Sub
    ''' <summary>
    ''' The folder browser starts at the current directory, or at the base cache directory when none
    ''' is set yet.
    ''' </summary>
    Private Sub UiButtonSelectDirClick(sender As Object, e As EventArgs) Handles UiButtonSelectDir.Click
        If LabelDirectory.Text.Length = 0 Then
            FolderBrowser.SelectedPath = DTGlobalFiles.BaseDirCache(False)
        Else
            FolderBrowser.SelectedPath = LabelDirectory.Text
        End If

        FolderBrowser.ShowNewFolderButton = True
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            LabelDirectory.Text = FolderBrowser.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' New forms default to exporting all records without conditions.
    ''' </summary>
    Private Sub DataExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        deRbAllObjects.Checked = True
    End Sub


    ''' <summary>
    ''' Set to True after every completion path, whether it succeeded or not; nothing in this form
    ''' resets it.
    ''' </summary>
    Public Done As Boolean = False

End Class
