<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectionSet
   Inherits System.Windows.Forms.UserControl

   'UserControl overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim TreeNode2 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode
      Dim ListItemColorStyle1 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle2 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle3 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle4 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim TreeNode3 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode
      Dim ListItemColorStyle5 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle6 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle7 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle8 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim TreeNode4 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode
      Dim ListItemColorStyle9 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle10 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle11 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle12 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim TreeNode5 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode
      Dim ListItemColorStyle13 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle14 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle15 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle16 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim TreeNode6 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode
      Dim ListItemColorStyle17 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle18 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle19 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ListItemColorStyle20 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle
      Dim ColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
      Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
      Me.treeView_SelectionSets = New LidorSystems.IntegralUI.Lists.TreeView
      Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
      Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
      Me.UiButtonClearAll = New Janus.Windows.EditControls.UIButton
      Me.UiButtonClearChecked = New Janus.Windows.EditControls.UIButton
      Me.UiButtonUnChecked = New Janus.Windows.EditControls.UIButton
      Me.UiButtonLimit = New Janus.Windows.EditControls.UIButton
      Me.UiButtonReset = New Janus.Windows.EditControls.UIButton
      CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.UiGroupBox1.SuspendLayout()
      CType(Me.treeView_SelectionSets, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.UiGroupBox2.SuspendLayout()
      Me.SuspendLayout()
      '
      'UiGroupBox1
      '
      Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
      Me.UiGroupBox1.Controls.Add(Me.treeView_SelectionSets)
      Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
      Me.UiGroupBox1.Name = "UiGroupBox1"
      Me.UiGroupBox1.Size = New System.Drawing.Size(160, 113)
      Me.UiGroupBox1.TabIndex = 0
      Me.UiGroupBox1.Text = "Selection Sets"
      Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'treeView_SelectionSets
      '
      Me.treeView_SelectionSets.CheckBoxes = true
      Me.treeView_SelectionSets.ContentPanel.BackColor = System.Drawing.Color.Transparent
      Me.treeView_SelectionSets.ContentPanel.Location = New System.Drawing.Point(3, 3)
      Me.treeView_SelectionSets.ContentPanel.Name = ""
      Me.treeView_SelectionSets.ContentPanel.Size = New System.Drawing.Size(148, 88)
      Me.treeView_SelectionSets.ContentPanel.TabIndex = 3
      Me.treeView_SelectionSets.ContentPanel.TabStop = false
      Me.treeView_SelectionSets.Cursor = System.Windows.Forms.Cursors.Default
      Me.treeView_SelectionSets.Dock = System.Windows.Forms.DockStyle.Fill
      Me.treeView_SelectionSets.LabelEdit = true
      Me.treeView_SelectionSets.Location = New System.Drawing.Point(3, 16)
      Me.treeView_SelectionSets.Name = "treeView_SelectionSets"
      ListItemColorStyle1.BackColor = System.Drawing.Color.Orange
      TreeNode2.FocusedStyle = ListItemColorStyle1
      ListItemColorStyle2.BackColor = System.Drawing.Color.Orange
      TreeNode2.HoverStyle = ListItemColorStyle2
      ListItemColorStyle3.BackColor = System.Drawing.Color.Orange
      TreeNode2.NormalStyle = ListItemColorStyle3
      ListItemColorStyle4.BackColor = System.Drawing.Color.Orange
      TreeNode2.SelectedStyle = ListItemColorStyle4
      TreeNode2.StyleFromParent = false
      TreeNode2.Text = "Orange Set"
      ListItemColorStyle5.BackColor = System.Drawing.Color.Yellow
      TreeNode3.FocusedStyle = ListItemColorStyle5
      ListItemColorStyle6.BackColor = System.Drawing.Color.Yellow
      TreeNode3.HoverStyle = ListItemColorStyle6
      ListItemColorStyle7.BackColor = System.Drawing.Color.Yellow
      TreeNode3.NormalStyle = ListItemColorStyle7
      ListItemColorStyle8.BackColor = System.Drawing.Color.Yellow
      TreeNode3.SelectedStyle = ListItemColorStyle8
      TreeNode3.StyleFromParent = false
      TreeNode3.Text = "Yellow Set"
      ListItemColorStyle9.BackColor = System.Drawing.Color.Cyan
      TreeNode4.FocusedStyle = ListItemColorStyle9
      ListItemColorStyle10.BackColor = System.Drawing.Color.Cyan
      TreeNode4.HoverStyle = ListItemColorStyle10
      ListItemColorStyle11.BackColor = System.Drawing.Color.Cyan
      TreeNode4.NormalStyle = ListItemColorStyle11
      ListItemColorStyle12.BackColor = System.Drawing.Color.Cyan
      TreeNode4.SelectedStyle = ListItemColorStyle12
      TreeNode4.StyleFromParent = false
      TreeNode4.Text = "Cyan Set"
      ListItemColorStyle13.BackColor = System.Drawing.Color.Violet
      TreeNode5.FocusedStyle = ListItemColorStyle13
      ListItemColorStyle14.BackColor = System.Drawing.Color.Violet
      TreeNode5.HoverStyle = ListItemColorStyle14
      ListItemColorStyle15.BackColor = System.Drawing.Color.Violet
      TreeNode5.NormalStyle = ListItemColorStyle15
      ListItemColorStyle16.BackColor = System.Drawing.Color.Violet
      TreeNode5.SelectedStyle = ListItemColorStyle16
      TreeNode5.StyleFromParent = false
      TreeNode5.Text = "Violet Set"
      ListItemColorStyle17.BackColor = System.Drawing.Color.LightGray
      TreeNode6.FocusedStyle = ListItemColorStyle17
      ListItemColorStyle18.BackColor = System.Drawing.Color.LightGray
      TreeNode6.HoverStyle = ListItemColorStyle18
      ListItemColorStyle19.BackColor = System.Drawing.Color.LightGray
      TreeNode6.NormalStyle = ListItemColorStyle19
      TreeNode6.Selected = true
      ListItemColorStyle20.BackColor = System.Drawing.Color.LightGray
      TreeNode6.SelectedStyle = ListItemColorStyle20
      TreeNode6.StyleFromParent = false
      TreeNode6.Text = "Gray Set"
      Me.treeView_SelectionSets.Nodes.AddRange(New Object() {TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6})
      Me.treeView_SelectionSets.ShowHorizontalScroll = false
      Me.treeView_SelectionSets.ShowVerticalScroll = false
      Me.treeView_SelectionSets.Size = New System.Drawing.Size(154, 94)
      Me.treeView_SelectionSets.TabIndex = 1
      Me.treeView_SelectionSets.Text = "Tree view2"
      '
      'VisualStyleManagerMain
      '
      ColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
      ColorScheme1.Name = "Scheme0"
      ColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
      ColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
      Me.VisualStyleManagerMain.ColorSchemes.Add(ColorScheme1)
      Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
      '
      'UiGroupBox2
      '
      Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
      Me.UiGroupBox2.Controls.Add(Me.UiButtonClearAll)
      Me.UiGroupBox2.Controls.Add(Me.UiButtonClearChecked)
      Me.UiGroupBox2.Controls.Add(Me.UiButtonUnChecked)
      Me.UiGroupBox2.Controls.Add(Me.UiButtonLimit)
      Me.UiGroupBox2.Controls.Add(Me.UiButtonReset)
      Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
      Me.UiGroupBox2.Location = New System.Drawing.Point(0, 113)
      Me.UiGroupBox2.Name = "UiGroupBox2"
      Me.UiGroupBox2.Size = New System.Drawing.Size(160, 67)
      Me.UiGroupBox2.TabIndex = 0
      Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'UiButtonClearAll
      '
      Me.UiButtonClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
      Me.UiButtonClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
      Me.UiButtonClearAll.HighlightActiveButton = false
      Me.UiButtonClearAll.Location = New System.Drawing.Point(85, 36)
      Me.UiButtonClearAll.Name = "UiButtonClearAll"
      Me.UiButtonClearAll.Size = New System.Drawing.Size(71, 28)
      Me.UiButtonClearAll.TabIndex = 6
      Me.UiButtonClearAll.Text = "Clear All"
      Me.UiButtonClearAll.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'UiButtonClearChecked
      '
      Me.UiButtonClearChecked.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
      Me.UiButtonClearChecked.HighlightActiveButton = false
      Me.UiButtonClearChecked.Location = New System.Drawing.Point(3, 36)
      Me.UiButtonClearChecked.Name = "UiButtonClearChecked"
      Me.UiButtonClearChecked.Size = New System.Drawing.Size(71, 28)
      Me.UiButtonClearChecked.TabIndex = 6
      Me.UiButtonClearChecked.Text = "Clear Checked"
      Me.UiButtonClearChecked.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'UiButtonUnChecked
      '
      Me.UiButtonUnChecked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
      Me.UiButtonUnChecked.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
      Me.UiButtonUnChecked.HighlightActiveButton = false
      Me.UiButtonUnChecked.Location = New System.Drawing.Point(50, 3)
      Me.UiButtonUnChecked.Name = "UiButtonUnChecked"
      Me.UiButtonUnChecked.Size = New System.Drawing.Size(56, 28)
      Me.UiButtonUnChecked.TabIndex = 5
      Me.UiButtonUnChecked.Text = "Show UnChecked"
      Me.UiButtonUnChecked.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'UiButtonLimit
      '
      Me.UiButtonLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
      Me.UiButtonLimit.HighlightActiveButton = false
      Me.UiButtonLimit.Location = New System.Drawing.Point(3, 3)
      Me.UiButtonLimit.Name = "UiButtonLimit"
      Me.UiButtonLimit.Size = New System.Drawing.Size(46, 28)
      Me.UiButtonLimit.TabIndex = 5
      Me.UiButtonLimit.Text = "Show Checked"
      Me.UiButtonLimit.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'UiButtonReset
      '
      Me.UiButtonReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
      Me.UiButtonReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
      Me.UiButtonReset.HighlightActiveButton = false
      Me.UiButtonReset.Location = New System.Drawing.Point(107, 3)
      Me.UiButtonReset.Name = "UiButtonReset"
      Me.UiButtonReset.Size = New System.Drawing.Size(49, 28)
      Me.UiButtonReset.TabIndex = 4
      Me.UiButtonReset.Text = "Show All Records"
      Me.UiButtonReset.VisualStyleManager = Me.VisualStyleManagerMain
      '
      'SelectionSet
      '
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
      Me.Controls.Add(Me.UiGroupBox1)
      Me.Controls.Add(Me.UiGroupBox2)
      Me.Name = "SelectionSet"
      Me.Size = New System.Drawing.Size(160, 180)
      CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.UiGroupBox1.ResumeLayout(false)
      CType(Me.treeView_SelectionSets, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
      Me.UiGroupBox2.ResumeLayout(false)
      Me.ResumeLayout(false)

   End Sub
   Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
   Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
   Friend WithEvents UiButtonLimit As Janus.Windows.EditControls.UIButton
   Friend WithEvents UiButtonReset As Janus.Windows.EditControls.UIButton
   Friend WithEvents UiButtonUnChecked As Janus.Windows.EditControls.UIButton
   Friend WithEvents UiButtonClearChecked As Janus.Windows.EditControls.UIButton
   Friend WithEvents UiButtonClearAll As Janus.Windows.EditControls.UIButton
   Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
   Friend WithEvents treeView_SelectionSets As LidorSystems.IntegralUI.Lists.TreeView

End Class
