<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DT_LoginForm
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
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.UiGroupBoxMain = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTabLogin = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.LabelStatusClientId = New System.Windows.Forms.Label()
        Me.picPictureBoxCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.UiCheckBoxClientId_SaveSettings = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxClientId_AutoLogin = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonClientId_Cancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClientId_Login = New Janus.Windows.EditControls.UIButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddwLablePassword = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddwLabelUserName = New System.Windows.Forms.Label()
        Me.TextBoxClientId_AzureAdDomain = New System.Windows.Forms.TextBox()
        Me.TextBoxClientId_ClientSecret = New System.Windows.Forms.TextBox()
        Me.TextBoxClientId_UrlResource = New System.Windows.Forms.TextBox()
        Me.TextBoxClientId_ClientId = New System.Windows.Forms.TextBox()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.LabelStatusPwd = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.UiCheckBoxPwd_SaveSettings = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonPwd_Cancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPwd_Login = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxPwd_AzureAdDomain = New System.Windows.Forms.TextBox()
        Me.TextBoxPwd_UrlResource = New System.Windows.Forms.TextBox()
        Me.TextBoxPwd_ClientId = New System.Windows.Forms.TextBox()
        Me.UiGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonProxy = New Janus.Windows.EditControls.UIButton()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxMain.SuspendLayout()
        CType(Me.UiTabLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabLogin.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTop.SuspendLayout()
        Me.SuspendLayout()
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
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.OfficeColorScheme = Janus.Windows.Ribbon.OfficeColorScheme.Managed
        Me.officeFormAdornerDT.OfficeCustomColor = System.Drawing.Color.SteelBlue
        '
        'UiGroupBoxMain
        '
        Me.UiGroupBoxMain.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxMain.Controls.Add(Me.UiTabLogin)
        Me.UiGroupBoxMain.Controls.Add(Me.UiGroupBoxTop)
        Me.UiGroupBoxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxMain.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxMain.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxMain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiGroupBoxMain.Name = "UiGroupBoxMain"
        Me.UiGroupBoxMain.Size = New System.Drawing.Size(592, 529)
        Me.UiGroupBoxMain.TabIndex = 9
        Me.UiGroupBoxMain.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabLogin
        '
        Me.UiTabLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTabLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiTabLogin.Location = New System.Drawing.Point(0, 52)
        Me.UiTabLogin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiTabLogin.Name = "UiTabLogin"
        Me.UiTabLogin.Size = New System.Drawing.Size(592, 477)
        Me.UiTabLogin.TabIndex = 7
        Me.UiTabLogin.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2})
        Me.UiTabLogin.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.LabelStatusClientId)
        Me.UiTabPage1.Controls.Add(Me.picPictureBoxCompanyLogo)
        Me.UiTabPage1.Controls.Add(Me.UiCheckBoxClientId_SaveSettings)
        Me.UiTabPage1.Controls.Add(Me.UiCheckBoxClientId_AutoLogin)
        Me.UiTabPage1.Controls.Add(Me.UiButtonClientId_Cancel)
        Me.UiTabPage1.Controls.Add(Me.UiButtonClientId_Login)
        Me.UiTabPage1.Controls.Add(Me.Label3)
        Me.UiTabPage1.Controls.Add(Me.ddwLablePassword)
        Me.UiTabPage1.Controls.Add(Me.Label2)
        Me.UiTabPage1.Controls.Add(Me.ddwLabelUserName)
        Me.UiTabPage1.Controls.Add(Me.TextBoxClientId_AzureAdDomain)
        Me.UiTabPage1.Controls.Add(Me.TextBoxClientId_ClientSecret)
        Me.UiTabPage1.Controls.Add(Me.TextBoxClientId_UrlResource)
        Me.UiTabPage1.Controls.Add(Me.TextBoxClientId_ClientId)
        Me.UiTabPage1.Key = "clientsecret"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 28)
        Me.UiTabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(590, 448)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Tag = "clientsecret"
        Me.UiTabPage1.Text = "ClientId / ClientSecret"
        '
        'LabelStatusClientId
        '
        Me.LabelStatusClientId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStatusClientId.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatusClientId.ForeColor = System.Drawing.Color.Red
        Me.LabelStatusClientId.Location = New System.Drawing.Point(15, 328)
        Me.LabelStatusClientId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelStatusClientId.Name = "LabelStatusClientId"
        Me.LabelStatusClientId.Size = New System.Drawing.Size(392, 62)
        Me.LabelStatusClientId.TabIndex = 9
        '
        'picPictureBoxCompanyLogo
        '
        Me.picPictureBoxCompanyLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picPictureBoxCompanyLogo.Image = My.Resources.Resources.DemandTools_logo
        Me.picPictureBoxCompanyLogo.Location = New System.Drawing.Point(84, 16)
        Me.picPictureBoxCompanyLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.picPictureBoxCompanyLogo.Name = "picPictureBoxCompanyLogo"
        Me.picPictureBoxCompanyLogo.Size = New System.Drawing.Size(320, 85)
        Me.picPictureBoxCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPictureBoxCompanyLogo.TabIndex = 8
        Me.picPictureBoxCompanyLogo.TabStop = False
        '
        'UiCheckBoxClientId_SaveSettings
        '
        Me.UiCheckBoxClientId_SaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxClientId_SaveSettings.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxClientId_SaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxClientId_SaveSettings.Location = New System.Drawing.Point(453, 328)
        Me.UiCheckBoxClientId_SaveSettings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiCheckBoxClientId_SaveSettings.Name = "UiCheckBoxClientId_SaveSettings"
        Me.UiCheckBoxClientId_SaveSettings.Size = New System.Drawing.Size(123, 28)
        Me.UiCheckBoxClientId_SaveSettings.TabIndex = 7
        Me.UiCheckBoxClientId_SaveSettings.Text = "Save Settings"
        Me.UiCheckBoxClientId_SaveSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxClientId_AutoLogin
        '
        Me.UiCheckBoxClientId_AutoLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxClientId_AutoLogin.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxClientId_AutoLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxClientId_AutoLogin.Location = New System.Drawing.Point(453, 362)
        Me.UiCheckBoxClientId_AutoLogin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiCheckBoxClientId_AutoLogin.Name = "UiCheckBoxClientId_AutoLogin"
        Me.UiCheckBoxClientId_AutoLogin.Size = New System.Drawing.Size(123, 28)
        Me.UiCheckBoxClientId_AutoLogin.TabIndex = 8
        Me.UiCheckBoxClientId_AutoLogin.Text = "Auto Login"
        Me.UiCheckBoxClientId_AutoLogin.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClientId_Cancel
        '
        Me.UiButtonClientId_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClientId_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonClientId_Cancel.HighlightActiveButton = False
        Me.UiButtonClientId_Cancel.Location = New System.Drawing.Point(476, 406)
        Me.UiButtonClientId_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiButtonClientId_Cancel.Name = "UiButtonClientId_Cancel"
        Me.UiButtonClientId_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.UiButtonClientId_Cancel.TabIndex = 6
        Me.UiButtonClientId_Cancel.Text = "Cancel"
        Me.UiButtonClientId_Cancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClientId_Login
        '
        Me.UiButtonClientId_Login.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClientId_Login.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonClientId_Login.HighlightActiveButton = False
        Me.UiButtonClientId_Login.Location = New System.Drawing.Point(368, 406)
        Me.UiButtonClientId_Login.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiButtonClientId_Login.Name = "UiButtonClientId_Login"
        Me.UiButtonClientId_Login.Size = New System.Drawing.Size(100, 28)
        Me.UiButtonClientId_Login.TabIndex = 5
        Me.UiButtonClientId_Login.Text = "Login"
        Me.UiButtonClientId_Login.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 245)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Azure AD Domain:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ddwLablePassword
        '
        Me.ddwLablePassword.BackColor = System.Drawing.Color.Transparent
        Me.ddwLablePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwLablePassword.Location = New System.Drawing.Point(4, 181)
        Me.ddwLablePassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ddwLablePassword.Name = "ddwLablePassword"
        Me.ddwLablePassword.Size = New System.Drawing.Size(151, 20)
        Me.ddwLablePassword.TabIndex = 1
        Me.ddwLablePassword.Text = "Client Secret:"
        Me.ddwLablePassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 214)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "URL Resource:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ddwLabelUserName
        '
        Me.ddwLabelUserName.BackColor = System.Drawing.Color.Transparent
        Me.ddwLabelUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwLabelUserName.Location = New System.Drawing.Point(-1, 148)
        Me.ddwLabelUserName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ddwLabelUserName.Name = "ddwLabelUserName"
        Me.ddwLabelUserName.Size = New System.Drawing.Size(156, 20)
        Me.ddwLabelUserName.TabIndex = 1
        Me.ddwLabelUserName.Text = "Client ID:"
        Me.ddwLabelUserName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxClientId_AzureAdDomain
        '
        Me.TextBoxClientId_AzureAdDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClientId_AzureAdDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxClientId_AzureAdDomain.Location = New System.Drawing.Point(163, 244)
        Me.TextBoxClientId_AzureAdDomain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxClientId_AzureAdDomain.Name = "TextBoxClientId_AzureAdDomain"
        Me.TextBoxClientId_AzureAdDomain.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxClientId_AzureAdDomain.TabIndex = 4
        Me.TextBoxClientId_AzureAdDomain.Text = "xxx.onmicrosoft.com"
        '
        'TextBoxClientId_ClientSecret
        '
        Me.TextBoxClientId_ClientSecret.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClientId_ClientSecret.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxClientId_ClientSecret.Location = New System.Drawing.Point(163, 177)
        Me.TextBoxClientId_ClientSecret.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxClientId_ClientSecret.Name = "TextBoxClientId_ClientSecret"
        Me.TextBoxClientId_ClientSecret.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxClientId_ClientSecret.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxClientId_ClientSecret.TabIndex = 2
        '
        'TextBoxClientId_UrlResource
        '
        Me.TextBoxClientId_UrlResource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClientId_UrlResource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxClientId_UrlResource.Location = New System.Drawing.Point(163, 210)
        Me.TextBoxClientId_UrlResource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxClientId_UrlResource.Name = "TextBoxClientId_UrlResource"
        Me.TextBoxClientId_UrlResource.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxClientId_UrlResource.TabIndex = 3
        Me.TextBoxClientId_UrlResource.Text = "https://xxx.crm3.dynamics.com"
        '
        'TextBoxClientId_ClientId
        '
        Me.TextBoxClientId_ClientId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxClientId_ClientId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxClientId_ClientId.Location = New System.Drawing.Point(163, 144)
        Me.TextBoxClientId_ClientId.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxClientId_ClientId.Name = "TextBoxClientId_ClientId"
        Me.TextBoxClientId_ClientId.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxClientId_ClientId.TabIndex = 1
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.LabelStatusPwd)
        Me.UiTabPage2.Controls.Add(Me.PictureBox1)
        Me.UiTabPage2.Controls.Add(Me.UiCheckBoxPwd_SaveSettings)
        Me.UiTabPage2.Controls.Add(Me.UiButtonPwd_Cancel)
        Me.UiTabPage2.Controls.Add(Me.UiButtonPwd_Login)
        Me.UiTabPage2.Controls.Add(Me.Label1)
        Me.UiTabPage2.Controls.Add(Me.Label5)
        Me.UiTabPage2.Controls.Add(Me.Label6)
        Me.UiTabPage2.Controls.Add(Me.TextBoxPwd_AzureAdDomain)
        Me.UiTabPage2.Controls.Add(Me.TextBoxPwd_UrlResource)
        Me.UiTabPage2.Controls.Add(Me.TextBoxPwd_ClientId)
        Me.UiTabPage2.Key = "userpassword"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 28)
        Me.UiTabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(590, 448)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Tag = "userpassword"
        Me.UiTabPage2.Text = "Local User"
        '
        'LabelStatusPwd
        '
        Me.LabelStatusPwd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStatusPwd.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatusPwd.ForeColor = System.Drawing.Color.Red
        Me.LabelStatusPwd.Location = New System.Drawing.Point(15, 262)
        Me.LabelStatusPwd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelStatusPwd.Name = "LabelStatusPwd"
        Me.LabelStatusPwd.Size = New System.Drawing.Size(392, 62)
        Me.LabelStatusPwd.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.Image = My.Resources.Resources.DemandTools_logo
        Me.PictureBox1.Location = New System.Drawing.Point(84, 16)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 85)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'UiCheckBoxPwd_SaveSettings
        '
        Me.UiCheckBoxPwd_SaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxPwd_SaveSettings.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxPwd_SaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxPwd_SaveSettings.Location = New System.Drawing.Point(452, 273)
        Me.UiCheckBoxPwd_SaveSettings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiCheckBoxPwd_SaveSettings.Name = "UiCheckBoxPwd_SaveSettings"
        Me.UiCheckBoxPwd_SaveSettings.Size = New System.Drawing.Size(123, 28)
        Me.UiCheckBoxPwd_SaveSettings.TabIndex = 8
        Me.UiCheckBoxPwd_SaveSettings.Text = "Save Settings"
        Me.UiCheckBoxPwd_SaveSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPwd_Cancel
        '
        Me.UiButtonPwd_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonPwd_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonPwd_Cancel.HighlightActiveButton = False
        Me.UiButtonPwd_Cancel.Location = New System.Drawing.Point(476, 340)
        Me.UiButtonPwd_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiButtonPwd_Cancel.Name = "UiButtonPwd_Cancel"
        Me.UiButtonPwd_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.UiButtonPwd_Cancel.TabIndex = 7
        Me.UiButtonPwd_Cancel.Text = "Cancel"
        Me.UiButtonPwd_Cancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPwd_Login
        '
        Me.UiButtonPwd_Login.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonPwd_Login.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonPwd_Login.HighlightActiveButton = False
        Me.UiButtonPwd_Login.Location = New System.Drawing.Point(368, 340)
        Me.UiButtonPwd_Login.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiButtonPwd_Login.Name = "UiButtonPwd_Login"
        Me.UiButtonPwd_Login.Size = New System.Drawing.Size(100, 28)
        Me.UiButtonPwd_Login.TabIndex = 6
        Me.UiButtonPwd_Login.Text = "Login"
        Me.UiButtonPwd_Login.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 212)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Azure AD Domain:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-1, 181)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 20)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "URL Resource:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-1, 148)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Client ID:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxPwd_AzureAdDomain
        '
        Me.TextBoxPwd_AzureAdDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPwd_AzureAdDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxPwd_AzureAdDomain.Location = New System.Drawing.Point(163, 211)
        Me.TextBoxPwd_AzureAdDomain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxPwd_AzureAdDomain.Name = "TextBoxPwd_AzureAdDomain"
        Me.TextBoxPwd_AzureAdDomain.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxPwd_AzureAdDomain.TabIndex = 5
        Me.TextBoxPwd_AzureAdDomain.Text = "xxx.onmicrosoft.com"
        '
        'TextBoxPwd_UrlResource
        '
        Me.TextBoxPwd_UrlResource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPwd_UrlResource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxPwd_UrlResource.Location = New System.Drawing.Point(163, 178)
        Me.TextBoxPwd_UrlResource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxPwd_UrlResource.Name = "TextBoxPwd_UrlResource"
        Me.TextBoxPwd_UrlResource.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxPwd_UrlResource.TabIndex = 4
        Me.TextBoxPwd_UrlResource.Text = "https://xxx.crm3.dynamics.com"
        '
        'TextBoxPwd_ClientId
        '
        Me.TextBoxPwd_ClientId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPwd_ClientId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxPwd_ClientId.Location = New System.Drawing.Point(163, 144)
        Me.TextBoxPwd_ClientId.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBoxPwd_ClientId.Name = "TextBoxPwd_ClientId"
        Me.TextBoxPwd_ClientId.Size = New System.Drawing.Size(412, 24)
        Me.TextBoxPwd_ClientId.TabIndex = 1
        '
        'UiGroupBoxTop
        '
        Me.UiGroupBoxTop.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxTop.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxTop.Controls.Add(Me.UiButtonProxy)
        Me.UiGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxTop.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiGroupBoxTop.Name = "UiGroupBoxTop"
        Me.UiGroupBoxTop.Size = New System.Drawing.Size(592, 52)
        Me.UiGroupBoxTop.TabIndex = 6
        Me.UiGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonProxy
        '
        Me.UiButtonProxy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonProxy.HighlightActiveButton = False
        Me.UiButtonProxy.Location = New System.Drawing.Point(464, 4)
        Me.UiButtonProxy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UiButtonProxy.Name = "UiButtonProxy"
        Me.UiButtonProxy.Size = New System.Drawing.Size(124, 42)
        Me.UiButtonProxy.TabIndex = 10
        Me.UiButtonProxy.Text = "Proxy / Endpoint Setup"
        Me.UiButtonProxy.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'DT_LoginForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 529)
        Me.Controls.Add(Me.UiGroupBoxMain)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "DT_LoginForm"
        Me.Text = "DemandTools Login"
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxMain.ResumeLayout(False)
        CType(Me.UiTabLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabLogin.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents UiGroupBoxMain As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiTabLogin As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents picPictureBoxCompanyLogo As System.Windows.Forms.PictureBox
    Friend WithEvents UiCheckBoxClientId_SaveSettings As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxClientId_AutoLogin As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonClientId_Cancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClientId_Login As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddwLablePassword As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ddwLabelUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxClientId_AzureAdDomain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxClientId_ClientSecret As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxClientId_UrlResource As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxClientId_ClientId As System.Windows.Forms.TextBox
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonProxy As Janus.Windows.EditControls.UIButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents UiCheckBoxPwd_SaveSettings As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonPwd_Cancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonPwd_Login As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPwd_AzureAdDomain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPwd_UrlResource As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPwd_ClientId As System.Windows.Forms.TextBox
    Friend WithEvents LabelStatusClientId As System.Windows.Forms.Label
    Friend WithEvents LabelStatusPwd As System.Windows.Forms.Label
End Class
