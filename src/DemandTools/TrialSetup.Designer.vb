<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrialSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TbPhone As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TbFullName As System.Windows.Forms.Label
    Friend WithEvents TbEmail As System.Windows.Forms.Label
    Friend WithEvents CheckBoxNFP As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PanelNFP As System.Windows.Forms.Panel
    Friend WithEvents PanelSandbox As System.Windows.Forms.Panel
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelOrgIdAndLabel As System.Windows.Forms.Panel
    Friend WithEvents TextBoxOrgID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picPictureBoxCompanyLogo As PictureBox
    Friend WithEvents CompanyName As Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrialSetup))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TbPhone = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TbFullName = New System.Windows.Forms.Label()
        Me.TbEmail = New System.Windows.Forms.Label()
        Me.CheckBoxNFP = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CompanyName = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.picPictureBoxCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.PanelNFP = New System.Windows.Forms.Panel()
        Me.PanelSandbox = New System.Windows.Forms.Panel()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.PanelOrgIdAndLabel = New System.Windows.Forms.Panel()
        Me.TextBoxOrgID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNFP.SuspendLayout()
        Me.PanelSandbox.SuspendLayout()
        Me.PanelOrgIdAndLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company Name:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(21, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Name:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(21, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Email:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(21, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Phone:"
        '
        'TbPhone
        '
        Me.TbPhone.Location = New System.Drawing.Point(189, 83)
        Me.TbPhone.Name = "TbPhone"
        Me.TbPhone.Size = New System.Drawing.Size(304, 21)
        Me.TbPhone.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button1.Location = New System.Drawing.Point(442, 599)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Create Trial Account"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.Gainsboro
        Me.Button2.Location = New System.Drawing.Point(338, 599)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 24)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(10, 10)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(574, 80)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(134, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 18)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "The DemandTools are developed and sold by Contoso Ltd."
        '
        'TbFullName
        '
        Me.TbFullName.BackColor = System.Drawing.Color.Transparent
        Me.TbFullName.Location = New System.Drawing.Point(189, 37)
        Me.TbFullName.Name = "TbFullName"
        Me.TbFullName.Size = New System.Drawing.Size(304, 24)
        Me.TbFullName.TabIndex = 12
        Me.TbFullName.UseMnemonic = False
        '
        'TbEmail
        '
        Me.TbEmail.BackColor = System.Drawing.Color.Transparent
        Me.TbEmail.Location = New System.Drawing.Point(189, 61)
        Me.TbEmail.Name = "TbEmail"
        Me.TbEmail.Size = New System.Drawing.Size(304, 24)
        Me.TbEmail.TabIndex = 12
        Me.TbEmail.UseMnemonic = False
        '
        'CheckBoxNFP
        '
        Me.CheckBoxNFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxNFP.Location = New System.Drawing.Point(10, 10)
        Me.CheckBoxNFP.Name = "CheckBoxNFP"
        Me.CheckBoxNFP.Size = New System.Drawing.Size(574, 38)
        Me.CheckBoxNFP.TabIndex = 13
        Me.CheckBoxNFP.Text = "We are a not-for-profit 501(c)3 (or equivalent) charity and are interested in the q" & _
    "ualifying for the 20% discount on your products." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CheckBoxNFP.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CompanyName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TbPhone)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TbEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TbFullName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 123)
        Me.Panel1.TabIndex = 14
        '
        'CompanyName
        '
        Me.CompanyName.BackColor = System.Drawing.Color.Transparent
        Me.CompanyName.Location = New System.Drawing.Point(189, 13)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(304, 24)
        Me.CompanyName.TabIndex = 13
        Me.CompanyName.UseMnemonic = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RichTextBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 144)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.Size = New System.Drawing.Size(594, 100)
        Me.Panel2.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.picPictureBoxCompanyLogo)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(594, 144)
        Me.Panel3.TabIndex = 16
        '
        'picPictureBoxCompanyLogo
        '
        Me.picPictureBoxCompanyLogo.Image = My.Resources.Resources.DemandTools_logo
        Me.picPictureBoxCompanyLogo.Location = New System.Drawing.Point(137, 12)
        Me.picPictureBoxCompanyLogo.Name = "picPictureBoxCompanyLogo"
        Me.picPictureBoxCompanyLogo.Size = New System.Drawing.Size(320, 85)
        Me.picPictureBoxCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPictureBoxCompanyLogo.TabIndex = 12
        Me.picPictureBoxCompanyLogo.TabStop = False
        '
        'PanelNFP
        '
        Me.PanelNFP.Controls.Add(Me.CheckBoxNFP)
        Me.PanelNFP.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNFP.Location = New System.Drawing.Point(0, 529)
        Me.PanelNFP.Name = "PanelNFP"
        Me.PanelNFP.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNFP.Size = New System.Drawing.Size(594, 58)
        Me.PanelNFP.TabIndex = 17
        '
        'PanelSandbox
        '
        Me.PanelSandbox.Controls.Add(Me.RichTextBox2)
        Me.PanelSandbox.Controls.Add(Me.PanelOrgIdAndLabel)
        Me.PanelSandbox.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSandbox.Location = New System.Drawing.Point(0, 367)
        Me.PanelSandbox.Name = "PanelSandbox"
        Me.PanelSandbox.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelSandbox.Size = New System.Drawing.Size(594, 162)
        Me.PanelSandbox.TabIndex = 17
        Me.PanelSandbox.Visible = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox2.Location = New System.Drawing.Point(10, 10)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox2.Size = New System.Drawing.Size(574, 119)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'PanelOrgIdAndLabel
        '
        Me.PanelOrgIdAndLabel.Controls.Add(Me.TextBoxOrgID)
        Me.PanelOrgIdAndLabel.Controls.Add(Me.Label4)
        Me.PanelOrgIdAndLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOrgIdAndLabel.Location = New System.Drawing.Point(10, 129)
        Me.PanelOrgIdAndLabel.Name = "PanelOrgIdAndLabel"
        Me.PanelOrgIdAndLabel.Size = New System.Drawing.Size(574, 23)
        Me.PanelOrgIdAndLabel.TabIndex = 1
        '
        'TextBoxOrgID
        '
        Me.TextBoxOrgID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxOrgID.Location = New System.Drawing.Point(115, 0)
        Me.TextBoxOrgID.Name = "TextBoxOrgID"
        Me.TextBoxOrgID.Size = New System.Drawing.Size(459, 21)
        Me.TextBoxOrgID.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 23)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Production Org ID:"
        '
        'TrialSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(594, 634)
        Me.Controls.Add(Me.PanelNFP)
        Me.Controls.Add(Me.PanelSandbox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TrialSetup"
        Me.Text = "DemandTools Trial"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNFP.ResumeLayout(False)
        Me.PanelSandbox.ResumeLayout(False)
        Me.PanelOrgIdAndLabel.ResumeLayout(False)
        Me.PanelOrgIdAndLabel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
