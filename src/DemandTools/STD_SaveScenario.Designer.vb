<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STD_SaveScenario
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.RichTextBoxScenarioDesc = New System.Windows.Forms.RichTextBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonRebuildDescription = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EditBoxScenario = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.UiGroupBoxScenarioName = New Janus.Windows.EditControls.UIGroupBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBoxScenarioName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxScenarioName.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.RichTextBoxScenarioDesc)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(667, 318)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.Text = "Scenario Description"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'RichTextBoxScenarioDesc
        '
        Me.RichTextBoxScenarioDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxScenarioDesc.Location = New System.Drawing.Point(3, 16)
        Me.RichTextBoxScenarioDesc.Margin = New System.Windows.Forms.Padding(10)
        Me.RichTextBoxScenarioDesc.Name = "RichTextBoxScenarioDesc"
        Me.RichTextBoxScenarioDesc.Size = New System.Drawing.Size(661, 299)
        Me.RichTextBoxScenarioDesc.TabIndex = 0
        Me.RichTextBoxScenarioDesc.Text = ""
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.UiButtonRebuildDescription)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 346)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(667, 32)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonRebuildDescription
        '
        Me.UiButtonRebuildDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UiButtonRebuildDescription.HighlightActiveButton = False
        Me.UiButtonRebuildDescription.Location = New System.Drawing.Point(3, 6)
        Me.UiButtonRebuildDescription.Name = "UiButtonRebuildDescription"
        Me.UiButtonRebuildDescription.Size = New System.Drawing.Size(195, 23)
        Me.UiButtonRebuildDescription.TabIndex = 3
        Me.UiButtonRebuildDescription.Text = "Rebuild Description"
        Me.UiButtonRebuildDescription.Visible = False
        Me.UiButtonRebuildDescription.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(478, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(90, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(574, 6)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(90, 23)
        Me.UiButtonOK.TabIndex = 0
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Scenario Name:"
        '
        'EditBoxScenario
        '
        Me.EditBoxScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditBoxScenario.Location = New System.Drawing.Point(92, 5)
        Me.EditBoxScenario.Name = "EditBoxScenario"
        Me.EditBoxScenario.Size = New System.Drawing.Size(572, 20)
        Me.EditBoxScenario.TabIndex = 1
        Me.EditBoxScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxScenarioName
        '
        Me.UiGroupBoxScenarioName.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxScenarioName.Controls.Add(Me.Label1)
        Me.UiGroupBoxScenarioName.Controls.Add(Me.EditBoxScenario)
        Me.UiGroupBoxScenarioName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxScenarioName.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxScenarioName.Location = New System.Drawing.Point(0, 318)
        Me.UiGroupBoxScenarioName.Name = "UiGroupBoxScenarioName"
        Me.UiGroupBoxScenarioName.Size = New System.Drawing.Size(667, 28)
        Me.UiGroupBoxScenarioName.TabIndex = 3
        Me.UiGroupBoxScenarioName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
        '
        'VisualStyleManagerMain
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Scheme0.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(Scheme0)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'STD_SaveScenario
        '
        Me.AcceptButton = Me.UiButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.UiButtonCancel
        Me.ClientSize = New System.Drawing.Size(667, 378)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.UiGroupBoxScenarioName)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Name = "STD_SaveScenario"
        Me.Text = "Save Scenario"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBoxScenarioName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxScenarioName.ResumeLayout(False)
        Me.UiGroupBoxScenarioName.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents RichTextBoxScenarioDesc As System.Windows.Forms.RichTextBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EditBoxScenario As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonRebuildDescription As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBoxScenarioName As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
