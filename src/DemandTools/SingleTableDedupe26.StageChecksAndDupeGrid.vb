' Checks the user's stage settings before a dedupe runs or a batch loads, builds the duplicate
' grid, and moves its data between a VistaDB file table and an in-memory DataSet. The check
' functions test the active master source (where conditions, bulk conditions, a file, or a rule
' list) and stop at the first failure. They report either through MsgBox when _mShowPrompts is
' set, or through _mBatchError and the global log in batch mode.
' Vista_ADO_Bridge_FillDataTableFromVistaData must run before ShowDupeGrid and the reload and
' update routines, because it creates _vistaLinkedDataSet, _vistaAdapter and _vistaBindingSource,
' which they share. A reload first writes grid edits back through the DDA engine, then refills the
' table through the same adapter, while the remaining functions query the file directly with SQL.
Imports Janus.Windows.GridEX
Imports salesforce.Sforce
Imports VistaDB
Imports System.IO

Partial Public Class SingleTableDedupe26
    Inherits UserControl

    ''' <summary>
    ''' Batch-mode check that never shows a MsgBox; each failure writes its reason to the global log
    ''' and to _mBatchError and returns False at once. Only one master-source branch is tested,
    ''' chosen in the order where condition, bulk condition, file, DupeBlocker, duplicate
    ''' management. The master-rule and field-rule checks then apply after that branch.
    ''' </summary>
    Private Function Check_PreCheckBatchLoad() As Boolean
        Dim mappingErrorStr As String = ""
        ' Cleared up front so a run that passes leaves no message from an earlier failed run.
        _mBatchError = ""
        If UseWhereConditionForMasters Then
            If RadioButtonUseConditions.Checked Then
                If UseNewWhere Then
                    ' The new where control keeps its conditions as rows of its WhereCond table,
                    ' while the older control exposes WhereCount, so each is tested its own way.
                    If whereCondObject3.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "No where condition defined")
                        _mBatchError = "No where condition defined"
                        Return False
                    End If
                Else
                    If WhereCondObject.WhereCount <= 0 Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "No where condition defined")
                        _mBatchError = "No where condition defined"
                        Return False
                    End If
                End If
            End If
            ' In batch mode the mapping is checked only for the where-condition source; the error
            ' text built by Check_CheckMapping, possibly several lines, goes to both the log and
            ' _mBatchError.
            If Not Check_CheckMapping(mappingErrorStr) Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, mappingErrorStr)
                _mBatchError = mappingErrorStr
                Return False
            End If
        ElseIf UseBulkWhereConditionForMasters Then
            If RadioButtonUseConditionsBulk.Checked Then
                If WhereCondBulk.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "No where condition defined")
                    _mBatchError = "No where condition defined"
                    Return False
                End If
            End If
        ElseIf UseFileForMasters Then
            If Not Check_IsFileLoadMastersValid() Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "Masters from file failed")
                _mBatchError = "Masters from file failed"
                Return False
            End If
        ElseIf UseDupeBlockerForMasters Then
            If checkListBoxDT_DupeBlocker.CheckedItemCount.Equals(0) Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "DupeBlocker scenario not found or provided")
                _mBatchError = "DupeBlocker scenario not found or provided"
                Return False
            End If
        ElseIf UseDupeManagementForMasters Then
            If checkListBoxDT_DupeMgmnt.CheckedItemCount = 0 Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "Dupe management rule not found or provided")
                _mBatchError = "Dupe management rule not found or provided"
                Return False
            End If
        End If
        ' A file source is the only one allowed to run with no master rule checked.
        If UseFileForMasters = False And checkListBoxDT_MasterRules.ItemsChecked = False Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "No master rule provided")
            _mBatchError = "No master rule provided"
            Return False
        End If
        ' Field rules are optional, but once the checkbox is ticked at least one rule must be
        ' checked.
        If UiCheckBoxFieldRules.Checked = True AndAlso checkListBoxDT_FieldRules.ItemsChecked = False Then
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch", _dedupeObject, "Field rules are selected but no field rule provided")
            _mBatchError = "Field rules are selected but no field rule provided"
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Interactive check run before data is accessed: it tests only the where-condition source,
    ''' then requires display fields and a valid mapping. Failures are shown only when _mShowPrompts
    ''' is set, so with prompts off it returns False silently.
    ''' </summary>
    Private Function Check_PrecheckAccessData() As Boolean

        Dim mappingErrorStr As String = ""
        If UseWhereConditionForMasters Then
            If RadioButtonUseConditions.Checked Then
                If UseNewWhere Then
                    If whereCondObject3.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                        If _mShowPrompts Then MsgBox("You are using a condition but have no conditions defined")
                        Return False
                    End If
                Else
                    If WhereCondObject.WhereCount <= 0 Then
                        If _mShowPrompts Then MsgBox("You are using a condition but have no conditions defined")
                        Return False
                    End If
                End If
            End If
        End If
        ' fsShowFields supplies the visible data columns that ShowDupeGrid adds, so at least one
        ' must be selected.
        If fsShowFields.FieldSelectFieldCount = 0 Then
            If _mShowPrompts Then MsgBox("You have not selected any display fields")
            Return False
        End If
        ' mappingErrorStr may hold several per-row messages joined by line breaks, shown together
        ' in one box.
        If Not Check_CheckMapping(mappingErrorStr) Then
            If _mShowPrompts Then MsgBox(mappingErrorStr)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Return true if stage 1 has been completed correctly otherwise false
    ''' </summary>
    ''' <returns></returns>
    Private Function Check_CheckStage1Data() As Boolean

        ' The bulk branch is tested before the plain where branch here, the reverse of
        ' Check_PreCheckBatchLoad; the final Else covers the standard where source and the
        ' optional compare conditions.
        If UseBulkWhereConditionForMasters Then
            If RadioButtonUseConditionsBulk.Checked Then
                If WhereCondBulk.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                    If _mShowPrompts Then MsgBox("You are using a condition but have no conditions defined")
                    Return False
                End If
            End If
        ElseIf UseFileForMasters Then
            ' The file branch checks file name, import table, then both ID field combos in that
            ' order, reporting only the first gap.
            If DataFileLoader20081.DataFileNameFull.Length.Equals(0) Then
                If _mShowPrompts Then MsgBox("You are using a file for masters but have not selected a file to use")
                Return False
            ElseIf DataFileLoader20081.DataImportTable.Length.Equals(0) Then
                If _mShowPrompts Then MsgBox("You have not selected a table to use for the master records")
                Return False
            ElseIf UiComboBoxMasterIDField.Text.ToLower.StartsWith("select ") Then
                If _mShowPrompts Then MsgBox("You must select a field for the master records")
                Return False
            ElseIf UiComboBoxServantField.Text.ToLower.StartsWith("select ") Then
                If _mShowPrompts Then MsgBox("You must select a field for the non-master records")
                Return False
            End If
        Else
            If RadioButtonUseConditions.Checked Then
                If UseNewWhere Then
                    If whereCondObject3.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                        If _mShowPrompts Then MsgBox("You are using a condition but have no conditions defined")
                        Return False
                    End If
                Else
                    If WhereCondObject.WhereCount <= 0 Then
                        If _mShowPrompts Then MsgBox("You are using a condition but have no conditions defined")
                        Return False
                    End If
                End If
            End If

            ' When limiting conditions are on, a missing _CompareWhereDataSet and an empty one
            ' give the same message; the Nothing test comes first so the Tables lookup is never
            ' made on Nothing.
            If UiCheckBoxCompare.Checked Then
                If IsNothing(_CompareWhereDataSet) = False Then
                    If _CompareWhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                        If _mShowPrompts Then MsgBox("Limiting conditions selected but no conditions provided")
                        Return False
                    End If
                Else
                    If _mShowPrompts Then MsgBox("Limiting conditions selected but no conditions provided")
                    Return False
                End If
            End If
        End If


        If fsShowFields.FieldSelectFieldCount = 0 Then
            If _mShowPrompts Then MsgBox("You have not selected any display fields")
            Return False
        End If

        ' Reached only after every earlier test has passed; a True result from
        ' util.AssignmentRuleWarningStop still ends the stage with False.
        If util.AssignmentRuleWarningStop("Single Table Dedupe", _dedupeObject, False) Then
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Used by the batch check for file masters; unlike the file branch of Check_CheckStage1Data it
    ''' tests CheckIfDataLoaded rather than the file and table names, then both ID field choices.
    ''' </summary>
    Private Function Check_IsFileLoadMastersValid() As Boolean
        If DataFileLoader20081.CheckIfDataLoaded = False Then
            If _mShowPrompts Then MsgBox("You must first load a data source and table")
            Return False
        ElseIf UiComboBoxMasterIDField.Text.ToLower.StartsWith("select ") Then
            If _mShowPrompts Then MsgBox("You must select a field for the Master ID's")
            Return False
        ElseIf UiComboBoxServantField.Text.ToLower.StartsWith("select ") Then
            If _mShowPrompts Then MsgBox("You must select a field for the Non-Master ID's")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False, prompting only when _mShowPrompts is set, if no duplicate-management rule is
    ''' checked; it applies the same test as the batch check for that source.
    ''' </summary>
    Private Function Check_IsUseDupeMgmntValid() As Boolean
        If checkListBoxDT_DupeMgmnt.CheckedItemCount = 0 Then
            If _mShowPrompts Then MsgBox("You must first select a duplicate managment rule")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' DupeBlocker counterpart of Check_IsUseDupeMgmntValid, testing the DupeBlocker list's checked
    ''' count.
    ''' </summary>
    Private Function Check_IsUseDupeBlockerValid() As Boolean
        If checkListBoxDT_DupeBlocker.CheckedItemCount.Equals(0) Then
            If _mShowPrompts Then MsgBox("You must first select a DupeBlocker scenario")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Score and empty-table failures return at once with errorStr replaced, while per-row problems
    ''' are appended with line breaks and all rows are examined before returning, so one call can
    ''' report several lines. Any exception replaces errorStr with a generic message and returns
    ''' False.
    ''' </summary>
    Private Function Check_CheckMapping(ByRef errorStr As String) As Boolean
        ' One-based row number used in the messages, counting mapping rows in table order.
        Dim rowCount As Integer = 1
        Dim retVal As Boolean = True
        Try
            ' DupeBlocker and duplicate-management sources need no mapping, so they pass here at
            ' once.
            If UseDupeManagementForMasters = True Or UseDupeBlockerForMasters = True Then
                Return True
            End If

            If UseBulkWhereConditionForMasters And UseScoreBasedDeDuping Then
                If integerUpDownScore.Value = 0 Then
                    errorStr = "Target score for score based mapping is 0"
                    Return False
                End If
                ' The target must be at least half of MatchCond.ScoreSumTotals: with totals of 90
                ' the bound is 45, so 45 passes and 44 fails; with 91 the bound is 45.5, so 45
                ' fails and 46 passes.
                If integerUpDownScore.Value < MatchCond.ScoreSumTotals / 2 Then
                    errorStr = "Target score should be at least 1/2 of total available score"
                    Return False
                End If
            End If

            ' File masters skip the mapping table entirely.
            If UseFileForMasters = False Then
                If MatchCond.MappingDataSet.Tables(_dedupeObject).Rows.Count = 0 Then
                    errorStr = "No Mapping Data"
                    Return False
                End If
                For Each row As DataRow In MatchCond.MappingDataSet.Tables(_dedupeObject).Rows

                    If util.DbVarAsString(row.Item("MatchField")).Length = 0 Then
                        errorStr &= "Error on line " & rowCount.ToString & ". No field data" & vbCrLf
                        retVal = False
                    End If
                    ' MatchField may be a dotted path, so it is split on "." and the parts passed
                    ' to findFieldType; a result of -1 is reported as a field that does not exist.
                    If sfUtility.findFieldType(_dedupeObject, util.DbVarAsString(row.Item("MatchField")).Split("."c)) = -1 Then
                        errorStr &= "Error on line " & rowCount.ToString & ". Field " & util.DbVarAsString(row.Item("MatchField")) & " does not exist" & vbCrLf
                        retVal = False
                    End If


                    If util.DbVarAsString(row.Item("MappingType")).Length = 0 Then
                        errorStr &= "Error on line " & rowCount.ToString & ". No mapping data" & vbCrLf
                        retVal = False
                    End If
                    ' rowCount advances for every row, including ones that passed, so line numbers
                    ' always match the row's position in the table.
                    rowCount += 1

                Next
            End If

        Catch ex As Exception
            errorStr = "Exception error"
            Return False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Stage 3 check: field rules must be checked when enabled, and when the log field option is
    ''' on, a field name must be entered and exist in the object's metadata. The first failure sets
    ''' errorStr and returns False; exceptions give a generic message.
    ''' </summary>
    Private Function CheckStage3Data(ByRef errorStr As String) As Boolean

        Try
            If UiCheckBoxFieldRules.Checked = True AndAlso checkListBoxDT_FieldRules.ItemsChecked = False Then
                errorStr = "Use Field Rules Checked but no rule provided"
                Return False
            End If
            ' The empty-name test runs before the metadata lookup, so fieldExists is only reached
            ' with a name entered.
            If UiCheckBoxExtraField.Checked And Not UiComboBoxLogField.Text.Length > 0 Then
                errorStr = "No log field given"
                Return False
            End If
            If UiCheckBoxExtraField.Checked Then
                If sfUtility.fieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject), "Field", UiComboBoxLogField.Text) = False Then
                    errorStr = UiComboBoxLogField.Text & " field does not exist"
                    Return False
                End If
            End If
        Catch ex As Exception
            errorStr = "Exception error"
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the grid's root table and binds it to _vistaBindingSource, so
    ''' Vista_ADO_Bridge_FillDataTableFromVistaData must have run first. Columns are added in a
    ''' fixed order: hidden id and dupe key, the Use checkbox, score, icon, a view button, the
    ''' chosen display fields by Order, then hidden extra columns. GridOrder later reads this same
    ''' order.
    ''' </summary>
    Private Sub ShowDupeGrid()
        ' Only the background colors of the four shared row styles are set here.
        _inactiveUserStyle.BackColor = System.Drawing.Color.Pink
        _activeUserStyle.BackColor = System.Drawing.Color.PaleGreen
        _groupUserStyle.BackColor = System.Drawing.Color.LemonChiffon
        _unknownStyle.BackColor = System.Drawing.Color.Thistle
        ' Clearing tables and layouts first lets this run again without duplicate columns, and
        ' without a clash on the "ChildLayout" key added below.
        GridEXDupes.Tables.Clear()
        GridEXDupes.Layouts.Clear()
        Dim sourceRow As DataRow
        Dim table1 As New GridEXTable
        table1.DataMember = "relDupes"
        table1.Key = "ChildTable"
        table1.ColumnHeaders = InheritableBoolean.True
        Dim col As GridEXColumn


        ' The column key AlvoRix_Id differs from its data member id; lookups by column key must
        ' use the key, not the field name.
        col = table1.Columns.Add("AlvoRix_Id")
        col.ColumnType = ColumnType.Text
        col.DataMember = "id"
        col.Caption = "Id"
        col.Visible = False

        col.AllowSize = True
        col.AllowSort = False

        ' Hidden at zero width with sizing off; it exists only for the grouping set up near the
        ' end.
        col = table1.Columns.Add("AlvoRix_dupeKey")
        col.ColumnType = ColumnType.Text
        col.DataMember = "AlvoRix_dupeKey"
        col.Caption = "Duplicate Key"
        col.Visible = False
        col.Width = 0
        col.AllowSize = False
        col.AllowSort = False


        ' Use is the only column left editable; its checkbox writes AlvoRix_Use, which
        ' Vista_ADO_Bridge_UpdateViaDda copies back to the file and the SQL queries below filter
        ' on.
        col = table1.Columns.Add("Use")
        col.ColumnType = ColumnType.CheckBox
        col.DataMember = "AlvoRix_Use"
        col.Caption = ""
        col.EditType = EditType.CheckBox
        col.Width = 25
        col.AllowSize = False
        col.AllowSort = False


        col = table1.Columns.Add("Score")
        col.ColumnType = ColumnType.Text
        col.DataMember = "AlvoRix_Score"
        col.Caption = ""
        ' The caption is empty; the header shows entry 25 of the grid's image list instead.
        col.HeaderImageIndex = 25
        col.EditType = EditType.NoEdit
        col.Width = 35
        col.AllowSize = False
        col.AllowSort = False


        col = table1.Columns.Add("Icon")
        col.ColumnType = ColumnType.Image
        col.ImageIndex = 2

        col.DataMember = "AlvoRix_Icon"
        col.Caption = ""
        col.EditType = EditType.NoEdit
        col.Width = 25
        col.AllowSize = False
        col.AllowSort = False

        ' View is the one fixed column given no DataMember; its button image is entry 32 of
        ' _gridImageList.
        col = table1.Columns.Add("View")
        col.ButtonStyle = ButtonStyle.ImageOnly

        col.Caption = ""
        col.ButtonDisplayMode = CellButtonDisplayMode.Never
        col.ButtonImage = Me._gridImageList.Images.Item(32)
        col.Width = 27
        col.AllowSize = False
        col.AllowSort = False

        Dim colName As String
        ' Display fields come from fsShowFields sorted by Order, each keyed and bound by its field
        ' name and captioned with its label.
        For Each sourceRow In fsShowFields.FieldSelectFieldRows("Order")

            colName = CStr(sourceRow.Item("Field"))
            col = table1.Columns.Add(colName)

            col.ColumnType = ColumnType.Text
            col.DataMember = colName
            col.Width = 100
            col.Caption = CStr(sourceRow.Item("Label"))
            col.EditType = EditType.NoEdit
            ' Double fields get up to 15 optional decimals, so 12.5 shows as "12.5" and 3.0 as
            ' "3", with no trailing zeros.
            If sourceRow.Item("SoapType") = salesforce.Sforce.soapType.xsddouble Then
                col.FormatString = "0.###############"
            End If
            col.EmptyStringValue = ""
            col.AllowSort = False

        Next

        ' Every other table column not starting with "alvorix" is added as a hidden column. This
        ' binds it to the grid, and GridOrder then includes it.
        Dim columnNames() As String = VistaDbUtil.VistaTableColumns(_vistaDbFileName, _dedupeObject)
        For Each cName As String In columnNames
            ' The empty Then branch means only names that do not start with "alvorix", in any
            ' letter case, get past this test.
            If Not cName.ToLower.StartsWith("alvorix") Then
            Else
                Continue For
            End If
            ' A field already added as a display column is skipped, so each table column is added
            ' once.
            If table1.Columns.Contains(cName) Then Continue For
            col = table1.Columns.Add(cName)
            col.ColumnType = ColumnType.Text
            col.DataMember = cName
            col.Caption = cName
            col.EditType = EditType.NoEdit
            col.EmptyStringValue = ""
            col.Visible = False
            col.AllowSort = False
        Next

        GridEXDupes.RootTable = table1

        ' The layout is captured after RootTable is set, so it holds the columns built above, and
        ' it gets the same binding source as the grid.
        Dim layout As GridEXLayout = GridEXDupes.GetLayout
        layout.Key = "ChildLayout"
        layout.DataSource = _vistaBindingSource

        GridEXDupes.Layouts.Add(layout)
        GridEXDupes.CurrentLayout = GridEXDupes.Layouts("ChildLayout")
        GridEXDupes.DataSource = _vistaBindingSource
        ' Columns shrink to fit the grid width unless the user asked for a horizontal scroll bar.
        Me.GridEXDupes.ColumnAutoResize = Not UiCheckBoxShowGridScroll.Checked
        GridEXDupes.GroupByBoxVisible = False

        ' Grouping on the hidden AlvoRix_dupeKey column puts each duplicate set in one group,
        ' shown collapsed.
        GridEXDupes.RootTable.Groups.Add(New Janus.Windows.GridEX.GridEXGroup(GridEXDupes.RootTable.Columns("AlvoRix_dupeKey")))
        GridEXDupes.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed

        If GridEXDupes.RowCount > 1 Then
            GridEXDupes.Row = 0
        End If

        FindGridEx1.GridExToSearch = GridEXDupes

        GridEXDupes.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007

    End Sub
    ''' <summary>
    ''' Returns each root-table column's DataMember that has a length above zero, in column order;
    ''' for a grid built by ShowDupeGrid this begins id, AlvoRix_dupeKey, AlvoRix_Use,
    ''' AlvoRix_Score, AlvoRix_Icon. The array grows by one with ReDim Preserve per qualifying
    ''' column and stays Nothing if none qualify.
    ''' </summary>
    Private Function GridOrder() As String()
        Dim retArray() As String = Nothing
        Dim col As GridEXColumn
        Dim rowIdx As Integer = 0

        For Each col In GridEXDupes.RootTable.Columns
            If col.DataMember.Length > 0 Then
                ReDim Preserve retArray(rowIdx)
                retArray(rowIdx) = CStr(col.DataMember)
                rowIdx += 1
            End If
        Next
        GridOrder = retArray
    End Function

    ''' <summary>
    ''' Reads each distinct dupe key having at least one checked row with icon 28, 29 or 30, opening
    ''' and closing its own connection to the file. Only column 0, the key itself, is collected; the
    ''' varbinary cast is selected alongside it. Returns Nothing rather than an empty array when
    ''' nothing matches, so callers must test for Nothing.
    ''' </summary>
    Private Function GetGroupKeysFromVisatDb() As String()
        Dim sqlStr As String
        Dim retList As New ArrayList
        sqlStr = "SELECT distinct AlvoRix_dupeKey, cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted  FROM [" & _dedupeObject & "] WHERE (AlvoRix_Use = True) AND AlvoRix_Icon IN (28,29,30)"

        ' Single quotes in the path are escaped because the path sits inside a quoted
        ' connection-string value.
        Using VistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
            VistaConn.Open()
            Using VistaCmd As New VistaDB.Provider.VistaDBCommand
                VistaCmd.CommandText = sqlStr
                VistaCmd.Connection = VistaConn
                Using VistaReader As VistaDB.Provider.VistaDBDataReader = VistaCmd.ExecuteReader()
                    While VistaReader.Read()
                        retList.Add(VistaReader(0))
                    End While
                End Using
            End Using
        End Using
        If retList.Count = 0 Then
            Return Nothing
        Else
            ' ToArray(GetType(String)) casts every collected value to String, so each key read
            ' must be a String.
            Return retList.ToArray(GetType(String))
        End If
    End Function

    ''' <summary>
    ''' Returns the Id of every row, or of rows matching whereStr, which is appended as written
    ''' after WHERE and must be a complete SQL condition; an empty whereStr selects all rows.
    ''' Returns Nothing when no row is found.
    ''' </summary>
    Private Function GetIdsFromVisatDb(Optional whereStr As String = "") As String()
        Dim sqlStr As String
        Dim retList As New ArrayList
        sqlStr = "SELECT Id FROM [" & _dedupeObject & "]"
        If whereStr.Length > 0 Then
            sqlStr &= " WHERE " & whereStr
        End If


        Using VistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
            VistaConn.Open()
            Using VistaCmd As New VistaDB.Provider.VistaDBCommand
                VistaCmd.CommandText = sqlStr
                VistaCmd.Connection = VistaConn
                Using VistaReader As VistaDB.Provider.VistaDBDataReader = VistaCmd.ExecuteReader()
                    While VistaReader.Read()
                        retList.Add(VistaReader(0))
                    End While
                End Using
            End Using
        End Using
        If retList.Count = 0 Then
            Return Nothing
        Else
            Return retList.ToArray(GetType(String))
        End If
    End Function

    ''' <summary>
    ''' Returns True as soon as one checked row exists, optionally limited to one dupe key; with an
    ''' empty groupKey the whole table is searched, and TOP 1 limits the read to a single row.
    ''' </summary>
    Private Function AnyRecordsCheckedInVistaDb(Optional groupKey As String = "") As Boolean
        Dim sqlStr As String
        sqlStr = "SELECT top 1 Id FROM [" & _dedupeObject & "] WHERE alvorix_use = true"
        If groupKey.Length <> 0 Then
            sqlStr &= " AND AlvoRix_dupekey = '" & util.escapeSingleQuotes(groupKey, False) & "'"
        End If

        Using VistaConn As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
            VistaConn.Open()
            Using VistaCmd As New VistaDB.Provider.VistaDBCommand
                VistaCmd.CommandText = sqlStr
                VistaCmd.Connection = VistaConn
                Using VistaReader As VistaDB.Provider.VistaDBDataReader = VistaCmd.ExecuteReader()
                    ' The first successful Read returns True at once; the Using blocks still
                    ' dispose the reader, command and connection.
                    While VistaReader.Read()
                        Return True
                    End While
                End Using
            End Using
        End Using
        Return False
    End Function
    ''' <summary>
    ''' Checks if there is one and only one master and at least one slave
    ''' </summary>
    ''' <param name="groupKey"></param>
    ''' <returns></returns>
    Private Function MasterAndSlaveDefinedForGroup(groupKey As String) As Boolean
        Dim selectedMasterCount As Integer = 0
        Dim selectedSlaveCount As Integer = 0
        ' Each count is its own query, filtered by group key, checked state and icon. For example,
        ' checked icons 28, 29, 29 give counts 1 and 2, so the result is True, while two checked
        ' 28s and no 30s give False.
        selectedMasterCount = VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "AlvoRix_dupekey = '" & util.escapeSingleQuotes(groupKey, False) & "' AND AlvoRix_Use = True AND AlvoRix_Icon = 28")
        selectedSlaveCount = VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "AlvoRix_dupekey = '" & util.escapeSingleQuotes(groupKey, False) & "' AND AlvoRix_Use = True AND AlvoRix_Icon = 29")

        ' The result is True if more than one checked row in the group has AlvoRix_Icon 30.
        ' Otherwise it is True only when exactly one checked row has icon 28 and at least one has
        ' icon 29.
        If VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "AlvoRix_dupekey = '" & util.escapeSingleQuotes(groupKey, False) & "' AND AlvoRix_Use = True AND AlvoRix_Icon = 30") > 1 Then
            Return True
        ElseIf selectedMasterCount = 1 And selectedSlaveCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills _vistaLinkedDataSet with a copy of the data in the vista db.
    ''' Binds the _vistaLinkedDataSet to the _vistaBindingSource
    ''' Creates the _vistaAdapter  -- This will be reused for filling the grid
    ''' </summary>
    Private Sub Vista_ADO_Bridge_FillDataTableFromVistaData()
        Dim sqlStr As String

        ' A new DataSet replaces any earlier one, so the binding source below is also new and
        ' anything bound to the old one must be rebound, as ShowDupeGrid does.
        _vistaLinkedDataSet = New DataSet
        Dim myPK(0) As DataColumn
        Using VistaConn As New VistaDB.Provider.VistaDBConnection
            VistaConn.ConnectionString = "Data Source=" & _vistaDbFileName
            VistaConn.Open()
            sqlStr = "SELECT * FROM [" & _dedupeObject & "]"

            ' The adapter keeps its SELECT * command after this connection is disposed;
            ' Vista_ADO_Bridge_ReloadDataTableFromVistaData reuses it for every refill, and Fill
            ' opens and closes a closed connection by itself.
            _vistaAdapter = New VistaDB.Provider.VistaDBDataAdapter(sqlStr, VistaConn)
            _vistaAdapter.Fill(_vistaLinkedDataSet, _dedupeObject)
        End Using

        ' With Id as the primary key, a later Fill into this table updates rows that share an Id
        ' rather than adding copies.
        myPK(0) = _vistaLinkedDataSet.Tables(_dedupeObject).Columns("Id")
        _vistaLinkedDataSet.Tables(_dedupeObject).PrimaryKey = myPK

        ' Case-sensitive comparison keeps Ids that differ only in letter case distinct under the
        ' primary key.
        _vistaLinkedDataSet.CaseSensitive = True

        ' Accepting the fill leaves every row Unchanged, so later GetChanges calls and Modified
        ' selects see only grid edits.
        _vistaLinkedDataSet.AcceptChanges()

        _vistaBindingSource = New BindingSource

        _vistaBindingSource.DataSource = _vistaLinkedDataSet.Tables(_dedupeObject)

    End Sub

    ''' <summary>
    ''' Attempts to update the dataset from the Vista DB using a vista table. Then attempts to reload the dataset with the 
    ''' same sqlStr as was used in _vistaLinkedDataSet
    ''' Possible issues *** This may remove bindings to the BindingSource -- It may be necessary to re-establish BindingSouce
    ''' </summary>
    ''' <param name="updateVistaDataFirst">if true (this is the default) the function attempts to update the data in the vista table</param>
    ''' <param name="forceAcceptChanges">Set to True only when you want to force the removal of modify notifications.</param>
    ''' <param name="ClearDataTableFirst">Set to true (this is the default) to safeLy clear the data table by suspending the binding source AND removing current change notifications</param>
    Private Sub Vista_ADO_Bridge_ReloadDataTableFromVistaData(Optional updateVistaDataFirst As Boolean = True, Optional forceAcceptChanges As Boolean = False, Optional ClearDataTableFirst As Boolean = True, Optional ForceSaveGridLocation As Boolean = False)

        ' Does nothing until the fill routine has created the DataSet. Steps run in this order:
        ' save the scroll position, push edits to the file, clear with binding suspended, refill
        ' through the shared adapter, resume binding, optionally drop modify flags, then restore
        ' the scroll position.
        If IsNothing(_vistaLinkedDataSet) = False Then

            If ForceSaveGridLocation Then
                _gridExDupesFirstRowDisplay = GridEXDupes.FirstRow
            End If
            ' Writing first matters: the clear below would otherwise discard unsaved checkbox
            ' edits before they reach the file.
            If updateVistaDataFirst Then
                Vista_ADO_Bridge_UpdateViaDda()
            End If

            If ClearDataTableFirst Then 'Note: .Fill does not clear before filling the table.
                If _vistaLinkedDataSet.Tables.Count > 0 Then
                    DupeGridSuspendBinding()
                    ' Clear followed by AcceptChanges empties the table with no pending deletions
                    ' left, done between DupeGridSuspendBinding and DupeGridResumeBinding.
                    _vistaLinkedDataSet.Tables(_dedupeObject).Clear()
                    _vistaLinkedDataSet.Tables(_dedupeObject).AcceptChanges()
                End If
            End If
            ' When ClearDataTableFirst is False, Fill merges by the Id key, updating existing rows
            ' and adding new ones, and rows already in the table stay.
            _vistaAdapter.Fill(_vistaLinkedDataSet, _dedupeObject)

            If ClearDataTableFirst Then
                DupeGridResumeBinding()
            End If

            ' Marks any still-modified rows Unchanged so they no longer count as edits, without
            ' writing them anywhere.
            If forceAcceptChanges Then
                Dim currentlyModified As DataRow()
                currentlyModified = _vistaLinkedDataSet.Tables(_dedupeObject).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent Or DataViewRowState.ModifiedOriginal)
                For Each row As DataRow In currentlyModified
                    row.AcceptChanges()
                Next
            End If

            If ForceSaveGridLocation Then
                ' The saved first row is restored only if the refilled grid still has more rows
                ' than that index; a saved 40 with 35 rows leaves the grid where it is.
                If _gridExDupesFirstRowDisplay < GridEXDupes.RowCount Then
                    GridEXDupes.FirstRow = _gridExDupesFirstRowDisplay
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updates the Vista table using a DDA connection.
    ''' </summary>
    Private Sub Vista_ADO_Bridge_UpdateViaDda()

        ' Commits pending grid edits into the DataSet, exits if nothing changed, then opens the
        ' file in exclusive read-write mode through the DDA engine and writes each modified row by
        ' Id.
        If Not IsNothing(_vistaLinkedDataSet) Then

            ' UpdateData commits the cell being edited, so a just-ticked checkbox is included in
            ' GetChanges.
            GridEXDupes.UpdateData()

            If IsNothing(_vistaLinkedDataSet.Tables(_dedupeObject).GetChanges()) Then Exit Sub

            Dim rowID As String
            Dim db As VistaDB.DDA.IVistaDBDatabase
            Using dda As VistaDB.DDA.IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
                ' db is opened inside the dda block and disposed by the Using that follows, before
                ' the DDA object itself.
                db = dda.OpenDatabase(_vistaDbFileName, VistaDB.VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)

            Using db
                Dim table As VistaDB.DDA.IVistaDBTable = db.OpenTable(_dedupeObject, False, False)
                Using table
                    table.ActiveIndex = "PK_Id"
                    Dim currentlyModified As DataRow()
                    currentlyModified = _vistaLinkedDataSet.Tables(_dedupeObject).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent Or DataViewRowState.ModifiedOriginal)

                    ' Only AlvoRix_Icon, AlvoRix_Score and AlvoRix_Use are written back. Each row
                    ' is still accepted afterwards, so edits to any other column are dropped from
                    ' the change list without reaching the file.
                    For Each sourceRow As DataRow In currentlyModified
                        rowID = CStr(sourceRow("id"))
                        ' Find positions the table on the record whose PK_Id index matches the
                        ' row's Id; the Put calls and Post then change that current record.
                        table.Find("Id:'" + rowID + "'", "PK_Id", False, False)
                        table.PutInt64("AlvoRix_Icon", CType(sourceRow("AlvoRix_Icon"), Int64))
                        table.PutInt64("AlvoRix_Score", CType(sourceRow("AlvoRix_Score"), Int64))
                        table.PutBoolean("AlvoRix_Use", CType(sourceRow("AlvoRix_Use"), Boolean))
                        table.Post()
                        sourceRow.AcceptChanges()
                    Next

                End Using
            End Using
            End Using
        End If

    End Sub

End Class
