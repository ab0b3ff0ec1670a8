' Reads and edits the master rules and field rules used by a single-table dedupe, and fills helper
' columns in the local VistaDB work file. Each …ToVistaDb method first adds one column with a
' default value to a table, then walks every row and overwrites that default only where a lookup
' says so. Two of those methods first wait, polling with DoEvents, until a download of per-Id
' counts reports IDS_Done. Group Ids are read back from the same file in AlvoRix_Score order and
' filtered against _foundDupeStorage. Rule files (.mrXML, .frXML) sit in the object's master rules
' folder: the button handlers open editor dialogs and rebuild the rule lists, and the SetMaster…
' functions reconcile a rule saved in a scenario with the rule file of the same name.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading
Imports System.Windows.Forms
Imports salesforce
Imports VistaDB.DDA
Imports System.Text.RegularExpressions
Imports AlvoRixDataLoader
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime
Imports FentaLio
Imports BelvoZo
Imports EvbeNia
Imports VistaDB

Partial Public Class SingleTableDedupe26
    Inherits UserControl

#Region " Privates and Properties "

#End Region

#Region " Controls "

#End Region

#Region " MasterRules "

    ''' <summary>
    ''' Stores, for each row of saveTable, how many searchObject records refer to that row's Id
    ''' through searchObjectReferenceField. The vistaField column is added with default "0", and
    ''' counts are pulled for idList in batches. Only counts above zero are written back, so rows
    ''' with no related records keep the default.
    ''' </summary>
    Private Sub MasterRules_GetSubObjectCountsToVisaDb(idList() As String, ByVal searchObject As String, ByVal saveTable As String, ByVal searchObjectReferenceField As String, ByVal vistaField As String)
        Dim pullCount As New sForceDT.GetObjectCounts
        Dim rowCount As Integer

        Dim errMessage As String = ""
        'Create the table to hold the counts
        Dim vistaFieldsToAdd(0) As VistaField
        Dim rowCount_VistaField As New VistaField
        rowCount_VistaField.FieldName = vistaField
        rowCount_VistaField.FieldType = 11
        rowCount_VistaField.DefaultValue = "0"
        vistaFieldsToAdd(0) = rowCount_VistaField
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, saveTable, Nothing, errMessage, _dedupeObject, vistaFieldsToAdd, True)

        pullCount.SearchObject = searchObject
        pullCount.SearchObjectReferenceField = searchObjectReferenceField
        pullCount.IDS_IDlist = idList
        ' IDS_RetrieveMax caps each batch of Ids sent to the retriever at 800.
        pullCount.IDS_RetrieveMax = 800
        Dim myVistaRow As IVistaDBRow
        ' For tasks, ExtraSOQL restricts the count to rows with IsDeleted = FALSE; its leading
        ' space and trailing AND let it sit in front of the other conditions.
        If searchObject.ToLower.Equals("task") Then
            pullCount.UseQueryAll = True
            pullCount.ExtraSOQL = " (IsDeleted = FALSE) AND "
        End If
        pullCount.SelectIntoDataSet()

        ' Waits until the retrieval reports IDS_Done and refreshes the progress label every 100
        ' ms. DoEvents keeps the form painting and clickable, so other user actions can run during
        ' this wait.
        Do Until pullCount.IDS_Done
            Me.LabelNumberDupes.Text = searchObject & " count: " & pullCount.IDS_curCount & " of " & pullCount.IDS_totalCount & " Downloading"
            Thread.Sleep(100)
            'keep the UI responding to paints and button pushes
            Application.DoEvents()
        Loop
        Try

            ' Rows are written only after the download has finished, because every row's Id is
            ' looked up in IDS_CountDictionary.
            Using con As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, CType(2, VistaDBDatabaseOpenMode), Nothing)
                    Using tbl As IVistaDBTable = con.OpenTable(saveTable, True, False)
                        tbl.First()
                        Do While Not tbl.EndOfTable
                            myVistaRow = tbl.CurrentRow
                        ' The row's Id is the lookup key. A count of 3 is stored as 3, while a
                        ' count of 0 skips the Post and leaves the default 0.
                        rowCount = pullCount.IDS_CountDictionary.CountFromID(CStr(tbl.Get("Id").Value))
                            If rowCount > 0 Then
                                myVistaRow(vistaField).Value = CLng(rowCount)
                                tbl.CurrentRow = myVistaRow
                                tbl.Post()
                            End If
                            tbl.Next()
                        Loop
                    End Using
                End Using

        Catch ex As Exception
            ' Failures are logged, not raised. Rows posted before the error keep their counts, so
            ' the column can end up only partly filled.
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Error", _dedupeObject, searchObject & " counts not fully written: " & ex.Message)
        End Try
        ' The retriever and its count dictionary are released once the pass is over.
        pullCount = Nothing

    End Sub
    ''' <summary>
    ''' Uses the same download-then-write pattern as the sub-object counts. Here the table is named
    ''' after searchObject itself, and the values come from a completeness retrieval over that
    ''' object's fields.
    ''' </summary>
    Private Sub MasterRules_RecordCompletenessToVistaDb(idList() As String, vistaField As String, searchObject As String)
        Dim rowCountObject As New sForceDT.RetreiveObjectCompleteness

        Dim rowCount As Integer
        Dim errMessage As String = ""
        'Create the table to hold the counts
        Dim vistaFieldsToAdd(0) As VistaField
        Dim rowCount_VistaField As New VistaField
        rowCount_VistaField.FieldName = vistaField
        rowCount_VistaField.FieldType = 11
        rowCount_VistaField.DefaultValue = "0"
        vistaFieldsToAdd(0) = rowCount_VistaField
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, searchObject, Nothing, errMessage, _dedupeObject, vistaFieldsToAdd, True)

        rowCountObject.IDS_CheckObject = searchObject
        ' The fields to check come as one string built from the object's metadata table.
        rowCountObject.IDS_pullFields = util.MetaDataTableToString(searchObject)
        rowCountObject.IDS_IDlist = idList
        rowCountObject.IDS_RetrieveMax = 800
        rowCountObject.SelectIntoDataSet()
        Dim myVistaRow As IVistaDBRow
        Do Until rowCountObject.IDS_Done
            Me.LabelNumberDupes.Text = searchObject & " count: " & rowCountObject.IDS_curCount & " of " & rowCountObject.IDS_totalCount & " Downloading"
            Thread.Sleep(100)
            'keep the UI responding to paints and button pushes
            Application.DoEvents()
        Loop
        Try

            ' Each row's Id keys CountDictionary. Only values above zero replace the default 0.
            Using con As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, CType(2, VistaDBDatabaseOpenMode), Nothing)
                Using tbl As IVistaDBTable = con.OpenTable(searchObject, True, False)
                        tbl.First()
                        Do While Not tbl.EndOfTable
                            myVistaRow = tbl.CurrentRow
                        rowCount = rowCountObject.CountDictionary.CountFromID(CStr(tbl.Get("Id").Value))
                            If rowCount > 0 Then
                                myVistaRow(vistaField).Value = CLng(rowCount)
                                tbl.CurrentRow = myVistaRow
                                tbl.Post()
                            End If
                            tbl.Next()
                        Loop
                    End Using
                End Using

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Error", _dedupeObject, searchObject & " completeness not fully written: " & ex.Message)
        End Try
        rowCountObject = Nothing

    End Sub

    ''' <summary>
    ''' Flags owners that are not active. The column starts True on every row of saveTable and is
    ''' set False wherever GetActiveStatus for the row's OwnerId returns anything other than Active.
    ''' </summary>
    Public Sub MasterRules_GetActiveOwnerToVistaDb(ByVal idList() As String, vistaFieldName As String, saveTable As String)
        Dim errMessage As String = ""
        Dim vistaFieldsToAdd(0) As VistaField
        Dim ownerIdVistaField As New VistaField
        ownerIdVistaField.FieldName = vistaFieldName
        ownerIdVistaField.FieldType = 17
        ownerIdVistaField.DefaultValue = "True"
        vistaFieldsToAdd(0) = ownerIdVistaField
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, saveTable, Nothing, errMessage, "", vistaFieldsToAdd, True)
        ' Any exception ends the pass without a message or log entry. Rows posted before it keep
        ' their new value.
        Try
            Using con As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, CType(0, VistaDBDatabaseOpenMode), Nothing)
                Using tbl As IVistaDBTable = con.OpenTable(saveTable, True, False)
                    tbl.First()
                    Do While Not tbl.EndOfTable
                        If Not DTGlobalMetaData.UserMetaInforation.GetActiveStatus(tbl.Get("OwnerId").Value).Equals(DTConstants.ActiveStatus.Active) Then
                            tbl.PutBoolean(vistaFieldName, False)
                            tbl.Post()
                        End If
                        tbl.Next()
                    Loop
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the active-owner flag, but only the Unknown and Group statuses clear the default
    ''' True. Any other status, active or not, leaves the row True.
    ''' </summary>
    Public Sub MasterRules_GetStandardOwnerToVistaDb(ByVal idList() As String, vistaFieldName As String, saveTable As String)
        Dim errMessage As String = ""
        Dim activeStatus As DTConstants.ActiveStatus
        Dim vistaFieldsToAdd(0) As VistaField
        Dim ownerIdVistaField As New VistaField
        ownerIdVistaField.FieldName = vistaFieldName
        ownerIdVistaField.FieldType = 17
        ownerIdVistaField.DefaultValue = "True"
        vistaFieldsToAdd(0) = ownerIdVistaField
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, saveTable, Nothing, errMessage, "", vistaFieldsToAdd, True)
        Try
            Using con As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, CType(0, VistaDBDatabaseOpenMode), Nothing)
                Using tbl As IVistaDBTable = con.OpenTable(saveTable, True, False)
                    tbl.First()
                    Do While Not tbl.EndOfTable
                        activeStatus = DTGlobalMetaData.UserMetaInforation.GetActiveStatus(tbl.Get("OwnerId").Value)
                        If activeStatus.Equals(DTConstants.ActiveStatus.Unknown) Or activeStatus.Equals(DTConstants.ActiveStatus.Group) Then
                            tbl.PutBoolean(vistaFieldName, False)
                            tbl.Post()
                        End If
                        tbl.Next()
                    Loop
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Flags portal users. The column defaults to False and is set True where
    ''' UserMetaInforationAllUsers returns True for the row's own Id, not an owner Id.
    ''' </summary>
    Public Sub MasterRules_GetPortalUserToVistaDb(ByVal idList() As String, vistaFieldName As String, saveTable As String)
        Dim errMessage As String = ""
        Dim vistaFieldsToAdd(0) As VistaField
        Dim portalIdVistaField As New VistaField
        portalIdVistaField.FieldName = vistaFieldName
        portalIdVistaField.FieldType = 17
        portalIdVistaField.DefaultValue = "False"
        vistaFieldsToAdd(0) = portalIdVistaField
        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, saveTable, Nothing, errMessage, "", vistaFieldsToAdd, True)

        Try
            Using con As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(_vistaDbFileName, CType(0, VistaDBDatabaseOpenMode), Nothing)
                Using tbl As IVistaDBTable = con.OpenTable(saveTable, True, False)
                    tbl.First()
                    Do While Not tbl.EndOfTable
                        If DTGlobalMetaData.UserMetaInforationAllUsers(tbl.Get("Id").Value) Then
                            tbl.PutBoolean(vistaFieldName, True)
                            tbl.Post()
                        End If
                        tbl.Next()
                    Loop
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns the Ids of one duplicate group, highest AlvoRix_Score first. With onlyChecked, rows
    ''' with AlvoRix_Use = True are tried first. If that returns Nothing, every row of the group is
    ''' used. strSQL_queryCheckedOnly is the query without the AlvoRix_Use filter.
    ''' </summary>
    Private Function MasterRules_GetObjectIDsForGroupVista(dupeKey As String, Optional ByVal onlyChecked As Boolean = False) As String()
        Dim strSQL_query As String
        Dim strSQL_queryCheckedOnly As String
        ' Quotes in dupeKey are escaped before it is embedded in the filter string.
        strSQL_query = "AlvoRix_dupeKey = '" & escapeSingleQuotes(dupeKey, False) & "' AND " &
                        "AlvoRix_Use = True  ORDER BY AlvoRix_Score DESC"

        strSQL_queryCheckedOnly = "AlvoRix_dupeKey = '" & escapeSingleQuotes(dupeKey, False) & "' ORDER BY AlvoRix_Score DESC"

        'Get an array of IDs that are in the dupekey group
        Dim tempArrayString() As String
        If onlyChecked Then
            tempArrayString = GetIdsFromVisatDb(strSQL_query)
            If IsNothing(tempArrayString) Then
                tempArrayString = GetIdsFromVisatDb(strSQL_queryCheckedOnly)
            End If
        Else
            tempArrayString = GetIdsFromVisatDb(strSQL_queryCheckedOnly)
        End If

        Dim tempArrayFinal As String()

        Dim dupeCount As Integer = 0
        ' Keeps only the Ids whose current entry in _foundDupeStorage.IdLookupHash equals this
        ' dupeKey, in score order. For example, a query returning A, B, C where B now maps to
        ' another key gives {A, C}. If nothing matches, Nothing is returned.
        For Each tempArrayID As String In tempArrayString
            'Check each id in the array to ensure it is in the dupekLookupHash;
            If _foundDupeStorage.IdLookupHash(tempArrayID).Equals(dupeKey) Then
                'This id is in the dupekey so add it to the array 
                ReDim Preserve tempArrayFinal(dupeCount)
                tempArrayFinal(dupeCount) = tempArrayID
                dupeCount = dupeCount + 1
            End If
        Next
        Return tempArrayFinal
    End Function

    ''' <summary>
    ''' Adds to curFlds every field a rule table needs that is not already listed. A row's own field
    ''' is added unless it is empty, "record" or a calc_ field; its FieldLimit is added unless it is
    ''' empty or the {FIELD} placeholder. Example: {"Id"} plus a row with field "Name" and
    ''' FieldLimit "{FIELD}" becomes {"Id","Name"}. curFlds must not be Nothing, since growth is
    ''' based on UBound.
    ''' </summary>
    Private Shared Sub MasterRules_AppendFieldFromRules(ByRef curFlds() As String, ByRef ruleDatTable As DataTable)
        Dim fieldName As String
        For Each testRow As DataRow In ruleDatTable.Rows
            fieldName = DbVarAsString(testRow("field"))
            If Not fieldName.ToLower.Equals("record") AndAlso fieldName.Length > 0 AndAlso Not InListArray(fieldName, curFlds, False) AndAlso Not fieldName.ToLower.StartsWith("calc_") Then
                ReDim Preserve curFlds(UBound(curFlds) + 1)
                curFlds(UBound(curFlds)) = fieldName
            End If
            'Grab the field limits when the source is from a field on the record
            fieldName = DbVarAsString(testRow("FieldLimit"))
            If fieldName.Length > 0 AndAlso Not InListArray(fieldName, curFlds, False) AndAlso Not fieldName.Equals("{FIELD}") Then
                ReDim Preserve curFlds(UBound(curFlds) + 1)
                curFlds(UBound(curFlds)) = fieldName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns each rule row's SelectLimit template into a finished DataTable.Select filter. #FIELD#
    ''' becomes the field name, bracketed when it contains a dot, and #VALUE# becomes the row's
    ''' Value. AcceptChanges then commits the row edits.
    ''' </summary>
    Private Sub MasterRules_updateSelectLimit(ByRef ruleDatTable As DataTable)
        Dim datRow As DataRow
        Dim selectLimit As String
        Dim fieldName As String
        Dim dataValue As String
        Dim newSelectLimit As String
        Dim likeMatch As Boolean = False

        For Each datRow In ruleDatTable.Rows
            selectLimit = DbVarAsString(datRow("SelectLimit"))
            fieldName = DbVarAsString(datRow("field"))
            dataValue = DbVarAsString(datRow("Value"))
            If fieldName.Contains(".") Then
                fieldName = "[" & fieldName & "]"
            End If
            ' Whether the filter uses LIKE is read from the original template, and that flag is
            ' passed to the escaping helper for every value substituted below.
            likeMatch = DbVarAsString(datRow("SelectLimit")).ToLower.IndexOf(" like ", StringComparison.Ordinal) >= 0
            ' For like statement in database
            selectLimit = selectLimit.Replace("#FIELD#", fieldName)
            selectLimit = DbVarAsString(selectLimit)
            ' Replace #VALUE# in select limit
            newSelectLimit = ""
            If Not DbVarAsString(datRow("type")).ToLower.Contains("date") Then
                ' A pipe after the first character splits Value into alternatives. Plain matches
                ' are ORed inside parentheses, while Match values containing "not" are ANDed.
                ' Example: template "#FIELD# = '#VALUE#'", field Name and value "A|B" give "(Name
                ' = 'A' OR Name = 'B' )".
                If dataValue.IndexOf("|", StringComparison.Ordinal) > 0 Then
                    If Not DbVarAsString(datRow("Match")).ToLower.IndexOf("not", StringComparison.Ordinal) >= 0 Then
                        For Each s As String In dataValue.Split("|"c)
                            newSelectLimit &= selectLimit.Replace("#VALUE#", escapeDatatableSelectString(s, likeMatch)) & " OR "
                        Next
                        ' Substring drops the trailing "OR " (3 characters); the AND branch drops
                        ' "AND " (4 characters). Either way one trailing space is left.
                        newSelectLimit = "(" & newSelectLimit.Substring(0, newSelectLimit.Length - 3) & ")"
                    Else
                        For Each s As String In dataValue.Split("|"c)
                            newSelectLimit &= selectLimit.Replace("#VALUE#", escapeDatatableSelectString(s, likeMatch)) & " AND "
                        Next
                        newSelectLimit = newSelectLimit.Substring(0, newSelectLimit.Length - 4)
                    End If
                ElseIf DbVarAsString(datRow("type")).ToLower.Equals("numeric") And
                    dataValue.IndexOf(",", StringComparison.Ordinal) > 0 And
                    Not isNumeric(dataValue) Then
                    ' Numeric rules split on commas instead, but only when a comma follows the
                    ' first character and the whole Value fails isNumeric, so a value isNumeric
                    ' accepts stays one term. The OR/AND joining works as for pipes.
                    If Not DbVarAsString(datRow("Match")).ToLower.IndexOf("not", StringComparison.Ordinal) >= 0 Then
                        For Each s As String In dataValue.Split(","c)
                            newSelectLimit &= selectLimit.Replace("#VALUE#", escapeDatatableSelectString(s, likeMatch)) & " OR "
                        Next
                        newSelectLimit = "(" & newSelectLimit.Substring(0, newSelectLimit.Length - 3) & ")"
                    Else
                        For Each s As String In dataValue.Split(","c)
                            newSelectLimit &= selectLimit.Replace("#VALUE#", escapeDatatableSelectString(s, likeMatch)) & " AND "
                        Next
                        newSelectLimit = newSelectLimit.Substring(0, newSelectLimit.Length - 4)
                    End If

                Else
                    ' A single value gets one escaped substitution.
                    newSelectLimit = selectLimit.Replace("#VALUE#", escapeDatatableSelectString(dataValue, likeMatch))
                End If
            Else
                ' Date rules substitute Value as it is, without escaping.
                newSelectLimit = selectLimit.Replace("#VALUE#", dataValue)
            End If
            datRow("SelectLimit") = newSelectLimit
        Next
        ruleDatTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Opens the rule editor on the first checked master rule, loading it from file by name. The
    ''' rule list is rebuilt with the edited rule selected only if the editor reports mr_isValid.
    ''' </summary>
    Private Sub MasterRules_UiButtonEditRuleClick(sender As Object, e As EventArgs) Handles UiButtonEditRule.Click
        Dim thisRule As String
        If checkListBoxDT_MasterRules.ItemsChecked Then
            thisRule = checkListBoxDT_MasterRules.FirstCheckedItemText
            Dim ruleManager As New MasterRules
            SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, ruleManager, ruleManager.officeFormAdornerDT)
            ruleManager.mr_MetaData = _metaDataSet
            ruleManager.mr_ObjectType = _dedupeObject
            ruleManager.mr_RuleName = thisRule
            ruleManager.LoadFromFile(thisRule)
            ruleManager.ShowDialog()
            If ruleManager.mr_isValid Then
                SetupMasterRuleViews(ruleManager.mr_RuleName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checked item's value is the rule file path and its text is the display name. After
    ''' confirmation the file goes to the recycle bin, and the list is rebuilt with nothing selected
    ''' even if the delete failed.
    ''' </summary>
    Private Sub MasterRules_UiButtonDeleteRuleClick(sender As Object, e As EventArgs) Handles UiButtonDeleteRule.Click
        Dim ruleText As String
        Dim ruleValue As String
        If checkListBoxDT_MasterRules.ItemsChecked Then
            ruleValue = checkListBoxDT_MasterRules.FirstCheckedItemValue
            ruleText = checkListBoxDT_MasterRules.FirstCheckedItemText
            If MsgBox("Do you want to delete the rule: " & ruleText & "?", MsgBoxStyle.OkCancel, "Delete Rule") = MsgBoxResult.Ok Then
                Try
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(ruleValue, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As Exception
                    MsgBox("Error deleting rule", MsgBoxStyle.Information, "Error deleting rule")
                End Try

                SetupMasterRuleViews("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same editor as Edit, but mr_Initialize starts a blank rule named "New Rule" instead of
    ''' loading a file.
    ''' </summary>
    Private Sub MasterRules_UiButtonNewRuleClick(sender As Object, e As EventArgs) Handles UiButtonNewRule.Click
        Dim rule As New MasterRules
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, rule, rule.officeFormAdornerDT)
        rule.mr_MetaData = _metaDataSet
        rule.mr_ObjectType = _dedupeObject
        rule.mr_RuleName = "New Rule"
        rule.mr_Initialize()
        rule.ShowDialog()
        If rule.mr_isValid Then
            SetupMasterRuleViews(rule.mr_RuleName)
        End If
    End Sub

    ''' <summary>
    ''' Reconciles a master rule saved in a scenario with the rule file of the same name, and
    ''' returns False when the scenario load should stop. An empty stored rule only checks ruleName
    ''' in the list, and an unknown name writes the stored rule to a new .mrXML file. A same-named
    ''' but different rule fails unattended batch runs; otherwise the user chooses to ignore,
    ''' overwrite, save under a new name or exit.
    ''' </summary>
    Private Function MasterRules_SetMasterRule(ruleName As String, ByRef storedRule As DTdataStore.MasterRules) As Boolean
        Dim tmpDataStore As New DTdataStore
        Dim tmpRuleObject As New DTdataStore.MasterRules
        Dim tmpObject As Object = Nothing
        Dim tmpCheckListBoxDT As CheckListBoxDT_Tree

        'if no rule is passed in, then just un-check everything in the rule box
        If IsNothing(storedRule) OrElse storedRule.ObjectType.Length = 0 Then
            If DbVarAsString(ruleName).Length > 0 Then
                tmpCheckListBoxDT = Me.checkListBoxDT_MasterRules
                tmpCheckListBoxDT.SetCheckedItemText(ruleName)
            End If
            Return True
        End If

        Dim tmpString As String
        Dim dupRuleOption As DuplicateRuleOptions
        ' SetCheckedItemText both checks the matching item and reports whether it exists. That is
        ' why FirstCheckedItemValue below is that rule's file path.
        If checkListBoxDT_MasterRules.SetCheckedItemText(ruleName) Then
            'The rule exists in the rules list
            tmpString = checkListBoxDT_MasterRules.FirstCheckedItemValue   'This is the filename of the rule 
            tmpDataStore.DeSerializeFromFile(tmpString, tmpObject, tmpRuleObject.GetType)
            tmpRuleObject = tmpObject
            If tmpRuleObject(storedRule) Then
                'The rules are identical
            Else
                'The rules have the same name but are different
                If Me.BatchProcess And Not _mShowPrompts Then
                    DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch Fail", _dedupeObject, "The master rule stored in the scenario does not match the master rule on disk")
                    Return False
                Else
                    dupRuleOption = New DuplicateRuleOptions
                    ' open a dialog to control the master rule
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, dupRuleOption, dupRuleOption.officeFormAdornerDT)
                    ' The dialog is shown again while no option is chosen, so closing it without a
                    ' choice just reopens it.
                    While dupRuleOption.RuleOption = DTConstants.DuplicateRuleOptionValues.NoInformation
                        dupRuleOption.DefaultRulePath = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject)
                        dupRuleOption.RuleExtension = ".mrXML"
                        dupRuleOption.FormTitle = "Conflicting Master Rule"
                        dupRuleOption.WarningTableText = "The Master Rule: " & ruleName & " saved in the scenario has different criteria than an existing rule with the same name"
                        dupRuleOption.RulesStoredInScenario = storedRule
                        dupRuleOption.RulesOnFile = tmpRuleObject
                        dupRuleOption.ShowDialog()
                    End While
                End If

                Select Case dupRuleOption.RuleOption
                    Case DTConstants.DuplicateRuleOptionValues.Ignore
                        MsgBox("You will need to save this scenario to make the changes permanent")
                    Case DTConstants.DuplicateRuleOptionValues.Overwrite
                        ' overwrite the rule on file with the one stored in the scenario
                        tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
                        'refresh the rules list
                        SetupMasterRuleViews(ruleName)
                    ' storedRule is ByRef, so the caller's rule takes the new name; the scenario
                    ' must be saved to keep it.
                    Case DTConstants.DuplicateRuleOptionValues.Save
                        ' rename the rule stored in the scenario and save it back to the scenario
                        tmpString = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject) & dupRuleOption.NewRuleName & dupRuleOption.RuleExtension
                        storedRule.RuleName = dupRuleOption.NewRuleName
                        tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
                        'refresh the rules list
                        SetupMasterRuleViews(dupRuleOption.NewRuleName)
                        MsgBox("You will need to save this scenario to make the changes permanent")
                    ' ExitAndClear is the only choice that returns False. Any unlisted option
                    ' falls through to True with no action.
                    Case DTConstants.DuplicateRuleOptionValues.ExitAndClear
                        Return False
                    Case Else
                End Select
            End If
        Else
            'No rule with this name exists so save the rule from the scenario
            storedRule.RuleName = ruleName
            ' New rules are stored as ruleName plus .mrXML in the object's master rules folder.
            tmpString = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject) & ruleName & ".mrXML"
            tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
            'refresh the rules list
            SetupMasterRuleViews(storedRule.RuleName)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Field-rule counterpart of MasterRules_SetMasterRule, using .frXML files and SameRule for the
    ''' comparison. Here Save writes the scenario rule under the new file name without changing
    ''' storedRule.RuleName, and an Ignore choice falls through with no action.
    ''' </summary>
    Private Function FieldRules_SetMasterFieldRule(ruleName As String, storedRule As DTdataStore.MasterFieldRules) As Boolean
        Dim tmpDataStore As New DTdataStore
        Dim tmpRuleObject As New DTdataStore.MasterFieldRules
        Dim tmpObject As Object = Nothing
        Dim tmpCheckListBoxDT As CheckListBoxDT_Tree

        'if no rule is passed in, then just un-check everything in the rule box
        If IsNothing(storedRule) OrElse storedRule.ObjectType.Length = 0 Then
            tmpCheckListBoxDT = Me.checkListBoxDT_FieldRules
            tmpCheckListBoxDT.SetCheckedItemText(ruleName)
            Return True
        End If

        Dim tmpString As String
        Dim dupRuleOption As DuplicateRuleOptions
        If checkListBoxDT_FieldRules.SetCheckedItemText(ruleName) Then
            'The rule exists in the rules list
            tmpString = checkListBoxDT_FieldRules.FirstCheckedItemValue   'This is the filename of the rule 
            tmpDataStore.DeSerializeFromFile(tmpString, tmpObject, tmpRuleObject.GetType)
            tmpRuleObject = tmpObject
            If tmpRuleObject.SameRule(storedRule) Then
                'The rules are identical
            Else
                'The rules have the same name but are different
                If Me.BatchProcess And Not _mShowPrompts Then
                    DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch Fail", _dedupeObject, "The field rule stored in the scenario does not match the field rule on disk")
                    Return False
                Else
                    dupRuleOption = New DuplicateRuleOptions
                    SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, dupRuleOption, dupRuleOption.officeFormAdornerDT)
                    While dupRuleOption.RuleOption = DTConstants.DuplicateRuleOptionValues.NoInformation
                        dupRuleOption.DefaultRulePath = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject)
                        dupRuleOption.RuleExtension = ".frXML"
                        dupRuleOption.FormTitle = "Conflicting Field Rule"
                        dupRuleOption.WarningTableText = "The Field Rule: " & ruleName & " saved in the scenario has different criteria than an existing rule with the same name"
                        dupRuleOption.FieldRulesStoredInScenario = storedRule
                        dupRuleOption.FieldRulesOnFile = tmpRuleObject
                        dupRuleOption.ShowDialog()
                    End While
                End If

                Select Case dupRuleOption.RuleOption
                    Case DTConstants.DuplicateRuleOptionValues.Overwrite
                        ' overwrite the rule on file with the one stored in the scenario
                        tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
                        'refresh the rules list
                        SetupMasterFieldRuleViews(storedRule.RuleName)
                    Case DTConstants.DuplicateRuleOptionValues.Save
                        ' save the rule stored in the scenario under a new name
                        tmpString = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject) & dupRuleOption.NewRuleName & dupRuleOption.RuleExtension
                        tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
                        'refresh the rules list
                        SetupMasterFieldRuleViews(dupRuleOption.NewRuleName)
                    Case DTConstants.DuplicateRuleOptionValues.ExitAndClear
                        Return False
                    Case Else
                End Select
            End If
        Else
            'No rule with this name exists so save the rule from the scenario
            storedRule.RuleName = ruleName
            tmpString = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject) & ruleName & ".frXML"
            tmpDataStore.SerializeToFile(storedRule, tmpString, storedRule.GetType)
            'refresh the rules list
            SetupMasterFieldRuleViews(storedRule.RuleName)
        End If
        ' Reached only when no early return happened. It calls the field-rules checkbox handler
        ' directly, with no sender or event args, after the list has been rebuilt.
        UiCheckBoxFieldRules_CheckedChanged(Nothing, Nothing)
        Return True
    End Function

    ''' <summary>
    ''' Opens the field rule editor for a new rule, prefilled with the tags of the currently checked
    ''' merge and update-if-empty fields. The list is then rebuilt with the new rule selected on
    ''' success, or with nothing selected otherwise.
    ''' </summary>
    Private Sub UiButtonNewFieldRule_Click(sender As Object, e As EventArgs) Handles UiButtonNewFieldRule.Click
        Dim tmpObjType As String = _dedupeObject
        Dim frMan As New FieldRules
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, frMan, frMan.officeFormAdornerDT)
        frMan.STD_ObjectType = tmpObjType
        frMan.PreCheckMergeFields = GetMergeFields()
        frMan.PreCheckUpdateIfEmptyFields = GetUpdateIfEmptyFields()

        frMan.startupControl()
        frMan.ShowDialog()

        If frMan.Success Then
            SetupMasterFieldRuleViews(frMan.RuleName)
        Else
            SetupMasterFieldRuleViews("")
        End If
    End Sub

    Private Sub UiButtonEditFieldRule_Click(sender As Object, e As EventArgs) Handles UiButtonEditFieldRule.Click
        Dim tmpFRule As New FieldRules
        Dim strFieldRule As String
        Dim rulePath As String
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, tmpFRule, tmpFRule.officeFormAdornerDT)
        If checkListBoxDT_FieldRules.ItemsChecked = False Then
            MsgBox("You must check a Field Rule to edit")
            Exit Sub
        Else
            rulePath = DTGlobalFiles.BaseDirMasterRulesSubDir(_dedupeObject)
            ' The file path is rebuilt from the master rules folder, the checked item's text and
            ' .frXML, whereas Delete uses the item's stored value.
            strFieldRule = rulePath & checkListBoxDT_FieldRules.FirstCheckedItemText & ".frXML"
            tmpFRule.STD_ObjectType = _dedupeObject
            tmpFRule.PreCheckMergeFields = GetMergeFields()
            tmpFRule.PreCheckUpdateIfEmptyFields = GetUpdateIfEmptyFields()

            ' startupControl runs before LoadFieldRule, the same order used for new rules.
            tmpFRule.startupControl()
            tmpFRule.LoadFieldRule(strFieldRule)
            tmpFRule.ShowDialog()
            If tmpFRule.Success Then
                SetupMasterFieldRuleViews(tmpFRule.RuleName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same confirm, recycle-bin delete and list rebuild as for master rules.
    ''' </summary>
    Private Sub UiButtonDeleteFieldRuleClick(sender As Object, e As EventArgs) Handles UiButtonDeleteFieldRule.Click
        Dim strRule As String
        Dim rName As String
        If checkListBoxDT_FieldRules.ItemsChecked Then
            strRule = checkListBoxDT_FieldRules.FirstCheckedItemValue
            rName = checkListBoxDT_FieldRules.FirstCheckedItemText
            If MsgBox("Do you want to delete the rule: " & rName & "?", MsgBoxStyle.OkCancel, "Delete Rule") = MsgBoxResult.Ok Then
                Try
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(strRule, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As Exception
                    MsgBox("Error deleting rule", MsgBoxStyle.Information, "Error deleting rule")
                End Try
                SetupMasterFieldRuleViews("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the tag values, not the display text, of the checked items in the update-if-empty
    ''' list. GetMergeFields does the same for the merge list.
    ''' </summary>
    Private Function GetUpdateIfEmptyFields() As String()
        Return checkListBoxDT_UpdateFields.CheckedItemTagArray
    End Function

    Private Function GetMergeFields() As String()
        Return checkListBoxDT_MergeFields.CheckedItemTagArray
    End Function

#End Region

End Class
