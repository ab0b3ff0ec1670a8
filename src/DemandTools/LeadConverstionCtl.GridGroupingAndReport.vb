' Drives the lead-conversion grid: per-row colour coding of matched fields and owner names,
' group-level expand, collapse and check actions, saving and restoring the grid grouping in user
' settings, and building report text and export datasets. Every path reads or writes
' DisplayDataSet.Tables("Lead"), where CRMfusion__StepNumber holds the match step a lead fell into
' (999 is the Final Match step) and CRMfusion__Use holds whether the lead is checked. Actions that
' change checks or steps refresh the conversion status only while the Lead table has fewer rows
' than autoUpdateDisplayConversionStatus; larger tables wait for the UpdateData event of
' conversionStatus1. LeadGridSuspendBinding and LeadGridResumeBinding are called as a pair around
' bulk edits: the first detaches the grid and remembers its scroll position, the second rebinds
' and restores it.
Imports AlvoRix
Imports DemandTools.AlvoRixDLL
Imports System.Text
Imports Janus.Windows.GridEX
Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs for each row the grid draws; any exception is swallowed, so a row that fails to format
    ''' keeps its default style instead of stopping the grid.
    ''' </summary>
    Private Sub gridEXLeadConvert_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles gridEXLeadConvert.FormattingRow
        Try
            If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
                If _ColourCodeMatches Then
                    ' Candidate rows in the contactrel and accountrel child tables take their step
                    ' number from the parent lead row, while lead rows use their own.
                    Select Case e.Row.Table.Key.ToLower
                        Case "contactrel"
                            ' Step numbers index SingleMatches from one, so step 2 reads
                            ' SingleMatches(1); 999 marks Final Match, which has no mapping and is
                            ' skipped.
                            Dim ctStepNumber As Integer = e.Row.Parent.DataRow("CRMfusion__StepNumber")
                            If Not ctStepNumber.Equals(999) Then
                                ' Each mapping row names a field; only names that exist as columns
                                ' in this row's table get styled, so unmapped or absent fields
                                ' keep the default look.
                                For Each MapRow As DataRow In _mCurrentScenario.SingleMatches(ctStepNumber - 1).MappingDataSet.Tables(0).Rows
                                    If e.Row.Table.Columns.Contains(MapRow("ContactField")) Then
                                        e.Row.Cells(MapRow("ContactField")).FormatStyle = ContactMatchStyle
                                    End If
                                Next
                            End If

                            'MANDATORY fields only
                            e.Row.Cells("CRMfusion__Select").FormatStyle = ContactMatchStyle
                        Case "accountrel"
                            Dim ctStepNumber As Integer = e.Row.Parent.DataRow("CRMfusion__StepNumber")
                            If Not ctStepNumber.Equals(999) Then
                                ' Mapped account fields get ContactMatchStyle here, while the
                                ' select cell below gets AccountMatchStyle.
                                For Each MapRow As DataRow In _mCurrentScenario.SingleMatches(ctStepNumber - 1).MappingDataSet.Tables(0).Rows
                                    If e.Row.Table.Columns.Contains(MapRow("AccountField")) Then
                                        e.Row.Cells(MapRow("AccountField")).FormatStyle = ContactMatchStyle
                                    End If
                                Next
                            End If

                            'MANDATORY fields only
                            e.Row.Cells("CRMfusion__Select").FormatStyle = AccountMatchStyle

                        Case "lead"
                            ' Lead rows style only their mapped fields; there is no select cell to
                            ' style at this level.
                            Dim ctStepNumber As Integer = e.Row.DataRow("CRMfusion__StepNumber")
                            If Not ctStepNumber.Equals(999) Then
                                For Each MapRow As DataRow In _mCurrentScenario.SingleMatches(ctStepNumber - 1).MappingDataSet.Tables(0).Rows
                                    If e.Row.Table.Columns.Contains(MapRow("LeadField")) Then
                                        e.Row.Cells(MapRow("LeadField")).FormatStyle = ContactMatchStyle

                                    End If
                                Next
                            End If

                    End Select
                End If

                ' Owner colouring applies only to tables that show Owner.Name; the status comes
                ' from OwnerId, and any status outside the four cases leaves the cell style as it
                ' was.
                If _ColourCodeUsers AndAlso e.Row.Table.Columns.Contains("Owner.Name") Then
                    Select Case StartupGlobals.DTGlobalMetaData.UserMetaInforation.GetActiveStatus(e.Row.DataRow("OwnerId"))
                        Case DTConstants.ActiveStatus.Active
                            e.Row.Cells("Owner.Name").FormatStyle = _activeUserStyle
                        Case DTConstants.ActiveStatus.Inactive
                            e.Row.Cells("Owner.Name").FormatStyle = _inactiveUserStyle
                        Case DTConstants.ActiveStatus.Group
                            e.Row.Cells("Owner.Name").FormatStyle = _groupUserStyle
                        Case DTConstants.ActiveStatus.Unknown
                            e.Row.Cells("Owner.Name").FormatStyle = _unknownStyle
                    End Select

                End If
            ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                ' Appends the number of child rows in parentheses, so a group caption reads like
                ' "Final Match (12)".
                e.Row.GroupCaption = String.Concat(e.Row.GroupCaption, " (", e.Row.Children.ToString, ")")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each grouping change is saved at once, so LoadGridGrouping restores the latest layout next
    ''' time.
    ''' </summary>
    Private Sub gridEXLeadConvert_GroupsChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.GroupsChangedEventArgs) Handles gridEXLeadConvert.GroupsChanged
        SaveGridGrouping()
    End Sub
    Protected Sub ExpandGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Expands every row under the current group as well as the group itself; the collapse
        ' handler below mirrors this.
        For Each ro As GridEXRow In gridEXLeadConvert.CurrentRow.GetChildRows(gridEXLeadConvert.RootTable)
            ro.Expanded = True
        Next
        gridEXLeadConvert.CurrentRow.Expanded = True
    End Sub
    Protected Sub CollapseGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each ro As GridEXRow In gridEXLeadConvert.CurrentRow.GetChildRows(gridEXLeadConvert.RootTable)
            ro.Expanded = False
        Next
        gridEXLeadConvert.CurrentRow.Expanded = False
    End Sub
    Protected Sub CheckGroupNone_Click(ByVal sender As Object, ByVal e As EventArgs)
        CheckGroupExtended(gridEXLeadConvert.CurrentRow, False)
    End Sub
    Protected Sub CheckGroupAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        CheckGroupExtended(gridEXLeadConvert.CurrentRow, True)
    End Sub
    ''' <summary>
    ''' Group headers cannot hold a check value, so nested groups are walked recursively and only
    ''' Record rows get CRMfusion__Use set.
    ''' </summary>
    Private Sub CheckGroupExtended(ByRef geRow As GridEXRow, ByVal checkVal As Boolean)
        'since groups cannot be checked, we need to check all the children in the group
        Dim lm As GridEXRow
        ' Nested group headers are handled by recursion, so checking a top-level group reaches
        ' records at any depth.
        For Each ro As GridEXRow In geRow.GetChildRecords(gridEXLeadConvert.RootTable)
            lm = ro
            If lm.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                CheckGroupExtended(lm, checkVal)
            ElseIf lm.RowType = Janus.Windows.GridEX.RowType.Record Then
                lm.DataRow("CRMfusion__Use") = checkVal
            End If
        Next
        ' Committing the edits leaves the Lead table with no pending changes before the status is
        ' recounted.
        DisplayDataSet.Tables("Lead").AcceptChanges()
        If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then DisplayConversionStatus()
    End Sub
    Protected Sub MoveToFinalMatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only Yes acts; No and Cancel both leave the row untouched.
        Dim res As MsgBoxResult = MsgBox("This will move this matched record to the Final Match step", MsgBoxStyle.YesNoCancel)
        If res = MsgBoxResult.Yes Then
            ' When Final Match is set to do nothing, the row is removed from the grid instead of
            ' being moved.
            If _mCurrentScenario.finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.doNothing) Then
                gridEXLeadConvert.CurrentRow.Delete()
            Else
                ' The lead is re-tagged with step 999, an empty match id and matched object
                ' "None", the markers that GenerateReportTxt and BuildFinalMatchExportDataSet
                ' filter on.
                Dim dr As DataRowView = gridEXLeadConvert.CurrentRow.DataRow

                dr("CRMfusion__Step") = "Final Match"
                dr("CRMfusion__StepNumber") = 999
                dr("CRMfusion__MatchId") = ""
                dr("CRMfusion__MatchedObject") = "None"
            End If

            ' The current position is kept so the selection can move to the following row
            ' afterwards.
            Dim rw As Integer = gridEXLeadConvert.Row
            DisplayDataSet.AcceptChanges()
            gridEXLeadConvert.UpdateData()
            If gridEXLeadConvert.RowCount < 10 Then
                gridEXLeadConvert.Refetch()
            End If
            ' The next row is clamped to the last one; with rw = 4 and 5 rows left, s = 4, and an
            ' empty grid gives -1, so the selection is not set.
            Dim s As Integer = Math.Min(rw + 1, gridEXLeadConvert.RowCount - 1)
            If s >= 0 Then gridEXLeadConvert.Row = s

            If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then DisplayConversionStatus()
        End If
    End Sub
    ''' <summary>
    ''' Groups are stored as "column;sortorder" pairs joined by commas, for example
    ''' "CRMfusion__Step;1,Owner.Name;1". The sort order is the integer value of the enum.
    ''' </summary>
    Private Sub SaveGridGrouping()
        'save grouping info
        Dim GroupInfo As New StringBuilder
        ' Each group is written as its column key and the integer value of its sort order, each
        ' pair ending in a comma.
        For Each myGroup As GridEXGroup In gridEXLeadConvert.RootTable.Groups
            GroupInfo.Append(myGroup.Column.Key)
            GroupInfo.Append(";")
            GroupInfo.Append(CType(myGroup.SortOrder, Integer).ToString)
            GroupInfo.Append(",")
        Next
        ' Drops the trailing comma; with no groups an empty string is saved, which
        ' LoadGridGrouping reads as no grouping instead of falling back to the default.
        If GroupInfo.Length > 0 Then
            GroupInfo.Length = GroupInfo.Length - 1
        End If
        SaveSetting("DemandTools", "Globals", "LeadConvertGridGroups", GroupInfo.ToString)

    End Sub
    Private Sub LoadGridGrouping()
        Dim GroupInfo As String = ""
        Try
            ' If nothing has been saved yet, the grid defaults to grouping by CRMfusion__Step.
            GroupInfo = GetSetting("DemandTools", "Globals", "LeadConvertGridGroups", "CRMfusion__Step;1")
            ' An empty saved value means every group was removed, so no group is added.
            If GroupInfo.Length = 0 Then Exit Sub

            Dim myRoot As GridEXTable = gridEXLeadConvert.RootTable
            ' A key that is not a column of the root table is skipped; a pair without a ";" raises
            ' an index error, which the outer Try catches, so the remaining groups are not added.
            Dim myArray() As String = GroupInfo.Split(",".ToCharArray)
            Dim GivenGroup() As String
            Dim ft As GridEXColumn
            Dim cd As GridEXGroup


            For Each GrpCol As String In myArray
                GivenGroup = GrpCol.Split(";".ToCharArray) '1st element is column. 2nd is sort order
                ft = myRoot.Columns(GivenGroup(0))
                If Not IsNothing(ft) Then
                    ' The sort-order text written by SaveGridGrouping converts back to the
                    ' SortOrder enum.
                    cd = New GridEXGroup(ft, CType(GivenGroup(1), Janus.Windows.GridEX.SortOrder))
                    myRoot.Groups.Add(cd)

                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub LeadGridSuspendBinding()
        ' Remembers the first visible row so LeadGridResumeBinding can scroll back to it.
        _gridFirstRowDisplay = gridEXLeadConvert.FirstRow
        ' While the grid is unbound, edits to the Lead table do not appear until
        ' LeadGridResumeBinding rebinds it.
        gridEXLeadConvert.DataSource = Nothing
    End Sub

    Private Sub LeadGridResumeBinding()
        gridEXLeadConvert.SetDataBinding(DisplayDataSet.Tables("Lead"), "")
        ' The old scroll position is restored only if it still exists; if it was row 40 and only
        ' 30 rows remain, the grid keeps its default position.
        If _gridFirstRowDisplay < gridEXLeadConvert.RowCount Then
            gridEXLeadConvert.FirstRow = _gridFirstRowDisplay
        End If
    End Sub
    Private Sub uICheckBoxFitGrid_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uICheckBoxFitGrid.CheckedChanged
        gridEXLeadConvert.ColumnAutoResize = uICheckBoxFitGrid.Checked
    End Sub




    Private Sub uIButtonFindMatches_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonFindMatches.Click
        FindMatches()
    End Sub
    Private Sub LeadConverstionCtl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        selectCampaignComboLead.VisualStyleManager = VisualStyleManagerMain
    End Sub

    Private Sub uICheckBoxLimitByCampaignStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uICheckBoxLimitByCampaignStatus.CheckedChanged
        uIComboBoxLeadCampaignStatus.Enabled = uICheckBoxLimitByCampaignStatus.Checked
    End Sub

    Private Sub uICheckBoxRepeatHeaders_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uICheckBoxRepeatHeaders.CheckedChanged
        Try
            If uICheckBoxRepeatHeaders.Checked Then
                gridEXLeadConvert.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            Else
                gridEXLeadConvert.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub UiButtonCheckAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        LeadGridSuspendBinding()
        ' Goes through the table rather than the grid, so every lead is checked, including leads
        ' in collapsed groups; unlike CheckGroupExtended, no AcceptChanges follows.
        For Each dRow As DataRow In DisplayDataSet.Tables("Lead").Rows
            dRow("CRMfusion__Use") = True
        Next
        LeadGridResumeBinding()
        If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then DisplayConversionStatus()
    End Sub

    Private Sub UiButtonCheckNone_Click(ByVal sender As Object, ByVal e As EventArgs)
        LeadGridSuspendBinding()
        For Each dRow As DataRow In DisplayDataSet.Tables("Lead").Rows
            dRow("CRMfusion__Use") = False
        Next
        LeadGridResumeBinding()
        If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then DisplayConversionStatus()
    End Sub

    Private Sub uIButtonExpandAll_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonExpandAll.Click
        gridEXLeadConvert.ExpandRecords()
    End Sub

    Private Sub UiButtonCollapseAll_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonCollapseAll.Click
        gridEXLeadConvert.CollapseRecords()
    End Sub

    Private Sub uIButtonReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonReport.Click
        ' The report reads the current scenario, so there is nothing to show until matching has
        ' produced one.
        If IsNothing(_mCurrentScenario) Then
            MsgBox("No data to display")
            Exit Sub
        End If
        Dim rpt As New ReportForm
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, rpt, rpt.officeFormAdornerDT)
        rpt.ReportText = GenerateReportTxt()
        rpt.ShowDialog()
    End Sub


    Private Sub uICheckBoxColourUsers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uICheckBoxColourUsers.CheckedChanged
        _ColourCodeUsers = uICheckBoxColourUsers.Checked
        ' Refresh redraws the rows, so FormattingRow runs again with the new flag.
        gridEXLeadConvert.Refresh()

    End Sub

    Private Sub uICheckBoxColourMatches_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uICheckBoxColourMatches.CheckedChanged
        _ColourCodeMatches = uICheckBoxColourMatches.Checked
        gridEXLeadConvert.Refresh()
    End Sub


    Private Sub conversionStatus1_UpdateClicked() Handles conversionStatus1.UpdateData
        DisplayConversionStatus()
    End Sub
    Private Sub uITabSelectLeads_SelectedTabChanged(ByVal sender As Object, ByVal e As Janus.Windows.UI.Tab.TabEventArgs) Handles uITabSelectLeads.SelectedTabChanged
        ' The contact and account compare tab is disabled while lead tab 2 or 3 is selected.
        uITabContactAccountCompare.Enabled = Not (uITabSelectLeads.SelectedIndex.Equals(2) Or uITabSelectLeads.SelectedIndex.Equals(3))
    End Sub

    Private Sub selectCampaignComboLead_SelectedIndexChanged() Handles selectCampaignComboLead.SelectedIndexChanged
        uIComboBoxLeadCampaignStatus.Items.Clear()
        uIComboBoxLeadCampaignStatus.Text = ""
        Dim QS As New REST_QuickSOQL_SingleList
        QS.Field = "label"
        ' Backslashes are escaped before single quotes, so the backslashes added for quotes are
        ' not doubled; a value ab'c becomes ab\'c, and a value of Nothing becomes an empty string
        ' through the "" & concatenation.
        QS.SOQLWhere = "campaignid = '" & Replace(Replace("" & selectCampaignComboLead.uIComboBoxUser.SelectedValue, "\", "\\"), "'", "\'") & "'"
        QS.SFDCObject = "CampaignMemberStatus"
        ' A result of Nothing is treated as an empty list, so the status combo is simply left
        ' empty.
        For Each sRes As String In If(QS.GetXMLData, New String() {})
            uIComboBoxLeadCampaignStatus.Items.Add(sRes)
        Next
    End Sub

    Private Function GenerateReportTxt() As String
        Dim reportText As New StringBuilder
        ' For each match step, the leads in that step are counted when their match id starts with
        ' "001" or with "003", and the two counts are added; "##,0" prints 1234 as 1,234 and zero
        ' as 0.
        If Not IsNothing(_mCurrentScenario.SingleMatches) Then
            Dim leadExactCnt As Integer, leadFuzzyCnt As Integer
            For Each sMatch As DTdataStore.LM_SingleMatch In _mCurrentScenario.SingleMatches
                leadExactCnt = DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = " & sMatch.MatchNumber & " AND CRMfusion__MatchId like '001*'").Length
                leadFuzzyCnt = DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = " & sMatch.MatchNumber & " AND CRMfusion__MatchId like '003*'").Length
                reportText.AppendLine(sMatch.MatchName)
                reportText.AppendLine("Leads to convert: " & (leadExactCnt + leadFuzzyCnt).ToString("##,0"))
                reportText.AppendLine()
            Next
        End If

        reportText.AppendLine("Final Match")
        ' Leads from DupeBlocker, or from a file whose matching field text does not start with
        ' "select ", are reported as going to existing records; every other source reports new
        ' Contacts and Accounts.
        If LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) Or ((LeadsToCompare.Equals(LeadRecordSource.fromFile) And Not UiComboBoxMatchingField.Text.ToLower.StartsWith("select "))) Then
            If CompareContacts Then
                reportText.Append("Leads to convert to existing Contacts: ")
                reportText.AppendLine(DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999").Length.ToString("##,0"))
            Else
                reportText.Append("Leads to convert to existing Account (created Contacts): ")
                reportText.AppendLine(DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999").Length.ToString("##,0"))
            End If
        Else
            If _mCurrentScenario.finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.doNothing) Then
                reportText.AppendLine("No Leads effected")
            Else
                reportText.Append("Leads to convert to new Contacts: ")
                reportText.AppendLine(DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999 AND CRMfusion__MatchId = ''").Length.ToString("##,0"))
                reportText.Append("New Accounts to create: ")
                ' With the limit on duplicate Accounts, the count comes from
                ' countUniquePopulatedMatchKeys(True); otherwise every Final Match lead counts as
                ' one new Account.
                If FinalMatch.UiCheckBoxLimitDuplicateAccounts.Checked Then
                    reportText.AppendLine(countUniquePopulatedMatchKeys(True).ToString("##,0"))
                Else
                    reportText.AppendLine(DisplayDataSet.Tables("Lead").Select("CRMfusion__StepNumber = 999").Length.ToString("##,0"))

                End If
            End If
        End If

        Return reportText.ToString
    End Function

    ''' <summary>
    ''' Flattens matched leads into one row per lead and candidate: the chosen match has
    ''' SelectedMatch True, and unless justChecked is set, each other candidate in the ContactRel or
    ''' AccountRel child rows follows with SelectedMatch False, all carrying the lead's Use value.
    ''' </summary>
    Private Function BuildExportDataSet(ByVal exObject As String, Optional ByVal tableName As String = "Matches", Optional ByVal justChecked As Boolean = False) As DataSet
        Dim ds As New DataSet, dt As DataTable = ds.Tables.Add(tableName), nr As DataRow, filterTxt As String, relationName As String
        dt.Columns.Add("Use", GetType(Boolean))
        dt.Columns.Add("LeadId", GetType(String))
        dt.Columns.Add("MatchId", GetType(String))
        dt.Columns.Add("SelectedMatch", GetType(Boolean))
        Select Case exObject.ToLower
            Case "contact"
                ' Contacts and Accounts are told apart by the "003" and "001" prefixes of the
                ' chosen match id.
                filterTxt = "CRMfusion__MatchId LIKE '003%'"
                relationName = "ContactRel"
            Case "account"
                filterTxt = "CRMfusion__MatchId LIKE '001%'"
                relationName = "AccountRel"
        End Select
        ' CRMfusion__Use is a boolean column, so it can stand alone as a filter condition.
        If justChecked Then
            filterTxt = String.Concat(filterTxt, " AND CRMfusion__Use")
        End If
        Dim MLeads() As DataRow = DisplayDataSet.Tables("Lead").Select(filterTxt)
        For Each MLead As DataRow In MLeads
            nr = dt.NewRow
            nr.Item("LeadId") = MLead.Item("Id")
            nr.Item("MatchId") = MLead.Item("CRMfusion__MatchId")
            nr.Item("SelectedMatch") = True
            nr.Item("Use") = MLead.Item("CRMfusion__Use")
            dt.Rows.Add(nr)
            If Not justChecked Then
                'add all other matches
                Dim mRels() As DataRow = MLead.GetChildRows(relationName)
                For Each mRel As DataRow In mRels
                    ' The chosen match is skipped among the children, so it appears only once,
                    ' flagged as selected.
                    If Not MLead("CRMfusion__MatchId").ToString.Equals(mRel.Item("Id")) Then
                        nr = dt.NewRow
                        nr.Item("LeadId") = MLead.Item("Id")
                        nr.Item("MatchId") = mRel.Item("Id")
                        nr.Item("SelectedMatch") = False
                        nr.Item("Use") = MLead.Item("CRMfusion__Use")
                        dt.Rows.Add(nr)
                    End If
                Next
            End If
        Next
        ' AcceptChanges leaves every export row in the Unchanged state.
        ds.AcceptChanges()

        Return ds
    End Function
    ''' <summary>
    ''' Exports Final Match leads, with justChecked keeping only the checked ones; each gets an
    ''' empty MatchId and SelectedMatch True, using the same layout as BuildExportDataSet so both
    ''' can be handled alike.
    ''' </summary>
    Private Function BuildFinalMatchExportDataSet(Optional ByVal tableName As String = "Matches", Optional justChecked As Boolean = False) As DataSet
        Dim ds As New DataSet, nr As DataRow, filterTxt As String = "CRMfusion__StepNumber = 999"
        If justChecked Then
            filterTxt = String.Concat(filterTxt, " AND CRMfusion__Use")
        End If
        Dim dt As DataTable = ds.Tables.Add(tableName)
        dt.Columns.Add("Use", GetType(Boolean))
        dt.Columns.Add("LeadId", GetType(String))
        dt.Columns.Add("MatchId", GetType(String))
        dt.Columns.Add("SelectedMatch", GetType(Boolean))
        Dim MLeads() As DataRow = DisplayDataSet.Tables("Lead").Select(filterTxt)
        For Each MLead As DataRow In MLeads
            nr = dt.NewRow
            nr.Item("LeadId") = MLead.Item("Id")
            nr.Item("MatchId") = ""
            nr.Item("SelectedMatch") = True
            nr.Item("Use") = MLead.Item("CRMfusion__Use")
            dt.Rows.Add(nr)
        Next
        ds.AcceptChanges()

        Return ds
    End Function


End Class
