' Shows a folder of scenario files as a tree list and tracks one file node as the "current"
' scenario, separate from whatever node is merely selected. Assigning ol or calling ReloadControls
' rebuilds columns and nodes from disk. Selecting a file node loads its stored description into
' the rich text box. Double-clicking a file node marks it current and raises ScenarioDoubleClick,
' while double-clicking a folder rebuilds the tree and re-marks the same file. SetCurrentScenario
' marks a file by its full path, and SelectedFileInfoObject returns the FileInfo stored in the
' selected node's Tag.
Imports System.IO
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Lists.Style
Imports LidorSystems.IntegralUI

Public Class ScenarioDirectory
    Private _ScenarioDirectory As String
    ''' <summary>
    ''' The node marked as current scenario; it keeps the highlight style until another node is
    ''' marked or ClearCurrentScenarioNode runs, and may differ from
    ''' TreeListViewScenario.SelectedNode.
    ''' </summary>
    Private _CurrentScenarioNode As TreeListViewNode = Nothing
    ''' <summary>
    ''' One style instance shared by all four style slots of the current node; its BackColor is set
    ''' on every InitializeTreeListView call.
    ''' </summary>
    Private selNodeStyle As New ListItemColorStyle
    ''' <summary>
    ''' Raised only after a double-clicked file node has been marked current, so handlers can read
    ''' CurrentScenarioNode or SelectedFileInfoObject.
    ''' </summary>
    Public Event ScenarioDoubleClick()

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub ClearDescription()
        RichTextBoxScenario.Clear()
    End Sub

    ''' <summary>
    ''' Reads and writes the box as RTF markup, not plain text.
    ''' </summary>
    Public Property DescriptionText() As String
        Get
            Return RichTextBoxScenario.Rtf
        End Get
        Set(ByVal Value As String)
            RichTextBoxScenario.Rtf = Value
        End Set
    End Property

    Public Property ol() As String
        Get
            Return _ScenarioDirectory
        End Get
        Set(ByVal value As String)
            ' A Nothing value is ignored and keeps the previous folder; any other value rebuilds
            ' the whole tree, even if it is unchanged.
            If Not IsNothing(value) Then
                _ScenarioDirectory = value
                InitializeTreeListView()
            End If
        End Set
    End Property

    Public ReadOnly Property SelectedFileInfoObject() As FileInfo
        Get
            If IsScenarioNodeSelected() Then
                ' Safe to return the Tag directly because IsScenarioNodeSelected has just checked
                ' that it holds a FileInfo.
                Return TreeListViewScenario.SelectedNode.Tag
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentScenarioNode() As TreeListViewNode
        Get
            Return _CurrentScenarioNode
        End Get
    End Property

    Public ReadOnly Property IsScenarioSelected() As Boolean

        Get
            Return IsScenarioNodeSelected()
        End Get
    End Property

    Public Function SetCurrentScenario(ByVal scenName As String) As Boolean
        Try
            ' Case-insensitive prefix check against the scenario folder; a path shorter than the
            ' folder path, or an unset folder, makes Substring throw, which the Catch turns into
            ' False.
            If Not scenName.ToLower.Substring(0, _ScenarioDirectory.Length).Equals(_ScenarioDirectory.ToLower) Then
                Return False
            End If

            'Check node for selected scenario, set as selelcted if found
            For Each sceNode As TreeListViewNode In TreeListViewScenario.FlatNodes
                ' FlatNodes lists nodes at every level, so the search also reaches file nodes
                ' under folder nodes; the first node whose full path matches case-insensitively is
                ' marked and selected.
                If (TypeOf (sceNode.Tag) Is FileInfo AndAlso CType(sceNode.Tag, FileInfo).FullName.ToLower.Equals(scenName.ToLower)) Then
                    SetNodeAsSelected(sceNode)
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Puts back the image index and styles that file nodes get at load, then forgets the node; the
    ''' tree's own selection is left as it is.
    ''' </summary>
    Public Sub ClearCurrentScenarioNode()
        'clear current node
        If Not IsNothing(CurrentScenarioNode) Then
            _CurrentScenarioNode.ImageIndex = 2
            _CurrentScenarioNode.SelectedImageIndex = 2

            _CurrentScenarioNode.NormalStyle = Nothing
            _CurrentScenarioNode.SelectedStyle = Nothing
            _CurrentScenarioNode.FocusedStyle = Nothing
            _CurrentScenarioNode.HoverStyle = Nothing
        End If

        _CurrentScenarioNode = Nothing
    End Sub

    ''' <summary>
    ''' Drops the current node reference first, because the rebuild replaces every node and the old
    ''' reference would point at a node no longer in the tree.
    ''' </summary>
    Public Sub ReloadControls()
        _CurrentScenarioNode = Nothing
        InitializeTreeListView()
    End Sub

