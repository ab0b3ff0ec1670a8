<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatchingConditions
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
        Dim JanusColorScheme2 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.GridEXMapping = New Janus.Windows.GridEX.GridEX()
        Me.ButtonAddMapping = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClearMapping = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxAddClear = New Janus.Windows.EditControls.UIGroupBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.GridEXMapping, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxAddClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxAddClear.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridEXMapping
        '
        Me.GridEXMapping.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXMapping.Location = New System.Drawing.Point(0, 0)
        Me.GridEXMapping.Name = "GridEXMapping"
        Me.GridEXMapping.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXMapping.Size = New System.Drawing.Size(1176, 744)
        Me.GridEXMapping.TabIndex = 4
        Me.GridEXMapping.UseCompatibleTextRendering = True
        Me.GridEXMapping.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonAddMapping
        '
        Me.ButtonAddMapping.Location = New System.Drawing.Point(3, 3)
        Me.ButtonAddMapping.Name = "ButtonAddMapping"
        Me.ButtonAddMapping.Size = New System.Drawing.Size(128, 23)
        Me.ButtonAddMapping.TabIndex = 1
        Me.ButtonAddMapping.Text = "Add Mapping Condition"
        Me.ButtonAddMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearMapping
        '
        Me.UiButtonClearMapping.Location = New System.Drawing.Point(137, 3)
        Me.UiButtonClearMapping.Name = "UiButtonClearMapping"
        Me.UiButtonClearMapping.Size = New System.Drawing.Size(128, 23)
        Me.UiButtonClearMapping.TabIndex = 1
        Me.UiButtonClearMapping.Text = "Clear Mapping"
        Me.UiButtonClearMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxAddClear
        '
        Me.UiGroupBoxAddClear.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxAddClear.Controls.Add(Me.UiButtonClearMapping)
        Me.UiGroupBoxAddClear.Controls.Add(Me.ButtonAddMapping)
        Me.UiGroupBoxAddClear.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxAddClear.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxAddClear.Location = New System.Drawing.Point(0, 744)
        Me.UiGroupBoxAddClear.Name = "UiGroupBoxAddClear"
        Me.UiGroupBoxAddClear.Size = New System.Drawing.Size(1176, 33)
        Me.UiGroupBoxAddClear.TabIndex = 6
        Me.UiGroupBoxAddClear.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme2.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme2.Name = "Scheme0"
        JanusColorScheme2.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme2.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme2)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'MatchingConditions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.GridEXMapping)
        Me.Controls.Add(Me.UiGroupBoxAddClear)
        Me.Name = "MatchingConditions"
        Me.Size = New System.Drawing.Size(1176, 777)
        CType(Me.GridEXMapping, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxAddClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxAddClear.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridEXMapping As Janus.Windows.GridEX.GridEX
    Friend WithEvents ButtonAddMapping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearMapping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBoxAddClear As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
