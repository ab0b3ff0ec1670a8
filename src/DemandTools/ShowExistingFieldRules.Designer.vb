<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowExistingFieldRules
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
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.GridEXFieldRules = New Janus.Windows.GridEX.GridEX()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEXFieldRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 531)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(879, 43)
        Me.UiGroupBoxBottom.TabIndex = 0
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXFieldRules
        '
        Me.GridEXFieldRules.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEXFieldRules.AutomaticSort = False
        Me.GridEXFieldRules.ColumnAutoResize = True
        Me.GridEXFieldRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXFieldRules.GridLines = Janus.Windows.GridEX.GridLines.None
        Me.GridEXFieldRules.GroupByBoxVisible = False
        Me.GridEXFieldRules.Location = New System.Drawing.Point(0, 0)
        Me.GridEXFieldRules.Name = "GridEXFieldRules"
        Me.GridEXFieldRules.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXFieldRules.Size = New System.Drawing.Size(879, 531)
        Me.GridEXFieldRules.TabIndex = 1
        Me.GridEXFieldRules.UseCompatibleTextRendering = True
        Me.GridEXFieldRules.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXFieldRules.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'ShowExistingFieldRules
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(879, 574)
        Me.Controls.Add(Me.GridEXFieldRules)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Name = "ShowExistingFieldRules"
        Me.Text = "ShowExistingFieldRules"
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEXFieldRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents GridEXFieldRules As Janus.Windows.GridEX.GridEX
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
