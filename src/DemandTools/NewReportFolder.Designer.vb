Imports Janus.Windows.UI.Dock
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewReportFolder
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
        Me.components = New System.ComponentModel.Container
        Dim JanusColorScheme4 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton
        Me.UiComboBoxFolder = New Janus.Windows.EditControls.UIComboBox
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlGroupBox
        Me.UiGroupBox2.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 21)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(210, 37)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(132, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(51, 6)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 0
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxFolder
        '
        Me.UiComboBoxFolder.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiComboBoxFolder.Location = New System.Drawing.Point(0, 0)
        Me.UiComboBoxFolder.Name = "UiComboBoxFolder"
        Me.UiComboBoxFolder.Size = New System.Drawing.Size(210, 21)
        Me.UiComboBoxFolder.Sorted = True
        Me.UiComboBoxFolder.TabIndex = 1
        Me.UiComboBoxFolder.Text = "Select New Folder"
        Me.UiComboBoxFolder.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme4.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme4.Name = "Scheme0"
        JanusColorScheme4.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme4.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme4)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'NewReportFolder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(210, 58)
        Me.Controls.Add(Me.UiComboBoxFolder)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "NewReportFolder"
        Me.Text = "Select Folder"
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiComboBoxFolder As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