#Region "Private Functions"
    ''' <summary>
    ''' Any failure while reading or deserializing the file, such as a missing or unreadable file,
    ''' yields the fixed fallback text instead of an exception.
    ''' </summary>
    Private Function Scenario_getScenarioDesc(ByVal sFile As String) As String
        Dim DTdataStore As New DTdataStore
        Dim obj As DTdataStore.STD_Scenario = New DTdataStore.STD_Scenario
        Dim objScen As Object = Nothing             'Object instance to be sent to deserialization.
        Try
            DTdataStore.DeSerializeFromFile(sFile, objScen, obj.GetType)
            obj = CType(objScen, DTdataStore.STD_Scenario)
            Return obj.STD_Description
        Catch ex As Exception
            Return "Description not available"
        End Try
    End Function

    Private Sub InitializeTreeListView()
        selNodeStyle.BackColor = Color.LightGreen
        ' Columns are cleared before being added again so that repeated initialization does not
        ' stack duplicate columns.
        SplitContainer1.SplitterDistance = 524
        TreeListViewScenario.ColumnFormatStyle.FooterTextAlign = ContentAlignment.MiddleRight
        TreeListViewScenario.Columns.Clear()
        TreeListViewScenario.ColumnImageList = smallImages
        TreeListViewScenario.ImageList = smallImages
        TreeListViewScenario.StateImageList = stateImages
        TreeListViewScenario.ImageIndex = 0
        TreeListViewScenario.SelectedImageIndex = 0


        ' Columns must exist before nodes are loaded, because SetTreeSubItems writes to Columns(0)
        ' for every node and would fail on an empty column collection.
        SetTreeListViewColumns()
        UpdateTreeListView()
    End Sub

    Private Sub SetTreeListViewColumns()
        Dim nameColumn As New TreeListViewColumn()
        Dim dateModified As New TreeListViewColumn()
        Dim dateCreated As New TreeListViewColumn()

        nameColumn.HeaderText = "Name"
        nameColumn.FooterText = " "
        nameColumn.ImageIndex = 4
        nameColumn.Tag = nameColumn.HeaderText
        nameColumn.Width = 300
        Me.TreeListViewScenario.Columns.Add(nameColumn)
        nameColumn.Selected = True

        dateModified.HeaderText = "Date Modified"
        dateModified.FooterText = " "
        dateModified.Width = 100
        dateModified.Tag = dateModified.HeaderText
        dateModified.Visible = True
        Me.TreeListViewScenario.Columns.Add(dateModified)

        dateCreated.HeaderText = "Date Created"
        dateCreated.FooterText = " "
        dateCreated.Width = 100
        dateCreated.Tag = dateCreated.HeaderText
        dateCreated.Visible = True
        Me.TreeListViewScenario.Columns.Add(dateCreated)

        ' Each column's Tag holds its header text; the comparer type set here tells the control
        ' how to compare nodes when it sorts.
        TreeListViewScenario.ComparerObjectType = Lists.ComparerObjectType.FileInfo
    End Sub

    Private Sub UpdateTreeListView()
        Dim rootDirectoryInfo As New System.IO.DirectoryInfo(_ScenarioDirectory)

        ' When the folder is missing, the existing nodes stay untouched; only the sort order below
        ' is applied.
        If rootDirectoryInfo.Exists Then
            TreeListViewScenario.SuspendUpdate()
            TreeListViewScenario.Nodes.Clear()
            Dim directoryInfo() As System.IO.DirectoryInfo = rootDirectoryInfo.GetDirectories
            Dim directory As DirectoryInfo
            For Each directory In directoryInfo
                ' A top-level folder is loaded only if it is not the system volume folder and the
                ' DTGlobalMetaData dictionary lookup on its name yields True.
                If Not directory.Name = "System Volume Information" AndAlso _
                        DTGlobalMetaData.SalesforceObjectDictionary(directory.Name) Then
                    LoadDirectoryInTreeListView(Nothing, directory)
                End If
            Next
            TreeListViewScenario.ResumeUpdate()
        End If
        ' Sorting is set after the nodes are added, and the dirNode and fileNode SortTag values
        ' hold the names it sorts by.
        TreeListViewScenario.Sorting = Windows.Forms.SortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Builds one folder node with its matching files as children and attaches it to parentNode, or
    ''' to the root when parentNode is Nothing. Subfolders are not turned into nodes; their count
    ''' only decides whether the file scan runs.
    ''' </summary>
    Private Sub LoadDirectoryInTreeListView(ByVal parentNode As TreeListViewNode, ByVal di As DirectoryInfo)
        Dim dirNode As New TreeListViewNode(di.Name)
        Dim fileNode As TreeListViewNode
        Dim extensionList() As String = {"*.DDxml", "*.STDxml"}
        Dim files() As System.IO.FileInfo

        dirNode.CheckBoxVisible = True
        dirNode.Tag = di
        dirNode.StateImageIndex = GetStateImageIndex(di.Attributes)
        dirNode.SortTag = di.Name
        dirNode.ToolTip = di.FullName
        SetTreeSubItems(di, dirNode)

        ' For example, a folder with one subfolder and no .DDxml or .STDxml files passes this
        ' test, but GetFilesByExtension returns Nothing and the folder node gets no children.
        If di.GetDirectories().Length > 0 OrElse GetFileCountByExtension(di, extensionList) > 0 Then

            fileNode = Nothing
            files = GetFilesByExtension(di, extensionList)

            If Not IsNothing(files) Then
                For Each fi As System.IO.FileInfo In files
                    fileNode = New TreeListViewNode(fi.Name)
                    fileNode.CheckBoxVisible = True
                    fileNode.Tag = fi
                    fileNode.ImageIndex = 2
                    fileNode.SelectedImageIndex = 2
                    fileNode.StateImageIndex = GetStateImageIndex(fi.Attributes)
                    fileNode.SortTag = fi.Name
                    SetTreeSubItems(fi, fileNode)
                    dirNode.Nodes.Add(fileNode)
                Next
            End If
        End If

        If Not parentNode Is Nothing Then
            parentNode.Nodes.Add(dirNode)
        Else
            TreeListViewScenario.Nodes.Add(dirNode)
        End If
    End Sub

    ''' <summary>
    ''' Collects matches for each pattern in order, so all .DDxml files come before all .STDxml
    ''' files. The array grows by one slot per file, and Nothing is returned when no file matches,
    ''' which callers must check.
    ''' </summary>
    Private Function GetFilesByExtension(ByVal dir As System.IO.DirectoryInfo, ByVal extensions() As String) As System.IO.FileInfo()
        Dim nCount As Integer = 0
        Dim fil() As System.IO.FileInfo = Nothing

        For Each EXT As String In extensions
            For Each fi As System.IO.FileInfo In dir.GetFiles(EXT)
                ReDim Preserve fil(nCount)
                fil(nCount) = fi
                nCount += 1
            Next
        Next

        Return fil
    End Function

    ''' <summary>
    ''' Sums the match count of each pattern, reading the folder once per pattern; the files
    ''' themselves are read again later by GetFilesByExtension.
    ''' </summary>
    Private Function GetFileCountByExtension(ByVal dir As System.IO.DirectoryInfo, ByVal extensions() As String) As Integer
        Dim nCount As Integer = 0

        For Each EXT As String In extensions
            nCount += dir.GetFiles(EXT).Count
        Next

        Return nCount
    End Function

    Private Sub SetTreeSubItems(ByVal di As DirectoryInfo, ByVal node As TreeListViewNode)
        node.SubItems.Add(New TreeListViewSubItem(di.Name))
        node.SubItems.Add(New TreeListViewSubItem(di.LastWriteTime.ToString))
        node.SubItems.Add(New TreeListViewSubItem(di.CreationTime.ToString))

        ' The sort tag on the first cell keeps the raw name, so sorting by the Name column follows
        ' the real folder or file name.
        node.SubItems(0).SortTag = di.Name
        TreeListViewScenario.Columns(0).ContentType = Lists.ColumnContentType.DC
    End Sub

    Private Sub SetTreeSubItems(ByVal fi As FileInfo, ByVal node As TreeListViewNode)
        ' The Name cell shows the file name without its extension (for example "Plan.STDxml" shows
        ' as "Plan"), while the SortTag below still holds the full name.
        node.SubItems.Add(New TreeListViewSubItem(System.IO.Path.GetFileNameWithoutExtension(fi.Name)))
        node.SubItems.Add(New TreeListViewSubItem(fi.LastWriteTime.ToString))
        node.SubItems.Add(New TreeListViewSubItem(fi.CreationTime.ToString))

        node.SubItems(0).SortTag = fi.Name
        TreeListViewScenario.Columns(0).ContentType = Lists.ColumnContentType.DC
    End Sub

    ''' <summary>
    ''' Marks the selected node as current only when it holds a FileInfo; a selected folder node or
    ''' no selection leaves the current node unchanged. The old node is reset to the load-time look
    ''' before the new one gets the highlight.
    ''' </summary>
    Public Sub SetCurrentNodeAsSelected()
        If IsScenarioNodeSelected() Then

            TreeListViewScenario.SuspendUpdate()

            'clear current node
            If Not IsNothing(CurrentScenarioNode) Then
                _CurrentScenarioNode.ImageIndex = 2
                _CurrentScenarioNode.SelectedImageIndex = 2

                _CurrentScenarioNode.NormalStyle = Nothing
                _CurrentScenarioNode.SelectedStyle = Nothing
                _CurrentScenarioNode.FocusedStyle = Nothing
                _CurrentScenarioNode.HoverStyle = Nothing
            End If

            _CurrentScenarioNode = TreeListViewScenario.SelectedNode
            _CurrentScenarioNode.ImageIndex = 6
            _CurrentScenarioNode.SelectedImageIndex = 6

            ' Turning off style inheritance lets the node's own style apply instead of its
            ' parent's.
            _CurrentScenarioNode.StyleFromParent = False
            _CurrentScenarioNode.NormalStyle = selNodeStyle
            _CurrentScenarioNode.SelectedStyle = selNodeStyle
            _CurrentScenarioNode.FocusedStyle = selNodeStyle
            _CurrentScenarioNode.HoverStyle = selNodeStyle

            TreeListViewScenario.ResumeUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Same marking steps as SetCurrentNodeAsSelected, but for a given node, which is also scrolled
    ''' into view and made the tree's selected node.
    ''' </summary>
    Private Sub SetNodeAsSelected(ByRef selNode As TreeListViewNode)
        If Not IsNothing(selNode) Then

            TreeListViewScenario.SuspendUpdate()

            'clear current node
            If Not IsNothing(CurrentScenarioNode) Then
                _CurrentScenarioNode.ImageIndex = 2
                _CurrentScenarioNode.SelectedImageIndex = 2

                _CurrentScenarioNode.NormalStyle = Nothing
                _CurrentScenarioNode.SelectedStyle = Nothing
                _CurrentScenarioNode.FocusedStyle = Nothing
                _CurrentScenarioNode.HoverStyle = Nothing
            End If

            _CurrentScenarioNode = selNode
            _CurrentScenarioNode.ImageIndex = 6
            _CurrentScenarioNode.SelectedImageIndex = 6

            _CurrentScenarioNode.StyleFromParent = False
            _CurrentScenarioNode.NormalStyle = selNodeStyle
            _CurrentScenarioNode.SelectedStyle = selNodeStyle
            _CurrentScenarioNode.FocusedStyle = selNodeStyle
            _CurrentScenarioNode.HoverStyle = selNodeStyle

            selNode.EnsureVisible()
            TreeListViewScenario.SelectedNode = selNode

            TreeListViewScenario.ResumeUpdate()
        End If

    End Sub

    Private Sub TreeListViewScenario_AfterSelect(sender As Object, e As LidorSystems.IntegralUI.ObjectEventArgs) Handles TreeListViewScenario.AfterSelect
        ' Folder nodes carry a DirectoryInfo in Tag, so only file nodes update the description
        ' box.
        If TypeOf (e.Object.tag) Is FileInfo Then
            Dim fi As FileInfo = e.Object.tag
            DescriptionText = Scenario_getScenarioDesc(fi.FullName)
        End If
    End Sub

    Private Sub TreeListViewScenario_DoubleClick(sender As Object, e As EventArgs) Handles TreeListViewScenario.DoubleClick
        If Not IsNothing(TreeListViewScenario.SelectedNode) Then

            If TypeOf (TreeListViewScenario.SelectedNode.Tag) Is FileInfo Then
                SetCurrentNodeAsSelected()
                RaiseEvent ScenarioDoubleClick()

            ElseIf TypeOf (TreeListViewScenario.SelectedNode.Tag) Is DirectoryInfo Then
                ' Double-clicking a folder reloads the whole tree from disk. The current scenario is
                ' marked again on its new node.
                Dim currentFile As FileInfo = Nothing
                ' The FileInfo is captured before ReloadControls clears _CurrentScenarioNode;
                ' afterwards SetCurrentScenario finds the matching node in the new tree by full
                ' path, and also selects it.
                If Not IsNothing(_CurrentScenarioNode) Then currentFile = _CurrentScenarioNode.Tag
                ReloadControls()
                If Not IsNothing(currentFile) Then SetCurrentScenario(currentFile.FullName)

            End If
        End If
    End Sub

    Private Function IsScenarioNodeSelected() As Boolean
        ' True only when the selected node holds a FileInfo, so folder nodes never count as a
        ' selected scenario.
        If Not IsNothing(TreeListViewScenario.SelectedNode) AndAlso TypeOf (TreeListViewScenario.SelectedNode.Tag) Is FileInfo Then
            Return True
        End If

        Return False
    End Function

    Private Function GetStateImageIndex(ByVal attributes As System.IO.FileAttributes) As Integer
        ' Cases match only exact attribute values, so a value with an extra flag, such as
        ' Directory Or Archive, matches none of them. It also reaches Return -1, as do the Cases
        ' whose bodies have no Return.
        Select Case attributes
            Case FileAttributes.Archive
                Return 0
            Case FileAttributes.Directory
                Return 1
            Case FileAttributes.Directory Or FileAttributes.ReadOnly
                Return 2
            Case FileAttributes.Directory Or FileAttributes.Hidden
            Case FileAttributes.Directory Or FileAttributes.Hidden Or FileAttributes.System
                Return 4
            Case FileAttributes.Directory Or FileAttributes.Hidden Or FileAttributes.ReadOnly
                Return 5
            Case FileAttributes.Directory Or FileAttributes.System
            Case FileAttributes.Directory Or FileAttributes.ReadOnly Or FileAttributes.System
        End Select

        Return -1
    End Function
#End Region

End Class
