' Edits a table of scoring rules for one object type and either saves it as an XML rule file or,
' in field-rule mode, leaves it ready for the caller to read back through MasterRulesTable. The
' rules live in the DataSet `cp` as one table named after the object type, and that table is bound
' to the GridEX grid. Each row's Type is derived from the chosen field's metadata. Choosing a
' Match copies the limit and edit-type columns from the matching row of the global "scoring"
' table, and mr_RuleCheck validates the rows before saving. Callers must set mr_ObjectType first,
' then call LoadFromFile, LoadFromFieldRule or mr_Initialize, because setupGrid binds to `cp` and
' reads the metadata table of that name.
Imports Janus.Windows.GridEX

Public Class MasterRules
    ''' <summary>
    ''' Names both the rule table inside `cp` and the metadata table used for match lists and type
    ''' lookups, so every table access is keyed by it.
    ''' </summary>
    Private m_ObjectType As String
    ''' <summary>
    ''' Field metadata for the object type, holding a table named after it. It is built from the
    ''' global metadata the first time mr_ObjectType is set, unless mr_MetaData supplied a set
    ''' earlier.
    ''' </summary>
    Private m_MetaData As DataSet = Nothing
    ''' <summary>
    ''' Set by each load path, so mr_Initialize creates an empty rule set only when nothing has been
    ''' loaded yet.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' Becomes true only in the save handler, after the rule check passes and, in file mode, after
    ''' the file is written.
    ''' </summary>
    Private m_isValid As Boolean = False
    Private m_fieldRulesOn As Boolean = False

    Public RulesStore As DTdataStore.MasterRules = New DTdataStore.MasterRules
    Public RuleOK As Boolean = False
    ''' <summary>
    ''' Rule DataSet bound to the grid layout. Each load path replaces it outright rather than
    ''' filling it.
    ''' </summary>
    Private cp As DataSet
    ''' <summary>
    ''' Reference fields that point to one of these objects get the "picklist" rule type; every
    ''' other reference field gets "Text".
    ''' </summary>
    Private RefObjectsSupported() As String = {"User", "RecordType"}

    ''' <summary>
    ''' Returns the live table, not a copy, so what the caller reads is exactly what the grid
    ''' edited.
    ''' </summary>
    Public ReadOnly Property MasterRulesTable As DataTable
        Get
            Return cp.Tables(m_ObjectType)
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 when the delta checkbox is off. For example, with the box checked and the spinner
    ''' at 5 it returns 5, and with the box unchecked it returns -1 whatever the spinner shows.
    ''' </summary>
    Public ReadOnly Property ScoreDelta As Integer
        Get
            If UiCheckBoxUseScoreDelta.Checked = True Then
                Return IntegerUpDownScoreDelta.Value
            End If
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' Only the first color scheme of the form's style manager is changed.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)

            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' In field-rule mode the rule name comes from the loaded table's name and cannot be edited,
    ''' and the score-delta controls are hidden. The setter also renames the form caption.
    ''' </summary>
    Public Property FieldRulesOn As Boolean
        Get
            Return m_fieldRulesOn
        End Get
        Set(value As Boolean)
            m_fieldRulesOn = value
            Me.EditBoxRuleName.Enabled = Not value
            Me.UiCheckBoxUseScoreDelta.Visible = Not (m_fieldRulesOn)
            Me.Label2.Visible = Not (m_fieldRulesOn)
            Me.IntegerUpDownScoreDelta.Visible = Not (m_fieldRulesOn)
            Me.Text = "CustomRules"
        End Set
    End Property

    Public ReadOnly Property mr_isValid As Boolean
        Get
            Return m_isValid
        End Get
    End Property
    ''' <summary>
    ''' Metadata is copied only when no set is held yet. A caller that assigns mr_MetaData first
    ''' keeps that set, which must contain a table named by this object type.
    ''' </summary>
    Public Property mr_ObjectType As String
        Set(ByVal value As String)
            m_ObjectType = value
            If IsNothing(m_MetaData) Then
                m_MetaData = New DataSet
                m_MetaData.Tables.Add(StartupGlobals.DTGlobalMetaData.MetaDataTable(value).Copy)
            End If
        End Set
        Get
            Return m_ObjectType
        End Get
    End Property
    Public Property mr_MetaData As DataSet
        Set(ByVal value As DataSet)
            m_MetaData = value
        End Set
        Get
            Return m_MetaData
        End Get
    End Property
    Public Property mr_RuleName As String
        Get
            Return Me.EditBoxRuleName.Text
        End Get
        Set(value As String)
            Me.EditBoxRuleName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The table is adopted into a new DataSet and renamed to the object type, so set mr_ObjectType
    ''' before calling this.
    ''' </summary>
    Public Sub LoadFromFieldRule(dTable As DataTable, curScore As Integer)
        Me.LoadSettings(dTable, curScore)
        setupGrid()
        Me.isLoaded = True
    End Sub
    ''' <summary>
    ''' fName is a rule name, not a path; LoadSettings builds the path from the object type's rules
    ''' directory.
    ''' </summary>
    Public Sub LoadFromFile(fName As String)
        Me.LoadSettings(fName)
        setupGrid()
        Me.isLoaded = True
    End Sub
    ''' <summary>
    ''' Builds an empty rule table only if no load method has already run.
    ''' </summary>
    Public Sub mr_Initialize()
        If Me.isLoaded = False Then
            cp = BuildMasterRuleDataSet(m_ObjectType)
            setupGrid()
            Me.isLoaded = True
        End If
    End Sub
    ''' <summary>
    ''' Scans rows in table order and returns "Success" or one message. Empty or zero scores, empty
    ''' field, empty match, and a missing value on a row whose EditType is not "none" stop the scan
    ''' at once. A bad numeric value sets the message but the scan goes on, so a later row's error
    ''' replaces it. The getter also rewrites some ID values in place.
    ''' </summary>
    Public ReadOnly Property mr_RuleCheck() As String
        Get
            Dim msg As String = "Success"
            Dim dRow As DataRow
            Dim iRow As Integer = 1
            ' With no rows the loop never runs, so this message is returned.
            If cp.Tables(m_ObjectType).Rows.Count <= 0 Then msg = "No rules defined"
            For Each dRow In cp.Tables(m_ObjectType).Rows
                ' iRow is the 1-based row number used in messages; it advances only after a row
                ' passes every check.
                If util.DbVarAsInteger(dRow("Score")) = 0 Then
                    msg = "Invalild empty or 0 score on line " & CStr(iRow)
                    GoTo RuleCheckOut
                End If
                If util.DbVarAsString(dRow("field")).Length = 0 Then
                    msg = "Empty field value on line " & CStr(iRow)
                    GoTo RuleCheckOut
                End If
                If util.DbVarAsString(dRow("match")).Length = 0 Then
                    msg = "Invalid match condition on line " & CStr(iRow)
                    GoTo RuleCheckOut
                End If
                ' EditType "none" marks a match that takes no value, so an empty Value is accepted
                ' there.
                If Not util.DbVarAsString(dRow("edittype")).ToLower.Equals("none") Then
                    If util.DbVarAsString(dRow("Value")).Length = 0 Then
                        msg = "Missing value on line " & CStr(iRow)
                        GoTo RuleCheckOut
                    End If
                End If
                ' For an "equals" match on a field whose metadata type is id or reference, a
                ' 15-character value is passed through sfUtility.FixID and written back into the
                ' row.
                If util.DbVarAsString(dRow("match")).ToLower.Equals("equals") Then
                    If util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType), util.DbVarAsString(dRow("field")), "type").ToLower.Equals("id") Or util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType), util.DbVarAsString(dRow("field")), "type").ToLower.Equals("reference") Then
                        Dim vl As Integer = util.DbVarAsString(dRow("Value")).Length
                        If vl.Equals(15) Then
                            dRow("Value") = sfUtility.FixID(CStr(dRow("Value")))
                        End If
                    End If
                End If
                If util.DbVarAsString(dRow("edittype")).ToLower.Equals("numeric") Then
                    Dim val As String = util.DbVarAsString(dRow("Value"))
                    Dim invalidNumericVal As String = ""
                    ' A value containing "|" is split only on the pipe, even if it also holds
                    ' commas. Each bad part appends the whole value to the message, so "1|x" gives
                    ' "1|x is not a valid numeric value " with no line number.
                    If val.IndexOf("|") >= 0 Then
                        Dim vals() As String = val.Split("|"c)
                        Dim i As Integer = 0
                        Do Until i = vals.Length
                            If Not util.isNumeric(vals(i)) Then invalidNumericVal += val & " is not a valid numeric value "
                            i += 1
                        Loop
                        If invalidNumericVal.Length > 0 Then
                            msg = invalidNumericVal
                        End If
                    ElseIf val.IndexOf(",") >= 0 Then
                        Dim vals() As String = val.Split(","c)
                        For i As Integer = 0 To vals.Length - 1
                            If Not util.isNumeric(vals(i)) Then invalidNumericVal += val & " is not a valid numeric value "
                        Next
                        If invalidNumericVal.Length > 0 Then
                            msg = invalidNumericVal & " on line " & CStr(iRow)
                        End If
                    Else
                        If Not util.isNumeric(val) Then msg = val & " is not a valid numeric value on line " & CStr(iRow)
                    End If
                End If
                iRow += 1
            Next
RuleCheckOut:
            Return msg
        End Get
    End Property
    ''' <summary>
    ''' Defines the rule table schema. Type defaults to "Text" and Score to 10, so a freshly added
    ''' row already carries both. The limit, ApplyToTop and EditType columns are later copied from
    ''' the global scoring table.
    ''' </summary>
    Private Function BuildMasterRuleDataSet(tableName As String) As DataSet
        Dim DS As DataSet = New DataSet
        Dim dTable As DataTable = DS.Tables.Add(tableName)
        dTable.Columns.Add("ScoreID", GetType(Int64))
        dTable.Columns.Add("type", GetType(String)).DefaultValue = "Text"
        dTable.Columns.Add("field", GetType(String))
        dTable.Columns.Add("match", GetType(String))
        dTable.Columns.Add("ObjectLimit", GetType(String))
        dTable.Columns.Add("FieldLimit", GetType(String))
        dTable.Columns.Add("SelectLimit", GetType(String))
        dTable.Columns.Add("OrderLimit", GetType(String))
        dTable.Columns.Add("AscDesc", GetType(String))
        dTable.Columns.Add("ApplyToTop", GetType(Int64))

        dTable.Columns.Add("EditType", GetType(String))
        dTable.Columns.Add("Value", GetType(String))
        dTable.Columns.Add("Score", GetType(Int64)).DefaultValue = 10

        dTable.AcceptChanges()
        DS.AcceptChanges()
        Return DS
    End Function
    ''' <summary>
    ''' Only Field, Constraint (match), Value and Score are shown; the other columns stay in the
    ''' bound table unseen. The layout binds to `cp` with the object type as data member, so `cp`
    ''' must exist before this runs.
    ''' </summary>
    Private Sub setupGrid()
        GridEXRules.Layouts.Clear()
        GridEXRules.Tables.Clear()
        Dim scoreTable As GridEXTable
        scoreTable = New GridEXTable
        scoreTable.DataMember = m_ObjectType
        scoreTable.Key = m_ObjectType
        Dim dCol As GridEXColumn

        dCol = scoreTable.Columns.Add("field")
        dCol.DataMember = "field"
        dCol.Caption = "Field"
        dCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        dCol.EditType = EditType.TextBox
        dCol.HasValueList = False

        dCol = scoreTable.Columns.Add("match")
        dCol.DataMember = "match"
        dCol.Caption = "Constraint"
        dCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        dCol.EditType = EditType.DropDownList
        dCol.EditButtonDisplayMode = CellButtonDisplayMode.Always
        dCol.HasValueList = True
        ' This starting list comes from the metadata; the DropDown handler replaces it for each
        ' row from that row's Type.
        STD_Util.fillValueLists(dCol.ValueList, m_MetaData.Tables(m_ObjectType))

        dCol = scoreTable.Columns.Add("Value")
        dCol.DataMember = "Value"
        dCol.Caption = "Value"
        dCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        dCol.Width = 150

        dCol = scoreTable.Columns.Add("Score")
        dCol.DataMember = "Score"
        dCol.Caption = "Score"
        dCol.EditType = EditType.IntegerUpDown
        ' Scores are limited to -1024 through 1024, and the rule check rejects 0.
        dCol.UpDownMaximum = 1024
        dCol.UpDownMinimum = -1024
        dCol.Width = 40
        dCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Me.GridEXRules.RootTable = scoreTable
        Dim Layout1 As GridEXLayout
        Layout1 = Me.GridEXRules.GetLayout()
        Layout1.Key = "scoring"
        Layout1.DataSource = cp
        Layout1.DataMember = m_ObjectType
        Me.GridEXRules.Layouts.Add(Layout1)
        Me.GridEXRules.CurrentLayout = Me.GridEXRules.Layouts("scoring")
        Me.GridEXRules.ColumnAutoResize = True
        Me.GridEXRules.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        ' Automatic sort stays off because the handlers index `cp` rows by grid row position,
        ' which only matches while the grid shows rows in table order.
        Me.GridEXRules.AutomaticSort = False
        Me.GridEXRules.AllowDelete = InheritableBoolean.True
        Me.GridEXRules.GroupByBoxVisible = False
        Me.GridEXRules.VisualStyleAreas.ScrollBarsStyle = VisualStyle.Office2003
    End Sub

    ''' <summary>
    ''' Rebuilds the Constraint list just before it opens, so only matches defined for the current
    ''' row's Type are offered. Column 1 is the match column in setupGrid's column order.
    ''' </summary>
    Private Sub GridEXRules_DropDown(sender As Object, e As ColumnActionEventArgs) Handles GridEXRules.DropDown
        Dim colName As String = e.Column.DataMember.ToLower
        Select Case colName
            Case "match"

                GridEXRules.Col = 1
                fillMatchType(GridEXRules.CurrentColumn.ValueList, cp.Tables(m_ObjectType).Rows(GridEXRules.Row).Item("Type"))
        End Select
    End Sub
    ''' <summary>
    ''' UpdateData commits the pending cell edit first, so the row read next holds the newly chosen
    ''' value.
    ''' </summary>
    Private Sub GridEXRules_DropDownHide(sender As Object, e As DropDownHideEventArgs) Handles GridEXRules.DropDownHide
        Dim grid As GridEX = CType(sender, GridEX)
        grid.UpdateData()
        Select Case e.Column.DataMember.ToLower
            ' A new field can change the rule type, so everything derived from the old field is
            ' reset: limits and EditType cleared, ScoreID 0, match and value emptied, score back
            ' to 10.
            Case "field"
                Dim dRow As DataRow = cp.Tables(m_ObjectType).Rows(grid.Row)
                dRow("Type") = RuleTypeFromField(util.DbVarAsString(cp.Tables(m_ObjectType).Rows(grid.Row)("Field")), m_MetaData.Tables(m_ObjectType))
                cp.Tables(m_ObjectType).Rows(grid.Row)("ObjectLimit") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("FieldLimit") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("SelectLimit") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("OrderLimit") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("AscDesc") = ""

                cp.Tables(m_ObjectType).Rows(grid.Row)("EditType") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("ScoreID") = 0
                cp.Tables(m_ObjectType).Rows(grid.Row)("match") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("Value") = ""
                cp.Tables(m_ObjectType).Rows(grid.Row)("Score") = 10
            Case "match"
                Dim dRow As DataRow = cp.Tables(m_ObjectType).Rows(GridEXRules.Row)
                ' Multiplying the two lengths yields a positive number only when both Type and
                ' Match are non-empty.
                If util.DbVarAsString(dRow.Item("Type")).Length * util.DbVarAsString(dRow.Item("Match")).Length > 0 Then

                    ' Copies the chosen match's definition from the global scoring table into the
                    ' rule row, so the saved rule carries its own limits and EditType.
                    Dim sRow As DataRow = getScoreRow(dRow.Item("Type"), dRow.Item("Match"))
                    dRow.Item("scoreid") = sRow.Item("ScoreID")

                    dRow.Item("ObjectLimit") = sRow.Item("ObjectLimit")
                    dRow.Item("FieldLimit") = sRow.Item("FieldLimit")
                    dRow.Item("SelectLimit") = sRow.Item("SelectLimit")
                    dRow.Item("OrderLimit") = sRow.Item("OrderLimit")
                    dRow.Item("AscDesc") = sRow.Item("AscDesc")
                    dRow.Item("ApplyToTop") = sRow.Item("ApplyToTop")
                    dRow.Item("EditType") = sRow.Item("EditType")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Clicking a Field cell opens the field chooser as a modal box placed at the cell's screen
    ''' position. On accept the field, its derived type and the reset defaults are written; on
    ''' cancel the row is left unchanged.
    ''' </summary>
    Private Sub GridEXRules_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridEXRules.MouseDown
        Dim Col As GridEXColumn
        Dim xlPt As Point = New Point
        Dim rBounds As Rectangle = New Rectangle
        If GridEXRules.HitTest(e.X, e.Y) = GridArea.Cell Then
            Col = GridEXRules.ColumnFromPoint(e.X, e.Y)
            Select Case Col.Key.ToLower
                Case "field"
                    Dim fldForm As New FieldChooser
                    rBounds = GridEXRules.GetCellBounds(GridEXRules.GetRow.Position, Col.Position)
                    xlPt = GridEXRules.PointToScreen(rBounds.Location)
                    fldForm.ObjectType = m_ObjectType
                    fldForm.TopLevelField = "RECORD"
                    fldForm.MinimumUI = True
                    fldForm.NewLocation = xlPt
                    fldForm.StartUp()
                    fldForm.Height = 250
                    fldForm.ShowDialog()
                    If Not fldForm.EscapeCancel Then
                        GridEXRules.CurrentRow.DataRow("field") = fldForm.SelectedField
                        GridEXRules.CurrentRow.DataRow("Type") = RuleTypeFromField(fldForm.SelectedField, fldForm.SelectedDisplayType, fldForm.SelectedReference)
                        GridEXRules.CurrentRow.DataRow("ObjectLimit") = ""
                        GridEXRules.CurrentRow.DataRow("FieldLimit") = ""
                        GridEXRules.CurrentRow.DataRow("SelectLimit") = ""
                        GridEXRules.CurrentRow.DataRow("OrderLimit") = ""
                        GridEXRules.CurrentRow.DataRow("AscDesc") = ""
                        GridEXRules.CurrentRow.DataRow("EditType") = ""
                        GridEXRules.CurrentRow.DataRow("ScoreID") = 0
                        GridEXRules.CurrentRow.DataRow("match") = ""
                        GridEXRules.CurrentRow.DataRow("Value") = ""
                        GridEXRules.CurrentRow.DataRow("Score") = 10
                        ' Row states are accepted before UpdateData so the grid treats the reset
                        ' row as committed.
                        cp.AcceptChanges()
                        GridEXRules.UpdateData()
                    End If

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Used only right after a blank row is appended. Cancelling the chooser deletes the table's
    ''' last row, which is that new row, so no rule without a field is left behind.
    ''' </summary>
    Private Sub GridFieldDropDown(ByRef SelectCol As GridEXColumn)
        Dim xlPt As Point = New Point
        Dim rBounds As Rectangle = New Rectangle
        Dim fldForm As New FieldChooser
        rBounds = GridEXRules.GetCellBounds(GridEXRules.GetRow.Position, SelectCol.Position)
        xlPt = GridEXRules.PointToScreen(rBounds.Location)

        fldForm.ObjectType = m_ObjectType
        fldForm.TopLevelField = "RECORD"
        fldForm.MinimumUI = True
        fldForm.NewLocation = xlPt
        fldForm.StartUp()
        fldForm.Height = 250
        fldForm.ShowDialog()
        If fldForm.EscapeCancel Then
            cp.Tables(m_ObjectType).Rows(cp.Tables(m_ObjectType).Rows.Count - 1).Delete()
            cp.AcceptChanges()
            GridEXRules.Refetch()
            Return
        End If
        GridEXRules.CurrentRow.DataRow("field") = fldForm.SelectedField
        GridEXRules.CurrentRow.DataRow("Type") = RuleTypeFromField(fldForm.SelectedField, fldForm.SelectedDisplayType, fldForm.SelectedReference)
        GridEXRules.CurrentRow.DataRow("ObjectLimit") = ""
        GridEXRules.CurrentRow.DataRow("FieldLimit") = ""
        GridEXRules.CurrentRow.DataRow("SelectLimit") = ""
        GridEXRules.CurrentRow.DataRow("OrderLimit") = ""
        GridEXRules.CurrentRow.DataRow("AscDesc") = ""
        GridEXRules.CurrentRow.DataRow("EditType") = ""
        GridEXRules.CurrentRow.DataRow("ScoreID") = 0
        GridEXRules.CurrentRow.DataRow("match") = ""
        GridEXRules.CurrentRow.DataRow("Value") = ""
        GridEXRules.CurrentRow.DataRow("Score") = 10
        cp.AcceptChanges()
        GridEXRules.UpdateData()
    End Sub
    ''' <summary>
    ''' Writes the checked-list popup's selection back into the cell as comma-separated text.
    ''' </summary>
    Private Sub GridEXRules_EndCustomEdit(sender As Object, e As EndCustomEditEventArgs) Handles GridEXRules.EndCustomEdit
        e.Value = Me.Clb1.checkedValsCSV
    End Sub
    ''' <summary>
    ''' A single left click on a Value cell first sets the column's editor from the row's EditType.
    ''' For picklist and boolean rules, and for record rules whose match contains "owned" or "xx",
    ''' it overlays the checked-list popup on the cell; matches containing "xx" allow only one
    ''' selection.
    ''' </summary>
    Private Sub GridEXRules_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridEXRules.MouseUp
        Dim hi As GridArea = GridEXRules.HitTest(e.X, e.Y)
        Dim Col As GridEXColumn
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Select Case e.Clicks
                Case 1
                    If hi = GridArea.Cell Then

                        Col = GridEXRules.ColumnFromPoint(e.X, e.Y)
                        Select Case Col.Key.ToLower
                            Case "value"
                                GridEXRules.Row = GridEXRules.RowPositionFromPoint(e.X, e.Y)
                                Dim currRow As GridEXRow = GridEXRules.GetRow(GridEXRules.RowPositionFromPoint(e.X, e.Y))
                                SetcellEditType(currRow.DataRow, Col)
                                GridEXRules.CurrentColumn = Col
                                Dim ruleType As String = util.DbVarAsString(GridEXRules.CurrentRow.DataRow("Type"))

                                If ruleType.ToLower.Equals("picklist") Or _
                                ruleType.ToLower.Equals("boolean") Or _
                                (ruleType.ToLower.Equals("record") And GridEXRules.CurrentRow.DataRow("match").ToString.ToLower.Contains("owned")) Or _
                                (ruleType.ToLower.Equals("record") And GridEXRules.CurrentRow.DataRow("match").ToString.ToLower.Contains("xx")) Then

                                    Dim cellRect As Rectangle = GridEXRules.GetCellBounds(GridEXRules.Row, GridEXRules.CurrentColumn)
                                    Clb1.Width = cellRect.Width
                                    Clb1.Height = 140
                                    Dim clbLocation As Point = cellRect.Location
                                    ' If the 140-pixel popup would reach within 100 pixels of the
                                    ' form's bottom, it opens upward instead. With a cell at y 500
                                    ' of height 20 and a form 600 high, 640 exceeds 500, so y
                                    ' becomes 500 - 120 = 380 and the popup's bottom lines up with
                                    ' the cell's bottom at 520.
                                    If clbLocation.Y + Clb1.Height > Me.Height - 100 Then
                                        clbLocation.Y = clbLocation.Y - (Clb1.Height - cellRect.Height)
                                    End If

                                    ' Cell bounds are grid-relative, so they are converted to
                                    ' screen coordinates and then to the form's client
                                    ' coordinates, where the popup lives.
                                    Clb1.Location = Me.PointToClient(GridEXRules.PointToScreen(clbLocation))
                                    Clb1.cVals = STD_Util.fillPickValues(m_ObjectType, currRow.DataRow("Field"), GridEXRules.CurrentRow.DataRow("match").ToString)

                                    ' An existing value is passed in so its items start out
                                    ' checked.
                                    If util.DbVarAsString(currRow.DataRow("Value")).Length > 0 Then
                                        Clb1.checkedValsCSV = util.DbVarAsString(currRow.DataRow("Value"))
                                    End If

                                    Clb1.CurrentRow = currRow
                                    Clb1.FilterString = ""
                                    Clb1.SingleSelect = GridEXRules.CurrentRow.DataRow("match").ToString.ToLower.Contains("xx")
                                    Clb1.FillCLB()
                                    Clb1.BringToFront()
                                    Clb1.Visible = True

                                End If
                        End Select
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Accepting changes removes rows marked deleted from the table, so later lookups by grid row
    ''' position see the same rows the grid shows.
    ''' </summary>
    Private Sub GridEXRules_RecordsDeleted(sender As Object, e As EventArgs) Handles GridEXRules.RecordsDeleted
        cp.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Date values are stored as text in the "MMM dd yyyy" form, the same format SetcellEditType
    ''' gives date cells. A changed match clears Value, because the allowed values depend on the
    ''' match.
    ''' </summary>
    Private Sub GridEXRules_UpdatingCell(sender As Object, e As UpdatingCellEventArgs) Handles GridEXRules.UpdatingCell
        Select Case e.Column.Key.ToLower
            Case "value"
                If CStr(GridEXRules.GetRow.DataRow("Type")).ToLower.Equals("date") AndAlso Convert.ToString(e.Value).Length > 0 Then
                    e.Value = CDate(e.Value).ToString("MMM dd yyyy")
                    Exit Sub
                End If
            Case "match"
                If Not e.Value.Equals(e.InitialValue) Then
                    GridEXRules.CurrentRow.DataRow("Value") = ""
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Offers every global scoring row of this Type that has no object or field limit. A limited
    ''' row is offered only when its object limit is empty or equals this object type, ignoring
    ''' case, and its field limit is empty, exists in the metadata, or is the literal "{FIELD}".
    ''' </summary>
    Private Sub fillMatchType(ByRef vList As GridEXValueListItemCollection, type As String)
        vList.Clear()
        Dim baseScoreRow As DataRow
        Dim vItem As GridEXValueListItem
        Dim fName As String
        Dim oName As String
        Dim selString As String
        ' In field-rule mode, rows whose OrderLimit begins with "calc_" are left out. The explicit
        ' IS NULL test keeps rows that have no OrderLimit, because a NOT LIKE test on a null value
        ' does not select them.
        If m_fieldRulesOn Then 'this is a total hack
            selString = "Type = '" & type & "' AND ((NOT OrderLimit LIKE 'calc_*') OR (OrderLimit IS NULL))"
        Else
            selString = "Type = '" & type & "'"
        End If
        For Each baseScoreRow In StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("scoring").Select(selString)
            oName = util.DbVarAsString(baseScoreRow.Item("ObjectLimit"))
            fName = util.DbVarAsString(baseScoreRow.Item("FieldLimit"))


            If oName.Length = 0 And fName.Length = 0 Then
                vItem = New GridEXValueListItem
                vItem.Text = baseScoreRow.Item("Match")
                vItem.Value = baseScoreRow.Item("Match")
                vList.Add(vItem)
            Else
                If (oName.Length = 0 Or oName.ToLower.Equals(m_ObjectType.ToLower)) And (fName.Length = 0 Or STD_Util.FieldInMeta(m_MetaData.Tables(m_ObjectType), fName) Or fName.Equals("{FIELD}")) Then
                    vItem = New GridEXValueListItem
                    vItem.Text = baseScoreRow.Item("Match")
                    vItem.Value = baseScoreRow.Item("Match")
                    vList.Add(vItem)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Runs before validation on save. It copies each row's limit and EditType columns again from
    ''' the global scoring table, so saved rules match the current definitions. Rows lacking Type or
    ''' Match, or whose pair is not found, keep their values.
    ''' </summary>
    Private Sub updateRulesDataSet()
        cp.Tables(m_ObjectType).AcceptChanges()
        cp.AcceptChanges()

        For Each dRow As DataRow In cp.Tables(m_ObjectType).Rows
            If util.DbVarAsString(dRow("Type")).Length * util.DbVarAsString(dRow("Match")).Length > 0 Then

                Dim sRow As DataRow = getScoreRow(dRow.Item("Type"), dRow.Item("Match"))
                If sRow Is Nothing Then Continue For
                dRow.Item("scoreid") = sRow.Item("ScoreID")

                dRow.Item("ObjectLimit") = sRow.Item("ObjectLimit")
                dRow.Item("FieldLimit") = sRow.Item("FieldLimit")
                dRow.Item("SelectLimit") = sRow.Item("SelectLimit")
                dRow.Item("OrderLimit") = sRow.Item("OrderLimit")
                dRow.Item("AscDesc") = sRow.Item("AscDesc")
                dRow.Item("ApplyToTop") = sRow.Item("ApplyToTop")
                dRow.Item("EditType") = sRow.Item("EditType")
            End If

        Next

        cp.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Returns the first global scoring row for the Type and Match pair. When none matches,
    ''' indexing the empty result throws and the catch returns Nothing, as it also does for any
    ''' other filter error.
    ''' </summary>
    Private Function getScoreRow(Type As String, Match As String) As DataRow
        Try : Return StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("scoring").Select("Type = '" & Type & "' AND Match = '" & Match & "'")(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Looks up the field's displayType and reference in the metadata and maps them to a rule type.
    ''' For example, "currency" gives "Numeric", and a reference to User gives "picklist". "record"
    ''' in any case gives "RECORD", and a field missing from the metadata throws into the catch and
    ''' gives "Text".
    ''' </summary>
    Public Function RuleTypeFromField(fName As String, ByRef metaTable As DataTable) As String

        If fName.ToLower.Equals("record") Then
            Return "RECORD"
        End If

        Try
            Dim displayType As String = metaTable.Select("field = '" & fName & "'")(0).Item("displayType")
            Dim reference As String = util.DbVarAsString(metaTable.Select("field = '" & fName & "'")(0).Item("reference"))

            Select Case displayType.ToLower
                Case "multipicklist", "picklist"
                    Return "picklist"
                Case "boolean"
                    Return "boolean"
                Case "int", "double", "currency", "percent"
                    Return "Numeric"
                Case "date"
                    Return "Date"
                Case "datetime"
                    Return "DateTime"
                Case "reference"
                    If util.InListArray(reference, RefObjectsSupported, False) Then
                        Return "picklist"
                    Else
                        Return "Text"
                    End If

                Case Else
                    Return "Text"
            End Select
        Catch ex As Exception
            Return "Text"
        End Try


    End Function

    ''' <summary>
    ''' Same mapping as the metadata overload, but with the display type and reference supplied by
    ''' the field chooser. A Nothing display type throws into the catch and yields "Text".
    ''' </summary>
    Public Function RuleTypeFromField(fname As String, displayType As String, reference As String) As String

        If fname.ToLower.Equals("record") Then
            Return "RECORD"
        End If

        Try
            Select Case displayType.ToLower
                Case "multipicklist", "picklist"
                    Return "picklist"
                Case "boolean"
                    Return "boolean"
                Case "int", "double", "currency", "percent"
                    Return "Numeric"
                Case "date"
                    Return "Date"
                Case "datetime"
                    Return "DateTime"
                Case "reference"
                    If util.InListArray(reference, RefObjectsSupported, False) Then
                        Return "picklist"
                    Else
                        Return "Text"
                    End If

                Case Else
                    Return "Text"
            End Select
        Catch ex As Exception
            Return "Text"
        End Try


    End Function

    ''' <summary>
    ''' Editor and format are column-wide settings, so they are reset and then set from the clicked
    ''' row's EditType before each edit. Without the reset, one row's date format would carry over
    ''' to the next row edited. Unknown edit types fall back to a text box.
    ''' </summary>
    Private Sub SetcellEditType(ByRef datRow As DataRowView, ByRef gCol As GridEXColumn)
        Dim curEditType As String = util.DbVarAsString(datRow("EditType"))
        gCol.HasValueList = False
        gCol.FormatString = ""
        gCol.FormatMode = Janus.Windows.GridEX.FormatMode.Automatic
        Select Case curEditType.ToLower
            Case "numeric"
                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
                Return
            Case "none"
                gCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                Return
            Case "text"
                gCol.EditType = EditType.TextBox
                Return
            Case "pick", "subobjects"
                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
                Return

            Case "date"
                gCol.EditType = Janus.Windows.GridEX.EditType.CalendarCombo
                gCol.FormatMode = Janus.Windows.GridEX.FormatMode.UseIFormattable
                gCol.FormatString = "MMM dd yyyy"
                Return
            Case "datetime"
                gCol.EditType = Janus.Windows.GridEX.EditType.CalendarCombo
                Return
            Case Else

                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
        End Select
    End Sub
    ''' <summary>
    ''' Appends a row that carries the schema defaults, selects it and opens the field chooser.
    ''' Cancelling there removes the row again.
    ''' </summary>
    Private Sub UiButtonAddRule_Click(sender As Object, e As System.EventArgs) Handles UiButtonAddRule.Click
        cp.Tables(Me.m_ObjectType).Rows.Add(cp.Tables(Me.m_ObjectType).NewRow)
        GridEXRules.Focus()
        GridEXRules.Col = 0
        GridEXRules.Row = GridEXRules.RowCount - 1
        GridFieldDropDown(GridEXRules.RootTable.Columns("Field"))
    End Sub

    ''' <summary>
    ''' Commits grid edits, refreshes the copied limit columns, then validates. In field-rule mode a
    ''' passing check only marks the form valid before closing. In file mode the rule is written to
    ''' the object's rules directory as name + ".mrXML", and a failed write shows a message and
    ''' still closes the form with mr_isValid false.
    ''' </summary>
    Private Sub UiButtonSaveRule_Click(sender As Object, e As System.EventArgs) Handles UiButtonSaveRule.Click
        Dim rulePath As String
        Dim myStore As New DTdataStore
        Dim mRule As DTdataStore.MasterRules = New DTdataStore.MasterRules
        GridEXRules.UpdateData()
        updateRulesDataSet()
        Dim checkResp As String = mr_RuleCheck
        If m_fieldRulesOn Then
            If Not checkResp = "Success" Then
                MsgBox(checkResp, MsgBoxStyle.Information, "Rule Error")
                Return
            Else
                m_isValid = True
            End If
        Else
            If Not checkResp = "Success" Then
                MsgBox(checkResp, MsgBoxStyle.Information, "Rule Error")
                Return
            Else

                rulePath = StartupGlobals.DTGlobalFiles.baseDirMasterRulesSubDir(m_ObjectType) & Me.EditBoxRuleName.Text & ".mrXML"
                If Not util.isValidFileName(rulePath) Then
                    MsgBox(rulePath & " is an invalid file name")
                    Return
                End If
                If Not util.isWriteDirectory(System.IO.Path.GetDirectoryName(rulePath)) Then
                    MsgBox(rulePath & " is an invalid file name")
                    Return
                End If

                ' Dir returns an empty string when the file does not exist, so the overwrite
                ' prompt appears only for an existing rule.
                If Not Dir(rulePath) = "" Then
                    If Not MsgBox("That Rule Exists.  Overwrite?", MsgBoxStyle.OkCancel, "Overwrite Rule") = MsgBoxResult.Ok Then Exit Sub
                End If

                mRule.ObjectType = m_ObjectType
                mRule.RuleName = Me.EditBoxRuleName.Text
                ' The spinner value is stored even when the checkbox is off; UseScoreDelta records
                ' whether it applies.
                mRule.ScoreDelta = Me.IntegerUpDownScoreDelta.Value
                mRule.UseScoreDelta = Me.UiCheckBoxUseScoreDelta.Checked
                mRule.MasterRulesDataSet = cp

                If Not myStore.SerializeToFile(mRule, rulePath, mRule.GetType) Then
                    MsgBox("Rule cannot be saved", MsgBoxStyle.Information, "Rule cannot be saved")
                Else
                    m_isValid = True
                End If
            End If
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Any failure while reading or casting the stored rule shows "Error" and starts an empty rule
    ''' set, so the form stays usable. The loaded DataSet is used as stored and must hold a table
    ''' named by the object type.
    ''' </summary>
    Private Sub LoadSettings(RuleName As String)
        Dim rulePath As String
        Dim myStore As New DTdataStore
        Dim mRule As DTdataStore.MasterRules = New DTdataStore.MasterRules
        Dim mRulex As Object = Nothing

        Try
            rulePath = StartupGlobals.DTGlobalFiles.baseDirMasterRulesSubDir(m_ObjectType) & RuleName & ".mrXML"
            myStore.DeSerializeFromFile(rulePath, mRulex, mRule.GetType)
            mRule = CType(mRulex, DTdataStore.MasterRules)
            Me.EditBoxRuleName.Text = mRule.RuleName
            Me.IntegerUpDownScoreDelta.Value = mRule.ScoreDelta
            Me.UiCheckBoxUseScoreDelta.Checked = mRule.UseScoreDelta
            cp = mRule.MasterRulesDataSet
        Catch ex As Exception
            MsgBox("Error")
            cp = BuildMasterRuleDataSet(m_ObjectType)
        End Try

    End Sub
    ''' <summary>
    ''' Renames the caller's table to the object type so `cp.Tables(m_ObjectType)` finds it, and
    ''' shows the old table name as the rule name. A curScore above 0 turns the delta on with that
    ''' value; 0 or less turns it off.
    ''' </summary>
    Private Sub LoadSettings(dTable As DataTable, curScore As Integer)

        Try
            Dim old_name As String = dTable.TableName
            dTable.TableName = m_ObjectType
            If curScore > 0 Then
                Me.UiCheckBoxUseScoreDelta.Checked = True
                Me.IntegerUpDownScoreDelta.Value = curScore
            Else
                Me.UiCheckBoxUseScoreDelta.Checked = False
            End If

            Me.EditBoxRuleName.Text = old_name
            ' `cp` is replaced before the Add, so if the table already belongs to another DataSet
            ' and Add throws, `cp` is left empty rather than unchanged.
            cp = New DataSet
            cp.Tables.Add(dTable)
        Catch ex As Exception
            MsgBox("Error")
        End Try

    End Sub
    Private Sub UiButtonClear_Click(sender As Object, e As System.EventArgs) Handles UiButtonClear.Click
        ' Rows.Clear removes the rows outright, with no delete state left for AcceptChanges to
        ' process.
        cp.Tables(m_ObjectType).Rows.Clear()
    End Sub

    Private Sub UiCheckBoxUseScoreDelta_CheckedChanged(sender As Object, e As System.EventArgs) Handles UiCheckBoxUseScoreDelta.CheckedChanged
        Me.IntegerUpDownScoreDelta.Enabled = Me.UiCheckBoxUseScoreDelta.Checked
    End Sub


    Private Sub UiButtonExit_Click(sender As Object, e As System.EventArgs) Handles UiButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Field-rule mode shows only the third help icon, with its own icon index; otherwise every
    ''' help icon follows the global visibility setting.
    ''' </summary>
    Private Sub MasterRules_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If m_fieldRulesOn Then
            Me.HelpIcon3.IconIndex = 196
            Me.HelpIcon3.SetupCtl()
            Me.HelpIcon1.Visible = False
            Me.HelpIcon2.Visible = False
            Me.HelpIcon3.Visible = StartupGlobals.DTGlobalPrims.ShowHelpIcons
            Return
        End If
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
    End Sub
End Class
