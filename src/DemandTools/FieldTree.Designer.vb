<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldTree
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim ListItemFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.ListItemFormatStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemFormatStyle()
        Me.contextMenuStripLimit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeViewField = New LidorSystems.IntegralUI.Lists.TreeView()
        Me.contextMenuStripLimit.SuspendLayout()
        CType(Me.TreeViewField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'contextMenuStripLimit
        '
        Me.contextMenuStripLimit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAllToolStripMenuItem, Me.LimitToolStripMenuItem})
        Me.contextMenuStripLimit.Name = "contextMenuStrip"
        Me.contextMenuStripLimit.Size = New System.Drawing.Size(121, 48)
        '
        'ShowAllToolStripMenuItem
        '
        Me.ShowAllToolStripMenuItem.Name = "ShowAllToolStripMenuItem"
        Me.ShowAllToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ShowAllToolStripMenuItem.Text = "Show All"
        '
        'LimitToolStripMenuItem
        '
        Me.LimitToolStripMenuItem.Name = "LimitToolStripMenuItem"
        Me.LimitToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.LimitToolStripMenuItem.Text = "Limit"
        '
        'TreeViewField
        '
        Me.TreeViewField.AllowDrop = True
        Me.TreeViewField.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.TreeViewField.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.TreeViewField.ContentPanel.Name = ""
        Me.TreeViewField.ContentPanel.Size = New System.Drawing.Size(452, 316)
        Me.TreeViewField.ContentPanel.TabIndex = 3
        Me.TreeViewField.ContentPanel.TabStop = False
        Me.TreeViewField.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeViewField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewField.DragDropMode = LidorSystems.IntegralUI.DragDropMode.OutsideListSeparateAction
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Angular
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Angular
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Angular
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Angular
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape1
        TreeViewFormatStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeViewFormatStyle1.LineStyle = LidorSystems.IntegralUI.Style.LineStyle.Dotted
        Me.TreeViewField.FormatStyle = TreeViewFormatStyle1
        Me.TreeViewField.Indent = 2
        Me.TreeViewField.ItemHighlightType = LidorSystems.IntegralUI.Lists.ListItemHighlightType.ShowSubItemColor
        Me.TreeViewField.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.OnKeyPress
        Me.TreeViewField.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewField.Name = "TreeViewField"
        ListItemFormatStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ListItemFormatStyle1.TextRendering = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Me.TreeViewField.NodeFormatStyle = ListItemFormatStyle1
        Me.TreeViewField.NodeSpacing = 0
        Me.TreeViewField.ScrollBarUseTheme = True
        Me.TreeViewField.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
        Me.TreeViewField.ShowDropMarker = False
        Me.TreeViewField.ShowRootLines = True
        Me.TreeViewField.Size = New System.Drawing.Size(456, 320)
        Me.TreeViewField.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.TreeViewField.TabIndex = 28
        '
        'FieldTree
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.TreeViewField)
        Me.Name = "FieldTree"
        Me.Size = New System.Drawing.Size(456, 320)
        Me.contextMenuStripLimit.ResumeLayout(False)
        CType(Me.TreeViewField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents contextMenuStripLimit As ContextMenuStrip
    Friend WithEvents ShowAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LimitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TreeViewField As LidorSystems.IntegralUI.Lists.TreeView

End Class
