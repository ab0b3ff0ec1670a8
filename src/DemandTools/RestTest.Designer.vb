<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestTest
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
        Me.txtTextBoxURL = New System.Windows.Forms.TextBox()
        Me.lblLabel1 = New System.Windows.Forms.Label()
        Me.txtTextBoxSendXML = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTextBoxReceivedData = New System.Windows.Forms.TextBox()
        Me.btnButtonGo = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.txtTextBoxURLStart = New System.Windows.Forms.TextBox()
        Me.btnButton1 = New System.Windows.Forms.Button()
        Me.btnButton2 = New System.Windows.Forms.Button()
        Me.btnButton3 = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'txtTextBoxURL
        '
        Me.txtTextBoxURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTextBoxURL.Location = New System.Drawing.Point(867, 12)
        Me.txtTextBoxURL.Name = "txtTextBoxURL"
        Me.txtTextBoxURL.Size = New System.Drawing.Size(138, 20)
        Me.txtTextBoxURL.TabIndex = 0
        '
        'lblLabel1
        '
        Me.lblLabel1.AutoSize = true
        Me.lblLabel1.Location = New System.Drawing.Point(31, 15)
        Me.lblLabel1.Name = "lblLabel1"
        Me.lblLabel1.Size = New System.Drawing.Size(32, 13)
        Me.lblLabel1.TabIndex = 1
        Me.lblLabel1.Text = "URL:"
        '
        'txtTextBoxSendXML
        '
        Me.txtTextBoxSendXML.Location = New System.Drawing.Point(69, 38)
        Me.txtTextBoxSendXML.Multiline = true
        Me.txtTextBoxSendXML.Name = "txtTextBoxSendXML"
        Me.txtTextBoxSendXML.Size = New System.Drawing.Size(936, 259)
        Me.txtTextBoxSendXML.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(28, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Send:"
        '
        'txtTextBoxReceivedData
        '
        Me.txtTextBoxReceivedData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTextBoxReceivedData.Location = New System.Drawing.Point(69, 303)
        Me.txtTextBoxReceivedData.Multiline = true
        Me.txtTextBoxReceivedData.Name = "txtTextBoxReceivedData"
        Me.txtTextBoxReceivedData.Size = New System.Drawing.Size(936, 380)
        Me.txtTextBoxReceivedData.TabIndex = 3
        '
        'btnButtonGo
        '
        Me.btnButtonGo.Location = New System.Drawing.Point(930, 706)
        Me.btnButtonGo.Name = "btnButtonGo"
        Me.btnButtonGo.Size = New System.Drawing.Size(75, 23)
        Me.btnButtonGo.TabIndex = 4
        Me.btnButtonGo.Text = "Go"
        Me.btnButtonGo.UseVisualStyleBackColor = true
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(849, 706)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClear.TabIndex = 4
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.UseVisualStyleBackColor = true
        '
        'txtTextBoxURLStart
        '
        Me.txtTextBoxURLStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTextBoxURLStart.Location = New System.Drawing.Point(69, 12)
        Me.txtTextBoxURLStart.Name = "txtTextBoxURLStart"
        Me.txtTextBoxURLStart.Size = New System.Drawing.Size(792, 20)
        Me.txtTextBoxURLStart.TabIndex = 5
        '
        'btnButton1
        '
        Me.btnButton1.Location = New System.Drawing.Point(56, 705)
        Me.btnButton1.Name = "btnButton1"
        Me.btnButton1.Size = New System.Drawing.Size(75, 23)
        Me.btnButton1.TabIndex = 6
        Me.btnButton1.Text = "Button1"
        Me.btnButton1.UseVisualStyleBackColor = true
        '
        'btnButton2
        '
        Me.btnButton2.Location = New System.Drawing.Point(208, 705)
        Me.btnButton2.Name = "btnButton2"
        Me.btnButton2.Size = New System.Drawing.Size(75, 23)
        Me.btnButton2.TabIndex = 7
        Me.btnButton2.Text = "Button1"
        Me.btnButton2.UseVisualStyleBackColor = true
        '
        'btnButton3
        '
        Me.btnButton3.Location = New System.Drawing.Point(521, 705)
        Me.btnButton3.Name = "btnButton3"
        Me.btnButton3.Size = New System.Drawing.Size(75, 23)
        Me.btnButton3.TabIndex = 8
        Me.btnButton3.Text = "quickSOQL"
        Me.btnButton3.UseVisualStyleBackColor = true
        '
        'RestTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1017, 741)
        Me.Controls.Add(Me.btnButton3)
        Me.Controls.Add(Me.btnButton2)
        Me.Controls.Add(Me.btnButton1)
        Me.Controls.Add(Me.txtTextBoxURLStart)
        Me.Controls.Add(Me.ButtonClear)
        Me.Controls.Add(Me.btnButtonGo)
        Me.Controls.Add(Me.txtTextBoxReceivedData)
        Me.Controls.Add(Me.txtTextBoxSendXML)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLabel1)
        Me.Controls.Add(Me.txtTextBoxURL)
        Me.Name = "RestTest"
        Me.Text = "RestTest"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents txtTextBoxURL As System.Windows.Forms.TextBox
    Friend WithEvents lblLabel1 As System.Windows.Forms.Label
    Friend WithEvents txtTextBoxSendXML As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTextBoxReceivedData As System.Windows.Forms.TextBox
    Friend WithEvents btnButtonGo As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As Button
    Friend WithEvents txtTextBoxURLStart As TextBox
    Friend WithEvents btnButton1 As Button
    Friend WithEvents btnButton2 As Button
    Friend WithEvents btnButton3 As Button
End Class
