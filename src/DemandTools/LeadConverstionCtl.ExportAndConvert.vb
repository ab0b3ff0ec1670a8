' Exports lead-to-match pairs to delimited files or the grid to an .xls file, sets the
' CRMfusion__Use check column of the Lead table by menu command, and converts the checked leads.
' All of these read the shared DisplayDataSet and the current scenario in _mCurrentScenario.
' Conversion is a fixed sequence: ConvertCheckedLeads fills a new _ConvertControl and starts
' TimerConvertLeads. Each tick copies progress into the status bar until the control reports Done.
' CompletedLeadConvert then removes the checked rows, has LeadResults write _ConvertControl.Values
' to a CSV, and reports the totals either in a message box or, in batch mode, in a log entry and
' task before ending the program.
Imports System.Text
Imports RallaRex
Imports DataStreams.Csv
Imports DemandTools.StartupGlobals

Imports Janus.Windows.GridEX
Imports Janus
Imports System.Data.SqlClient
Imports FentaLioingEngine.Core
Imports FentaLioingEngine.MatchEngine
Imports Newtonsoft.Json

Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    ' Lead Convert Functions


#Region "Common Lead Functions"

    ''' <summary>
    ''' Builds one (LeadId, MatchId) row per lead for its best match. It then adds a row for each
    ''' contact or account child row, reached through ContactRel or AccountRel, whose Id differs
    ''' from that best match, so the best match is not listed twice. Each relation is checked once
    ''' up front; if neither exists, only best-match rows are produced. Example: lead L with best
    ''' match C1 and contact children C1 and C2 gives (L,C1) and (L,C2).
    ''' </summary>
    Private Function orgBuildExportDataSet(Optional ByVal tableName As String = "Matches") As DataSet
        Dim newds As New DataSet
        Dim dt As DataTable
        Dim dr As DataRow
        Dim buildContacts As Boolean = relationshipExists(DisplayDataSet, "ContactRel")
        Dim buildAccounts As Boolean = relationshipExists(DisplayDataSet, "AccountRel")

        dt = newds.Tables.Add(tableName)
        dt.Columns.Add("LeadId", GetType(String))
        dt.Columns.Add("MatchId", GetType(String))

        For Each lRow As DataRow In DisplayDataSet.Tables("Lead").Rows
            dr = dt.NewRow
            dr("LeadId") = lRow("Id")
            dr("MatchId") = lRow("CRMfusion__MatchId")
            dt.Rows.Add(dr)
            'Build Contact matches
            If buildContacts Then
                Dim contactRows() As DataRow = lRow.GetChildRows("ContactRel")
                For Each Row As DataRow In contactRows
                    ' ToString turns a DBNull best match into an empty string, so in that case no
                    ' child Id equals it and every child row is listed.
                    If Not lRow("CRMfusion__MatchId").ToString.Equals(Row("Id")) Then
                        dr = dt.NewRow
                        dr("LeadId") = lRow("Id")
                        dr("MatchId") = Row("Id")
                        dt.Rows.Add(dr)
                    End If
                Next
            End If
            'Build Account Matches
            If buildAccounts Then
                Dim buildAccountRows() As DataRow = lRow.GetChildRows("AccountRel")
                For Each Row As DataRow In buildAccountRows
                    If Not lRow("CRMfusion__MatchId").ToString.Equals(Row("Id")) Then
                        dr = dt.NewRow
                        dr("LeadId") = lRow("Id")
                        dr("MatchId") = Row("Id")
                        dt.Rows.Add(dr)
                    End If
                Next
            End If
        Next
        Return newds
    End Function

    ''' <summary>
    ''' Flattens getLeadData.KeyStorage into a two-column table. Each entry of a key's
    ''' MatchingIdArray becomes its own row, and keys with no matching Ids add nothing.
    ''' </summary>
    Private Function oldBuildExportDataSet(Optional ByVal tableName As String = "Matches") As DataSet
        Dim newds As New DataSet
        Dim dt As DataTable
        Dim dr As DataRow


        dt = newds.Tables.Add(tableName)
        dt.Columns.Add("LeadId", GetType(String))
        dt.Columns.Add("MatchId", GetType(String))

        For Each idr As LM_SingleIdKey In getLeadData.KeyStorage.Values
            If idr.MatchingIdArray.Count > 0 Then
                For Each matchString As String In idr.MatchingIdArray
                    dr = dt.NewRow
                    dr("LeadId") = idr.Id
                    dr("MatchId") = matchString
                    dt.Rows.Add(dr)
                Next
            End If

        Next
        Return newds
    End Function

    Private Sub UiButtonExportMatches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Writes up to three files next to the chosen name, inserting a suffix before the extension.
    ''' For example, "C:\out\m.csv" becomes "C:\out\m_Contact.csv", "m_Account.csv" and
    ''' "m_FinalMatch.csv". One exporter is reused, with its dataTable and FileName swapped before
    ''' each saveData. A file is skipped when its table is absent or has no rows. In batch mode each
    ''' name goes through GetUniqueFileNameWithDate instead of being used as is.
    ''' </summary>
    Private Sub ExportMatches(ByVal fileName As String, Optional ByVal justChecked As Boolean = False)
        Dim dte As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
        Dim newds As DataSet
        Dim msg As String = "Exported data has been saved in the file(s):" + ControlChars.NewLine + ControlChars.NewLine

        dte.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension
        dte.FileName = fileName
        ' The path is split into directory, base name and extension so that a suffix can be placed
        ' before the extension for each object type.
        Dim baseFilePath As String = System.IO.Path.GetDirectoryName(dte.FileName)
        Dim baseFileName As String = System.IO.Path.GetFileNameWithoutExtension(dte.FileName)
        Dim baseFileExt As String = System.IO.Path.GetExtension(dte.FileName)
        If tabExists(DisplayDataSet, "Contact") Then
            ' justChecked is passed through unchanged, so the "export checked" command limits
            ' every file the same way.
            newds = BuildExportDataSet("Contact", "Contact", justChecked)
            If newds.Tables("Contact").Rows.Count > 0 Then
                dte.dataTable = newds.Tables("Contact")
                If _BatchMode Then
                    dte.FileName = util.GetUniqueFileNameWithDate(baseFilePath + "\" + baseFileName + "_Contact" + baseFileExt)
                Else
                    dte.FileName = baseFilePath + "\" + baseFileName + "_Contact" + baseFileExt
                End If
                dte.saveData()
                msg += "Contact Matches ==> file://" & dte.FileName.Replace(" ", "~") & ControlChars.NewLine & ControlChars.NewLine
            End If
        End If

        If tabExists(DisplayDataSet, "Account") Then
            newds = BuildExportDataSet("Account", "Account", justChecked)
            If newds.Tables("Account").Rows.Count > 0 Then
                dte.dataTable = newds.Tables("Account")
                If _BatchMode Then
                    dte.FileName = util.GetUniqueFileNameWithDate(baseFilePath + "\" + baseFileName + "_Account" + baseFileExt)
                Else
                    dte.FileName = baseFilePath + "\" + baseFileName + "_Account" + baseFileExt
                End If
                dte.saveData()
                msg += "Account Matches ==> file://" & dte.FileName.Replace(" ", "~") & ControlChars.NewLine + ControlChars.NewLine
            End If
        End If

        ' The final-match file is only built when leads were chosen by campaign or by a where
        ' condition.
        If LeadsToCompare.Equals(LeadRecordSource.byCampaign) Or LeadsToCompare.Equals(LeadRecordSource.whereCondition) Then
            newds = BuildFinalMatchExportDataSet("FinalMatch", justChecked)
            If newds.Tables("FinalMatch").Rows.Count > 0 Then
                dte.dataTable = newds.Tables("FinalMatch")
                If _BatchMode Then
                    dte.FileName = util.GetUniqueFileNameWithDate(baseFilePath + "\" + baseFileName + "_FinalMatch" + baseFileExt)
                Else
                    dte.FileName = baseFilePath + "\" + baseFileName + "_FinalMatch" + baseFileExt
                End If
                dte.saveData()
                msg += "Final Matches ==> file://" & dte.FileName.Replace(" ", "~")
            End If
        End If
        ' In batch mode the program ends right after logging, so this export has to be the last
        ' step of a batch run.
        If BatchMode Then
            DTGlobalLogFile.QuickWriteLogEntry("Convert Leads", "Export Formatted Data", "Lead", msg)
            If DemandTools.StartupGlobals.DTGlobalPrims.CreateBatchTasks AndAlso DTGlobalPrims.CreateBatchTasks Then
                util.MakeTask("Lead Conversion Batch Results - Matches Exported", msg.Replace("~", " "), 1)
            End If
            util.EndDemandTools(False)
        Else
            util.DMsgBox(msg, "DemandTools")
        End If

    End Sub

    ''' <summary>
    ''' With an empty fileName a save dialog is shown, and cancelling returns without exporting.
    ''' With a given name that name is used directly and no success box is shown. The grid is
    ''' written with child tables, headers, format styles and collapsed rows. On failure, the
    ''' interactive path shows a message. The named path logs the error and, in batch mode, ends the
    ''' program.
    ''' </summary>
    Private Sub SaveXlsGridEx(Optional ByVal fileName As String = "")
        Dim SelectedFile As String = ""
        Try
            SaveGrid.DefaultExt = "xls"
            SaveGrid.Filter = "Excel files|*.xls"
            If fileName.Length.Equals(0) Then
                If SaveGrid.ShowDialog = DialogResult.OK Then
                    SelectedFile = SaveGrid.FileName
                Else
                    Exit Sub
                End If
            Else
                SelectedFile = fileName

            End If

            Dim ge As New Janus.Windows.GridEX.Export.GridEXExporter
            ge.IncludeChildTables = True
            ge.IncludeHeaders = True
            ge.IncludeFormatStyle = True
            ge.IncludeCollapsedRows = True
            ge.GridEX = gridEXLeadConvert
            ' FileMode.Create overwrites an existing file, and Using closes the stream even when
            ' Export throws, so the catch block can report the failure.
            Using fs As New System.IO.FileStream(SelectedFile, System.IO.FileMode.Create)
                ge.Export(fs)
            End Using
            If BatchMode Then
                DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Formatted file saved", "Lead", "File saved as: " & SelectedFile)
                If DemandTools.StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("Lead Conversion Batch Results - Matches Exported", "Formatted file saved as: " & SelectedFile, 1)
                End If
                util.EndDemandTools(False)
            Else
                If fileName.Length.Equals(0) Then
                    util.DMsgBox("Grid has been saved in the file:  file://" & SelectedFile.Replace(" ", "~"), "DemandTools")
                End If
            End If
        Catch ex As Exception
            If fileName.Length.Equals(0) Then
                MsgBox("Could not save that file.  Make sure the file is not open or readonly", MsgBoxStyle.Information, "Export")
            Else
                DTGlobalLogFile.QuickWriteLogEntry("Could not save the formatted file: " & SelectedFile, "", "", "")
                If BatchMode Then
                    util.EndDemandTools(False)
                    Exit Sub
                End If
            End If

            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Applies the command key stored in UiButtonCheckItems to the CRMfusion__Use column of the
    ''' Lead rows. Check-all and check-none overwrite every row. The final, contact and account
    ''' commands only set matching rows to True and leave the other rows as they were, so they add
    ''' to the existing checks. Grid binding is suspended while rows change and resumed afterwards.
    ''' </summary>
    Private Sub ProcessCheckItemsClick()
        LeadGridSuspendBinding()
        Select Case UiButtonCheckItems.AssociatedUICommand.ToLower
            Case "commandcheckall"
                'Set All Items Checked
                For Each dr As DataRow In DisplayDataSet.Tables("Lead").Rows
                    dr("CRMfusion__Use") = True
                Next
            Case "commandchecknone"
                'Set All Items UnChecked
                For Each dr As DataRow In DisplayDataSet.Tables("Lead").Rows
                    dr("CRMfusion__Use") = False
                Next
            Case "commandfinalmatches"
                'Set Final Match Results Only Checked
                For Each dr As DataRow In DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999")
                    dr("CRMfusion__Use") = True
                Next
            Case "commandcontactmatches"
                'Set Contact Match Results Only Checked
                If Not (_mCurrentScenario.AreContactsUsed) Then
                    Exit Select
                End If
                Dim contactSel As String = "CRMfusion__StepNumber in ("
                ' Entry i of ContactUsedArray describes match step i + 1. Contact steps are the
                ' entries set to True, and account steps are the entries set to False. For
                ' example, {True, False, True} gives "CRMfusion__StepNumber in (1,3)" here and "in
                ' (2)" in the account case.
                For i = 0 To _mCurrentScenario.ContactUsedArray.Length - 1
                    If _mCurrentScenario.ContactUsedArray(i) Then
                        contactSel &= (i + 1).ToString & ","
                    End If
                Next
                ' Drops the trailing comma left by the loop; for example "CRMfusion__StepNumber in
                ' (1,3," becomes "CRMfusion__StepNumber in (1,3" before the closing parenthesis is
                ' added.
                contactSel = contactSel.Substring(0, contactSel.Length - 1)
                contactSel &= ")"
                For Each dr As DataRow In DisplayDataSet.Tables("Lead").Select(contactSel)
                    dr("CRMfusion__Use") = True
                Next
            Case "commandaccountmatches"
                'Set Account Match Results Only Checked
                If Not _mCurrentScenario.AreAccountsUsed Then
                    Exit Select
                End If
                Dim accountSel As String = "CRMfusion__StepNumber in ("
                For i = 0 To _mCurrentScenario.ContactUsedArray.Length - 1
                    If Not _mCurrentScenario.ContactUsedArray(i) Then
                        accountSel &= (i + 1).ToString & ","
                    End If
                Next
                accountSel = accountSel.Substring(0, accountSel.Length - 1)
                accountSel &= ")"
                For Each dr As DataRow In DisplayDataSet.Tables("Lead").Select(accountSel)
                    dr("CRMfusion__Use") = True
                Next
        End Select

        LeadGridResumeBinding()
        ' The conversion status is refreshed only when the Lead table has fewer rows than
        ' autoUpdateDisplayConversionStatus.
        If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then
            DisplayConversionStatus()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Stores the chosen command key on the button before anything else, because
    ''' ProcessCheckItemsClick reads the command from the button rather than from the event. It then
    ''' copies the menu item's text onto the button and runs the command at once. A key outside the
    ''' five cases leaves the previous command in place and runs that again.
    ''' </summary>
    Private Sub UiContextMenuCheckMatches_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenuCheckMatches.CommandClick
        Select Case e.Command.Key.ToLower
            Case "commandcheckall"
                UiButtonCheckItems.AssociatedUICommand = "commandcheckall"
            Case "commandchecknone"
                UiButtonCheckItems.AssociatedUICommand = "commandchecknone"
            Case "commandcontactmatches"
                UiButtonCheckItems.AssociatedUICommand = "commandcontactmatches"
            Case "commandaccountmatches"
                UiButtonCheckItems.AssociatedUICommand = "commandaccountmatches"
            Case "commandfinalmatches"
                UiButtonCheckItems.AssociatedUICommand = "commandfinalmatches"
        End Select
        UiButtonCheckItems.Text = UiContextMenuCheckMatches.Commands(UiButtonCheckItems.AssociatedUICommand).Text

        ProcessCheckItemsClick()
    End Sub
    ''' <summary>
    ''' "All" and "checked" show a save dialog and skip the export on cancel. "Formatted" passes an
    ''' empty name to SaveXlsGridEx, which shows its own dialog. The button text is updated to the
    ''' chosen command even when the export was cancelled.
    ''' </summary>
    Private Sub UiContextMenuExportGrid_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenuExportGrid.CommandClick
        Select Case e.Command.Key.ToLower
            Case "commandexportall"
                UiButtonExportData.AssociatedUICommand = "commandexportall"
                ' This exporter is only used for its file dialog and chosen name; ExportMatches
                ' creates its own exporter for the actual writing.
                Dim ec As New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)

                ec.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension
                ec.ShowFileDialog()
                If ec.Cancel Then Exit Select
                ExportMatches(ec.FileName, False)

            Case "commandexportchecked"
                UiButtonExportData.AssociatedUICommand = "commandexportchecked"
                Dim ec As New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)

                ec.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension
                ec.ShowFileDialog()
                If ec.Cancel Then Exit Select
                ExportMatches(ec.FileName, True)

            Case "commandexportformatted"
                UiButtonExportData.AssociatedUICommand = "commandexportformatted"
                SaveXlsGridEx("")
        End Select
        UiButtonExportData.Text = UiContextMenuExportGrid.Commands(UiButtonExportData.AssociatedUICommand).Text

    End Sub

    ' BEGIN CONVERT LEAD ROUTINES


#Region "Convert Leads"

    ''' <summary>
    ''' Creates a new LeadConvertDictionary for each run, configured with the global binding, the
    ''' default batch size and the final-match account-key flag. It adds one
    ''' SingleDemandToolsLeadToConvert for every row whose CRMfusion__Use is true, calls
    ''' ConvertLeads, and then starts the timer that polls for progress and completion.
    ''' </summary>
    Private Sub ConvertCheckedLeads()

        _ConvertControl = New LeadConvertDictionary
        _ConvertControl.Binding = globalSforce
        _ConvertControl.MaxConvertCount = DTGlobalPrims.LC_DefaultLeadConversionBatchSize
        _ConvertControl.UseFinalMatchAccountKey = _mCurrentScenario.finalMatch.LimitNewAccountsByField

        ' The error count is reset here so that the completion message reports only this run's
        ' errors.
        DTGlobalLogFile.ResetErrorCount()
        DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Conversion Started", "Lead", "")
        statusNewUILeadMain.Stat_ResetStatus()
        statusNewUILeadMain.Stat_Status = "Finding Leads to Convert"
        statusNewUILeadMain.ShowLowerLeftText = True
        statusNewUILeadMain.Stat_ShowStatus()
        ' DoEvents lets the status bar repaint before the row loop starts.
        System.Windows.Forms.Application.DoEvents()

        ' Commits any pending grid edit, such as a checkbox still being edited, so the Select on
        ' CRMfusion__Use below sees it.
        gridEXLeadConvert.UpdateData()
        Dim lcItem As SingleDemandToolsLeadToConvert
        Dim bestMatchId As String
        Dim matchStepID As Integer
        Dim matchRow As DataRow

        'Build collection of dictionary objects to convert and add to _Convert object
        For Each dr As DataRow In DisplayDataSet.Tables("Lead").Select("CRMfusion__Use")
            lcItem = New SingleDemandToolsLeadToConvert
            ' An empty best match leaves the item with only its lead, step, owner and company
            ' fields set.
            bestMatchId = util.DbVarAsString(dr("CRMfusion__MatchId"))
            matchStepID = dr("CRMfusion__StepNumber")
            lcItem.LeadId = dr("Id")
            lcItem.MatchStep = matchStepID
            lcItem.CurrentLeadOwnerId = dr("OwnerId")
            lcItem.CurrentCompanyName = util.DbVarAsString(dr("Company"))
            ' Final-match rows take their settings from the final match. Any other step n takes
            ' them from SingleMatches(n - 1); for example, step 2 reads index 1.
            If matchStepID.Equals(999) Then
                lcItem.LeadSettings = _mCurrentScenario.finalMatch.LeadSettingsData
                lcItem.FinalMatchAccountKey = util.DbVarAsString(dr("CRMfusion__FinalMatchAccountKey"))
            Else
                lcItem.LeadSettings = _mCurrentScenario.SingleMatches(matchStepID - 1).LeadSettingsData
            End If

            'Check if we are converting to a contact match or account match and set object id accordingly
            If bestMatchId.Length > 0 Then
                ' The prefix of the best-match Id chooses the branch. Ids starting with "001" are
                ' looked up among the lead's AccountRel child rows. Any other Id is looked up
                ' among the ContactRel rows, and the contact's own row then supplies the AccountId
                ' and the Account.OwnerId.
                If bestMatchId.StartsWith("001") Then
                    'Accounts only
                    matchRow = getLeadSubRow("AccountRel", bestMatchId, dr)
                    lcItem.AccountId = matchRow("Id")
                    lcItem.CurrentAccountOwnerId = matchRow("OwnerId")
                Else
                    'Contact Match
                    matchRow = getLeadSubRow("ContactRel", bestMatchId, dr)
                    lcItem.ContactId = matchRow("Id")
                    lcItem.AccountId = util.DbVarAsString(matchRow("AccountId"))
                    lcItem.CurrentContactOwnerId = matchRow("OwnerId")
                    lcItem.CurrentAccountOwnerId = util.DbVarAsString(matchRow("Account.OwnerId"))
                End If
            End If


            _ConvertControl.Add(lcItem)
        Next
        _ConvertControl.ConvertLeads()
        TimerConvertLeads.Start()
    End Sub

    ''' <summary>
    ''' Searches the lead's child rows for the given relation in order, comparing Id as a string. It
    ''' returns the first row that matches, or Nothing if there is none.
    ''' </summary>
    Private Function getLeadSubRow(ByVal relName As String, ByVal matchId As String, ByRef curRow As DataRow) As DataRow
        For Each cRow As DataRow In curRow.GetChildRows(relName)
            If cRow("Id").ToString.Equals(matchId) Then
                Return cRow
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the converter's status, count, position and estimated time into the status bar.
    ''' Elapsed time is shown as hh:mm:ss; for example 3725 seconds shows as 01:02:05. A cancel in
    ''' the status bar sets the converter's Cancel flag. Once Done is true, the timer is disabled
    ''' before CompletedLeadConvert runs, so the completion step runs only once.
    ''' </summary>
    Private Sub TimerConvertLeads_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerConvertLeads.Tick
        Dim curTime As TimeSpan = Date.Now.Subtract(_ConvertControl.ConvertStartTime)
        statusNewUILeadMain.Stat_Status = _ConvertControl.CurrentStatus
        statusNewUILeadMain.Stat_max = _ConvertControl.TotalRecordCount
        statusNewUILeadMain.Stat_currentValue = _ConvertControl.CurrentRecordNumber
        statusNewUILeadMain.LowerLeftText = "Time Remaining: " & _ConvertControl.TotalEstimatedTime
        statusNewUILeadMain.Stat_totalTime = curTime.Hours.ToString("00") & ":" & curTime.Minutes.ToString("00") & ":" & curTime.Seconds.ToString("00")
        If statusNewUILeadMain.IsCancelled Then
            _ConvertControl.Cancel = True
        End If
        If _ConvertControl.Done Then
            TimerConvertLeads.Enabled = False
            CompletedLeadConvert()
        End If

    End Sub


    Private Sub CompletedLeadConvert()
        ' The results CSV gets a unique name in the log directory, built from "LeadConversion",
        ' the "csv" extension and a yyyyMMdd date pattern.
        Dim csvFileName = util.GetUniqueFileName(DTGlobalFiles.baseDirLogFilesFull & "LeadConversion", "csv", "yyyyMMdd")

        If _ConvertControl.Cancel Then
            DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Conversion Ended - User Canceled", "Lead", "")
        Else
            DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Conversion Ended", "Lead", "")
        End If
        statusNewUILeadMain.Stat_ResetStatus()
        statusNewUILeadMain.Stat_StatusTextOnly()
        statusNewUILeadMain.Stat_Status = "Removing Completed Leads"
        System.Windows.Forms.Application.DoEvents()
        LeadGridSuspendBinding()
        ' Every row that is still checked is removed from the grid. The same CRMfusion__Use
        ' selection was used to build the conversion list.
        Dim completedRows() As DataRow = DisplayDataSet.Tables("Lead").Select("CRMfusion__Use")
        Dim msg As StringBuilder
        ' Rows are deleted from the end of the array backwards. AcceptChanges then removes the
        ' deleted rows from the table for good.
        For i = completedRows.Length - 1 To 0 Step -1
            completedRows(i).Delete()
        Next
        DisplayDataSet.AcceptChanges()
        LeadGridResumeBinding()
        statusNewUILeadMain.Stat_Status = "Writing Conversion Results"
        System.Windows.Forms.Application.DoEvents()
        LeadResults(csvFileName)
        statusNewUILeadMain.Stat_HideStatus()
        DisplayConversionStatus()
        DTGlobalLogFile.ForceWriteLog()
        msg = New StringBuilder
        If _ConvertControl.Cancel Then
            If BatchMode Then
                msg.AppendLine("Lead Conversion was cancelled by the user")
                msg.AppendLine()

            Else
                msg.AppendLine("Lead Conversion was cancelled by the user")
                msg.AppendLine()
            End If

        Else
            If BatchMode Then
                msg.AppendLine("This task is reporting the completion of your scheduled conversion scenario: " & DTGlobalPrims.commandLineParse.ScenarioFile)
                msg.AppendLine()
            Else
                msg.AppendLine("Lead Conversion is complete.")
                msg.AppendLine()
            End If
        End If
        If BatchMode Then
            msg.AppendLine("Based upon this scenario, " & _ConvertControl.SuccessfullConversions & " Leads were converted.  There were " & DTGlobalLogFile.ErrorCount & " errors.")
            msg.AppendLine()
        Else
            msg.AppendLine(_ConvertControl.SuccessfullConversions & " Leads were converted.  There were " & DTGlobalLogFile.ErrorCount & " errors.")
            msg.AppendLine()
        End If

        msg.AppendLine("Results have been logged in the file:  file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~"))
        msg.AppendLine()
        msg.AppendLine("Conversion ID's have been saved in the file: file://" & csvFileName.Replace(" ", "~"))
        ' The log copy strips "~" entirely, while the task text below replaces it with spaces.
        DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Conversion complete", "Lead", msg.ToString.Replace("~", ""))
        DTGlobalLogFile.ForceWriteLog()

        If BatchMode Then
            DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Conversion Complete", "Lead", msg.ToString())
            If DemandTools.StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                util.MakeTask("Lead Conversion Batch Results", msg.ToString.Replace("~", " "), 1)
            End If
            util.EndDemandTools(False)
        Else
            util.DMsgBox(msg.ToString(), "Conversion Complete")
        End If


    End Sub

    ''' <summary>
    ''' Writes a header record and then one ten-column record per converted item, reusing the same
    ''' array for each record. MatchedObject is "FinalMatch" for step 999; otherwise it comes from
    ''' the step's sfdcObject, and unrecognised types are written as "Unknown". Step n reads
    ''' SingleMatches(n - 1) and SingleMatchNames(n - 1). The Finally block closes the writer even
    ''' if writing fails.
    ''' </summary>
    Private Sub LeadResults(ByVal fileName As String)
        Dim dsw As New DataStreams.Csv.CsvWriter(fileName)
        Try
        Dim objString As String = ""
        Dim cLine(9) As String

        cLine(0) = "LeadId"
        cLine(1) = "ContactId"
        cLine(2) = "AccountId"
        cLine(3) = "OpportunityId"
        cLine(4) = "MatchStep"
        cLine(5) = "MatchStepName"
        cLine(6) = "MatchedObject"
        cLine(7) = "Success"
        cLine(8) = "HasError"
        cLine(9) = "ErrorMessage"

        dsw.WriteRecord(cLine)

        For Each item As SingleDemandToolsLeadToConvert In _ConvertControl.Values
            If item.MatchStep.Equals(999) Then
                objString = "FinalMatch"
            Else
                Select Case _mCurrentScenario.SingleMatches(item.MatchStep - 1).sfdcObject
                    Case LeadConvertMatchType.contactMatch
                        objString = "Contact"
                    Case LeadConvertMatchType.accountMatch
                        objString = "Account"
                    Case Else
                        objString = "Unknown"
                End Select
            End If
            cLine(0) = item.LeadId
            cLine(1) = item.ContactId
            cLine(2) = item.AccountId
            cLine(3) = item.OpportunityId
            ' Numeric and Boolean values are converted to their string form when stored in the
            ' String array.
            cLine(4) = item.MatchStep
            If item.MatchStep.Equals(999) Then
                cLine(5) = "Final Match"
            Else
                cLine(5) = _mCurrentScenario.SingleMatchNames(item.MatchStep - 1)
            End If
            cLine(6) = objString
            cLine(7) = item.Success
            cLine(8) = item.HasError
            cLine(9) = item.ErrorMsg
            dsw.WriteRecord(cLine)
        Next
        Finally
            dsw.Close()
        End Try

    End Sub

#End Region

    'BEGIN WIZARD ROUTINES


#Region "Wizard Specific Routines"

    Private Sub UiGroupBoxNextPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiGroupBoxNextPrev.DoubleClick

    End Sub

    ''' <summary>
    ''' Opens the AccountIdToLeadField dialog modally, passing it the grid's DisplayDataSet.
    ''' </summary>
    Private Sub uIButtonAccountIdToLeadField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonAccountIdToLeadField.Click
        Dim accountWin As New AccountIdToLeadField
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, accountWin, accountWin.officeFormAdornerDT)
        accountWin.LeadConvertDataSet = DisplayDataSet
        accountWin.ShowDialog()
    End Sub

    Private Sub TextBoxShortScenarioDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxShortScenarioDescription.TextChanged
    End Sub


    Private Sub __uIGroupBoxStep2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles __uIGroupBoxStep2.Click

    End Sub

    Private Sub CheckedListBoxDupeBlocker_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub UiGroupBoxNextPrev_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiGroupBoxNextPrev.Click

    End Sub

    Private Sub uIGroupBoxNextPrevBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIGroupBoxNextPrevBox.Click
    End Sub
#End Region
End Class
