' Applies a saved master rule set to groups of duplicate records held in a local VistaDB table,
' and picks a master record in each group. MasterRules_ApplyMasterRuleToAllVista loads the rule
' file and calls MasterRules_GetRuleScoreHash. That function first adds any calculated columns the
' rules need, such as sub-object counts, owner status, completeness and portal user, then scores
' the records rule by rule into a MasterScoreDictionary. FindMasters runs on that dictionary next,
' and the scores and use flags are written back either to the in-memory table or to the Vista
' file. The methods share _vistaDbFileName, _dedupeObject, _vistaLinkedDataSet and the
' LabelNumberDupes progress label, and EscapeVistaSql brackets dotted field names in VistaDB SQL.
Imports Janus.Windows.GridEX
Imports System.Text.RegularExpressions
Imports RallaRex

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "master rules"

    ''' <summary>
    ''' Builds per-record rule scores but does not choose masters; the caller must call FindMasters
    ''' on the result. The rule table's SelectLimit and ApplyToTop columns are overwritten from the
    ''' global Scoring settings before any rule is read. The optional flags narrow which records are
    ''' scored and are passed unchanged to every scoring helper.
    ''' </summary>
    Private Function MasterRules_GetRuleScoreHash(ByVal mRulesTable As DataTable, ByVal addToTable As String, ByVal addToGridEx As Boolean,
                                                    Optional ByVal dupeKey As String = "", Optional ByVal justChecked As Boolean = False, Optional ByVal onlyAuto As Boolean = False,
                                                    Optional ByVal unCheckedRecord As Boolean = False, Optional ByVal dontIncludeMaster As Boolean = False) As MasterScoreDictionary

        ' "id" is seeded first. Rule fields are appended and any already in the Vista table are
        ' removed, so the test below fetches only missing columns.
        Dim ruleFields As String() = {"id"}
        Dim ruleScoreHash As MasterScoreDictionary = MasterRules_BuildScoreHash(dupeKey, justChecked, onlyAuto, unCheckedRecord)
        Dim idArray As String() = Nothing

        ' Captured before any column is added, so every calculated-field check below tests the
        ' table's columns as they were on entry.
        Dim existFields As String() = VistaDbUtil.VistaTableColumns(_vistaDbFileName, addToTable)
        ' Must run first, because the scoring loop reads the SelectLimit and ApplyToTop values
        ' this call writes into each rule row.
        MasterRules_UpdateRulesTableForVistaSelectLimits(mRulesTable)
        MasterRules_AppendFieldFromRules(ruleFields, mRulesTable)
        MasterRules_RemoveFieldsIfInVista(ruleFields, existFields)
        MasterRules_updateSelectLimit(mRulesTable)

        If Not (IsNothing(ruleFields)) AndAlso ruleFields.Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_extra_field_data
            ' Lets the label repaint before the long field fetch.
            Application.DoEvents()
            ' A true result from the field fetch routes the caller to the write-to-Vista path
            ' instead of the in-memory update.
            ruleScoreHash.CalculatedFieldAdded = AddFieldsToMainVistaData(ruleFields, addToTable, True, False)
        End If

        ' Each calculated-field block runs only when three things hold: the dedupe object fits,
        ' the Calc_ column is not already in the table, and at least one rule row uses that match
        ' text. An existing column is reused, not recomputed.
        If _dedupeObject.ToLower = "account" AndAlso Not util.InListArray("Calc_OpportunityCount", existFields, False) _
                AndAlso mRulesTable.Select("match = 'Most Opportunities'").Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Opportunity_Counts
            Application.DoEvents()
            ' The id list is fetched at most once and shared by every block that needs it.
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ' Setting this flag makes the caller write scores through the Vista file and reload,
            ' because the in-memory table lacks the new column.
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetSubObjectCountsToVisaDb(idArray, "Opportunity", addToTable, "AccountId", "Calc_OpportunityCount")
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_OpportunityCount", "# Opportunities", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If
        ' For contacts the count comes from OpportunityContactRole keyed on ContactId, not from
        ' Opportunity directly.
        If _dedupeObject.ToLower = "contact" AndAlso Not util.InListArray("Calc_ContactOpportunityCount", existFields, False) _
                AndAlso mRulesTable.Select("match = 'Most Contact Opportunities'").Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Opportunity_Counts
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetSubObjectCountsToVisaDb(idArray, "OpportunityContactRole", addToTable, "ContactId", "Calc_ContactOpportunityCount")
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_ContactOpportunityCount", "# Opportunities", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        If _dedupeObject.ToLower = "account" AndAlso Not util.InListArray("Calc_ContactCount", existFields, False) _
                        AndAlso mRulesTable.Select("match = 'Most Contacts'").Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Counts
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetSubObjectCountsToVisaDb(idArray, "Contact", addToTable, "AccountId", "Calc_ContactCount")
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_ContactCount", "# Contacts", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If
        If _dedupeObject.ToLower = "account" AndAlso Not util.InListArray("Calc_ActiveContractCount", existFields, False) _
                AndAlso mRulesTable.Select("match = 'Most Active Contracts'").Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Contract_Counts
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetSubObjectCountsToVisaDb(idArray, "Contract", addToTable, "AccountId", "Calc_ActiveContractCount")
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_ActiveContractCount", "# Contracts", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        ' This block fills the column through its own helper without addToTable, unlike the count
        ' blocks above.
        If _dedupeObject.ToLower = "account" AndAlso Not util.InListArray("Calc_MostRecentOpportunity", existFields, False) _
                        AndAlso mRulesTable.Select("match = 'Most Recent Opportunity'").Length > 0 Then
            LabelNumberDupes.Text = "Accessing most recent Opportunities"

            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If

            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetMostRecentOppToVisaDb(idArray, "Calc_MostRecentOpportunity")
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_MostRecentOpportunity", "Recent Op", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        ' Runs whenever a rule uses this match, with no object or existing-column test here. The
        ' helper gets existFields and the rule table to decide which columns to build and whether
        ' to add them to the grid.
        If mRulesTable.Select("match = 'Most XX Objects'").Length > 0 Then
            LabelNumberDupes.Text = "Accessing most XX objects"
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetXXXSubObjectCount(idArray, _dedupeObject, addToTable, existFields, addToGridEx, mRulesTable)
        End If

        ' Not limited to one dedupe object, so it applies to any object whose rules ask for an
        ' active owner.
        If Not util.InListArray("Calc_UserActive", existFields, False) AndAlso mRulesTable.Select("match = 'Active Owner'").Length > 0 Then
            LabelNumberDupes.Text = My.Resources.SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Users
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetActiveOwnerToVistaDb(idArray, "Calc_UserActive", addToTable)
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_UserActive", "User Active", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        If Not util.InListArray("Calc_StandardOwner", existFields, False) AndAlso mRulesTable.Select("match = 'Standard Owner'").Length > 0 Then
            LabelNumberDupes.Text = "Calculating Standard Owners"
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetStandardOwnerToVistaDb(idArray, "Calc_StandardOwner", addToTable)
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_StandardOwner", "Standard Owner", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        If Not util.InListArray("Calc_MostCompleteRecord", existFields, False) AndAlso mRulesTable.Select("match = 'Most Complete Record'").Length > 0 Then
            LabelNumberDupes.Text = "Calculating Record Completness"
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_RecordCompletenessToVistaDb(idArray, "Calc_MostCompleteRecord", addToTable)
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_MostCompleteRecord", "Record Completeness", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        If Not util.InListArray("Calc_PortalUser", existFields, False) AndAlso mRulesTable.Select("match = 'Portal User'").Length > 0 Then
            LabelNumberDupes.Text = "Calculating Portal Users"
            Application.DoEvents()
            If IsNothing(idArray) Then
                idArray = GetIDsVista("", False, -1)
            End If
            ruleScoreHash.CalculatedFieldAdded = True
            MasterRules_GetPortalUserToVistaDb(idArray, "Calc_PortalUser", addToTable)
            If addToGridEx Then
                MasterRules_AddFieldToGridEx("Calc_PortalUser", "Portal User", EditType.NoEdit, ColumnType.Text, "", False)
            End If
        End If

        Dim csVistaDBConnectionOuter As VistaDB.Provider.VistaDBConnection
        ' The file path sits inside single quotes in the connection string, so its own quotes are
        ' escaped first.
        csVistaDBConnectionOuter = New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
        ' One open connection is shared by every rule's scoring call and closed when the loop
        ' ends.
        Using csVistaDBConnectionOuter
            csVistaDBConnectionOuter.Open()

            ' Rules are applied in table row order, and each adds its score into the same
            ' dictionary.
            For Each rRow As DataRow In mRulesTable.Rows
                Dim ruleFieldSelect = CStr(rRow("SelectLimit"))
                Dim ruleFieldOrderSelect = util.DbVarAsString(rRow("OrderLimit"))
                Dim ruleOrderSelect = util.DbVarAsString(rRow("AscDesc"))

                Dim applyToTop = util.DbVarAsInteger(rRow("ApplyToTop"))
                Dim score = util.DbVarAsInteger(rRow("Score"))

                ' The order expression may name the rule's field by placeholder. For example,
                ' "{FIELD}" with field "CreatedDate" becomes "CreatedDate".
                If ruleFieldOrderSelect.Contains("{FIELD}") Then
                    ruleFieldOrderSelect = ruleFieldOrderSelect.Replace("{FIELD}", CStr(rRow("field")))
                End If

                ' A negative test never matches NULL in SQL, so such rules are widened to include
                ' empty values. For example, "Name <> 'x'" becomes "( Name <> 'x' OR Name IS
                ' NULL)". Fields whose name contains "record" are left unchanged.
                If (ruleFieldSelect.ToLower.Contains("not like") Or ruleFieldSelect.ToLower.Contains("<>")) _
                        And Not rRow("field").ToLower.Contains("record") Then

                    ruleFieldSelect = "( " & ruleFieldSelect & " OR " & rRow("field") & " IS NULL)"
                End If


                LabelNumberDupes.Text = "Applying rule component: " & rRow("match")
                Application.DoEvents()
                ' ApplyToTop picks the scoring style: -1 scores the top records by order
                ' expression and direction, 0 scores every record matching the select limit, and
                ' any other value goes to first-match scoring.
                Select Case applyToTop
                    Case -1
                        ' Most XX Objects rules carry a generic order name, which is swapped for
                        ' the real calculated column derived from the rule's Value.
                        If ruleFieldOrderSelect.ToLower.Equals("calc_mostxxobjects") Then
                            Dim calcFieldName = GetVistaCalcFieldName(rRow("Value"))
                            ruleFieldOrderSelect = calcFieldName
                        End If
                        MasterRules_ApplyTopMatchingScoring(csVistaDBConnectionOuter, addToTable, ruleFieldOrderSelect, ruleOrderSelect, score, ruleScoreHash, dupeKey, justChecked, onlyAuto, unCheckedRecord, dontIncludeMaster)
                    Case 0
                        MasterRules_ApplyAllScoring(csVistaDBConnectionOuter, addToTable, ruleFieldSelect, score, ruleScoreHash, dupeKey, justChecked, onlyAuto, unCheckedRecord, dontIncludeMaster)
                    Case Else
                        MasterRules_ApplyFirstMatchingScoring(csVistaDBConnectionOuter, addToTable, ruleFieldOrderSelect, ruleOrderSelect, score, ruleScoreHash, dupeKey, justChecked, onlyAuto, unCheckedRecord, dontIncludeMaster)


                End Select
            Next
        End Using

        Return ruleScoreHash
    End Function

    ''' <summary>
    ''' Adds a non-editable calculated column to the grid's child table, hidden unless makeVisible
    ''' is set. An existing column of that name is left unchanged, so repeated rule runs do not add
    ''' duplicates.
    ''' </summary>
    Private Sub MasterRules_AddFieldToGridEx(ByVal fName As String, ByVal caption As String, ByVal eType As EditType, ByVal colType As ColumnType, Optional ByVal dataMember As String = "", Optional ByVal makeVisible As Boolean = False)

        ' An empty data member defaults to the column name, so the column binds to the Vista field
        ' of the same name.
        If dataMember.Length = 0 Then
            dataMember = fName
        End If

        If Not GridEXDupes.Tables("ChildTable").Columns.Contains(fName) Then
            Dim oColumn As GridEXColumn
            oColumn = GridEXDupes.Tables("Childtable").Columns.Add(fName)
            oColumn.Caption = caption
            oColumn.EditType = eType
            oColumn.ColumnType = colType
            oColumn.DataMember = dataMember
            oColumn.Visible = makeVisible
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole master rule step: it loads and validates the rule file, scores and picks
    ''' masters, stores the results, and then either returns to the UI or continues the batch by
    ''' merging or exporting. The filter flags are passed through to scoring and storage unchanged.
    ''' </summary>
    Private Sub MasterRules_ApplyMasterRuleToAllVista(ByVal ruleFile As String, Optional ByVal dupeKey As String = "", Optional ByVal justChecked As Boolean = False,
                                                        Optional ByVal onlyAuto As Boolean = False, Optional ByVal unCheckedRecord As Boolean = False)
        Dim ds As New DemandTools.DTdataStore
        Dim rule_data_set As New DTdataStore.MasterRules
        Dim rule_object As Object = Nothing

        Try

            ' Empties the accumulated SQL text before this run.
            _sqlCalls.Length = 0

            ' With no rule file, scoring is skipped, but the batch merge or export below still
            ' runs.
            If ruleFile.Length > 0 Then
                LabelNumberDupes.Text = "Building rule score data"
                Application.DoEvents()
                ds.DeSerializeFromFile(ruleFile, rule_object, rule_data_set.GetType)
                rule_data_set = rule_object
                ' An invalid rule set stops here. An unattended batch logs it, may create a task
                ' and ends the program, while an interactive run shows a message and returns to
                ' step 2.
                If Not Checkruleset(rule_data_set) Then
                    If _mBatchProcess And Not _mShowPrompts Then
                        StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "INVALID MASTER RULE No matches will be exported", "", "", "", "", "", "", ""))
                        If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                            util.MakeTask("DemandTools Batch Error", "INVALID MASTER RULE No matches will be exported scenario: " & _mCurrentScenarioFile & " master rule: " & ruleFile, 1)
                        End If
                        util.EndDemandTools(False)
                        Exit Sub
                    Else
                        MsgBox("Invalid Master Rule. Please check the rule and re-try", MsgBoxStyle.Information, "Invalid rule file")
                        CurrentStep = 2
                        ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_2_Mapping
                        ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
                        Exit Sub
                    End If

                End If

                Dim ruleDataSet As DataSet = rule_data_set.MasterRulesDataSet

                LabelNumberDupes.Text = "loading rules for: " & rule_data_set.RuleName
                Application.DoEvents()
                ' Grid columns are skipped only when a batch run will merge straight away, since
                ' no user will see them. dontIncludeMaster is always False from here.
                Dim ruleHash As MasterScoreDictionary = MasterRules_GetRuleScoreHash(ruleDataSet.Tables(_dedupeObject), _dedupeObject, Not (_mBatchProcess And _mMergeAfterBatch), dupeKey, justChecked, onlyAuto, unCheckedRecord, False)
                LabelNumberDupes.Text = "Finding the master objects"
                Application.DoEvents()
                ' Without a delta setting, -1 is passed to FindMasters.
                If rule_data_set.UseScoreDelta Then
                    ruleHash.FindMasters(rule_data_set.ScoreDelta)
                Else
                    ruleHash.FindMasters(-1)
                End If

                LabelNumberDupes.Text = "Updating data"
                Application.DoEvents()
                ' A run limited to one duplicate group with no new calculated columns updates the
                ' in-memory rows and pushes them out. Every other case writes to the Vista file
                ' and reloads, which a batch merge skips here.
                If dupeKey.Length > 0 And Not ruleHash.CalculatedFieldAdded Then
                    LabelNumberDupes.Text = "Loading scores to database"
                    Application.DoEvents()
                    MasterRules_LoadDataSetFromScoreHash(ruleHash, dupeKey, justChecked, onlyAuto, unCheckedRecord)
                    LabelNumberDupes.Text = "Loading external data"
                    Application.DoEvents()
                    Vista_ADO_Bridge_UpdateViaDda()
                Else
                    LabelNumberDupes.Text = "loading scores to external database"
                    Application.DoEvents()
                    MasterRules_FillVistaDbFromHash(ruleHash, _dedupeObject, dupeKey, justChecked, onlyAuto, unCheckedRecord)
                    LabelNumberDupes.Text = "Updating internal data from database"
                    Application.DoEvents()
                    If Not (Me.BatchProcess And _mMergeAfterBatch) Then
                        Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, False, True, True)
                    End If

                End If


            End If

            SetLabelNumberDupesText()
            ' A batch merge builds the summary text from Vista counts and then merges. A batch
            ' export-only run saves the file, logs it and ends the program before reaching the
            ' step change below.
            If _mBatchProcess Then
                If _mMergeAfterBatch Then
                    _mergeText.AppendLine("This task is reporting the completion of your scheduled deduplication scenario: " & _mCurrentScenarioFile & "." & vbNewLine)
                    _mergeText.Append("Based upon this scenario, ")
                    ' The counts come from the Vista table after scoring. alvorix_use splits the
                    ' records into those selected for the merge and those left out.
                    _mergeText.Append(VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "id != ''"))
                    _mergeText.Append(" " & _dedupeObject & " Objects were found in ")
                    _mergeText.Append(_foundDupeStorage.Items.Count)
                    _mergeText.AppendLine(" groups." & vbNewLine)
                    _mergeText.Append("Using the master rule: <" & rule_data_set.RuleName & "> ")
                    _mergeText.Append(VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "alvorix_use = true"))
                    _mergeText.Append(" of these records were selected based on the rule score delta. ")
                    _mergeText.Append(VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "alvorix_use = false"))
                    _mergeText.Append(" of the objects did not surpass the rule score delta and were not selected to be part of the merge." & vbNewLine & vbNewLine)
                    _mergeText.Append("The non-Master records ")
                    If Me.UiRadioButtonDelete.Checked Then
                        _mergeText.Append("were deleted." & vbNewLine & vbNewLine)
                    Else
                        _mergeText.Append("had the field: " & Me.UiComboBoxField.Text & " prefixed with " & Me.TextBoxPrefix.Text & vbNewLine & vbNewLine)
                    End If

                    ' The data table is reloaded from Vista before merging only when that checkbox
                    ' is off.
                    If Not Me.UiCheckBoxUseSalesforceMerge.Checked Then
                        Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, False, True, False)
                    End If

                    Merge_StartMergeRecords()
                Else
                    If Me.BatchExportOnlyFileName.Length > 0 Then
                        ' A formatted export writes the grid to a spreadsheet. Otherwise the
                        ' linked data table is saved as delimited text with the global CSV
                        ' settings in grid column order.
                        If Me.FormattedBatchExportFile Then
                            SaveXlsGridEx(Me.BatchExportOnlyFileName)
                        Else
                            Dim exporter As New DataTableExporter(StartupGlobals.DTGlobalPrims.CSV_Delimeter, StartupGlobals.DTGlobalPrims.CSV_TextQualifier, StartupGlobals.DTGlobalPrims.CSV_Encoding, StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
                            exporter.FileName = Me.BatchExportOnlyFileName
                            exporter.dataTable = _vistaLinkedDataSet.Tables(_dedupeObject)
                            exporter.XlsGridOrder = GridOrder()
                            exporter.saveData()
                        End If
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Merge list saved to file: " & Me.BatchExportOnlyFileName, _dedupeObject, "")
                        If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
                            util.MakeTask("Single Table Dedupe merge groups saved to file ", "The input scenario: " & _mCurrentScenarioFile & " was run and the resulting potential duplicates were saved to the file: " & Me.BatchExportOnlyFileName, 1)
                        End If
                        util.EndDemandTools(False)
                        Exit Sub
                    End If

                End If
            End If

            ' Interactive runs and batch export runs return to step 2. A batch merge does not.
            If Not (_mMergeAfterBatch) Then
                CurrentStep = 2

                ButtonPrev.Text = My.Resources.SingleTableDedupe_NextPrev_____Step_2_Mapping
                ButtonNext.Text = My.Resources.SingleTableDedupe_NextPrev_Merge_Checked_Records
            End If

        Catch ex As Exception
            ' Any failure in the step ends a batch run after logging it. Interactive runs see only
            ' a generic message.
            If _mBatchProcess Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Apply master rule", _dedupeObject, "Error applying master rule: " + ex.Message)
                util.EndDemandTools(False)
            Else
                MsgBox("Could not apply master rule.")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each rule row's SelectLimit and ApplyToTop with the VistaSelectLimit and ApplyToTop
    ''' of the global Scoring row that has the same ScoreID. Indexing (0) throws if no such Scoring
    ''' row exists.
    ''' </summary>
    Private Sub MasterRules_UpdateRulesTableForVistaSelectLimits(ByRef datTab As DataTable)
        Dim vistaSelectLimit As String
        Dim applyToTop As Integer

        For Each rRow As DataRow In datTab.Rows
            ' ScoreID is inserted without quotes, so the filter compares it as a number.
            vistaSelectLimit = util.DbVarAsString(StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("Scoring").Select("ScoreID = " & rRow("ScoreID"))(0)("VistaSelectLimit"))
            applyToTop = util.DbVarAsInteger(StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("Scoring").Select("ScoreID = " & rRow("ScoreID"))(0)("ApplyToTop"))

            rRow("SelectLimit") = vistaSelectLimit
            rRow("ApplyToTop") = applyToTop

        Next
        ' Marks the edits as unchanged, so the rule table holds no pending changes afterwards.
        datTab.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Copies scores from the dictionary into the in-memory rows of _vistaLinkedDataSet. This path
    ''' is used when no calculated column was added, so those rows already hold every field the
    ''' rules scored.
    ''' </summary>
    Private Sub MasterRules_LoadDataSetFromScoreHash(ByRef scoreHash As MasterScoreDictionary, ByVal dupeKey As String, ByVal justChecked As Boolean,
                                                        ByVal onlyAuto As Boolean, ByVal unCheckedRecord As Boolean)
        Dim sRule As SingleRecord

        Dim whereClause As New System.Text.StringBuilder
        ' Each clause ends in " AND " so that clauses can be chained, and the tail is cut once
        ' below.
        If dupeKey.Length > 0 Then
            whereClause.Append("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(dupeKey, False) & "' AND ")
        End If
        If justChecked Then
            whereClause.Append("AlvoRix_Use AND ")
        End If
        If unCheckedRecord Then
            whereClause.Append("NOT AlvoRix_Use AND ")
        End If
        If onlyAuto Then
            ' onlyAuto limits the update to rows whose icon is 31 (STD_Auto).
            whereClause.Append("AlvoRix_Icon = " & DTConstants.ImageIdx.STD_Auto & " AND ")
        End If
        If whereClause.Length > 0 Then
            ' This drops the trailing "AND " (4 characters). For example, "AlvoRix_Use AND
            ' AlvoRix_Icon = 31 AND " becomes "AlvoRix_Use AND AlvoRix_Icon = 31 ".
            whereClause.Length -= 4
            ' In the filtered path, rows are changed only when their AlvoRix_dupeKey equals
            ' dupeKey. Icon and score are always written there, and the use flag only for set
            ' rows.
            For Each oRow As DataRow In _vistaLinkedDataSet.Tables(_dedupeObject).Select(whereClause.ToString)
                If dupeKey.Equals(oRow("AlvoRix_dupeKey")) Then
                    sRule = scoreHash.Item(CStr(oRow("Id")))
                    oRow("AlvoRix_Icon") = sRule.Icon
                    If sRule.isSet Then
                        oRow("AlvoRix_Use") = True
                    End If

                    oRow("AlvoRix_Score") = sRule.Score

                End If
            Next
        Else

            ' Without a filter, every row gets its score, but only set rows get the use flag and
            ' icon. AlvoRix_Use is set to True here and never cleared.
            For Each oRow As DataRow In _vistaLinkedDataSet.Tables(_dedupeObject).Rows
                sRule = scoreHash.Item(CStr(oRow("Id")))
                If sRule.isSet Then
                    oRow("AlvoRix_Use") = True
                    oRow("AlvoRix_Icon") = sRule.Icon
                End If
                oRow("AlvoRix_Score") = sRule.Score


            Next
        End If

    End Sub

#End Region


#Region "VistaDB"

    ''' <summary>
    ''' Wraps dotted identifiers in square brackets when their first part is in refFields and they
    ''' lie outside quoted text. For example, "Account.Name = 'a b'" with refFields {"Account"}
    ''' splits on spaces. "Account.Name" has 0 quotes and becomes "[Account.Name]", "'a" makes the
    ''' count 1, which is odd, so it is kept, and "b'" makes it 2 but is not a reference. The result
    ''' is "[Account.Name] = 'a b'".
    ''' </summary>
    Private Function EscapeVistaSql(ByVal inSql As String, ByVal refFields As String()) As String
        Dim targetFields As Regex
        Dim outSql As System.Text.StringBuilder

        ' Matches a word, a dot and one or more further dotted word parts. $& in the replacement
        ' is the whole match.
        targetFields = New Regex("\b\w+\.\w+[\.\w]*\b")
        outSql = New System.Text.StringBuilder
        Dim quoteCounter As Integer = 0

        Dim parsedVistaSql As String()
        parsedVistaSql = inSql.Split(" "c)
        For Each iString As String In parsedVistaSql
            ' Counts quotes cumulatively, including those in this token. The token that opens a
            ' string is therefore treated as inside it, and the token that closes one as outside.
            quoteCounter += iString.Split("'"c).Length - 1

            If (isEven(quoteCounter)) Then
                ' Only the text before the first dot is checked against refFields.
                If util.inStringArray((iString.Split("."c)(0)), refFields) Then
                    outSql.Append(targetFields.Replace(iString, "[$&]"))
                Else
                    outSql.Append(iString)
                End If
            Else
                outSql.Append(iString)
            End If
            outSql.Append(" ")
        Next

        ' Removes the trailing space. Splitting always yields at least one token, so the builder
        ' is never empty here.
        outSql.Length -= 1

        Return outSql.ToString

    End Function

    ''' <summary>
    ''' Tests the lowest bit, so 0 counts as even. Here the value is a running quote count, and an
    ''' even count means no string literal is open.
    ''' </summary>
    Private Function isEven(ByVal numToCheck As Integer) As Boolean
        If ((numToCheck And 1) = 0) Then
            Return True
        Else
            Return False
        End If
    End Function


#End Region

End Class
