<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewChart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.fa_Chart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.VisualStyleManagerFA = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIGroupBoxChartHolder = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.uICheckBox3d = New Janus.Windows.EditControls.UICheckBox()
        Me.uIButtonClose = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSortValue = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSortItem = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonChartType = New Janus.Windows.EditControls.UIButton()
        CType(Me.fa_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxChartHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxChartHolder.SuspendLayout()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'fa_Chart
        '
        ChartArea1.Name = "ChartArea1"
        Me.fa_Chart.ChartAreas.Add(ChartArea1)
        Me.fa_Chart.Location = New System.Drawing.Point(0, 0)
        Me.fa_Chart.Name = "fa_Chart"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Series1.Legend = "Legend1"
        Series1.Name = "SeriesPicklist"
        Me.fa_Chart.Series.Add(Series1)
        Me.fa_Chart.Size = New System.Drawing.Size(873, 657)
        Me.fa_Chart.TabIndex = 0
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "asdf"
        Title1.Text = "Field Distribution"
        Me.fa_Chart.Titles.Add(Title1)
        '
        'VisualStyleManagerFA
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.Empty
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerFA.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerFA.DefaultColorScheme = "Scheme0"
        '
        'uIGroupBoxChartHolder
        '
        Me.uIGroupBoxChartHolder.AutoScroll = True
        Me.uIGroupBoxChartHolder.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxChartHolder.Controls.Add(Me.fa_Chart)
        Me.uIGroupBoxChartHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxChartHolder.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxChartHolder.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxChartHolder.Name = "uIGroupBoxChartHolder"
        Me.uIGroupBoxChartHolder.Size = New System.Drawing.Size(873, 657)
        Me.uIGroupBoxChartHolder.TabIndex = 1
        Me.uIGroupBoxChartHolder.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiGroupBoxControl
        '
        Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxControl.Controls.Add(Me.uICheckBox3d)
        Me.UiGroupBoxControl.Controls.Add(Me.uIButtonClose)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonSortValue)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonSortItem)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonChartType)
        Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 657)
        Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
        Me.UiGroupBoxControl.Size = New System.Drawing.Size(873, 35)
        Me.UiGroupBoxControl.TabIndex = 2
        Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'uICheckBox3d
        '
        Me.uICheckBox3d.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBox3d.Location = New System.Drawing.Point(254, 5)
        Me.uICheckBox3d.Name = "uICheckBox3d"
        Me.uICheckBox3d.Size = New System.Drawing.Size(104, 23)
        Me.uICheckBox3d.TabIndex = 4
        Me.uICheckBox3d.Text = "3D Chart"
        Me.uICheckBox3d.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'uIButtonClose
        '
        Me.uIButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonClose.HighlightActiveButton = False
        Me.uIButtonClose.Location = New System.Drawing.Point(795, 5)
        Me.uIButtonClose.Name = "uIButtonClose"
        Me.uIButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonClose.TabIndex = 3
        Me.uIButtonClose.Text = "Close"
        Me.uIButtonClose.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonSortValue
        '
        Me.UiButtonSortValue.HighlightActiveButton = False
        Me.UiButtonSortValue.Location = New System.Drawing.Point(81, 6)
        Me.UiButtonSortValue.Name = "UiButtonSortValue"
        Me.UiButtonSortValue.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonSortValue.TabIndex = 2
        Me.UiButtonSortValue.Text = "Sort by Value"
        Me.UiButtonSortValue.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonSortItem
        '
        Me.UiButtonSortItem.HighlightActiveButton = False
        Me.UiButtonSortItem.Location = New System.Drawing.Point(0, 6)
        Me.UiButtonSortItem.Name = "UiButtonSortItem"
        Me.UiButtonSortItem.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonSortItem.TabIndex = 1
        Me.UiButtonSortItem.Text = "Sort by Item"
        Me.UiButtonSortItem.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonChartType
        '
        Me.UiButtonChartType.HighlightActiveButton = False
        Me.UiButtonChartType.Location = New System.Drawing.Point(162, 6)
        Me.UiButtonChartType.Name = "UiButtonChartType"
        Me.UiButtonChartType.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonChartType.TabIndex = 0
        Me.UiButtonChartType.Text = "Bar/Column"
        Me.UiButtonChartType.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'ViewChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 692)
        Me.Controls.Add(Me.uIGroupBoxChartHolder)
        Me.Controls.Add(Me.UiGroupBoxControl)
        Me.Name = "ViewChart"
        Me.Text = "ViewChart"
        CType(Me.fa_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxChartHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxChartHolder.ResumeLayout(False)
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fa_Chart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents VisualStyleManagerFA As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIGroupBoxChartHolder As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonSortValue As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSortItem As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonChartType As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonClose As Janus.Windows.EditControls.UIButton
    Friend WithEvents uICheckBox3d As Janus.Windows.EditControls.UICheckBox
End Class
