<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatusNewUI
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblNumberRecords As System.Windows.Forms.Label
    Friend WithEvents LblTotalTime As System.Windows.Forms.Label
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents GroupBoxStatus As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents MuPb As Janus.Windows.EditControls.UIProgressBar

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.LblNumberRecords = New System.Windows.Forms.Label()
        Me.LblTotalTime = New System.Windows.Forms.Label()
        Me.GroupBoxStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelLowerLeft = New System.Windows.Forms.Label()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.MuPb = New Janus.Windows.EditControls.UIProgressBar()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.GroupBoxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(173, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Total time:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(281, 42)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Total number of records read:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblStatus
        '
        Me.LblStatus.BackColor = System.Drawing.Color.Transparent
        Me.LblStatus.Location = New System.Drawing.Point(16, 126)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(356, 51)
        Me.LblStatus.TabIndex = 12
        '
        'LblNumberRecords
        '
        Me.LblNumberRecords.BackColor = System.Drawing.Color.Transparent
        Me.LblNumberRecords.Location = New System.Drawing.Point(303, 24)
        Me.LblNumberRecords.Name = "LblNumberRecords"
        Me.LblNumberRecords.Size = New System.Drawing.Size(146, 16)
        Me.LblNumberRecords.TabIndex = 11
        Me.LblNumberRecords.Text = "0"
        '
        'LblTotalTime
        '
        Me.LblTotalTime.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalTime.Location = New System.Drawing.Point(306, 66)
        Me.LblTotalTime.Name = "LblTotalTime"
        Me.LblTotalTime.Size = New System.Drawing.Size(143, 16)
        Me.LblTotalTime.TabIndex = 10
        Me.LblTotalTime.Text = "0:00"
        '
        'GroupBoxStatus
        '
        Me.GroupBoxStatus.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.GroupBoxStatus.Controls.Add(Me.LabelLowerLeft)
        Me.GroupBoxStatus.Controls.Add(Me.UiButtonCancel)
        Me.GroupBoxStatus.Controls.Add(Me.MuPb)
        Me.GroupBoxStatus.Controls.Add(Me.LblTotalTime)
        Me.GroupBoxStatus.Controls.Add(Me.Label7)
        Me.GroupBoxStatus.Controls.Add(Me.Label4)
        Me.GroupBoxStatus.Controls.Add(Me.LblStatus)
        Me.GroupBoxStatus.Controls.Add(Me.LblNumberRecords)
        Me.GroupBoxStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxStatus.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxStatus.Name = "GroupBoxStatus"
        Me.GroupBoxStatus.Size = New System.Drawing.Size(455, 229)
        Me.GroupBoxStatus.TabIndex = 8
        Me.GroupBoxStatus.Text = "Status"
        Me.GroupBoxStatus.VisualStyle = CType(6, Janus.Windows.UI.Dock.PanelVisualStyle)
        Me.GroupBoxStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelLowerLeft
        '
        Me.LabelLowerLeft.AutoSize = True
        Me.LabelLowerLeft.BackColor = System.Drawing.Color.Transparent
        Me.LabelLowerLeft.Location = New System.Drawing.Point(7, 213)
        Me.LabelLowerLeft.Name = "LabelLowerLeft"
        Me.LabelLowerLeft.Size = New System.Drawing.Size(0, 13)
        Me.LabelLowerLeft.TabIndex = 15
        Me.LabelLowerLeft.Visible = False
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.Location = New System.Drawing.Point(368, 200)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(81, 23)
        Me.UiButtonCancel.TabIndex = 14
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'MuPb
        '
        Me.MuPb.Location = New System.Drawing.Point(6, 97)
        Me.MuPb.Name = "MuPb"
        Me.MuPb.Size = New System.Drawing.Size(443, 16)
        Me.MuPb.TabIndex = 13
        Me.MuPb.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'StatusNewUI
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.GroupBoxStatus)
        Me.Name = "StatusNewUI"
        Me.Size = New System.Drawing.Size(455, 229)
        CType(Me.GroupBoxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.GroupBoxStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelLowerLeft As System.Windows.Forms.Label
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
