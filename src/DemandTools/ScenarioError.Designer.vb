<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScenarioError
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
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNo = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonYes = New Janus.Windows.EditControls.UIButton()
        Me.TextBoxScenarioError = New System.Windows.Forms.TextBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonNo)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonYes)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 509)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(434, 37)
        Me.UiGroupBoxBottom.TabIndex = 0
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(352, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNo
        '
        Me.UiButtonNo.HighlightActiveButton = False
        Me.UiButtonNo.Location = New System.Drawing.Point(271, 6)
        Me.UiButtonNo.Name = "UiButtonNo"
        Me.UiButtonNo.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonNo.TabIndex = 0
        Me.UiButtonNo.Text = "No"
        Me.UiButtonNo.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonYes
        '
        Me.UiButtonYes.HighlightActiveButton = False
        Me.UiButtonYes.Location = New System.Drawing.Point(190, 6)
        Me.UiButtonYes.Name = "UiButtonYes"
        Me.UiButtonYes.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonYes.TabIndex = 0
        Me.UiButtonYes.Text = "Yes"
        Me.UiButtonYes.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxScenarioError
        '
        Me.TextBoxScenarioError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxScenarioError.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxScenarioError.Multiline = True
        Me.TextBoxScenarioError.Name = "TextBoxScenarioError"
        Me.TextBoxScenarioError.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxScenarioError.Size = New System.Drawing.Size(434, 509)
        Me.TextBoxScenarioError.TabIndex = 1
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
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'ScenarioError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 546)
        Me.Controls.Add(Me.TextBoxScenarioError)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Name = "ScenarioError"
        Me.Text = "Scenario Error"
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxScenarioError As System.Windows.Forms.TextBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonNo As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonYes As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
