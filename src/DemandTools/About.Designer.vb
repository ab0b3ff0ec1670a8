<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rtbUST As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents HSTVersion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblUserInfo As System.Windows.Forms.Label
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents picPictureBoxCompanyLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HSTVersion = New System.Windows.Forms.Label()
        Me.rtbUST = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblUserInfo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.picPictureBoxCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Version:"
        '
        'HSTVersion
        '
        Me.HSTVersion.Location = New System.Drawing.Point(72, 40)
        Me.HSTVersion.Name = "HSTVersion"
        Me.HSTVersion.Size = New System.Drawing.Size(168, 16)
        Me.HSTVersion.TabIndex = 1
        Me.HSTVersion.Text = "000"
        '
        'rtbUST
        '
        Me.rtbUST.BackColor = System.Drawing.Color.White
        Me.rtbUST.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbUST.Location = New System.Drawing.Point(9, 59)
        Me.rtbUST.Name = "rtbUST"
        Me.rtbUST.ReadOnly = True
        Me.rtbUST.Size = New System.Drawing.Size(496, 48)
        Me.rtbUST.TabIndex = 2
        Me.rtbUST.Text = resources.GetString("rtbUST.Text")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(188, 269)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(176, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(68, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Copyright 2018 Example Software Inc."
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(520, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "DemandTools are developed and sold by Example Software Inc."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblUserInfo
        '
        Me.LblUserInfo.Location = New System.Drawing.Point(6, 16)
        Me.LblUserInfo.Name = "LblUserInfo"
        Me.LblUserInfo.Size = New System.Drawing.Size(508, 16)
        Me.LblUserInfo.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.HSTVersion)
        Me.GroupBox1.Controls.Add(Me.LblUserInfo)
        Me.GroupBox1.Controls.Add(Me.rtbUST)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 128)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
        '
        'picPictureBoxCompanyLogo
        '
        Me.picPictureBoxCompanyLogo.Image = Global.DemandTools.My.Resources.Resources.DemandTools_logo
        Me.picPictureBoxCompanyLogo.Location = New System.Drawing.Point(113, 12)
        Me.picPictureBoxCompanyLogo.Name = "picPictureBoxCompanyLogo"
        Me.picPictureBoxCompanyLogo.Size = New System.Drawing.Size(320, 85)
        Me.picPictureBoxCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPictureBoxCompanyLogo.TabIndex = 11
        Me.picPictureBoxCompanyLogo.TabStop = False
        '
        'About
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(545, 299)
        Me.Controls.Add(Me.picPictureBoxCompanyLogo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "About"
        Me.Text = "About DemandTools"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
