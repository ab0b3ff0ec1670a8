Imports System.Text
Imports Janus.Windows.GridEX

Public Class FindReplaceGridEx

    Friend WithEvents MGridEx As Janus.Windows.GridEX.GridEX

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' The designer creates exactly one color scheme, so index 0 is the one in use.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private _mFindCol As GridEXColumn
    Private _firstFind As Boolean = True
    ''' <summary>
    ''' Both arrays stay Nothing until SetSearchReplaceFields finds a qualifying column.
    ''' </summary>
    Private _mSearchableColumns() As String = Nothing
    Private _mReplaceableColumns() As String = Nothing
    Private _mParentControl As PowerGrid = Nothing
    Property ParentControl() As PowerGrid
        Get
            Return _mParentControl
        End Get
        Set(ByVal Value As PowerGrid)
            _mParentControl = Value
        End Set
    End Property

    Public Property SurpressColumnHeaderClickEvent As Boolean = False

    Public Property ObjectType As String = ""
    Public WriteOnly Property GridExToSearch As Janus.Windows.GridEX.GridEX
        Set(ByVal Value As Janus.Windows.GridEX.GridEX)
            ' SetSearchReplaceFields reads ObjectType, so ObjectType must be set before a grid is
            ' assigned; the constructor does it in that order.
            MGridEx = Value
            AddHandler MGridEx.Leave, AddressOf GridEXResults_LostFocus
            SetSearchReplaceFields()
        End Set
    End Property

    Public Sub SetSearchReplaceFields()
        'We are just binding stuff, do not fire stuff here
        'Determine which columns can be searched
        Dim i As Int32 = 0 'searchable column string array index
        Dim j As Int32 = 0 'replaceable column string array index
        UiComboBoxField.Items.Clear()
        _mSearchableColumns = Nothing
        _mReplaceableColumns = Nothing
        ' Value -1 marks Entire Grid, and column items carry an index of zero or more. ReplaceAll
        ' and FindNext test for a negative value.
        UiComboBoxField.Items.Add("Entire Grid", -1)
        For Each column As GridEXColumn In MGridEx.CurrentTable.Columns
            If column.Visible = True Then 'This must have been changed to hide databound columns
                ' Searchable columns keep the grid's column order, which FindNext follows in
                ' Entire Grid mode.
                ReDim Preserve _mSearchableColumns(i)
                _mSearchableColumns(i) = column.DataMember
                i += 1
                ' Fixes the problem in Find and Replace when selecting "Exact match" checkbox
                UiComboBoxField.Items.Add(column.DataMember, column.Index)
                ' A column is replaceable only if it is visible, not NoEdit, and its metadata
                ' SoapType for ObjectType is "5".
                If column.EditType <> Janus.Windows.GridEX.EditType.NoEdit Then
                    If util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(ObjectType), column.DataMember, "SoapType").Equals("5") Then
                        ReDim Preserve _mReplaceableColumns(j)
                        _mReplaceableColumns(j) = column.DataMember
                        j += 1
                    End If
                End If
            End If

        Next
        UiComboBoxField.SelectedIndex = 0
        ' Rebinding makes the next Find start from the top.
        _firstFind = True

    End Sub

    Private Sub GridEXResults_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' initialized the component and buttons
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New() 'used to create a default blank version for inportation to lists

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The panel is hidden at creation; ShowFindForm makes it visible and brings it to the
        ' front.
        Me.Visible = False
        Me.SendToBack()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' initialized the component and buttons
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef inGridEx As Janus.Windows.GridEX.GridEX, gridObjectType As String, Optional supressColumnHeaderClick As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        SurpressColumnHeaderClickEvent = supressColumnHeaderClick
        'Hide this on spawn
        Me.Visible = False
        Me.SendToBack()
        ' Add any initialization after the InitializeComponent() call.

        ObjectType = gridObjectType
        GridExToSearch = inGridEx
    End Sub

    Private Sub UiComboBoxField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiComboBoxField.SelectedIndexChanged
        _firstFind = True 'just reset this everytime the user switches a combo box
        ' Index 0 is Entire Grid, whose column is chosen in FindNext, so _mFindCol and the warning
        ' are left as they are.
        If UiComboBoxField.SelectedIndex > 0 Then
            _mFindCol = MGridEx.CurrentTable.Columns(UiComboBoxField.SelectedItem.Text)
            'changed above from Index to Text, because finds were changing the sort order
            'the GrigEx.Find method does not find values in the sorted GridEx rows dynamically.  Index corresponds to the index passed into the Find method
            LabelWarning.Text = ""
        End If
    End Sub

    Private Sub UiButtonClose_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonClose.MouseHover
        MyBase.Cursor = Cursors.Default
    End Sub
    Private m_CurrentCursor As Cursor = MyBase.Cursor
    Private m_CursorOffset As Point
    Private m_Moving As Boolean
    Private Sub UiGroupBox4_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UiGroupBox4.MouseDown
        If e.Button.Equals(MouseButtons.Left) Then
            m_CurrentCursor = MyBase.Cursor
            MyBase.Cursor = Cursors.SizeAll
            ' This is the grab point within the panel. MouseMove subtracts it so that point stays
            ' under the cursor.
            m_CursorOffset = e.Location
            m_Moving = True
        End If
    End Sub
    Private Sub UiGroupBox4_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles UiGroupBox4.MouseEnter
        m_CurrentCursor = MyBase.Cursor
        MyBase.Cursor = Cursors.SizeAll
    End Sub
    Private Sub UiGroupBox4_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles UiGroupBox4.MouseLeave
        MyBase.Cursor = m_CurrentCursor
    End Sub
    Private Sub UiGroupBox4_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UiGroupBox4.MouseMove
        If m_Moving = True Then
            Dim ParentCurrentCursorPos As Point = Parent.PointToClient(Cursor.Position)
            ' For example, a cursor at (200, 150) in parent coordinates with a grab point of (40,
            ' 10) puts the panel at (160, 140).
            Dim newScreenLocation As New Point(ParentCurrentCursorPos.X - m_CursorOffset.X, ParentCurrentCursorPos.Y - m_CursorOffset.Y)
            ' A move that would cross an edge is dropped, not clamped, so the panel stays at its
            ' last accepted spot. Because the tests are strict, X or Y of zero is also rejected.
            If newScreenLocation.X > 0 And newScreenLocation.X + Width < Parent.ClientSize.Width And
               newScreenLocation.Y > 0 And newScreenLocation.Y + Height < Parent.ClientSize.Height Then
                Location = newScreenLocation
            End If
        End If
    End Sub
    Private Sub UiGroupBox4_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UiGroupBox4.MouseUp
        m_Moving = False
        MyBase.Cursor = m_CurrentCursor
    End Sub

    ''' <summary>
    ''' Launches 'Replace All' on all values that <i>like</i> or <i>equal</i> ( dep. on checkbox ) the text in textboxFind.  Each match has all occurances of textBoxFind text replaced with text in textBoxReplace.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UiButtonReplaceAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonReplaceAll.Click
        LabelWarning.Text = ""
        ReplaceAll()
    End Sub

    ''' <summary>
    ''' Launches 'Replace' on the currently selected grid cell.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UiButtonReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonReplace.Click
        LabelWarning.Text = ""
        ReplaceNext()
    End Sub

    ''' <summary>
    ''' Finds either the next matching string value from the grid, or the next matching string in a grid cell
    ''' </summary>
    ''' <remarks>Also called when Enter is pressed in textBoxFind.</remarks>
    Private Sub UiButtonNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonNext.Click
        LabelWarning.Text = ""
        FindNext()
    End Sub

    ''' <summary>
    ''' finds and replaces all of the find strings in the take with the replacement value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReplaceAll()
        Dim fieldsToSearch() As String
        Dim replaceCount As Int32 = 0
        Dim dt As DataTable = Nothing
        Dim fieldsAffected As New Hashtable
        Dim findString As String
        Dim x() As DataRow
        Dim dr As DataRow
        Dim orgValue As String
        Dim newValue As String
        ' CType throws if the grid's parent is not a PowerGrid, so Replace All only works on grids
        ' hosted in one.
        Dim pGrid = CType(MGridEx.Parent, PowerGrid)

        If TextBoxFind.Text.Length Then
            If UiComboBoxField.SelectedValue < 0 Then
                ' Entire Grid replaces only in columns that passed the edit and SoapType checks in
                ' SetSearchReplaceFields. A single chosen column is checked only for being
                ' editable.
                fieldsToSearch = _mReplaceableColumns
                If fieldsToSearch Is Nothing Then
                    MsgBox("You cannot replace in this grid")
                    Exit Sub
                End If
            Else
                If MGridEx.CurrentTable.Columns(UiComboBoxField.SelectedItem.Text).EditType = EditType.NoEdit Then
                    MsgBox("You cannot replace in this column")
                    Exit Sub
                End If
                ReDim fieldsToSearch(0)
                fieldsToSearch(0) = UiComboBoxField.SelectedItem.Text
            End If

            If UiCheckBoxExactMatch.Checked Then
                findString = "#FIELD# = '#VALUE#'"
            Else
                findString = "#FIELD# LIKE '*#VALUE#*'"
            End If

            ' Late-bound, so DataSource must expose a Table member. Edits are written straight to
            ' that DataTable rather than through grid cells.
            dt = MGridEx.DataSource.table
            ' Every write in the loop below happens while binding is suspended, and
            ' ResumeGridExBinding must follow them.
            pGrid.SuspendGridExBinding() 'Somehow it was getting into a recursive loop
            Try
                ' DataTable.Select honors CaseSensitive, so this governs which rows the filter
                ' returns. It is set back to False after the loop.
                If _UiCheckBoxMatchCase.Checked Then
                    dt.CaseSensitive = True
                End If

                For Each onefield In fieldsToSearch
                    ' With Exact Match off, finding O'Brien in a Name column builds "Name LIKE
                    ' '*O''Brien*'", and 50% becomes '*50[%]*' so the percent sign is matched
                    ' literally.
                    x = dt.Select(findString.Replace("#FIELD#", onefield).Replace("#VALUE#", EscapeFilterValue(TextBoxFind.Text, Not UiCheckBoxExactMatch.Checked)))
                    For Each dr In x
                        orgValue = CStr(dr(onefield))
                        newValue = Replace(orgValue, TextBoxFind.Text, TextBoxReplace.Text, 1, -1, If(UiCheckBoxMatchCase.Checked, CompareMethod.Binary, CompareMethod.Text))
                        ' Only cells whose text actually changes are counted, so replacing a value
                        ' with itself reports zero cells.
                        If Not newValue.Equals(orgValue) Then
                            dr(onefield) = newValue
                            replaceCount += 1
                            If Not fieldsAffected.ContainsKey(onefield) Then fieldsAffected.Add(onefield, onefield)
                        End If
                    Next
                Next
            Finally
                If _UiCheckBoxMatchCase.Checked Then
                    dt.CaseSensitive = False
                End If
                pGrid.ResumeGridExBinding()
            End Try
            MGridEx.Row = -3
            MGridEx.Refresh()

            MsgBox("Replace All updated " & replaceCount & " cells in " & fieldsAffected.Count & " column(s)")

            Visible = False
            LabelWarning.Text = ""
            Me.SendToBack()
            MGridEx.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside a quoted row filter expression
    ''' </summary>
    ''' <remarks></remarks>
    Private Function EscapeFilterValue(ByVal value As String, ByVal forLike As Boolean) As String
        Dim sb As New StringBuilder()
        For Each ch As Char In value
            ' Wildcard characters are bracketed only for LIKE. An = comparison treats them
            ' literally, so bracketing them there would change the value being compared.
            If forLike AndAlso (ch = "*"c OrElse ch = "%"c OrElse ch = "["c OrElse ch = "]"c) Then
                sb.Append("[").Append(ch).Append("]")
            ElseIf ch = "'"c Then
                ' A single quote would end the quoted literal, so it is doubled in both modes.
                sb.Append("''")
            Else
                sb.Append(ch)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Displays a warning when the selected cell cannot be edited
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowSortLimitWarning()
        Try
            ' With nothing selected, SelectedItems(0) throws, and the catch leaves the label as it
            ' was.
            If MGridEx.SelectedItems(0).SelectedCells(0).EditType.Equals(EditType.NoEdit) Then
                LabelWarning.Text = "Cannot edit value in this cell"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' replaces the text in the selected grid cell and goes to the next occrance of the find text
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReplaceNext()
        LabelWarning.Text = ""
        If Not TextBoxFind.Text.Length.Equals(0) Then
            'check that we are only replacing text in one grid cell
            If isSingleCellSelected() Then
                Dim colString As String = MGridEx.SelectedItems(0).SelectedCells(0).Value
                ' The replacement is worked out before the edit check, but it is only written when
                ' the cell is editable and the text changed.
                Dim replacedString As String = Replace(colString, TextBoxFind.Text, TextBoxReplace.Text, 1, -1, If(UiCheckBoxMatchCase.Checked, CompareMethod.Binary, CompareMethod.Text))
                If MGridEx.SelectedItems(0).SelectedCells(0).EditType = EditType.NoEdit Then
                    LabelWarning.Text = "Cannot edit value in this cell"
                    My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk) 'error beep just in case approving a batch replace
                Else
                    ShowSortLimitWarning()
                    ''get the new value and compare
                    If Not replacedString.Equals(colString) Then
                        ' BeginEdit and EndEdit wrap the assignment so the change is committed to
                        ' the row.
                        MGridEx.SelectedItems(0).GetRow.BeginEdit()
                        MGridEx.SelectedItems(0).SelectedCells(0).Value = replacedString
                        MGridEx.SelectedItems(0).GetRow.EndEdit()
                    End If
                End If
                'update the selection to the next FIND and don't let us replace the same iteme twice
                FindNext()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks that exactly one grid cell is selected
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isSingleCellSelected() As Boolean

        ' More than one selected row, or more than one cell in the row, makes Replace do nothing.
        If MGridEx.SelectedItems.Count <> 1 Then
            Return False
        ElseIf MGridEx.SelectedItems(0).SelectedCells.Count = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub FindNext()
        LabelWarning.Text = ""
        If Not TextBoxFind.Text.Length.Equals(0) AndAlso TextBoxFind.Text.Length > 0 Then
            Dim findRow As Int32
            If _firstFind = True Then
                findRow = -1
            Else
                ' A Row below -1, such as the -3 set when the scan moves to another column, clamps
                ' to -1. That way Find starts from the top just as on a first find.
                findRow = Math.Max(MGridEx.Row, -1)
            End If
            Dim compare As ConditionOperator
            If UiCheckBoxExactMatch.Checked = True Then
                compare = ConditionOperator.Equal
            Else
                compare = ConditionOperator.Contains
            End If

            If CType(UiComboBoxField.SelectedValue, Int32) < 0 Then
                If _firstFind = True Then
                    ' A fresh Entire Grid search always begins at the first searchable column.
                    _mFindCol = MGridEx.CurrentTable.Columns(_mSearchableColumns(0))
                End If
            End If

            ' Set on every call because Match Case can change between finds.
            _mFindCol.CompareIgnoreCase = Not UiCheckBoxMatchCase.Checked

            If MGridEx.Find(_mFindCol, compare, TextBoxFind.Text, findRow, 1) Then
                MGridEx.SelectedItems.Clear()
                ' Only the matched cell is selected, so isSingleCellSelected passes and a
                ' following Replace edits exactly this cell.
                MGridEx.SelectCellRange(MGridEx.Row, _mFindCol.Position, MGridEx.Row, _mFindCol.Position)
                MGridEx.Col = _mFindCol.Position
                ShowSortLimitWarning()

                _firstFind = False
            Else
                If UiComboBoxField.SelectedValue < 0 Then
                    ' In Entire Grid mode a miss moves on to the next searchable column and
                    ' recurses. An empty name means the last column was searched, so recursion
                    ' depth is at most the number of searchable columns.
                    Dim nextCol As String = util.GetNextValueInStringArray(_mSearchableColumns, _mFindCol.DataMember)
                    If nextCol.Length > 0 Then
                        _mFindCol = MGridEx.CurrentTable.Columns(nextCol)
                        MGridEx.Row = -3
                        _firstFind = False
                        FindNext()
                    Else
                        MsgBox("No more occurrences")
                        _firstFind = True
                    End If
                Else
                    MsgBox("No more occurrences")
                    _firstFind = True
                End If
            End If
        End If

    End Sub
    Private Sub UiButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClose.Click
        Visible = False
        LabelWarning.Text = ""
        Me.SendToBack()
    End Sub
    ''' <summary>
    ''' A private method used to keep this form from being spawned outside the bounds of its parent container
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ForceFormOnMainForm()
        ' Makes sure that the panel doesnt get stretched off the screen if they stretch the grid
        If Parent.ClientRectangle.Contains(Bounds) = False Then
            ' Only the horizontal position is corrected; a panel extending past the bottom is left
            ' where it is.
            If Bounds.X < Parent.ClientRectangle.X Then Location = New Point(Parent.ClientRectangle.X, Location.Y)
            ' Right overflow shifts the panel left so its right edge meets the parent's right
            ' edge.
            If (Bounds.X + Bounds.Width) > (Parent.ClientRectangle.X + Parent.ClientRectangle.Width) Then Location = New Point((Parent.ClientRectangle.X + Parent.ClientRectangle.Width) - Bounds.Width, Location.Y)
        End If
    End Sub

    Public Sub ShowFindFormForColumn(colName As String)
        ' This routine made public so that the Validation page Tag Column command can launch a Find/Replace panel with the
        '   "current column" selected in the column dropdown.

        _mFindCol = MGridEx.CurrentTable.Columns(colName)
        ' Items are matched case-insensitively by text; with no match the dropdown keeps its
        ' current selection. A changed index raises SelectedIndexChanged, which resets _firstFind.
        For Each comboItem As Janus.Windows.EditControls.UIComboBoxItem In UiComboBoxField.Items
            If comboItem.Text.ToLower.Equals(colName.ToLower) Then
                UiComboBoxField.SelectedIndex = CInt(comboItem.Index)
                Exit For
            End If
        Next

        ' False keeps the column just selected instead of reverting to Entire Grid.
        ShowFindForm(False)
    End Sub

    Public Sub ShowFindForm(Optional defaultToAllGrid As Boolean = True)
        Try

            ' The panel opens 50 pixels left of and 25 pixels above the cursor.
            Dim p As New Point(CType(Parent.PointToClient(Cursor.Position).X - 50, Int32), CType(Parent.PointToClient(Cursor.Position).Y - 25, Int32))
            Visible = True
            Location = p
            BringToFront()
            ForceFormOnMainForm()
            Refresh()
            TextBoxFind.Text = ""
            TextBoxReplace.Text = ""
            TextBoxFind.Focus()

            ' added defaultToAllGrid to prevent default behavior from changing column dropdown to "Entire Grid" when Tag Column is used - note:  the Replace All function would update ALL columns if replacing text without a column selected
            If defaultToAllGrid Then
                UiComboBoxField.SelectedIndex = 0
            End If
            ' Clearing the selection means Replace does nothing until a Find has selected a cell.
            MGridEx.SelectedItems.Clear()
        Catch ex As Exception
            MsgBox("Error loading Find/Replace form")
        End Try
    End Sub

    Private Sub TextBoxFind_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBoxFind.KeyUp
        If e.KeyValue.Equals(Keys.Enter) Then
            ' Enter runs the same path as the Next button.
            UiButtonNext_Click(Nothing, Nothing)
            Me.UiButtonNext.Focus()
        End If

    End Sub

End Class
