<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputBoxDTform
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
        Dim c As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.txtTextBoxText = New System.Windows.Forms.TextBox()
        Me.lblLabelText = New System.Windows.Forms.Label()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VisualStyleManagerMain
        '
        c.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        c.Name = "Scheme0"
        c.OfficeCustomColor = System.Drawing.Color.GreenYellow
        c.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(c)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'uIGroupBox1
        '
        Me.uIGroupBox1.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.uIGroupBox1.Controls.Add(Me.lblLabelText)
        Me.uIGroupBox1.Controls.Add(Me.txtTextBoxText)
        Me.uIGroupBox1.Controls.Add(Me.uIButtonCancel)
        Me.uIGroupBox1.Controls.Add(Me.uIButtonOK)
        Me.uIGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBox1.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.uIGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBox1.Name = "uIGroupBox1"
        Me.uIGroupBox1.Size = New System.Drawing.Size(353, 120)
        Me.uIGroupBox1.TabIndex = 0
        Me.uIGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCancel
        '
        Me.uIButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCancel.HighlightActiveButton = False
        Me.uIButtonCancel.Location = New System.Drawing.Point(275, 41)
        Me.uIButtonCancel.Name = "uIButtonCancel"
        Me.uIButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonCancel.TabIndex = 1
        Me.uIButtonCancel.Text = "Cancel"
        Me.uIButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonOK
        '
        Me.uIButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonOK.HighlightActiveButton = False
        Me.uIButtonOK.Location = New System.Drawing.Point(275, 12)
        Me.uIButtonOK.Name = "uIButtonOK"
        Me.uIButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonOK.TabIndex = 0
        Me.uIButtonOK.Text = "OK"
        Me.uIButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'txtTextBoxText
        '
        Me.txtTextBoxText.Location = New System.Drawing.Point(12, 88)
        Me.txtTextBoxText.Name = "txtTextBoxText"
        Me.txtTextBoxText.Size = New System.Drawing.Size(329, 20)
        Me.txtTextBoxText.TabIndex = 2
        '
        'lblLabelText
        '
        Me.lblLabelText.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelText.Location = New System.Drawing.Point(12, 12)
        Me.lblLabelText.Name = "lblLabelText"
        Me.lblLabelText.Size = New System.Drawing.Size(257, 73)
        Me.lblLabelText.TabIndex = 3
        Me.lblLabelText.Text = "Filter conditions separated by commas"
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = CType(1, Janus.Windows.Ribbon.VisualStyle)
        '
        'InputBoxDT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 120)
        Me.Controls.Add(Me.uIGroupBox1)
        Me.Name = "InputBoxDT"
        Me.Text = "InputBoxDT"
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBox1.ResumeLayout(False)
        Me.uIGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents txtTextBoxText As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelText As System.Windows.Forms.Label
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner

End Class
