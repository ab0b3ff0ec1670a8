' Event handlers for the single-table dedupe screen: formatting and bulk check/uncheck of the
' duplicate grid, choosing the object to dedupe, the score controls, the update-field list, and
' applying master rules. Grid rows live in a DataTable inside _vistaLinkedDataSet, keyed by
' AlvoRix_dupeKey into _foundDupeStorage, whose CustomMergeData decides whether a set's checks may
' be changed in bulk. Bulk edits unbind the grid first and rebind afterwards, restoring the scroll
' position. Master-rule and clear-all actions write to the VistaDB file directly. Most handlers
' finish with SetLabelNumberDupesText so the count label matches the new state.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports DemandTools.DtObjects
Imports Newtonsoft.Json
Imports VistaDB
Imports VistaDB.DDA


Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    Protected Sub SetAutoClick(sender As Object, e As EventArgs)
        ' Clears the custom merge data of the dupe set under the current grid row, then marks
        ' every row of that set with the auto icon.
        Dim dupeKey = CStr(GridEXDupes.GetRow.DataRow("AlvoRix_dupeKey"))
        _foundDupeStorage.Item(dupeKey).CustomMergeData = ""
        ' Single quotes in the key are escaped so the filter expression stays valid.
        ' DataTable.Select compares strings case-insensitively unless CaseSensitive is set, so the
        ' exact Equals check below keeps keys that differ only in case from being changed.
        For Each currRow As DataRow In _vistaLinkedDataSet.Tables.Item(_dedupeObject).Select("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "'")
            If dupeKey.Equals(currRow.Item("AlvoRix_dupeKey")) Then
                currRow.Item("AlvoRix_Icon") = DTConstants.ImageIdx.STD_Auto
            End If
        Next

        SetLabelNumberDupesText()
    End Sub


    Private Sub GridexdupesFormattingrow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXDupes.FormattingRow
        Try
            If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
                ' The icon column is driven entirely by the row's AlvoRix_Icon value, so changing
                ' that value in the table is enough to change the icon shown.
                e.Row.Cells("icon").ImageIndex = e.Row.DataRow("alvorix_icon")

                If GridEXDupes.RootTable.Columns.Contains("Owner.Name") Then
                    ' The owner cell is coloured by the owner's active status; a status outside
                    ' the four known cases leaves the cell's style unchanged.
                    Select Case StartupGlobals.DTGlobalMetaData.UserMetaInforation.GetActiveStatus(e.Row.DataRow("OwnerId"))
                        Case DTConstants.ActiveStatus.Active
                            e.Row.Cells("Owner.Name").FormatStyle = _activeUserStyle
                        Case DTConstants.ActiveStatus.Inactive
                            e.Row.Cells("Owner.Name").FormatStyle = _inactiveUserStyle
                        Case DTConstants.ActiveStatus.Group
                            e.Row.Cells("Owner.Name").FormatStyle = _groupUserStyle
                        Case DTConstants.ActiveStatus.Unknown
                            e.Row.Cells("Owner.Name").FormatStyle = _unknownStyle
                        Case Else

                    End Select
                End If
                ' For contacts, the Name cell gets the unknown style when StdUserMetaInformation
                ' returns True for the record Id.
                If _dedupeObject.ToLower.Equals("contact") AndAlso
                   GridEXDupes.RootTable.Columns.Contains("Name") AndAlso
                   StdUserMetaInformation(e.Row.DataRow("Id")) Then
                    e.Row.Cells("Name").FormatStyle = _unknownStyle
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UiButtonExpandClick(sender As Object, e As EventArgs) Handles UiButtonExpand.Click
        GridEXDupes.ExpandGroups()
    End Sub

    Private Sub UiButtonCollapseClick(sender As Object, e As EventArgs) Handles UiButtonCollapse.Click
        GridEXDupes.CollapseGroups()
    End Sub

    Private Sub UiButtonCheckAllClick(sender As Object, e As EventArgs) Handles UiButtonCheckAll.Click
        ' The grid is unbound while rows change so it does not refresh after each edit, then
        ' rebound at the end.
        DupeGridSuspendBinding()

        For Each dr As DataRow In _vistaLinkedDataSet.Tables.Item(_dedupeObject).Rows
            ' Only sets without custom merge data are checked; sets that have it keep their
            ' current AlvoRix_Use value.
            If _foundDupeStorage.Item(CStr(dr.Item("AlvoRix_DupeKey"))).CustomMergeData.Length = 0 Then
                dr.Item("AlvoRix_Use") = True
            End If
        Next
        DupeGridResumeBinding()
        SetLabelNumberDupesText()
    End Sub

    Private Sub UiButtonCheckNoneClick(sender As Object, e As EventArgs) Handles UiButtonCheckNone.Click

        DupeGridSuspendBinding()
        For Each dr As DataRow In _vistaLinkedDataSet.Tables.Item(_dedupeObject).Rows
            ' Same rule as Check All: sets with custom merge data are left as they are.
            If _foundDupeStorage.Item(CStr(dr.Item("AlvoRix_DupeKey"))).CustomMergeData.Length = 0 Then
                dr.Item("AlvoRix_Use") = False
            End If
        Next
        DupeGridResumeBinding()
        SetLabelNumberDupesText()
    End Sub

    Private Sub DupeGridSuspendBinding()
        ' Saves the first visible row so DupeGridResumeBinding can scroll back to it after
        ' rebinding.
        _gridExDupesFirstRowDisplay = GridEXDupes.FirstRow
        GridEXDupes.DataSource = Nothing
    End Sub

    Private Sub DupeGridResumeBinding()

        GridEXDupes.SetDataBinding(_vistaLinkedDataSet, _dedupeObject)

        ' The saved position is restored only if it is still within the row count, e.g. a saved
        ' row 40 with only 30 rows left keeps the default position.
        If _gridExDupesFirstRowDisplay < GridEXDupes.RowCount Then
            GridEXDupes.FirstRow = _gridExDupesFirstRowDisplay
        End If

    End Sub

    Private Sub uICheckBoxUseScoreBasedDeDuping_CheckedChanged(sender As Object, e As EventArgs) Handles uICheckBoxUseScoreBasedDeDuping.CheckedChanged
        ' One checkbox switches score-based deduping on and off: it shows the score column and
        ' enables the score controls.
        MatchCond.ShowScoreColumn = uICheckBoxUseScoreBasedDeDuping.Checked
        lblLabelScore.Enabled = uICheckBoxUseScoreBasedDeDuping.Checked
        lblLabelMaxScore.Enabled = uICheckBoxUseScoreBasedDeDuping.Checked
        integerUpDownScore.Enabled = uICheckBoxUseScoreBasedDeDuping.Checked
        If uICheckBoxUseScoreBasedDeDuping.Checked Then
            ' When the mode is switched on, the maximum is refreshed at once, since score totals
            ' may have changed while it was off.
            matchCond_ScoreChanged()
        End If
    End Sub

    Private Sub matchCond_ScoreChanged() Handles MatchCond.ScoreChanged
        ' The up-down maximum and the label both follow MatchCond.ScoreSumTotals, so a user cannot
        ' enter a score above the sum of the condition scores.
        integerUpDownScore.Maximum = MatchCond.ScoreSumTotals
        lblLabelMaxScore.Text = "(Max " & MatchCond.ScoreSumTotals & ")"
    End Sub

    Private Sub integerUpDownScore_GotFocus(sender As Object, e As EventArgs) Handles integerUpDownScore.GotFocus
        ' The maximum is refreshed again on focus so it matches the current totals even if no
        ' ScoreChanged event came.
        integerUpDownScore.Maximum = MatchCond.ScoreSumTotals
        lblLabelMaxScore.Text = "(Max " & MatchCond.ScoreSumTotals & ")"
    End Sub

    Private Sub ButtonUseClick(sender As Object, e As EventArgs) Handles UiButtonUseObject.Click
        ' The previous scenario is cleared before any check, so it is cleared even when the
        ' selection is rejected below.
        Scenario_ClearScenario(False)

        ' The Salesforce-merge checkbox starts out checked only for objects in _sfMergeObjects;
        ' later lines may uncheck it again.
        If util.InListArray(UiComboBoxDedupeObject.Text, _sfMergeObjects, False) Then
            UiCheckBoxUseSalesforceMerge.Checked = True
        Else
            UiCheckBoxUseSalesforceMerge.Checked = False
        End If

        Select Case UiComboBoxDedupeObject.Text.ToLower
            ' An empty entry, the "none selected" placeholder and User are each rejected with a
            ' message, and the metadata is cleared.
            Case ""
                MsgBox("You must first select an object that you want to deduplicate", MsgBoxStyle.Information, "DemandTools")
                ClearMetaData()
                Exit Sub
            Case "none selected"
                MsgBox("You must first select an object that you want to deduplicate", MsgBoxStyle.Information, "DemandTools")
                ClearMetaData()
                Exit Sub
            Case "user"
                MsgBox("You can NOT deduplicate the User table", MsgBoxStyle.Information, "DemandTools")
                ClearMetaData()
                Exit Sub
            Case Else
                SetMetaData()

                checkListBoxDT_UpdateFields.CheckAll()

                ' The merge-type group is shown only for lead, contact and account; any other
                ' object also has Salesforce merge forced off.
                If UiComboBoxDedupeObject.Text.ToLower = "lead" Or UiComboBoxDedupeObject.Text.ToLower = "contact" Or UiComboBoxDedupeObject.Text.ToLower = "account" Then
                    ExplorerBarDedupe.Groups("GroupMergeType").Visible = True
                Else
                    ExplorerBarDedupe.Groups("GroupMergeType").Visible = False
                    UiCheckBoxUseSalesforceMerge.Checked = False
                End If

                ' If inactive owners cannot be updated, the warning label is shown and the Keep
                ' Ownership option gets asterisks that point to it.
                If CanUpdateInactiveOwner Then
                    LabelInactiveOwnershipWarning.Visible = False
                    UiRadioButtonKeepOwnership.Text = "Keep Ownership"
                Else
                    LabelInactiveOwnershipWarning.Visible = True
                    UiRadioButtonKeepOwnership.Text = "Keep Ownership ***"
                End If
        End Select
    End Sub

    Private Sub RadioButtonUseConditionsCheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonUseConditions.CheckedChanged

        ' Both where-condition editors can be used only while the conditions radio button is
        ' selected.
        WhereCondObject.Enabled = RadioButtonUseConditions.Checked
        whereCondObject3.Enabled = RadioButtonUseConditions.Checked

    End Sub

    Private Sub ButtonNextClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNext.Click
        NextPrevAsync(1)
    End Sub

    Private Sub ButtonPrevClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPrev.Click
        NextPrevAsync(-1)
    End Sub

    Private Sub CheckedListBoxMasterRule_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Keeps only one item checked: the selected item is checked and every other item is
        ' unchecked. With SelectedIndex -1, no item ends up checked.
        Dim chlb = DirectCast(sender, CheckedListBox)
        Dim i = chlb.SelectedIndex

        For j = 0 To chlb.Items.Count - 1 Step 1
            If Not j = i Then
                chlb.SetItemChecked(j, False)
            Else
                chlb.SetItemChecked(j, True)
            End If
        Next
    End Sub

    Private Sub ButtonSepClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSep.Click
        ' The button's own text records the state: the right arrow means the explorer bar is
        ' visible, so a click hides it and shows the left arrow.
        If ButtonSep.Text = My.Resources.SingleTableDedupe_ButtonSepClick_ArrowRight_ Then
            ExplorerBarDedupe.Visible = False
            ButtonSep.Text = My.Resources.SingleTableDedupe_ButtonSepClick_ArrowLeft_
        Else
            ExplorerBarDedupe.Visible = True
            ButtonSep.Text = My.Resources.SingleTableDedupe_ButtonSepClick_ArrowRight_
        End If
    End Sub

    Private Sub UiButtonClearAllClick(sender As Object, e As EventArgs) Handles UiButtonClearAll.Click
        If MsgBox("This will clear all set Masters and checked records.  Continue?", MsgBoxStyle.OkCancel, "Clear All") = MsgBoxResult.Ok Then
            ' The reset is written to the VistaDB file first, then the DataTable is reloaded from
            ' it so the grid shows the cleared values.
            ClearAllScoreIconVistaDb()
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, False, True, False)
            SetLabelNumberDupesText()
        End If
    End Sub

    Private Sub ClearAllScoreIconVistaDb()
        ' Resets every dupe set's custom merge data in memory, then resets icon, score and use
        ' flag on every record in the VistaDB table.
        For Each found As DupeSet In _foundDupeStorage.Items
            found.CustomMergeData = ""
        Next
        ' The database is opened in exclusive read-write mode for the whole loop, and each record
        ' is posted before the cursor moves to the next one.
        Using vistaDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
            Using dt = vistaDatabase.OpenTable(_dedupeObject, False, False)
                dt.First()
                While Not dt.EndOfTable
                    dt.PutInt64("AlvoRix_Icon", DTConstants.ImageIdx.STD_Auto)
                    dt.PutInt64("AlvoRix_Score", 0)
                    dt.PutBoolean("AlvoRix_Use", False)
                    dt.Post()
                    dt.Next()
                End While
            End Using
        End Using
    End Sub

    Private Sub CheckedListBoxUpdateFieldsSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The group icon uses one image index when all update fields are checked and the other
        ' when any are unchecked.
        If checkListBoxDT_UpdateFields.TotalItemCount = checkListBoxDT_UpdateFields.CheckedItemCount Then
            ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 33
        Else
            ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 35
        End If
    End Sub

    Private Sub CheckedListBoxUpdateFieldsSelectedValueChanged() Handles checkListBoxDT_UpdateFields.AfterCheck
        ' Also keeps the Use All Fields checkbox in step with the list. Setting it to False here
        ' leaves the list's checks alone, because its handler acts only when it is checked.
        If checkListBoxDT_UpdateFields.CheckedItemCount = checkListBoxDT_UpdateFields.TotalItemCount Then
            UiCheckBoxUseAllFields.Checked = True
            ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 33
        Else
            UiCheckBoxUseAllFields.Checked = False
            ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 35
        End If
    End Sub

    Private Sub UiCheckBoxUseAllFieldsCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UiCheckBoxUseAllFields.CheckedChanged

        If UiCheckBoxUseAllFields.Checked Then
            ' Only checking the box changes the list; unchecking it leaves the individual checks
            ' as they are.
            checkListBoxDT_UpdateFields.CheckAll()
            ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 33
        End If
    End Sub

    Private Sub UiButtonFieldsClearAllClick(sender As Object, e As EventArgs) Handles UiButtonFieldsClearAll.Click
        UiCheckBoxUseAllFields.Checked = False
        checkListBoxDT_UpdateFields.ClearChecks()
        ExplorerBarDedupe.Groups("GroupUpdateFields").ImageIndex = 35
    End Sub

    ''' <summary>
    ''' Applies the first checked master rule to the subset chosen by the button's
    ''' AssociatedUICommand: checked, unchecked, all or auto. Without a checked rule it shows a
    ''' message and stops.
    ''' </summary>
    Private Sub MasterRules_UiButtonRuletoCheckedClick()

        Dim r = ""
        If checkListBoxDT_MasterRules.ItemsChecked Then
            r = checkListBoxDT_MasterRules.FirstCheckedItemValue
        Else
            MsgBox("No Rule Selected")
            Exit Sub
        End If

        ' Checked, unchecked and auto call Vista_ADO_Bridge_UpdateViaDda before the rule runs, and
        ' each sets a different one of the three Boolean arguments. "All" instead resets every
        ' record first and passes all three as False.
        If UiButtonRuletoChecked.AssociatedUICommand.ToLower.Equals("checked") Then
            Vista_ADO_Bridge_UpdateViaDda()
            MasterRules_ApplyMasterRuleToAllVista(r, "", True, False, False)
        ElseIf UiButtonRuletoChecked.AssociatedUICommand.ToLower.Equals("unchecked") Then
            Vista_ADO_Bridge_UpdateViaDda()
            MasterRules_ApplyMasterRuleToAllVista(r, "", False, False, True)
        ElseIf UiButtonRuletoChecked.AssociatedUICommand.ToLower.Equals("all") Then
            ClearAllScoreIconVistaDb()
            MasterRules_ApplyMasterRuleToAllVista(r, "", False, False, False)
        ElseIf UiButtonRuletoChecked.AssociatedUICommand.ToLower.Equals("auto") Then
            Vista_ADO_Bridge_UpdateViaDda()
            MasterRules_ApplyMasterRuleToAllVista(r, "", False, True, False)
        End If

        ' The label is refreshed even when the command matches none of the four modes and no rule
        ' was applied.
        SetLabelNumberDupesText()
    End Sub

    Private Sub UiContextMenu1_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiContextMenu1.CommandClick

        ' The menu item's text sets the button caption and mode, and the rule is applied at once
        ' with that mode.
        If e.Command.Text.ToLower.Equals("checked") Then
            UiButtonRuletoChecked.Text = "Apply to Checked"
            UiButtonRuletoChecked.AssociatedUICommand = "checked"
        ElseIf e.Command.Text.ToLower.Equals("unchecked") Then
            UiButtonRuletoChecked.Text = "Apply to Unchecked"
            UiButtonRuletoChecked.AssociatedUICommand = "unchecked"
        ElseIf e.Command.Text.ToLower.Equals("all") Then
            UiButtonRuletoChecked.Text = "Apply to All"
            UiButtonRuletoChecked.AssociatedUICommand = "all"
        ElseIf e.Command.Text.ToLower.Equals("auto") Then
            UiButtonRuletoChecked.Text = "Apply to Auto Icons"
            UiButtonRuletoChecked.AssociatedUICommand = "auto"
        End If
        MasterRules_UiButtonRuletoCheckedClick()
    End Sub

    ''' <summary>
    ''' Returns True only if every field named in the rule's rows, apart from the "record" entry,
    ''' resolves to a field type on the rule's object. Dotted paths are split so related fields are
    ''' resolved step by step; a negative type or any exception gives False.
    ''' </summary>
    Private Shared Function Checkruleset(inRule As DTdataStore.MasterRules) As Boolean

        Try
            For Each dr As DataRow In inRule.MasterRulesDataSet.Tables(inRule.ObjectType).Rows
                If util.DbVarAsString(dr.Item("field")).ToLower.Equals("record") Then Continue For
                If sfUtility.findFieldType(inRule.ObjectType, util.DbVarAsString(dr.Item("Field")).Split("."c)) < 0 Then
                    Return False
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Replaces fields with those of its entries that are not in vFields, keeping their order. If
    ''' all are found there, no ReDim runs and fields becomes Nothing instead of an empty array.
    ''' </summary>
    Private Sub MasterRules_RemoveFieldsIfInVista(ByRef fields() As String, ByRef vFields() As String)
        Dim rFields() As String
        Dim j = 0
        For Each Field In fields
            If Not util.InListArray(Field, vFields, False) Then
                ReDim Preserve rFields(j)
                rFields(j) = Field
                j += 1
            End If
        Next

        fields = rFields
    End Sub
End Class
