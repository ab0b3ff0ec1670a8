<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScenarioDirectory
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
        Dim StateEditStyle_Scenario As LidorSystems.IntegralUI.Lists.Style.TreeListViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeListViewFormatStyle
        Dim BorderCornerShape_Scenario As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape
        Dim HeaderButtonFormatStyle As LidorSystems.IntegralUI.Controls.Style.CommandButtonFormatStyle = New LidorSystems.IntegralUI.Controls.Style.CommandButtonFormatStyle
        Dim BorderCornerShape_Header As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScenarioDirectory))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeListViewScenario = New LidorSystems.IntegralUI.Lists.TreeListView
        Me.RichTextBoxScenario = New System.Windows.Forms.RichTextBox
        Me.stateImages = New System.Windows.Forms.ImageList(Me.components)
        Me.treeNodeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.smallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.largeImages = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.TreeListViewScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeListViewScenario)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBoxScenario)
        Me.SplitContainer1.Panel2MinSize = 250
        Me.SplitContainer1.Size = New System.Drawing.Size(1090, 1003)
        Me.SplitContainer1.SplitterDistance = 524
        Me.SplitContainer1.TabIndex = 0
        '
        'TreeListViewScenario
        '
        Me.TreeListViewScenario.AllowThemeExtend = True
        Me.TreeListViewScenario.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.TreeListViewScenario.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.TreeListViewScenario.ContentPanel.Name = ""
        Me.TreeListViewScenario.ContentPanel.Size = New System.Drawing.Size(520, 999)
        Me.TreeListViewScenario.ContentPanel.TabIndex = 3
        Me.TreeListViewScenario.ContentPanel.TabStop = False
        Me.TreeListViewScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeListViewScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeListViewScenario.Footer = False
        BorderCornerShape_Scenario.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Scenario.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Scenario.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Scenario.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        StateEditStyle_Scenario.BorderCornerShape = BorderCornerShape_Scenario
        Me.TreeListViewScenario.FormatStyle = StateEditStyle_Scenario
        BorderCornerShape_Header.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Header.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Header.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape_Header.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        HeaderButtonFormatStyle.BorderCornerShape = BorderCornerShape_Header
        Me.TreeListViewScenario.HeaderButtonFormatStyle = HeaderButtonFormatStyle
        Me.TreeListViewScenario.Location = New System.Drawing.Point(0, 0)
        Me.TreeListViewScenario.MouseWheelSpeed = LidorSystems.IntegralUI.Controls.WheelSpeed.Slow
        Me.TreeListViewScenario.Name = "TreeListViewScenario"
        Me.TreeListViewScenario.ScrollBarUseTheme = True
        Me.TreeListViewScenario.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Theme
        Me.TreeListViewScenario.ShowToolTips = True
        Me.TreeListViewScenario.Size = New System.Drawing.Size(524, 1003)
        Me.TreeListViewScenario.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.TreeListViewScenario.TabIndex = 0
        Me.TreeListViewScenario.Text = "TreeListView1"
        Me.TreeListViewScenario.UseTheme = True
        '
        'RichTextBoxScenario
        '
        Me.RichTextBoxScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxScenario.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxScenario.Name = "RichTextBoxScenario"
        Me.RichTextBoxScenario.ReadOnly = True
        Me.RichTextBoxScenario.Size = New System.Drawing.Size(562, 1003)
        Me.RichTextBoxScenario.TabIndex = 0
        Me.RichTextBoxScenario.Text = ""
        '
        'stateImages
        '
        Me.stateImages.ImageStream = CType(resources.GetObject("stateImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.stateImages.TransparentColor = System.Drawing.Color.Transparent
        Me.stateImages.Images.SetKeyName(0, "")
        Me.stateImages.Images.SetKeyName(1, "")
        Me.stateImages.Images.SetKeyName(2, "")
        Me.stateImages.Images.SetKeyName(3, "")
        Me.stateImages.Images.SetKeyName(4, "")
        Me.stateImages.Images.SetKeyName(5, "")
        '
        'treeNodeImages
        '
        Me.treeNodeImages.ImageStream = CType(resources.GetObject("treeNodeImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.treeNodeImages.TransparentColor = System.Drawing.Color.Transparent
        Me.treeNodeImages.Images.SetKeyName(0, "")
        Me.treeNodeImages.Images.SetKeyName(1, "")
        Me.treeNodeImages.Images.SetKeyName(2, "")
        '
        'smallImages
        '
        Me.smallImages.ImageStream = CType(resources.GetObject("smallImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallImages.TransparentColor = System.Drawing.Color.Transparent
        Me.smallImages.Images.SetKeyName(0, "")
        Me.smallImages.Images.SetKeyName(1, "")
        Me.smallImages.Images.SetKeyName(2, "index.png")
        Me.smallImages.Images.SetKeyName(3, "")
        Me.smallImages.Images.SetKeyName(4, "")
        Me.smallImages.Images.SetKeyName(5, "")
        Me.smallImages.Images.SetKeyName(6, "index_new.png")
        '
        'largeImages
        '
        Me.largeImages.ImageStream = CType(resources.GetObject("largeImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.largeImages.TransparentColor = System.Drawing.Color.Transparent
        Me.largeImages.Images.SetKeyName(0, "")
        Me.largeImages.Images.SetKeyName(1, "")
        Me.largeImages.Images.SetKeyName(2, "index.png")
        Me.largeImages.Images.SetKeyName(3, "index_new.png")
        Me.largeImages.Images.SetKeyName(4, "index_new.png")
        Me.largeImages.Images.SetKeyName(5, "index_new.png")
        Me.largeImages.Images.SetKeyName(6, "index_new.png")
        '
        'ScenarioDirectory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ScenarioDirectory"
        Me.Size = New System.Drawing.Size(1090, 1003)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.TreeListViewScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeListViewScenario As LidorSystems.IntegralUI.Lists.TreeListView
    Friend WithEvents stateImages As System.Windows.Forms.ImageList
    Friend WithEvents treeNodeImages As System.Windows.Forms.ImageList
    Friend WithEvents smallImages As System.Windows.Forms.ImageList
    Friend WithEvents largeImages As System.Windows.Forms.ImageList
    Friend WithEvents RichTextBoxScenario As System.Windows.Forms.RichTextBox
End Class
