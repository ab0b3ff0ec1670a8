''' <summary>
''' Field Tree control is responsible for the display of fields aggregated into a tree structure
''' </summary>
Public Class FieldTree

    ''' <summary>
    ''' Raised after a left click on a field node, once ft_CurrentNode and ft_WhereField already
    ''' point at that node. Clicks on relationship branches (names starting "__") do not raise it.
    ''' </summary>
    Public Event NodeMouseClick()
    ''' <summary>
    ''' Raised after a field node's check state changes, whether checked or unchecked, with
    ''' ft_CurrentNode and ft_WhereField already updated. Relationship branches never raise it
    ''' because they are unchecked again at once.
    ''' </summary>
    Public Event NodeCheck()
    ''' <summary>
    ''' Raised when the Escape key (character code 27) is pressed while the tree has focus.
    ''' </summary>
    Public Event EscapeHit()

    ''' <summary>
    ''' Name of the object whose metadata table feeds the top level of the tree. While it is
    ''' Nothing, ft_Clear empties the tree without rebuilding it.
    ''' </summary>
    Private m_Object As String = Nothing
    ''' <summary>
    ''' Most recent field node picked by click or check. It is reset to Nothing when a relationship
    ''' branch is clicked or checked.
    ''' </summary>
    Private m_CurrentNode As LidorSystems.IntegralUI.Lists.TreeNode
    ''' <summary>
    ''' WhereField of the current node, looked up in fieldStore by node name.
    ''' </summary>
    Private m_CurrentWhereField As WhereField
    Private m_UseSpecialFields As Boolean = False
    Private m_Filterable As Boolean = False
    Private m_Createable As Boolean = False
    Private m_Updateable As Boolean = False
    Private m_Nullable As Boolean = False
    Private m_ShowRelationships As Boolean = True
    ''' <summary>
    ''' Node that currently carries the highlight colours. setNodeColor restores it to white and
    ''' black before moving the highlight.
    ''' </summary>
    Private prevNode As LidorSystems.IntegralUI.Lists.TreeNode = Nothing
    ''' <summary>
    ''' Soap type numbers that fields must match to appear at the top level. Nothing means no
    ''' restriction.
    ''' </summary>
    Private m_LimitSoapTypes() As Integer = Nothing
    ''' <summary>
    ''' Field names left out of the top level through a NOT IN clause in the metadata filter.
    ''' </summary>
    Private m_HideFields() As String = Nothing
    Private m_showChecks As Boolean
    ''' <summary>
    ''' Depth limit on relationship chains. BuildSubNodes adds a relationship branch only while
    ''' baseKey.Split(".").Length stays at or below this value. With 4, "a.b.c." gives 4 and still
    ''' adds branches, but "a.b.c.d." gives 5 and adds none, so a chain stops at four relationships.
    ''' </summary>
    Private MaxNodeDepth As Integer = 4
    ''' <summary>
    ''' Map from lowercase field key (for example "name" or "account.name") to the WhereField shown
    ''' by that node. It is cleared and refilled by ft_BuildFieldTreeView and extended by
    ''' BuildSubNodes and addSpecialFields.
    ''' </summary>
    Private fieldStore As New WhereFieldData

    ''' <summary>
    ''' Optional field placed first in the tree by its SortTag of two spaces and "1". It is stored
    ''' in fieldStore under its lowercase Field.
    ''' </summary>
    Private m_TopExtraField As WhereField = Nothing
    ''' <summary>
    ''' Names added as plain string tree nodes ahead of the metadata fields. No metadata lookup is
    ''' done for them.
    ''' </summary>
    Private m_ExtraFields() As String = Nothing
    Public ShowEncryptedFields As Boolean = True

    Private m_LimitString As String = ""

    ''' <summary>
    ''' Holds the last list built by getEmailList, which replaces the list on every call.
    ''' </summary>
    Private emailFieldList As List(Of String)
    Public Property EmailList As List(Of String)
        Get
            Return emailFieldList
        End Get
        Set(value As List(Of String))
            emailFieldList = value
        End Set
    End Property

    ''' <summary>
    ''' Turns both scroll bars on, then picks Always or Automatic mode. The layout is refreshed so
    ''' the change shows at once.
    ''' </summary>
    Public WriteOnly Property ShowScrollBarsAlways As Boolean
        Set(value As Boolean)
            TreeViewField.ShowHorizontalScroll = True
            TreeViewField.ShowVerticalScroll = True
            If value Then
                TreeViewField.ScrollMode = LidorSystems.IntegralUI.Lists.ScrollMode.Always
            Else
                TreeViewField.ScrollMode = LidorSystems.IntegralUI.Lists.ScrollMode.Automatic
            End If
            TreeViewField.UpdateLayout()
        End Set
    End Property

    Public Property HideFields As String()
        Get
            Return m_HideFields
        End Get
        Set(ByVal value As String())
            m_HideFields = value
        End Set
    End Property

    Public Property ShowRelationships As Boolean
        Get
            Return m_ShowRelationships
        End Get
        Set(ByVal value As Boolean)
            m_ShowRelationships = value
        End Set
    End Property

    Public WriteOnly Property LimitSoapTypes As Integer()
        Set(ByVal value As Integer())
            m_LimitSoapTypes = value
        End Set
    End Property

    Public Property ExtraFields As String()
        Get
            Return m_ExtraFields
        End Get
        Set(ByVal value As String())
            m_ExtraFields = value
        End Set
    End Property

    Public Property TopExtraField As WhereField
        Get
            Return m_TopExtraField
        End Get
        Set(ByVal value As WhereField)
            m_TopExtraField = value
        End Set
    End Property

    'public property to test check status of a where field node based on fieldname
    Default Public ReadOnly Property ft_IsFieldChecked(ByVal fname As String) As Boolean
        Get
            ' Any failure, such as a key missing from fieldStore, is reported as unchecked rather
            ' than thrown. Keys are looked up exactly as given, and the builders store ordinary
            ' field keys in lowercase.
            Dim retVal As Boolean
            Try
                retVal = fieldStore.Item(fname).TreeNode.Checked
            Catch ex As Exception
                retVal = False
            End Try
            Return retVal
        End Get

    End Property

    'Public where field Properties for Filtering and Controlling Output

    Public Property ft_Createable As Boolean
        Get
            Return m_Createable
        End Get
        Set(ByVal Value As Boolean)
            m_Createable = Value
        End Set
    End Property

    Public Property ft_Nullable As Boolean
        Get
            Return m_Nullable
        End Get
        Set(ByVal Value As Boolean)
            m_Nullable = Value
        End Set
    End Property

    Public Property ft_Updateable As Boolean
        Get
            Return m_Updateable
        End Get
        Set(ByVal Value As Boolean)
            m_Updateable = Value
        End Set
    End Property

    Public Property ft_Filterable As Boolean
        Get
            Return m_Filterable
        End Get
        Set(ByVal Value As Boolean)
            m_Filterable = Value
        End Set
    End Property

    Public Sub ft_SelectFirstNode()
        Try
            ' The empty catch covers an empty tree, where Nodes(0) fails.
            TreeViewField.SelectedNode = TreeViewField.Nodes(0)
        Catch ex As Exception
        End Try
    End Sub

    'public property to enable special fields
    Public Property ft_UserSpecialFields() As Boolean
        Get
            Return m_UseSpecialFields
        End Get
        Set(ByVal value As Boolean)
            m_UseSpecialFields = value
        End Set
    End Property

    'public Readonly property returns selected node's associated WhereField object
    Public ReadOnly Property ft_WhereField() As WhereField
        Get
            Return m_CurrentWhereField
        End Get
    End Property

    'public Readonly property returns the node that was selected;
    Public ReadOnly Property ft_CurrentNode() As LidorSystems.IntegralUI.Lists.TreeNode
        Get
            Return m_CurrentNode
        End Get
    End Property

    'public property to set or get the Salesforce Object used as the basis for the tree
    Public Property ft_Object() As String
        Get
            Return m_Object
        End Get
        Set(ByVal value As String)
            m_Object = value
        End Set
    End Property

    Public Property ft_ShowChecks As Boolean
        Get
            Return m_showChecks
        End Get
        Set(ByVal Value As Boolean)
            m_showChecks = Value
            ' Keeps the control's check boxes in step with the backing field. FieldTree_Load
            ' copies the control's value back into the field.
            TreeViewField.CheckBoxes = Value
        End Set
    End Property

    Public ReadOnly Property ft_CheckedFields As String()
        Get
            ' Stays Nothing when no node is checked, because addNode creates the array only on the
            ' first hit.
            Dim retFields() As String = Nothing
            getCheckedNodes(retFields, TreeViewField.Nodes)
            Return retFields
        End Get
    End Property

    Public ReadOnly Property ft_CheckedWhereFields As WhereField()
        Get
            Dim retWhere() As WhereField = Nothing
            getCheckedWhereNodes(retWhere, TreeViewField.Nodes)
            Return retWhere
        End Get
    End Property

    Public Sub ft_SelectField(ByVal NodeKey As String)
        SetandExpandNodes(NodeKey, True, True)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree first so every key is resolved against fresh nodes. Any relationship
    ''' branches the keys need are then expanded on the way.
    ''' </summary>
    Public Sub ft_SetCheckFields(ByVal checkFlds() As String)
        ft_BuildFieldTreeView()
        setCheckedNodes(checkFlds)
    End Sub

    ''' <summary>
    ''' The tree is always emptied. It is repopulated only when an object is set and rebuild is
    ''' True.
    ''' </summary>
    Public Sub ft_Clear(Optional ByVal rebuild As Boolean = True)
        TreeViewField.Nodes.Clear()
        If IsNothing(m_Object) Then
        Else
            If rebuild Then ft_BuildFieldTreeView()
        End If
    End Sub

    Public Sub ft_UnCheckByKey(ByVal Key As String)
        ' The key is lowercased to match fieldStore. A missing key throws, because there is no
        ' error handling here.
        fieldStore.Item(Key.ToLower).TreeNode.Checked = False
    End Sub

    Public Property LimitString As String
        Get
            Return m_LimitString
        End Get
        Set(ByVal value As String)
            ' The value is trimmed before use, so a filter of only spaces counts as empty and
            ' shows every node again.
            m_LimitString = value.Trim
            If m_LimitString.Length.Equals(0) Then
                showAllNodes()
            Else
                limitNodes(m_LimitString)
            End If
        End Set
    End Property

    Private Sub showAllNodes()
        TreeViewField.SuspendUpdate()
        ' Suspending updates around the recursive walk avoids a repaint for every node whose
        ' visibility changes.
        makeNodesVisible(TreeViewField.Nodes)
        TreeViewField.ResumeUpdate()
    End Sub
    Private Sub makeNodesVisible(ByVal nodeCol As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)
        For Each ltn As LidorSystems.IntegralUI.Lists.TreeNode In nodeCol
            ltn.Visible = True
            If ltn.HasChildren Then
                makeNodesVisible(ltn.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Leaves are shown when their text contains tStr, ignoring case. A branch is shown only if at
    ''' least one descendant is shown, so its own text is never matched. A relationship branch that
    ''' has not been expanded is judged by its "Holder" placeholder child. The return value tells
    ''' the caller's level whether anything in this collection stayed visible.
    ''' </summary>
    Private Function showNodesContaining(ByVal tStr As String, ByVal nodeCol As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection) As Boolean
        Dim retVisible As Boolean = False
        For Each ltn As LidorSystems.IntegralUI.Lists.TreeNode In nodeCol
            If ltn.Nodes.Count.Equals(0) Then
                ltn.Visible = ltn.Text.ToLower.Contains(tStr.ToLower)
            Else
                ltn.Visible = showNodesContaining(tStr, ltn.Nodes)
            End If
            retVisible = retVisible Or ltn.Visible
        Next
        Return retVisible
    End Function

    Private Sub limitNodes(ByVal limitStr As String)
        TreeViewField.SuspendUpdate()
        showNodesContaining(limitStr, TreeViewField.Nodes)
        TreeViewField.ResumeUpdate()
    End Sub

    Public Sub ft_UncheckAll()
        TreeViewField.SuspendLayout()
        ' The tree is hidden while every node is unchecked and collapsed, so the user does not see
        ' each change redrawn.
        TreeViewField.Visible = False
        uncheck(TreeViewField.Nodes)
        TreeViewField.CollapseAll()
        TreeViewField.ResumeLayout()
        TreeViewField.Visible = True
    End Sub

    Private Sub uncheck(ByVal nodes As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)
        For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In nodes
            tn.Checked = False
            ' Descends only into nodes with more than one child. This skips branches that still
            ' hold just the "Holder" placeholder.
            If tn.GetNodeCount(False) > 1 Then
                uncheck(tn.Nodes)
            End If
        Next
    End Sub

    Public Sub ft_CheckAllFirstLevel()
        For Each ltn As LidorSystems.IntegralUI.Lists.TreeNode In TreeViewField.Nodes
            ' Only top-level nodes without children are checked. Relationship branches always
            ' carry at least a placeholder child, so they are left alone.
            If ltn.GetNodeCount(False) = 0 Then
                ltn.Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' CheckFields must not be Nothing, and each entry must be an exact fieldStore key, or the
    ''' lookup throws. The result lines up with the input by index.
    ''' </summary>
    Public Function ft_GetCheckedTypes(ByVal CheckFields() As String) As Integer()
        Dim i As Integer = 0
        Dim retVal() As Integer = Nothing
        ' ReDim Preserve on a Nothing array simply allocates it with one slot per requested field.
        ReDim Preserve retVal(UBound(CheckFields))
        For i = 0 To UBound(CheckFields)
            retVal(i) = fieldStore.Item(CheckFields(i)).SoapType
        Next
        Return retVal
    End Function

    Private Sub getCheckedNodes(ByRef checkedNodes() As String, ByVal nodes As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)
        For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In nodes
            If tn.Checked Then
                addNode(checkedNodes, tn)
            End If
            ' The same more-than-one-child test as uncheck. Unexpanded relationship placeholders
            ' are not walked.
            If tn.GetNodeCount(False) > 1 Then
                getCheckedNodes(checkedNodes, tn.Nodes)
            End If
        Next
    End Sub

    Private Sub getCheckedWhereNodes(ByRef checkedWhere() As WhereField, ByVal nodes As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)
        For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In nodes
            If tn.Checked Then
                addWhereNode(checkedWhere, tn)
            End If
            If tn.GetNodeCount(False) > 1 Then
                getCheckedWhereNodes(checkedWhere, tn.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Accepts a lowercase dotted key path such as "account.owner.name". Each relationship along
    ''' the path is expanded before the final field node is searched for. Any failure is swallowed,
    ''' so a path that does not resolve is simply ignored.
    ''' </summary>
    Public Sub SetandExpandNodes(ByVal checkNode As String, Optional ByVal SelectNode As Boolean = False, Optional ByVal forceVisible As Boolean = False)
        Dim checkNodes() As String = Nothing
        Dim checkKey As String = Nothing
        Dim tn As LidorSystems.IntegralUI.Lists.TreeNode = Nothing

        ' This flag also makes FieldTree_Load scroll to the selected node if the control loads
        ' later.
        If forceVisible Then EnsureSelectedNodeVisibleOnLoad = True

        checkNode = checkNode.ToLower

        Try
            checkNodes = checkNode.Split("."c)
            If checkNodes.Length = 1 Then
                tn = TreeViewField.FindNode(checkNode)
                If Not IsNothing(tn) Then
                    tn.Checked = True
                    If SelectNode Then
                        TreeViewField.SelectedNode = tn
                        ' Only this single-segment branch updates ft_WhereField. The dotted branch
                        ' below only checks and selects the node.
                        Dim wf As WhereField = fieldStore.Item(tn.Key)
                        m_CurrentWhereField = wf
                        EnsureSelectedNodeVisible(tn)
                    End If
                End If
            Else
                ' Example for "account.owner.name": the loop first looks for the branch named
                ' "__account.|", then for "__account.owner.|". checkKey grows to "account." and
                ' then "account.owner.". The final FindNode looks for "account.owner.name".
                checkKey = ""
                For i As Integer = 0 To checkNodes.Length - 2
                    Dim ftntemp As LidorSystems.IntegralUI.Lists.TreeNode
                    ftntemp = util.FindAndReturnNode(TreeViewField.Nodes, "__" + checkKey + checkNodes(i) + ".|")
                    'If expanded, do not  to build subnodes. It just takes too long.
                    If Not IsNothing(ftntemp) Then
                        ' A count of one or less means the branch still holds only its "Holder"
                        ' placeholder. It is cleared and filled from metadata before the next
                        ' segment is looked up.
                        If ftntemp.GetNodeCount(False) <= 1 Then
                            ftntemp.Nodes.Clear()
                            BuildSubNodes(ftntemp)
                        End If
                    End If
                    checkKey = checkKey & checkNodes(i) & "."
                Next
                tn = TreeViewField.FindNode(checkNode)
                If Not IsNothing(tn) Then
                    tn.Checked = True
                    If SelectNode Then
                        TreeViewField.SelectedNode = tn
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub setCheckedNodes(ByRef checkedNodes() As String)
        For Each fieldVar As String In checkedNodes
            ' Updates are suspended per key, so expanding the relationships for each path does not
            ' repaint node by node.
            TreeViewField.SuspendUpdate()
            SetandExpandNodes(fieldVar)
            TreeViewField.ResumeUpdate()
        Next
    End Sub

    Private Sub addNode(ByRef checkNodes() As String, ByVal node As LidorSystems.IntegralUI.Lists.TreeNode)
        ' A name already in the array is not added again. The array is grown one slot at a time
        ' and starts out Nothing.
        If Not util.InListArray(node.Name, checkNodes, False) Then
            If IsNothing(checkNodes) Then
                ReDim checkNodes(0)
            Else
                ReDim Preserve checkNodes(UBound(checkNodes) + 1)
            End If
            checkNodes(UBound(checkNodes)) = node.Name
        End If
    End Sub

    ''' <summary>
    ''' Unlike addNode, there is no duplicate check. Each checked node contributes the WhereField
    ''' stored under its name.
    ''' </summary>
    Private Sub addWhereNode(ByRef checkWhere() As WhereField, ByVal node As LidorSystems.IntegralUI.Lists.TreeNode)
        If IsNothing(checkWhere) Then
            ReDim checkWhere(0)
        Else
            ReDim Preserve checkWhere(UBound(checkWhere) + 1)
        End If
        checkWhere(UBound(checkWhere)) = fieldStore(node.Name)
    End Sub

    Private Sub TreeViewField_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewField.MouseDown
        Dim ClickPoint As Point = New Point
        Dim testNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim tmpWhere As WhereField

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ClickPoint = New Point(e.X, e.Y)
                testNode = TreeViewField.GetNodeAt(ClickPoint)

                If IsNothing(testNode) Then
                    Exit Sub
                End If

                ' Relationship branches have no fieldStore entry. Clicking one clears the current
                ' node and field state and raises no event.
                If testNode.Name.StartsWith("__") Then
                    m_CurrentNode = Nothing
                    m_CurrentWhereField = Nothing
                    Exit Sub
                End If

                ' The lookup happens before any state changes. The highlight and prevNode then
                ' follow the clicked node.
                tmpWhere = fieldStore.Item(testNode.Name)
                m_CurrentNode = testNode
                setNodeColor(m_CurrentNode)
                m_CurrentWhereField = tmpWhere
                Me.prevNode = m_CurrentNode

                RaiseEvent NodeMouseClick()

            Case Windows.Forms.MouseButtons.Right
                Dim filterTreeWindow As FilterTreeInputForm = New FilterTreeInputForm
                ' The filter dialog is centred on the click. The left edge is clamped at 0, but
                ' the top edge is not. Example: a click at (50, 100) with a 200 by 100 window
                ' gives X = 50 - 100 = -50, clamped to 0, and Y = 100 - 50 = 50. The point is then
                ' converted to screen coordinates.
                ClickPoint.X = CInt(e.X - filterTreeWindow.Width / 2)
                ClickPoint.X = Math.Max(0, ClickPoint.X)
                ClickPoint.Y = CInt(e.Y - filterTreeWindow.Height / 2)
                ClickPoint = TreeViewField.PointToScreen(ClickPoint)

                filterTreeWindow.NewLocation = ClickPoint
                filterTreeWindow.FilterString = Me.LimitString
                filterTreeWindow.ShowDialog()
                ' The filter is applied only when the dialog reports its button was pressed.
                ' Setting LimitString trims the text and re-filters the nodes.
                If filterTreeWindow.ButtonPressed Then
                    Me.LimitString = filterTreeWindow.FilterString
                End If
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' When True, loading the control scrolls the selected node into view. SetandExpandNodes sets
    ''' it when forceVisible is requested.
    ''' </summary>
    Public EnsureSelectedNodeVisibleOnLoad As Boolean = False
    Private Sub FieldTree_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The OS major and minor version are joined into a number such as "6.2" or "10.0". Values
        ' of 6.2 and above get the Office2007 scroll bar style; older systems get the Windows7
        ' style.
        If util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then
            'Set W8 Style Scrollbar
            TreeViewField.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
        Else
            'Set W7 Style Scrollbar
            TreeViewField.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows7
        End If
        ' The backing field follows TreeViewField.CheckBoxes, which is not changed here.
        m_showChecks = TreeViewField.CheckBoxes

        ' Resets the relationship depth limit to 4 every time the control loads.
        MaxNodeDepth = 4

        If EnsureSelectedNodeVisibleOnLoad AndAlso Not IsNothing(TreeViewField.SelectedNode) Then
            EnsureSelectedNodeVisible(TreeViewField.SelectedNode)
        End If

    End Sub
    Private Sub TreeViewField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TreeViewField.KeyPress

        If Asc(e.KeyChar) = 27 Then
            RaiseEvent EscapeHit()
        End If

    End Sub

    Private Sub TreeViewField_AfterCheck(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles TreeViewField.AfterCheck

        If TypeOf e.Object Is LidorSystems.IntegralUI.Lists.TreeNode Then
            Dim testNode As LidorSystems.IntegralUI.Lists.TreeNode = CType(e.Object, LidorSystems.IntegralUI.Lists.TreeNode)

            ' Relationship branches must never stay checked. A check on one is undone at once, and
            ' the current node and field state are cleared. If undoing the check raises AfterCheck
            ' again, the Checked test stops it from repeating.
            If testNode.Name.StartsWith("__") Then
                m_CurrentNode = Nothing
                m_CurrentWhereField = Nothing
                If testNode.Checked Then
                    testNode.Checked = False
                    Exit Sub
                End If
            Else
                ' The node is selected and highlighted before NodeCheck is raised, so handlers see
                ' it through ft_CurrentNode and ft_WhereField.
                Dim tmpWhere As WhereField = fieldStore.Item(testNode.Name)
                m_CurrentNode = testNode
                TreeViewField.SelectedNode = testNode
                setNodeColor(m_CurrentNode)
                m_CurrentWhereField = tmpWhere
                RaiseEvent NodeCheck()
            End If
        End If
    End Sub

    Private Sub TreeViewField_BeforeExpand(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles TreeViewField.BeforeExpand
        If TypeOf e.Object Is LidorSystems.IntegralUI.Lists.TreeNode Then
            Dim testNode As LidorSystems.IntegralUI.Lists.TreeNode = CType(e.Object, LidorSystems.IntegralUI.Lists.TreeNode)

            ' This is where relationship branches are loaded lazily. A branch holding only its
            ' "Holder" placeholder is cleared and filled. Its name, for example
            ' "__Owner.|Owner|User", loses the leading "__" and splits on "|" into the base key
            ' "Owner.", the relationship "Owner" and the object "User".
            If testNode.GetNodeCount(False) <= 1 Then
                testNode.Nodes.Clear()
                Dim baseStr() As String = testNode.Name.Substring(2).Split("|"c)
                BuildSubNodes(testNode, baseStr(0), baseStr(1), baseStr(2))
            End If
        End If
    End Sub

    'subroutine that sets color on the current select node
    Private Sub setNodeColor(ByRef tNode As LidorSystems.IntegralUI.Lists.TreeNode)
        ' This paints m_CurrentNode, not the argument, so both callers assign m_CurrentNode before
        ' calling. The previous node goes back to black on white before prevNode moves.
        If Not IsNothing(prevNode) Then
            prevNode.NormalStyle.BackColor = Color.White
            prevNode.NormalStyle.TextColor = Color.Black
        End If
        prevNode = tNode

        m_CurrentNode.NormalStyle.BackColor = Color.RoyalBlue
        m_CurrentNode.NormalStyle.TextColor = Color.White
    End Sub

    Private Sub TreeViewField_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeViewField.KeyUp
        Select Case e.KeyCode

            Case Windows.Forms.Keys.Space
                If IsNothing(TreeViewField.SelectedNode) Then
                    Exit Sub
                End If
                ' Space toggles the check on the selected node, which in turn runs the AfterCheck
                ' handling.
                TreeViewField.SelectedNode.Checked = Not TreeViewField.SelectedNode.Checked

            Case Windows.Forms.Keys.Left
                If IsNothing(TreeViewField.SelectedNode) Then
                    Exit Sub
                End If
                ' Left arrow on a child moves the selection to its parent, collapses the parent
                ' and scrolls it into view. At the top level it does nothing.
                If TreeViewField.SelectedNode.Level > 0 Then
                    TreeViewField.SelectedNode = TreeViewField.SelectedNode.Parent
                    TreeViewField.SelectedNode.Collapse()
                    EnsureSelectedNodeVisible(TreeViewField.SelectedNode)
                End If

            Case Else
                Exit Sub

        End Select

    End Sub
    ''' <summary>
    ''' Returns the first child of the expanded selected node whose text starts with keyString. If
    ''' the selected node is collapsed, its siblings are searched instead. Each text is tried
    ''' against keyString as given and lowercased. The result is Nothing when nothing matches or
    ''' nothing is selected.
    ''' </summary>
    Private Function FindTreeNode(ByVal keyString As String) As LidorSystems.IntegralUI.Lists.TreeNode

        Dim esn As LidorSystems.IntegralUI.Lists.TreeNode
        esn = TreeViewField.SelectedNode

        If Not IsNothing(esn) Then

            'If selected node is expanded. 
            If esn.IsExpanded Then
                For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In esn.Nodes
                    If tn.Text.StartsWith(keyString) Or tn.Text.StartsWith(keyString.ToLower) Then Return tn
                Next

                'If selected node is collapsed 
            ElseIf Not IsNothing(esn.Parent) Then
                For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In esn.Parent.Nodes
                    If tn.Text.StartsWith(keyString) Or tn.Text.StartsWith(keyString.ToLower) Then Return tn
                Next
            End If
        End If
        Return Nothing

    End Function

    Private Sub EnsureSelectedNodeVisible(ByRef node As LidorSystems.IntegralUI.Lists.TreeNode)
        If Not IsNothing(node) Then
            TreeViewField.EnsureVisible(node)
        End If
    End Sub


    'Subroutine that populates the tree if ft_Object is set
    Public Sub ft_BuildFieldTreeView()
        Dim dr As DataRow
        Dim m_tmpObjField As WhereField
        Dim m_currKey As String
        Dim topNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim subNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim wsp As String
        Dim strarray() As String

        TreeViewField.SuspendUpdate()
        TreeViewField.Nodes.Clear()

        If IsNothing(fieldStore) Then fieldStore = New WhereFieldData
        fieldStore.Clear()

        ' wherestr is a DataTable.Select filter expression. Each enabled flag adds an AND clause
        ' on the boolean column of the same name.
        Dim wherestr As String = "field <> ''"

        If m_Filterable Then
            wherestr = wherestr & " AND filterable"
        End If
        If m_Updateable Then
            wherestr = wherestr & " AND updateable"
        End If
        If m_Createable Then
            wherestr = wherestr & " AND createable"
        End If
        If m_Nullable Then
            wherestr = wherestr & " AND nullable"
        End If
        If Not IsNothing(m_LimitSoapTypes) Then
            ' Builds a list such as "soapType IN (5, 7)". The trailing ", " is cut off before the
            ' closing bracket, so the list needs at least one entry.
            wherestr = wherestr & " AND soapType IN ("
            For Each stype As Integer In m_LimitSoapTypes
                wherestr = wherestr & stype.ToString & ", "
            Next
            wherestr = wherestr.Substring(0, wherestr.Length - 2)
            wherestr = wherestr & ")"
        End If
        If ShowEncryptedFields = False Then
            wherestr = wherestr & " AND Type <> 'encryptedstring'"
        End If
        If Not IsNothing(m_HideFields) Then
            wherestr = wherestr & " AND field NOT IN ("
            For Each stype As String In m_HideFields
                ' Each hidden name is wrapped in single quotes inside the NOT IN list.
                wherestr = wherestr & "'" & stype & "', "
            Next
            wherestr = wherestr.Substring(0, wherestr.Length - 2)
            wherestr = wherestr & ")"
        End If

        If Not IsNothing(ExtraFields) Then
            For Each ef As String In ExtraFields
                m_tmpObjField = New WhereField()
                m_tmpObjField.Field = ef
                m_tmpObjField.Label = ef
                m_tmpObjField.FieldType = "string"
                m_tmpObjField.DisplayType = "string"
                m_tmpObjField.Key = ef.ToLower
                ' Extra fields get fixed string types and no metadata lookup. Their key is the
                ' lowercase name.
                m_tmpObjField.SoapType = 5
                m_currKey = ef.ToLower
                topNode = New LidorSystems.IntegralUI.Lists.TreeNode(m_tmpObjField.fieldLabel)
                ' A leading space and "2" in the SortTag keep "calc_" extra fields together in
                ' front of tags that start with letters.
                If ef.ToLower.StartsWith("calc_") Then
                    topNode.SortTag = " 2" & topNode.Text
                Else
                    topNode.SortTag = topNode.Text
                End If

                topNode.Key = m_currKey
                topNode.Name = topNode.Key
                TreeViewField.Nodes.Add(topNode)

                m_tmpObjField.TreeNode = topNode

                fieldStore.Add(m_currKey, m_tmpObjField)
            Next
        End If

        If Not IsNothing(m_TopExtraField) Then
            topNode = New LidorSystems.IntegralUI.Lists.TreeNode(m_TopExtraField.fieldLabel)
            topNode.SortTag = "  1"
            topNode.Key = m_TopExtraField.Field.ToLower
            topNode.Name = topNode.Key

            TreeViewField.Nodes.Add(topNode)

            m_TopExtraField.TreeNode = topNode
            fieldStore.Add(m_TopExtraField.Field.ToLower, m_TopExtraField)
        End If

        For Each dr In StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object).Select(wherestr, "field")
            m_tmpObjField = New WhereField()
            m_tmpObjField.Field = dr("field")
            m_tmpObjField.Label = dr("label")
            m_tmpObjField.FieldType = dr("type")
            m_tmpObjField.DisplayValue = dr("displayValue")
            m_tmpObjField.DisplayType = dr("displayType")
            m_tmpObjField.ParentObject = util.DbVarAsString(dr("reference"))

            ' The reference2 value lists related object names, each followed by "|". For example,
            ' "User|Group|" loses its last character and splits into "User" and "Group", and each
            ' becomes a relationship target of the field.
            If m_ShowRelationships Then
                If util.DbVarAsString(dr("reference2")).Length > 0 Then
                    wsp = util.DbVarAsString(dr("reference2"))
                    wsp = wsp.Substring(0, wsp.Length - 1)
                    strarray = wsp.Split("|"c)
                    For Each strval As String In strarray
                        m_tmpObjField.addRel2(strval)
                    Next
                End If
            End If

            m_tmpObjField.Relationship = dr("relationship")
            m_tmpObjField.SoapType = dr("soapType")
            m_tmpObjField.ProperCaseFullFieldName = m_tmpObjField.Field

            m_tmpObjField.Key = m_tmpObjField.Field.ToLower
            m_currKey = m_tmpObjField.Field.ToLower

            topNode = New LidorSystems.IntegralUI.Lists.TreeNode(m_tmpObjField.fieldLabel)
            topNode.SortTag = m_tmpObjField.Field

            topNode.Key = m_currKey
            topNode.Name = topNode.Key
            TreeViewField.Nodes.Add(topNode)
            m_tmpObjField.TreeNode = topNode
            fieldStore.Add(m_currKey, m_tmpObjField)

            'add node for any special Fields (LastModifiedBy, CreatedBy etc.)
            If m_UseSpecialFields Then
                ' Special nodes go at the top level with an empty base key. For example, OwnerId
                ' pointing at User gains the keys "ownerid_Alias" and "ownerid_ActiveName".
                addSpecialFields(TreeViewField.Nodes, "", dr)
            End If

            If ShowRelationships Then
                ' One placeholder branch is added per related object. Its key follows the pattern
                ' "__" + relationship + ".|" + relationship + "|" + object. The "Holder" child
                ' makes the branch expandable until BeforeExpand replaces it with real fields. The
                ' SortTag of field name plus "_" places the branch next to its field.
                If m_tmpObjField.relationship2Count > 0 And m_tmpObjField.Relationship.Length > 0 Then
                    For Each relStr2 As String In m_tmpObjField.relationship2
                        subNode = New LidorSystems.IntegralUI.Lists.TreeNode(m_tmpObjField.Relationship & " - " & relStr2)
                        subNode.SortTag = m_tmpObjField.Field & "_"
                        subNode.Key = "__" & m_tmpObjField.Relationship & ".|" & m_tmpObjField.Relationship & "|" & relStr2
                        subNode.Name = subNode.Key
                        TreeViewField.Nodes.Add(subNode)
                        subNode.Nodes.Add("Holder")
                        subNode.Collapse()
                    Next
                End If
            End If
        Next

        TreeViewField.ResumeUpdate()
        TreeViewField.Scrollable = True
    End Sub

    ''' <summary>
    ''' Despite its name, this collects the names of fields whose type equals TypeGet. The list is
    ''' stored in EmailList and also returned. Any ft_ flags or hidden fields are ignored.
    ''' </summary>
    Public Function getEmailList(ByVal TypeGet As String) As List(Of String)

        Dim dr As DataRow
        Dim m_tmpObjField As WhereField

        Dim wherestr As String = "field <> ''"
        EmailList = New List(Of String)
        For Each dr In StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object).Select(wherestr, "field")
            If dr("type").Equals(TypeGet) Then
                m_tmpObjField = New WhereField()
                m_tmpObjField.Field = dr("field")
                m_tmpObjField.Label = dr("label")
                m_tmpObjField.FieldType = dr("type")
                m_tmpObjField.DisplayValue = dr("displayValue")
                m_tmpObjField.DisplayType = dr("displayType")
                m_tmpObjField.ParentObject = util.DbVarAsString(dr("reference"))
                EmailList.Add(m_tmpObjField.Field)
            End If
        Next

        getEmailList = EmailList
    End Function

    ''' <summary>
    ''' Populates the treeview with the fields and relationships for the selected treeview node
    ''' </summary>
    Private Sub BuildSubNodes(ByRef tn As LidorSystems.IntegralUI.Lists.TreeNode)
        Dim baseStr() As String
        ' The node name is split the same way as in BeforeExpand: the base key, then the
        ' relationship, then the object.
        baseStr = tn.Name.Substring(2).Split("|"c)
        BuildSubNodes(tn, baseStr(0), baseStr(1), baseStr(2))
    End Sub

    ''' <summary>
    ''' Fills baseNode from objName's metadata. Every child key is baseKey plus the lowercase field
    ''' name, for example "owner." plus "alias" gives "owner.alias". Nested relationships get their
    ''' own placeholder branch, keyed with the extended base key, while the depth limit allows. Only
    ''' the filterable, updateable and createable flags narrow this level.
    ''' </summary>
    Private Sub BuildSubNodes(ByRef baseNode As LidorSystems.IntegralUI.Lists.TreeNode, ByVal baseKey As String, ByVal relName As String, ByVal objName As String)
        Dim dr As DataRow
        Dim m_tmpObjField As WhereField
        Dim m_currKey As String
        Dim subNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim relTree As LidorSystems.IntegralUI.Lists.TreeNode
        Dim wsp As String
        Dim wherestr As String = String.Empty

        ' Nothing is built when the relationship or object part of the node name is empty.
        If relName.Length.Equals(0) Or objName.Length.Equals(0) Then
            Exit Sub
        End If

        With StartupGlobals.DTGlobalMetaData.MetaDataTable(objName)

            wherestr = "field <> ''"
            If m_Filterable Then
                wherestr = wherestr & " AND filterable"
            End If
            If m_Updateable Then
                wherestr = wherestr & " AND updateable"
            End If
            If m_Createable Then
                wherestr = wherestr & " AND createable"
            End If

            TreeViewField.SuspendUpdate()

            For Each dr In .Select(wherestr, "field")
                m_tmpObjField = New WhereField()
                m_tmpObjField.Field = dr("field")
                m_tmpObjField.Label = dr("label")
                m_tmpObjField.FieldType = dr("type")
                m_tmpObjField.DisplayValue = dr("displayValue")
                m_tmpObjField.DisplayType = dr("displayType")
                m_tmpObjField.ParentObject = util.DbVarAsString(dr("reference"))
                m_tmpObjField.ParentRelationship = relName
                If util.DbVarAsString(dr("reference2")).Length > 0 Then
                    wsp = util.DbVarAsString(dr("reference2"))
                    wsp = wsp.Substring(0, wsp.Length - 1)
                    Dim strarray() As String = wsp.Split("|"c)
                    For Each strval As String In strarray
                        m_tmpObjField.addRel2(strval)
                    Next
                End If

                m_tmpObjField.Relationship = util.DbVarAsString(dr("relationship"))
                m_tmpObjField.reference = util.DbVarAsString(dr("reference"))
                m_tmpObjField.SoapType = dr("soapType")
                m_tmpObjField.ProperCaseFullFieldName = baseKey & m_tmpObjField.Field

                m_tmpObjField.Key = baseKey.ToLower & m_tmpObjField.Field.ToLower
                m_currKey = baseKey.ToLower & m_tmpObjField.Field.ToLower
                subNode = New LidorSystems.IntegralUI.Lists.TreeNode

                subNode.Key = m_currKey
                subNode.Name = subNode.Key
                subNode.Text = m_tmpObjField.fieldLabel
                subNode.SortTag = m_tmpObjField.Field
                baseNode.Nodes.Add(subNode)
                m_tmpObjField.TreeNode = subNode

                fieldStore.Add(m_currKey, m_tmpObjField)

                If m_UseSpecialFields Then
                    addSpecialFields(baseNode.Nodes, baseKey, dr)
                End If

                If m_tmpObjField.Relationship.Length > 0 And baseKey.Split("."c).Length <= MaxNodeDepth Then
                    relTree = New LidorSystems.IntegralUI.Lists.TreeNode(m_tmpObjField.Relationship)
                    relTree.SortTag = m_tmpObjField.Field & "_"
                    ' The nested branch name carries the accumulated path, for example
                    ' "__owner.Manager.|Manager|User". Expanding it later gives the base key
                    ' "owner.Manager.". The target object comes from the field's single reference
                    ' value, not from the reference2 list.
                    relTree.Key = "__" & baseKey & m_tmpObjField.Relationship & ".|" & m_tmpObjField.Relationship & "|" & m_tmpObjField.ParentObject
                    relTree.Name = relTree.Key
                    baseNode.Nodes.Add(relTree)
                    relTree.Nodes.Add("Holder")
                    relTree.Collapse()
                End If
            Next

            TreeViewField.ResumeUpdate()
        End With
    End Sub
    ''' <summary>
    ''' add special Salesforce fields as needed by user for the given selected node
    ''' </summary>
    ''' <param name="baseNode">The node that should be expanded to show special Salesforce fields</param>
    ''' <param name="baseKey">Full parent relationship table name key</param>
    ''' <param name="baseRow">Datarow being used as the parent for the added nodes]</param>
    Private Sub addSpecialFields(ByRef baseNode As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection, ByVal baseKey As String, ByVal baseRow As DataRow)
        Dim tmpKey As String
        Dim tmpObj As WhereField
        Dim tmpNode As LidorSystems.IntegralUI.Lists.TreeNode
        ' Fields without related objects get no special nodes.
        If util.DbVarAsString(baseRow("reference2")).Length = 0 Then Exit Sub

        Dim tmpstr2 As String = util.DbVarAsString(baseRow("reference2")).ToLower

        ' The trailing "|" is dropped before splitting, as in the builders.
        tmpstr2 = tmpstr2.Substring(0, tmpstr2.Length - 1)

        For Each tmpstr As String In tmpstr2.Split("|"c)
            Select Case tmpstr.ToLower
                ' A target of user or name adds two nodes: one shows the related record's Alias,
                ' the other its ActiveName. Both look up by id. If the row has no relationship
                ' name, the field label is used for the node text.
                Case "user", "name"
                    tmpObj = New WhereField()

                    tmpObj.Field = baseRow("field")
                    tmpObj.Label = baseRow("label")

                    tmpObj.FieldType = "createdref"
                    tmpObj.DisplayValue = baseRow("displayValue")
                    tmpObj.ParentObject = "User"
                    tmpObj.Relationship = baseRow("relationship")
                    If tmpObj.Relationship.Length = 0 Then tmpObj.Relationship = tmpObj.Label
                    tmpObj.RefTo = tmpObj.ParentObject
                    tmpObj.RefValue = "id"
                    tmpObj.RefDisplay = "Alias"

                    ' The suffix keeps its mixed case, while the field part is lowercased. This
                    ' key is also stored as-is in tmpObj.Key, whereas the other special fields
                    ' lowercase their Key.
                    tmpKey = baseKey & tmpObj.Field.ToLower & "_Alias"
                    tmpObj.ProperCaseFullFieldName = baseKey & tmpObj.Field & "_Alias"
                    tmpObj.Key = tmpKey

                    tmpNode = New LidorSystems.IntegralUI.Lists.TreeNode(tmpObj.Relationship & " Alias")
                    tmpNode.SortTag = tmpNode.Text
                    tmpNode.Key = tmpKey
                    tmpNode.Name = tmpNode.Key
                    baseNode.Add(tmpNode)

                    tmpObj.TreeNode = tmpNode
                    fieldStore.Add(tmpKey, tmpObj)

                    tmpObj = New WhereField()

                    tmpObj.Field = baseRow("field")
                    tmpObj.Label = baseRow("label")

                    tmpObj.FieldType = "createdref"
                    tmpObj.DisplayValue = baseRow("displayValue")
                    tmpObj.ParentObject = "User"
                    tmpObj.Relationship = baseRow("relationship")
                    If tmpObj.Relationship.Length = 0 Then tmpObj.Relationship = tmpObj.Label
                    tmpObj.RefTo = tmpObj.ParentObject
                    tmpObj.RefValue = "id"
                    tmpObj.RefDisplay = "ActiveName"

                    tmpKey = baseKey & tmpObj.Field.ToLower() & "_ActiveName"
                    tmpObj.ProperCaseFullFieldName = baseKey & tmpObj.Field & "_ActiveName"

                    tmpObj.Key = (tmpKey).ToLower

                    tmpNode = New LidorSystems.IntegralUI.Lists.TreeNode(tmpObj.Relationship & " Name")
                    tmpNode.SortTag = tmpNode.Text
                    tmpNode.Key = tmpKey
                    tmpNode.Name = tmpNode.Key
                    baseNode.Add(tmpNode)

                    tmpObj.TreeNode = tmpNode
                    fieldStore.Add(tmpKey, tmpObj)
                ' A user role target adds one node that shows the role's RollupDescription through
                ' the "_RollupDescription" key suffix.
                Case "userrole"
                    tmpObj = New WhereField()

                    tmpObj.Field = baseRow("field")
                    tmpObj.Label = baseRow("label")

                    tmpObj.FieldType = "createdref"
                    tmpObj.DisplayValue = baseRow("displayValue")
                    tmpObj.ParentObject = tmpstr
                    tmpObj.Relationship = baseRow("relationship")

                    tmpObj.RefTo = tmpObj.ParentObject
                    tmpObj.RefValue = "id"
                    tmpObj.RefDisplay = "RollupDescription"

                    tmpKey = baseKey & tmpObj.Field.ToLower() & "_RollupDescription"

                    tmpObj.ProperCaseFullFieldName = baseKey & tmpObj.Field & "_RollupDescription"
                    tmpObj.Key = (tmpKey).ToLower

                    tmpNode = New LidorSystems.IntegralUI.Lists.TreeNode(tmpObj.Relationship & " Name")
                    tmpNode.SortTag = tmpNode.Text
                    tmpNode.Key = tmpKey
                    tmpNode.Name = tmpNode.Key
                    baseNode.Add(tmpNode)

                    tmpObj.TreeNode = tmpNode
                    fieldStore.Add(tmpKey, tmpObj)
                ' A record type target adds one node that shows the record type Name under the
                ' "_RecordType" key suffix.
                Case "recordtype"
                    tmpObj = New WhereField()

                    tmpObj.Field = baseRow("field")
                    tmpObj.Label = baseRow("label")

                    tmpObj.FieldType = "createdref"
                    tmpObj.DisplayValue = baseRow("displayValue")
                    tmpObj.ParentObject = tmpstr
                    tmpObj.Relationship = baseRow("relationship")

                    tmpObj.RefTo = tmpObj.ParentObject
                    tmpObj.RefValue = "id"
                    tmpObj.RefDisplay = "Name"

                    tmpKey = baseKey & tmpObj.Field.ToLower() & "_RecordType"
                    tmpObj.ProperCaseFullFieldName = baseKey & tmpObj.Field & "_RecordType"
                    tmpObj.Key = (tmpKey).ToLower

                    tmpNode = New LidorSystems.IntegralUI.Lists.TreeNode(tmpObj.Relationship & " Name")
                    tmpNode.SortTag = tmpNode.Text
                    tmpNode.Key = tmpKey
                    tmpNode.Name = tmpNode.Key
                    baseNode.Add(tmpNode)

                    tmpObj.TreeNode = tmpNode
                    fieldStore.Add(tmpKey, tmpObj)
                Case Else
            End Select
        Next
    End Sub
    ''' <summary>
    ''' The vertical scroll position seen at the last ScrollPosChanged event.
    ''' </summary>
    Private _mCurrentScrollPosition As Integer = 0
    Private Sub TreeViewField_ScrollPosChanged(sender As Object, e As EventArgs) Handles TreeViewField.ScrollPosChanged

        ' The layout is refreshed only when the view jumps by more than 5 since the last event, so
        ' small scroll steps skip the relayout. The stored position is updated on every event.
        If Math.Abs(TreeViewField.GetScrollPos.Y - _mCurrentScrollPosition) > 5 Then
            TreeViewField.UpdateLayout()
        End If
        _mCurrentScrollPosition = TreeViewField.GetScrollPos.Y

    End Sub

    Private Sub TreeViewField_MouseEnter(sender As Object, e As EventArgs) Handles TreeViewField.MouseEnter
        ' Hovering gives the tree focus, so key presses and Escape reach it without a click first.
        TreeViewField.Select()
    End Sub
End Class
