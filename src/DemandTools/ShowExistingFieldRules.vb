''' <summary>
''' Shows a grid that compares two field-rule sets, and can show the full rule table for one field
''' from each set side by side. The caller assigns PrimaryFieldRules and CompareFieldRules, then
''' calls ShowExistingFieldRules_Load. That method asks the primary set for a comparison DataSet and
''' binds its "Compare" table to a four-column grid. A left click on a "ValuePrim" cell takes the
''' current row's Field name and opens a ShowExistingRules dialog. The dialog's two panes show the
''' same-named table from each set as fixed-width text.
''' </summary>
Public Class ShowExistingFieldRules
    Public PrimaryFieldRules As DTdataStore.MasterFieldRules
    Public CompareFieldRules As DTdataStore.MasterFieldRules
    ''' <summary>
    ''' Holds the result of CompareRulesDataSet, and the grid stays bound to its "Compare" table
    ''' after load.
    ''' </summary>
    Private compDataSet As DataSet

    ''' <summary>
    ''' Copies the three style values into the first color scheme of this form's style manager; the
    ''' value itself is not kept.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Not attached to the form's Load event here, so it must be called explicitly, after both rule
    ''' sets are assigned, because its first statement dereferences them.
    ''' </summary>
    Public Sub ShowExistingFieldRules_Load()
        Dim t As Janus.Windows.GridEX.GridEXTable
        Dim fieldCF As Janus.Windows.GridEX.GridEXColumn
        Dim itemCF As Janus.Windows.GridEX.GridEXColumn
        Dim valueCF As Janus.Windows.GridEX.GridEXColumn
        Dim valuePrimary As Janus.Windows.GridEX.GridEXColumn
        Dim gdLayout As Janus.Windows.GridEX.GridEXLayout


        compDataSet = PrimaryFieldRules.CompareRulesDataSet(CompareFieldRules)

        t = New Janus.Windows.GridEX.GridEXTable()
        ' The DataMember and Key both use the table name "Compare", which SetDataBinding also uses
        ' at the end of this method.
        t.DataMember = "Compare"
        t.Key = "Compare"
        t.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.True

        ' Each column's DataMember names a column of the Compare table, and the key "ValuePrim" is
        ' what the mouse handler tests for.
        fieldCF = t.Columns.Add("Field")
        fieldCF.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        fieldCF.DataMember = "Field"
        fieldCF.Caption = "Field"
        fieldCF.Width = 40
        fieldCF.Visible = True
        fieldCF.AllowSize = True
        fieldCF.AllowSort = True

        itemCF = t.Columns.Add("Item")
        itemCF.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        itemCF.DataMember = "Item"
        itemCF.Caption = "Item"
        itemCF.Width = 40
        itemCF.Visible = True
        itemCF.AllowSize = True
        itemCF.AllowSort = True

        valueCF = t.Columns.Add("ValueComp")
        valueCF.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        valueCF.DataMember = "ValueComp"
        valueCF.Caption = "Scenario Value"
        valueCF.Width = 40
        valueCF.Visible = True
        valueCF.AllowSize = True
        valueCF.AllowSort = True

        valuePrimary = t.Columns.Add("ValuePrim")
        valuePrimary.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        valuePrimary.DataMember = "ValuePrim"
        valuePrimary.Caption = "Field Rule File Value"
        valuePrimary.Width = 40
        valuePrimary.Visible = True
        valuePrimary.AllowSize = True
        valuePrimary.AllowSort = True

        GridEXFieldRules.RootTable = t
        ' Captures the grid with the new root table and stores it as the current layout "Compare"
        ' before data binding.
        gdLayout = GridEXFieldRules.GetLayout()
        gdLayout.Key = "Compare"
        GridEXFieldRules.Layouts.Add(gdLayout)
        GridEXFieldRules.CurrentLayout = GridEXFieldRules.Layouts.Item("Compare")
        GridEXFieldRules.ColumnAutoResize = True
        GridEXFieldRules.SetDataBinding(compDataSet, "Compare")
        GridEXFieldRules.VisualStyleAreas.ScrollBarsStyle = 1
    End Sub

    Private Sub GridEXFieldRules_MouseDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXFieldRules.MouseDown
        'http://www.codeproject.com/KB/grid/DoubleClickOnGridEX.aspx
        Dim hti As Janus.Windows.GridEX.GridArea = Me.GridEXFieldRules.HitTest(e.X, e.Y)

        ' Only a left press on a data cell counts; presses on headers or empty space do nothing.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If hti = Janus.Windows.GridEX.GridArea.Cell Then
                    ' The key is lowercased so that the comparison with "valueprim" ignores case.
                    If Me.GridEXFieldRules.ColumnFromPoint(e.X, e.Y).Key.ToLower.Equals("valueprim") Then
                        ShowRuleDif()
                    End If
                End If
        End Select
    End Sub

    Private Sub ShowRuleDif()
        Dim fieldName As String
        Dim tDF As ShowExistingRules

        ' The Field value of the grid's current row is used as a table name in both rule sets.
        fieldName = GridEXFieldRules.GetRow.DataRow("Field")

        tDF = New ShowExistingRules
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tDF, tDF.officeFormAdornerDT)
        ' A DataTableCollection lookup by a missing name returns Nothing, which
        ' ScoreTableDescription prints as "None", so a field found in only one set still displays.
        tDF.LeftText = "Rule loaded in scenario" & vbNewLine & vbNewLine &
            ScoreTableDescription(PrimaryFieldRules.FieldRuleDataSet.Tables(fieldName))
        tDF.RightText = "Rule stored locally" & vbNewLine & vbNewLine &
            ScoreTableDescription(CompareFieldRules.FieldRuleDataSet.Tables(fieldName))
        ' ShowDialog is modal, so Dispose runs after the dialog closes; a form shown this way is
        ' not disposed by closing.
        tDF.ShowDialog()
        tDF.Dispose()
    End Sub

    ''' <summary>
    ''' Builds text columns for field, match, value and score, each as wide as its longest value
    ''' plus two. For example, a longest field "Amount" (6) gives width 8, so the header reads
    ''' "Field___" and {0,-8} left-aligns each field in 8 characters. A minimum of 5 gives widths of
    ''' at least 7, which fits the five-letter headers.
    ''' </summary>
    Private Function ScoreTableDescription(ByRef sTable As DataTable) As String
        Dim sb As Text.StringBuilder
        Dim mFieldLen As Int32
        Dim mMatchLen As Int32
        Dim mValueLen As Int32
        Dim mScoreLen As Int32
        Dim fStringMask As String
        Dim mStringMask As String
        Dim vStringMask As String
        Dim sStringMask As String

        sb = New Text.StringBuilder

        If sTable Is Nothing Then
            Return "Rules:" & vbNewLine & vbNewLine & "None"
        End If

        mFieldLen = maxFieldLength(sTable, "field", 5) + 2
        mMatchLen = maxFieldLength(sTable, "match", 5) + 2
        mValueLen = maxFieldLength(sTable, "value", 5) + 2
        mScoreLen = maxFieldLength(sTable, "score", 5) + 2

        fStringMask = "{0,-" & mFieldLen.ToString & "}"
        mStringMask = "{0,-" & mMatchLen.ToString & "}"
        vStringMask = "{0,-" & mValueLen.ToString & "}"
        sStringMask = "{0,-" & mScoreLen.ToString & "}"

        sb.AppendLine("Rules:")
        sb.Append(vbNewLine)
        sb.Append("Field".PadRight(mFieldLen, "_"c))
        sb.Append("Match".PadRight(mMatchLen, "_"c))
        sb.Append("Value".PadRight(mValueLen, "_"c))
        sb.Append("Score".PadRight(mScoreLen, "_"c))
        For Each row As DataRow In sTable.Rows
            sb.Append(vbNewLine)
            sb.Append(String.Format(fStringMask, row.Item("field")))
            sb.Append(String.Format(mStringMask, row.Item("match")))
            sb.Append(String.Format(vStringMask, row.Item("value")))
            sb.Append(String.Format(sStringMask, row.Item("score")))
        Next

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns the longest text length of column fName, measured after util.DbVarAsString, starting
    ''' from minValue; an empty table returns minValue.
    ''' </summary>
    Private Function maxFieldLength(ByRef dTab As DataTable, fName As String, Optional minValue As Int32 = 0) As Int32
        Dim mx As Int32 = minValue

        For Each row As DataRow In dTab.Rows
            mx = Math.Max(mx, util.DbVarAsString(row(fName)).Length)
        Next
        Return mx
    End Function
End Class
