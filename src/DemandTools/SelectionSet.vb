' A user control that lists named selection sets as tree nodes and checkboxes. Its buttons only
' raise events, and the host reacts by reading Selected or UnSelected, which give 1-based node
' positions. SetupTreeView copies the five shared global names into the first five nodes. When a
' user renames a node, the new label is written back to the matching global and persisted with
' SaveSetting.
Imports LidorSystems.IntegralUI

Public Class SelectionSet
   Public Event LimitRecords()
   Public Event ShowAll()
   Public Event NameChanged()
   Public Event LimitRecordsUnChecked()
   Public Event ClearChecked()
   Public Event ClearAll()

   ''' <summary>
   ''' Copies the style into the first colour scheme only; the two casts convert the enum values to
   ''' the Janus types by their numeric value.
   ''' </summary>
   Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
      Set(ByVal value As DTGlobals.VisualStyleInformation)
         VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
         VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
         VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
      End Set
   End Property


   ''' <summary>
   ''' Walks the top-level nodes in order and records the 1-based position of each checked one,
   ''' growing the array by one per hit; with five nodes and the first and third checked, the result
   ''' is {1, 3}. When no node is checked the result is Nothing rather than an empty array.
   ''' </summary>
   Public ReadOnly Property Selected() As Integer()
      Get
         Dim arr As Integer() = Nothing
         Dim counter As Integer = 0
         Dim Index As Integer = 1

         For Each t As LidorSystems.IntegralUI.Lists.TreeNode In treeView_SelectionSets.Nodes
            If t.Checked = True Then
               ReDim Preserve arr(counter)

               arr(counter) = Index
               counter += 1
            End If
            Index += 1
         Next
         Return arr
      End Get
   End Property

   ''' <summary>
   ''' Mirror of Selected for unchecked nodes; with the first and third of five checked, this gives
   ''' {2, 4, 5}, and it gives Nothing when every node is checked.
   ''' </summary>
   Public ReadOnly Property UnSelected() As Integer()
      Get
         Dim arr As Integer() = Nothing
         Dim counter As Integer = 0
         Dim Index As Integer = 1

         For Each t As LidorSystems.IntegralUI.Lists.TreeNode In treeView_SelectionSets.Nodes
            If t.Checked = False Then
               ReDim Preserve arr(counter)

               arr(counter) = Index
               counter += 1
            End If
            Index += 1
         Next
         Return arr
      End Get
   End Property

   Private Sub UiButtonShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonLimit.Click
      RaiseEvent LimitRecords()
   End Sub

   Private Sub UiButtonUnChecked_Click(sender As Object, e As EventArgs) Handles UiButtonUnChecked.Click
      RaiseEvent LimitRecordsUnChecked()
   End Sub   

   Private Sub UiButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UiButtonReset.Click
      RaiseEvent ShowAll()
   End Sub

   Public Sub SetupTreeView()
      ' The label-edit handler is detached while labels are set in code, so it cannot write these
      ' names back to the globals or to the saved settings.
      RemoveHandler Me.treeView_SelectionSets.AfterLabelEdit, AddressOf treeView_SelectionSets_AfterLabelEdit
      ' Needs at least five nodes; each gets a fixed Tag and SortTag key (SetA to SetE) that stays
      ' the same whatever display name the user chooses.
      With treeView_SelectionSets.Nodes.Item(0)
         .BeginEdit()
         .Text = StartupGlobals.DTGlobalPrims.SelectionSetName1
         .Tag = "SetA"
         .SortTag = "SetA"
         .EndEdit()
      End With

      With treeView_SelectionSets.Nodes.Item(1)
         .BeginEdit()
         .Text = StartupGlobals.DTGlobalPrims.SelectionSetName2
         .Tag = "SetB"
         .SortTag = "SetB"
         .EndEdit()
      End With

      With treeView_SelectionSets.Nodes.Item(2)
         .BeginEdit()
         .Text = StartupGlobals.DTGlobalPrims.SelectionSetName3
         .Tag = "SetC"
         .SortTag = "SetC"
         .EndEdit()
      End With

      With treeView_SelectionSets.Nodes.Item(3)
         .BeginEdit()
         .Text = StartupGlobals.DTGlobalPrims.SelectionSetName4
         .Tag = "SetD"
         .SortTag = "SetD"
         .EndEdit()
      End With

      With treeView_SelectionSets.Nodes.Item(4)
         .BeginEdit()
         .Text = StartupGlobals.DTGlobalPrims.SelectionSetName5
         .Tag = "SetE"
         .SortTag = "SetE"
         .EndEdit()
      End With
      ' Reattached so later user edits are saved again; UpdateLayout then redraws the tree with
      ' the new labels.
      AddHandler Me.treeView_SelectionSets.AfterLabelEdit, AddressOf treeView_SelectionSets_AfterLabelEdit
      treeView_SelectionSets.UpdateLayout()
   End Sub

   ''' <summary>
   ''' Blocks renaming of any node whose Tag reads "noset" in any letter case; a node with no Tag
   ''' would raise an exception here.
   ''' </summary>
   Private Sub TreeView1_BeforeLabelEdit(sender As Object, e As NodeLabelEditEventArgs)
      If e.Node.Tag.ToString.ToLower.Equals("noset") Then
         e.CancelEdit = True
      End If
   End Sub

   Private Sub UiButtonClearChecked_Click(sender As Object, e As EventArgs) Handles UiButtonClearChecked.Click
      RaiseEvent ClearChecked()
   End Sub

   Private Sub UiButtonClearAll_Click(sender As Object, e As EventArgs) Handles UiButtonClearAll.Click
      RaiseEvent ClearAll()
   End Sub

   Private Sub SelectionSet_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
      If Me.Enabled Then treeView_SelectionSets.UpdateLayout()
   End Sub

   Private Sub treeView_SelectionSets_AfterLabelEdit(sender As Object, e As ObjectEditEventArgs) Handles treeView_SelectionSets.AfterLabelEdit
      Try
         ' An empty label cancels the edit, so the node keeps its previous name.
         Select Case e.Label.Length
            Case 0
               e.Cancel = True
               Exit Sub
         End Select

         ' The global slot is chosen by the selected node's position; selected node positions
         ' beyond 4 fall through and save nothing.
         Select Case treeView_SelectionSets.SelectedNode.Index
            Case 0
               StartupGlobals.DTGlobalPrims.SelectionSetName1 = e.Label
               ' Stored under the "DemandTools"/"Globals" section of the per-user VB settings
               ' store, so the name is available on later runs.
               SaveSetting("DemandTools", "Globals", "SelectionSetName1", e.Label)
            Case 1
               StartupGlobals.DTGlobalPrims.SelectionSetName2 = e.Label
               SaveSetting("DemandTools", "Globals", "SelectionSetName2", e.Label)
            Case 2
               StartupGlobals.DTGlobalPrims.SelectionSetName3 = e.Label
               SaveSetting("DemandTools", "Globals", "SelectionSetName3", e.Label)
            Case 3
               StartupGlobals.DTGlobalPrims.SelectionSetName4 = e.Label
               SaveSetting("DemandTools", "Globals", "SelectionSetName4", e.Label)
            Case 4
               StartupGlobals.DTGlobalPrims.SelectionSetName5 = e.Label
               SaveSetting("DemandTools", "Globals", "SelectionSetName5", e.Label)
            Case Else
         End Select
      Catch ex As Exception
      End Try
   End Sub
End Class
