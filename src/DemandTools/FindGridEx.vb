' Lets the user search one text column of a Janus GridEX grid from a small floating find panel
' placed on the grid's parent. Assigning GridExToSearch stores the grid, remembers its
' HideSelection setting and, unless suppression was set first, hooks its MouseDown event. A
' right-click on an allowed text column header opens a one-item menu that calls ShowFindForm;
' ShowFindFormForColumn reaches the same point by column key. The Next button and the Enter key
' step through matches, with _firstFind deciding whether a search starts fresh or resumes. Closing
' restores the grid's HideSelection, and dragging the panel's group box moves it within the
' parent.
Imports System.Windows.Forms.Cursor

Public Class FindGridEx

    Friend WithEvents MGridEx As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Guards against attaching the MouseDown handler more than once when GridExToSearch is
    ''' assigned again.
    ''' </summary>
    Dim clickEventAdded As Boolean = False
    Dim _mFindCol As Janus.Windows.GridEX.GridEXColumn
    ''' <summary>
    ''' True until a search succeeds, and set back to True when the panel is shown or a search finds
    ''' nothing, so the next search starts over.
    ''' </summary>
    Dim _firstFind As Boolean = True

    Dim _formPoint As System.Drawing.Point
    ''' <summary>
    ''' The grid's own HideSelection value, restored when the panel closes because ShowFindForm
    ''' overrides it.
    ''' </summary>
    Dim _originalHideSelect As Janus.Windows.GridEX.HideSelection
    Dim _noFindFields As String() = Nothing
    Public Event FindGridError()
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private _SurpressColumnHeaderClickEvent As Boolean = False
    Public Property SurpressColumnHeaderClickEvent() As Boolean
        Get
            Return _SurpressColumnHeaderClickEvent
        End Get
        Set(ByVal value As Boolean)
            _SurpressColumnHeaderClickEvent = value
        End Set
    End Property
    Public WriteOnly Property GridExToSearch() As Janus.Windows.GridEX.GridEX
        Set(ByVal value As Janus.Windows.GridEX.GridEX)
            MGridEx = value
            _originalHideSelect = value.HideSelection
            ' The suppression flag is read only at assignment time, so it must be set before the
            ' grid is assigned; the second constructor keeps that order.
            If Not SurpressColumnHeaderClickEvent Then
                If clickEventAdded = False Then
                    AddHandler MGridEx.MouseDown, AddressOf GridEX_Click
                    clickEventAdded = True
                End If
            End If
        End Set
    End Property
    Public WriteOnly Property NoFindFields() As String()
        Set(ByVal value As String())
            _noFindFields = value
        End Set
    End Property

    Private Sub GridEX_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim area As Janus.Windows.GridEX.GridArea = MGridEx.HitTest(e.X, e.Y)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                If area = Janus.Windows.GridEX.GridArea.ColumnHeader Then
                    _mFindCol = MGridEx.ColumnFromPoint(e.X, e.Y)
                    ' The menu is offered only for columns whose key is not in _noFindFields and
                    ' whose type is Text.
                    If Not util.InListArray(_mFindCol.Key, _noFindFields, False) Then
                        If _mFindCol.ColumnType.Equals(Janus.Windows.GridEX.ColumnType.Text) Then
                            With ColMenu
                                .MenuItems.Clear()
                                ' The menu is rebuilt on each right-click so its single item
                                ' always acts on the column just captured in _mFindCol.
                                .MenuItems.Add("Find in this column", Sub() ShowFindForm())
                                .Show(MGridEx, New System.Drawing.Point(e.X, e.Y))
                            End With
                            _formPoint = MGridEx.PointToScreen(New System.Drawing.Point(e.X, e.Y))
                        End If
                    End If
                End If
        End Select
    End Sub
    Public Sub HideFindForm()
        If MGridEx IsNot Nothing Then MGridEx.HideSelection = _originalHideSelect
        Me.Visible = False
        Me.SendToBack()
    End Sub
    Private Sub UiButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClose.Click
        If MGridEx IsNot Nothing Then MGridEx.HideSelection = _originalHideSelect
        Me.Visible = False
        Me.SendToBack()
    End Sub
    Public Sub ShowFindFormForColumn(ColName As String)
        _mFindCol = MGridEx.CurrentTable.Columns(ColName)
        _formPoint = MousePosition()
        ShowFindForm()
    End Sub
    Private Sub ShowFindForm()
        Try
            BringToFront()
            Me.Visible = True
            ' Places the panel 25 pixels up and left of the mouse in the parent's client
            ' coordinates, so the cursor lands inside it.
            Dim pointLocation As New System.Drawing.Point(Parent.PointToClient(Cursor.Position).X - 25, Parent.PointToClient(Cursor.Position).Y - 25)
            Me.Location = pointLocation
            ' Called after Location is set because the clamp reads the new Bounds.
            ForceFormOnMainForm()
            Me.UiGroupBoxFind.Text = "Find in column " & _mFindCol.Caption
            Me.TextBoxFindText.Text = ""
            ' Keeps found rows highlighted while focus sits in the find text box instead of the
            ' grid.
            MGridEx.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
            _firstFind = True
            TextBoxFindText.Focus()
        Catch ex As Exception
            MsgBox("Error loading find form")
            RaiseEvent FindGridError()
        End Try
    End Sub
    Private Sub ForceFormOnMainForm()
        ' Adjusts only X. For example, with a client width of 800, a panel 300 wide at X 600 ends
        ' at 900, so it moves to 800 - 300 = 500.
        If Not Parent.ClientRectangle.Contains(Bounds) Then
            If (Bounds.X < Parent.ClientRectangle.X) Then
                Me.Location = New Point((Parent.ClientRectangle.X), Me.Location.Y)
            End If
            If (Bounds.X + Bounds.Width > Parent.ClientRectangle.X + Parent.ClientRectangle.Width) Then
                Me.Location = New Point(((Parent.ClientRectangle.X + Parent.ClientRectangle.Width) - Bounds.Width), Me.Location.Y)
            End If
        End If
    End Sub

    Private Sub UiButtonNext_Click(sender As Object, e As EventArgs) Handles UiButtonNext.Click
        If TextBoxFindText.Text.Length > 0 Then
            Dim startRow As Integer
            ' After a hit, the search resumes from the grid's current row, so pressing Next again
            ' moves past the last match.
            If Not _firstFind Then
                startRow = MGridEx.Row
            Else
                startRow = -1
            End If
            If MGridEx.Find(_mFindCol, Janus.Windows.GridEX.ConditionOperator.Contains, TextBoxFindText.Text, startRow, 1) Then
                _firstFind = False
            Else
                MsgBox("No more occurrences")
                _firstFind = True
            End If
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        Me.Visible = False
        Me.SendToBack()
    End Sub
    Public Sub New(ByRef inGridEx As Janus.Windows.GridEX.GridEX, Optional ByVal supressColumnHeaderClick As Boolean = False)
        InitializeComponent()
        SurpressColumnHeaderClickEvent = supressColumnHeaderClick
        Me.Visible = False
        Me.SendToBack()
        GridExToSearch = inGridEx
    End Sub

    Private Sub UiButtonClose_MouseHover(sender As Object, e As EventArgs) Handles UiButtonClose.MouseHover
        Cursor = Cursors.Default
    End Sub
    Private m_CurrentCursor As Cursor = MyBase.Cursor
    Private m_CursorOffset As Point
    Private m_Moving As Boolean

    Private Sub UiGroupBox4_MouseDown(sender As Object, e As MouseEventArgs) Handles UiGroupBoxFind.MouseDown
        If e.Button.Equals(MouseButtons.Left) Then
            ' Skips saving SizeAll as the cursor to restore, since MouseEnter may already have set
            ' it.
            If Cursor IsNot Cursors.SizeAll Then m_CurrentCursor = Cursor
            Cursor = Cursors.SizeAll
            ' The grab point inside the group box, subtracted while moving so the panel does not
            ' jump to the cursor.
            m_CursorOffset = e.Location
            m_Moving = True
        End If
    End Sub

    Private Sub UiGroupBox4_MouseEnter(sender As Object, e As EventArgs) Handles UiGroupBoxFind.MouseEnter
        m_CurrentCursor = Cursor
        Cursor = Cursors.SizeAll
    End Sub

    Private Sub UiGroupBox4_MouseLeave(sender As Object, e As EventArgs) Handles UiGroupBoxFind.MouseLeave
        Cursor = m_CurrentCursor
    End Sub

    Private Sub UiGroupBox4_MouseMove(sender As Object, e As MouseEventArgs) Handles UiGroupBoxFind.MouseMove
        If m_Moving Then
            ' Converts the screen cursor position to parent coordinates. With the cursor at (400,
            ' 300) and an offset of (20, 10), the target is (380, 290).
            Dim p As Point = Parent.PointToClient(Position)
            Dim newPoint As New Point(p.X - m_CursorOffset.X, p.Y - m_CursorOffset.Y)
            ' Moves only when the panel stays strictly inside the parent on all four sides;
            ' otherwise the drag step is dropped.
            If newPoint.X > 0 And newPoint.X + Width < Parent.ClientSize.Width And newPoint.Y > 0 And newPoint.Y + Height < Parent.ClientSize.Height Then Location = newPoint
        End If
    End Sub

    Private Sub UiGroupBox4_MouseUp(sender As Object, e As MouseEventArgs) Handles UiGroupBoxFind.MouseUp
        m_Moving = False
        Cursor = m_CurrentCursor
    End Sub

    Private Sub TextBoxFindText_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxFindText.KeyUp
        ' 13 is the Enter key; it runs the same search as the Next button and moves focus onto
        ' that button.
        If e.KeyValue.Equals(13) Then
            UiButtonNext_Click(Nothing, Nothing)
            UiButtonNext.Focus()
        End If
    End Sub

End Class
