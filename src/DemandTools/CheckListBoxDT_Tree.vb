' A checkable flat list built on a tree-view control, filled either from a DataView, through its
' display and value columns, or from string arrays, and then queried for its checked items.
' Setting DataSource, DisplayMember or ValueMember each calls ShowData, which rebuilds the nodes
' only once all three are set; later ListChanged events on the view rebuild again. Each node shows
' its Text, carries its value in Tag and a lower-case Key used by the FindNode lookups. The shared
' _mSuspendCheckEvent flag lets bulk routines check many nodes without AfterCheck enforcing single
' selection or raising ItemCheck. Right-clicking opens a dialog that adds a value, filters the
' visible nodes by regex, or restores them.
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Style

Public Class CheckListBoxDT_Tree : Inherits LidorSystems.IntegralUI.Lists.TreeView
    
    Friend WithEvents popupMenu As New System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' Declared WithEvents so that _mDataSource_ListChanged runs, and the list is rebuilt, whenever
    ''' the bound view changes.
    ''' </summary>
    Private WithEvents _mDataSource As DataView = Nothing
    Private _mValueMember As String = ""
    Private _mDisplayMember As String = ""
    ''' <summary>
    ''' While True, AfterCheck neither unchecks other nodes nor raises ItemCheck; the bulk routines
    ''' set it before their loops and clear it afterwards.
    ''' </summary>
    Private _mSuspendCheckEvent As Boolean = False
    Private xLocation As Point
    Private MaxTextLength As Integer = 30

    Event ItemCheck()
    Event ItemDoubleClicked()

    ''' <summary>
    ''' Last text accepted from the right-click dialog; it is offered back as the dialog's starting
    ''' FilterString and used either as a regex filter or as a new item's value.
    ''' </summary>
    Private LimitString As String = ""
    ''' <summary>
    ''' When False, checking a node unchecks every node whose Tag differs from it, so the list
    ''' behaves like a single choice.
    ''' </summary>
    Public MultiCheck As Boolean = False
    Public EnableRightClickEvent As Boolean = False
    Public EnableAddField As Boolean = True

    ''' <summary>
    ''' The order of the three setters does not matter: ShowData does nothing until all three are
    ''' set, so the last one assigned triggers the build, and each later assignment rebuilds from
    ''' scratch.
    ''' </summary>
    Public WriteOnly Property ValueMember() As String
        Set(ByVal value As String)
            _mValueMember = value
            ShowData()
        End Set
    End Property

    Public WriteOnly Property DisplayMember() As String
        Set(ByVal value As String)
            _mDisplayMember = value
            ShowData()
        End Set
    End Property

    Public WriteOnly Property DataSource() As DataView
        Set(ByVal value As DataView)
            _mDataSource = value
            ShowData()
        End Set
    End Property

    ''' <summary>
    ''' Only top-level nodes are scanned, and the scan stops at the first checked one.
    ''' </summary>
    Public ReadOnly Property ItemsChecked() As Boolean
        Get
            For Each node As TreeNode In Me.Nodes
                If node.Checked = True Then Return True
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tag and Key are both derived from the text, and the NodeAdded handler then resets Key from
    ''' the Tag in lower case.
    ''' </summary>
    Public Sub AddSingleItem(ByVal nodeText As String)
        Dim newNode As CheckListBoxDT_Tree_Item = New CheckListBoxDT_Tree_Item
        newNode.Text = nodeText
        newNode.SortTag = nodeText
        newNode.Tag = nodeText
        newNode.Key = nodeText.ToLower()
        Me.Nodes.Add(newNode)
    End Sub

    ''' <summary>
    ''' Appends to the existing nodes without clearing them; SortTag holds the item text itself, and
    ''' updates are suspended so the whole array is added in one redraw.
    ''' </summary>
    Public WriteOnly Property LoadItemArraySortByItem() As String()
        Set(ByVal value As String())
            Me.SuspendUpdate()
            Dim newNode As CheckListBoxDT_Tree_Item
            For Each itemname As String In value
                newNode = New CheckListBoxDT_Tree_Item
                newNode.Text = itemname
                newNode.Tag = itemname
                newNode.Key = itemname.ToLower()
                newNode.SortTag = itemname
                Me.Nodes.Add(newNode)
            Next
            Me.ResumeUpdate()
        End Set
    End Property

    ''' <summary>
    ''' SortTag is the array index padded to eight digits, so that the tags compare as strings in
    ''' array order: index 7 gives "00000007" and 12 gives "00000012", and "00000007" is less than
    ''' "00000012".
    ''' </summary>
    Public WriteOnly Property LoadItemArray() As String()
        Set(ByVal value As String())
            Dim n As Integer = 0
            Me.SuspendUpdate()
            Dim newNode As CheckListBoxDT_Tree_Item
            For Each itemname As String In value
                newNode = New CheckListBoxDT_Tree_Item
                newNode.Text = itemname
                newNode.Tag = itemname
                newNode.Key = itemname.ToLower()
                newNode.SortTag = n.ToString("00000000")
                Me.Nodes.Add(newNode)
                n += 1
            Next
            Me.ResumeUpdate()
        End Set
    End Property

    Public ReadOnly Property CheckedItemCount() As Integer
        Get
            Dim n As Integer = 0
            For Each node As CheckListBoxDT_Tree_Item In Me.Nodes
                If node.Checked = True Then n += 1
            Next
            Return n
        End Get
    End Property

    Public ReadOnly Property TotalItemCount() As Integer
        Get
            Return Me.Nodes.Count
        End Get
    End Property

    ''' <summary>
    ''' The array grows by one slot per checked node in node order; when nothing is checked an empty
    ''' array, not Nothing, is returned.
    ''' </summary>
    Public ReadOnly Property CheckedItemTextArray() As String()
        Get
            Dim ReturnArray() As String = {}
            Dim ptr As Integer = 0
            For Each c_lbi As CheckListBoxDT_Tree_Item In Me.Nodes
                If c_lbi.Checked = True Then
                    ReDim Preserve ReturnArray(ptr)
                    ReturnArray(ptr) = c_lbi.Text
                    ptr += 1
                End If
            Next
            Return ReturnArray
        End Get
    End Property

    Public ReadOnly Property CheckedItemTagArray() As String()
        Get
            Dim ReturnArray() As String = {}
            Dim ptr As Integer = 0
            For Each c_lbi As CheckListBoxDT_Tree_Item In Me.Nodes
                If c_lbi.Checked = True Then
                    ReDim Preserve ReturnArray(ptr)
                    ReturnArray(ptr) = c_lbi.Tag
                    ptr += 1
                End If
            Next
            Return ReturnArray
        End Get
    End Property

    ''' <summary>
    ''' This is the class's default property, so the list can be indexed with a separator. Each
    ''' checked Tag is appended followed by sepChar, and then one trailing character is removed:
    ''' tags "A" and "B" with "," build "A,B," and return "A,B". An empty string is returned when
    ''' nothing is checked.
    ''' </summary>
    Public Default ReadOnly Property CheckedItemTagList(ByVal sepChar As String) As String
        Get
            Dim ReturnString As String = ""
            For Each c_lbi As CheckListBoxDT_Tree_Item In Nodes
                If c_lbi.Checked = True Then ReturnString = ReturnString & c_lbi.Tag & sepChar
            Next
            If ReturnString.Length > 0 Then ReturnString = ReturnString.Substring(0, ReturnString.Length - 1)
            Return ReturnString
        End Get
    End Property

    ''' <summary>
    ''' Returns the Tag of the first checked node in node order, or an empty string when none is
    ''' checked.
    ''' </summary>
    Public ReadOnly Property FirstCheckedItemValue() As String
        Get
            For Each ActiveItem As CheckListBoxDT_Tree_Item In Me.Nodes
                If ActiveItem.Checked = True Then
                    Return ActiveItem.Tag
                End If
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property FirstCheckedItemText() As String
        Get
            For Each ActiveItem As CheckListBoxDT_Tree_Item In Me.Nodes
                If ActiveItem.Checked = True Then
                    Return ActiveItem.Text
                End If
            Next
            Return ""
        End Get
    End Property

    Public Sub ClearData()
        Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Looks the value up by Key first and then by Text, using the lower-cased value. The check is
    ''' not suspended, so AfterCheck runs: in single-check mode the other nodes are unchecked and
    ''' ItemCheck is raised.
    ''' </summary>
    Public Function SetCheckedItemValue(ByVal SetValue As String) As Boolean
        Dim n As CheckListBoxDT_Tree_Item = CType(Me.FindNode(SetValue, ListSearchCriteria.Key), CheckListBoxDT_Tree_Item)
        If IsNothing(n) Then n = CType(Me.FindNode(SetValue.ToLower(), ListSearchCriteria.Text), CheckListBoxDT_Tree_Item)
        If Not IsNothing(n) Then
            n.Checked = True
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True if at least one entry matched a node, and skips null entries. Because the check
    ''' event is suspended, several nodes can end up checked even when MultiCheck is False, and no
    ''' ItemCheck is raised.
    ''' </summary>
    Public Function SetCheckedItemValue(ByVal SetValue() As String) As Boolean
        '-----------------------------------------
        ' sets checked for array of values in listbox
        '-----------------------------------------
        Dim ActiveItem As CheckListBoxDT_Tree_Item
        Dim WasSet As Boolean = False
        If IsNothing(SetValue) Then Return False
        _mSuspendCheckEvent = True
        For Each val As String In SetValue
            If Not IsNothing(val) Then
                ActiveItem = CType(Me.FindNode(val, ListSearchCriteria.Key), CheckListBoxDT_Tree_Item)
                If IsNothing(ActiveItem) Then ActiveItem = CType(Me.FindNode(val.ToLower(), ListSearchCriteria.Text), CheckListBoxDT_Tree_Item)
                If Not IsNothing(ActiveItem) Then
                    ActiveItem.Checked = True
                    WasSet = True
                End If
            End If
        Next
        _mSuspendCheckEvent = False
        Return WasSet
    End Function

    ''' <summary>
    ''' Compares both sides in lower case and checks only the first matching node; AfterCheck runs
    ''' normally for it.
    ''' </summary>
    Public Function SetCheckedItemText(ByVal SetValue As String) As Boolean
        For Each c_lbi As CheckListBoxDT_Tree_Item In Me.Nodes
            If c_lbi.Text.ToLower.Equals(SetValue.ToLower) Then
                c_lbi.Checked = True
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks, without raising ItemCheck, each node whose ExtraData equals ExtraString ignoring
    ''' case; nodes that do not match keep their current state.
    ''' </summary>
    Public Sub CheckAllExtraData(ByVal ExtraString As String)
        Me.SuspendUpdate()
        _mSuspendCheckEvent = True
        For Each c_li As CheckListBoxDT_Tree_Item In Me.Nodes
            If c_li.ExtraData.ToLower.Equals(ExtraString.ToLower) Then
                c_li.Checked = True
            End If
        Next
        _mSuspendCheckEvent = False
        Me.ResumeUpdate()
    End Sub

    Public Sub CheckAll()
        Me.SuspendUpdate()
        _mSuspendCheckEvent = True
        For Each c_li As CheckListBoxDT_Tree_Item In Me.Nodes
            If Not c_li.Checked Then c_li.Checked = True
        Next
        _mSuspendCheckEvent = False
        Me.ResumeUpdate()
    End Sub

    Public Sub ClearChecks()
        Me.SuspendUpdate()
        _mSuspendCheckEvent = True
        For Each c_lbi As CheckListBoxDT_Tree_Item In Me.Nodes
            c_lbi.Checked = False
        Next
        _mSuspendCheckEvent = False
        Me.ResumeUpdate()
    End Sub

    ''' <summary>
    ''' Clears every node before rebuilding, so the previous checks are lost on each rebuild. Text
    ''' and SortTag come from the display column and Tag from the value column, while Key is the
    ''' value's string form in lower case so that SetCheckedItemValue can find it.
    ''' </summary>
    Public Sub ShowData()
        If Not IsNothing(_mDataSource) Then
            If _mDisplayMember.Length > 0 AndAlso _mValueMember.Length > 0 Then
                Dim newNode As CheckListBoxDT_Tree_Item
                Me.SuspendUpdate()
                Me.Nodes.Clear()
                ' Loop through each row in the dataview.
                For Each drv As DataRowView In _mDataSource
                    newNode = New CheckListBoxDT_Tree_Item
                    newNode.Text = drv(_mDisplayMember)
                    newNode.SortTag = drv(_mDisplayMember)
                    newNode.Tag = drv(_mValueMember)
                    newNode.Key = DbVarAsString(drv(_mValueMember)).ToLower
                    Me.Nodes.Add(newNode)
                Next
                Me.ResumeUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change reported by the view, including a change to its sort or filter, rebuilds the
    ''' whole list.
    ''' </summary>
    Private Sub _mDataSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles _mDataSource.ListChanged
        ShowData()
    End Sub

    ''' <summary>
    ''' Values added through the right-click dialog, kept so the restore branch can remove those
    ''' nodes again.
    ''' </summary>
    Private _mAddedValues As New ArrayList
    ''' <summary>
    ''' Turns on checkboxes, ascending sorting and partial-text key search, and gives all four
    ''' border corners a square shape.
    ''' </summary>
    Public Sub New()
        CheckBoxes() = True
        AllowSelectionCheck = True
        ScrollBarUseTheme = True
        ScrollBarVisualStyle = VisualStyle.Office2007
        Sorting = Windows.Forms.SortOrder.Ascending
        KeySearchMode = KeySearchMode.ByTextPartial
        FormatStyle.BorderCornerShape.BottomLeft = CornerShape.Square
        FormatStyle.BorderCornerShape.BottomRight = CornerShape.Square
        FormatStyle.BorderCornerShape.TopLeft = CornerShape.Square
        FormatStyle.BorderCornerShape.TopRight = CornerShape.Square
    End Sub

    ''' <summary>
    ''' In single-check mode a newly checked node is selected and all nodes with a different Tag are
    ''' unchecked. Those unchecks re-enter this handler, but because their Checked is False they do
    ''' nothing further. Nodes sharing the same Tag stay checked. ItemCheck is raised only for
    ''' checks, never for unchecks.
    ''' </summary>
    Private Sub CheckListBoxDT_AfterCheck(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles MyBase.AfterCheck
        'If the ItemCheck property has been set, then fire the ItemCheck event each time the
        'checkbox is checked.
        Dim chkBox As CheckListBoxDT_Tree_Item = CType(e.Object, CheckListBoxDT_Tree_Item)
        If MultiCheck = False And Not _mSuspendCheckEvent = True Then
            If chkBox.Checked = True Then
                chkBox.Selected = True
                For Each c_tvi As CheckListBoxDT_Tree_Item In Me.Nodes
                    If Not c_tvi.Tag.Equals(chkBox.Tag) Then
                        c_tvi.Checked = False
                    End If
                Next
            End If
        End If
        If Not _mSuspendCheckEvent = True Then
            If chkBox.Checked Then
                RaiseEvent ItemCheck()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Space toggles the selected node, which in turn runs AfterCheck.
    ''' </summary>
    Private Sub CheckListBoxDT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode.Equals(System.Windows.Forms.Keys.Space) AndAlso Not IsNothing(SelectedNode) Then
            SelectedNode.Checked = Not SelectedNode.Checked
        End If
    End Sub

    Private Sub CheckListBoxDT_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Select Case e.Button
            ' A left click selects the node under the cursor, if there is one.
            Case System.Windows.Forms.MouseButtons.Left
                Dim LeftClickNode As CheckListBoxDT_Tree_Item = CType(Me.GetNodeAt(e.X, e.Y), CheckListBoxDT_Tree_Item)
                If Not IsNothing(LeftClickNode) Then
                    LeftClickNode.Selected = True
                End If

            Case System.Windows.Forms.MouseButtons.Right
                If EnableRightClickEvent Then
                    Dim AddMenu As New FilterTreeInputForm
                    Dim pt As Point
                    ' Centres the dialog on the click point. For a click at X=100 with a dialog
                    ' width of 300, 100-150 gives -50, which is clamped to 0. Y is not clamped,
                    ' and the point is then converted to screen coordinates.
                    pt.X = CInt(e.X - (AddMenu.Width / 2))
                    pt.X = Math.Max(0, pt.X)
                    pt.Y = CInt(e.Y - (AddMenu.Height / 2))
                    pt = Me.PointToScreen(pt)
                    AddMenu.NewLocation = pt
                    AddMenu.FilterString = LimitString
                    AddMenu.ShowAddValue = EnableAddField
                    AddMenu.ShowDialog()
                    ' Once the dialog is confirmed there are three outcomes: with AddValue and
                    ' non-empty text a node is added; with text but no AddValue the nodes are
                    ' filtered; with empty text all nodes are shown again and the added ones are
                    ' removed.
                    If AddMenu.ButtonPressed Then
                        LimitString = AddMenu.FilterString
                        If AddMenu.AddValue And LimitString.Length > 0 Then
                            ' The text serves as both the first and the second constructor
                            ' argument, and the value is remembered in _mAddedValues for the
                            ' restore branch.
                            Dim NewNode As New CheckListBoxDT_Tree_Item(LimitString, LimitString, True)
                            _mAddedValues.Add(LimitString)
                            SuspendUpdate()
                            Me.Nodes.Add(NewNode)
                            ResumeUpdate()
                            Exit Sub
                        ElseIf Not AddMenu.AddValue And LimitString.Length > 0 Then
                            Dim ro As System.Text.RegularExpressions.RegexOptions
                            Dim TagMatch As System.Text.RegularExpressions.Match
                            Dim LimitRegex As System.Text.RegularExpressions.Regex
                            ro = Nothing
                            Dim FoundMatch As Boolean = False
                            ro = System.Text.RegularExpressions.RegexOptions.IgnoreCase
                            SuspendUpdate()
                            Try
                                For Each c_tn As CheckListBoxDT_Tree_Item In Me.Nodes
                                    ' Each node's Text is matched anywhere, ignoring case: the
                                    ' pattern "^ab" keeps "Abc" visible and hides "cab". An
                                    ' invalid pattern throws ArgumentException here, and that
                                    ' message is shown instead.
                                    LimitRegex = New System.Text.RegularExpressions.Regex(LimitString, ro)
                                    TagMatch = LimitRegex.Match(c_tn.Text)
                                    If TagMatch.Success Then
                                        c_tn.Visible = True
                                        FoundMatch = True
                                    Else
                                        c_tn.Visible = False
                                    End If
                                Next
                            Catch ex As ArgumentException
                                ResumeUpdate()
                                MsgBox(ex.Message)
                                Exit Sub
                            End Try
                            ResumeUpdate()
                            ' Nodes stay hidden or shown as filtered even when nothing matched;
                            ' only a message is shown.
                            If Not FoundMatch Then MsgBox("No matches found")
                            Exit Sub
                        Else
                            Me.SuspendUpdate()
                            Try
                                For Each c_tn As CheckListBoxDT_Tree_Item In Me.Nodes
                                    c_tn.Visible = True
                                Next
                                ' Added nodes are found by Text using the lower-cased value; any
                                ' exception in this block is ignored so that ResumeUpdate still
                                ' runs.
                                For Each Val As String In _mAddedValues
                                    Dim c_node As CheckListBoxDT_Tree_Item = CType(Me.FindNode(Val.ToLower, ListSearchCriteria.Text), CheckListBoxDT_Tree_Item)
                                    If Not IsNothing(c_node) Then Nodes.Remove(c_node)
                                Next
                            Catch ex As Exception
                            End Try
                            Me.ResumeUpdate()
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A left double-click on a node checks it, with AfterCheck running as usual, and then raises
    ''' ItemDoubleClicked.
    ''' </summary>
    Private Sub CheckListBoxDT_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        Dim DoubleClickNode As CheckListBoxDT_Tree_Item = CType(Me.GetNodeAt(e.X, e.Y), CheckListBoxDT_Tree_Item)
        If Not IsNothing(DoubleClickNode) Then
            Select Case e.Button
                Case System.Windows.Forms.MouseButtons.Left
                    DoubleClickNode.Checked = True
                    RaiseEvent ItemDoubleClicked()
            End Select
        End If
    End Sub

    Private Sub CheckListBoxDT_Tree_BackgroundImageLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackgroundImageLayoutChanged

    End Sub

    ''' <summary>
    ''' Runs for every added node and replaces any Key set before the Add with the lower-cased
    ''' string form of its Tag; nodes whose Tag is Nothing keep their Key.
    ''' </summary>
    Private Sub CheckListBoxDT_Tree_NodeAdded(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles Me.NodeAdded
        Dim n As CheckListBoxDT_Tree_Item = CType(e.Object, CheckListBoxDT_Tree_Item)
        If Not IsNothing(n.Tag) Then n.Key = DbVarAsString(n.Tag).ToLower
    End Sub
End Class
