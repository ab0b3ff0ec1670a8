<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSM_Helper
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
        Me.ButtonSetWebServiceTimout = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ButtonExportReg = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.TextBoxData = New System.Windows.Forms.TextBox()
        Me.CheckBoxAllowBulkApi = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ButtonSetWebServiceTimout
        '
        Me.ButtonSetWebServiceTimout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSetWebServiceTimout.Location = New System.Drawing.Point(341, 12)
        Me.ButtonSetWebServiceTimout.Name = "ButtonSetWebServiceTimout"
        Me.ButtonSetWebServiceTimout.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSetWebServiceTimout.TabIndex = 0
        Me.ButtonSetWebServiceTimout.Text = "Set Timeout"
        Me.ButtonSetWebServiceTimout.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Web service timeout in miliseconds:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(192, 14)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(133, 20)
        Me.TextBox1.TabIndex = 2
        '
        'ButtonExportReg
        '
        Me.ButtonExportReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExportReg.Location = New System.Drawing.Point(192, 41)
        Me.ButtonExportReg.Name = "ButtonExportReg"
        Me.ButtonExportReg.Size = New System.Drawing.Size(224, 23)
        Me.ButtonExportReg.TabIndex = 3
        Me.ButtonExportReg.Text = "Export Registry Settings"
        Me.ButtonExportReg.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(341, 243)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'TextBoxData
        '
        Me.TextBoxData.Location = New System.Drawing.Point(12, 93)
        Me.TextBoxData.Multiline = True
        Me.TextBoxData.Name = "TextBoxData"
        Me.TextBoxData.Size = New System.Drawing.Size(404, 140)
        Me.TextBoxData.TabIndex = 5
        '
        'CheckBoxAllowBulkApi
        '
        Me.CheckBoxAllowBulkApi.AutoSize = True
        Me.CheckBoxAllowBulkApi.Location = New System.Drawing.Point(192, 70)
        Me.CheckBoxAllowBulkApi.Name = "CheckBoxAllowBulkApi"
        Me.CheckBoxAllowBulkApi.Size = New System.Drawing.Size(155, 17)
        Me.CheckBoxAllowBulkApi.TabIndex = 6
        Me.CheckBoxAllowBulkApi.Text = "Enable Bulk API for PE Org"
        Me.CheckBoxAllowBulkApi.UseVisualStyleBackColor = True
        '
        'CSM_Helper
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(428, 269)
        Me.Controls.Add(Me.CheckBoxAllowBulkApi)
        Me.Controls.Add(Me.TextBoxData)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonExportReg)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonSetWebServiceTimout)
        Me.Name = "CSM_Helper"
        Me.Text = "CSM_Helper"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonSetWebServiceTimout As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ButtonExportReg As Button
    Friend WithEvents ButtonClose As Button
    Friend WithEvents TextBoxData As TextBox
    Friend WithEvents CheckBoxAllowBulkApi As CheckBox
End Class
