<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DT_Login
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

    Friend WithEvents ddwLabelUserName As System.Windows.Forms.Label
    Friend WithEvents ddwTextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents ddwTextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents ddwLablePassword As System.Windows.Forms.Label
    Friend WithEvents UiGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonProxy As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiTabLogin As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxSavePassword As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxAutoLogin As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxLongTermToken As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents WebBrowserOauth As System.Windows.Forms.WebBrowser
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCustomDomain As System.Windows.Forms.TextBox
    Friend WithEvents UiCheckBox1Sandbox As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonSetCustomDomain As Janus.Windows.EditControls.UIButton
    Friend WithEvents NumericEditBoxCustomAPI As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents UiCheckBoxCustomAPI As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxConnectedApp As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.ddwLabelUserName = New System.Windows.Forms.Label()
        Me.ddwTextBoxUserName = New System.Windows.Forms.TextBox()
        Me.ddwTextBoxPassword = New System.Windows.Forms.TextBox()
        Me.ddwLablePassword = New System.Windows.Forms.Label()
        Me.UiGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonProxy = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiTabLogin = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiCheckBoxSavePassword = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxAutoLogin = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLogin = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.WebBrowserOauth = New System.Windows.Forms.WebBrowser()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxConnectedApp = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxCustomAPI = New Janus.Windows.EditControls.UICheckBox()
        Me.NumericEditBoxCustomAPI = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.UiButtonSetCustomDomain = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxCustomDomain = New System.Windows.Forms.TextBox()
        Me.UiCheckBox1Sandbox = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxLongTermToken = New Janus.Windows.EditControls.UICheckBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.picPictureBoxCompanyLogo = New System.Windows.Forms.PictureBox()
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTop.SuspendLayout()
        CType(Me.UiTabLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabLogin.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ddwLabelUserName
        '
        Me.ddwLabelUserName.BackColor = System.Drawing.Color.Transparent
        Me.ddwLabelUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwLabelUserName.Location = New System.Drawing.Point(23, 120)
        Me.ddwLabelUserName.Name = "ddwLabelUserName"
        Me.ddwLabelUserName.Size = New System.Drawing.Size(64, 16)
        Me.ddwLabelUserName.TabIndex = 1
        Me.ddwLabelUserName.Text = "User name:"
        Me.ddwLabelUserName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ddwTextBoxUserName
        '
        Me.ddwTextBoxUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwTextBoxUserName.Location = New System.Drawing.Point(87, 118)
        Me.ddwTextBoxUserName.Name = "ddwTextBoxUserName"
        Me.ddwTextBoxUserName.Size = New System.Drawing.Size(200, 20)
        Me.ddwTextBoxUserName.TabIndex = 1
        '
        'ddwTextBoxPassword
        '
        Me.ddwTextBoxPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwTextBoxPassword.Location = New System.Drawing.Point(87, 140)
        Me.ddwTextBoxPassword.Name = "ddwTextBoxPassword"
        Me.ddwTextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ddwTextBoxPassword.Size = New System.Drawing.Size(200, 20)
        Me.ddwTextBoxPassword.TabIndex = 2
        '
        'ddwLablePassword
        '
        Me.ddwLablePassword.BackColor = System.Drawing.Color.Transparent
        Me.ddwLablePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddwLablePassword.Location = New System.Drawing.Point(23, 142)
        Me.ddwLablePassword.Name = "ddwLablePassword"
        Me.ddwLablePassword.Size = New System.Drawing.Size(60, 16)
        Me.ddwLablePassword.TabIndex = 1
        Me.ddwLablePassword.Text = "Password:"
        Me.ddwLablePassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UiGroupBoxTop
        '
        Me.UiGroupBoxTop.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxTop.Controls.Add(Me.UiButtonProxy)
        Me.UiGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxTop.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxTop.Name = "UiGroupBoxTop"
        Me.UiGroupBoxTop.Size = New System.Drawing.Size(357, 42)
        Me.UiGroupBoxTop.TabIndex = 6
        Me.UiGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonProxy
        '
        Me.UiButtonProxy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonProxy.HighlightActiveButton = False
        Me.UiButtonProxy.Location = New System.Drawing.Point(261, 3)
        Me.UiButtonProxy.Name = "UiButtonProxy"
        Me.UiButtonProxy.Size = New System.Drawing.Size(93, 34)
        Me.UiButtonProxy.TabIndex = 7
        Me.UiButtonProxy.Text = "Proxy / Endpoint Setup"
        Me.UiButtonProxy.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiTabLogin
        '
        Me.UiTabLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTabLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiTabLogin.Location = New System.Drawing.Point(0, 42)
        Me.UiTabLogin.Name = "UiTabLogin"
        Me.UiTabLogin.Size = New System.Drawing.Size(357, 696)
        Me.UiTabLogin.TabIndex = 7
        Me.UiTabLogin.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2})
        Me.UiTabLogin.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.picPictureBoxCompanyLogo)
        Me.UiTabPage1.Controls.Add(Me.UiCheckBoxSavePassword)
        Me.UiTabPage1.Controls.Add(Me.UiCheckBoxAutoLogin)
        Me.UiTabPage1.Controls.Add(Me.UiButtonCancel)
        Me.UiTabPage1.Controls.Add(Me.UiButtonLogin)
        Me.UiTabPage1.Controls.Add(Me.ddwLablePassword)
        Me.UiTabPage1.Controls.Add(Me.ddwLabelUserName)
        Me.UiTabPage1.Controls.Add(Me.ddwTextBoxPassword)
        Me.UiTabPage1.Controls.Add(Me.ddwTextBoxUserName)
        Me.UiTabPage1.Key = "soap"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 24)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(355, 671)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Tag = "soap"
        Me.UiTabPage1.Text = "Salesforce API Login"
        '
        'UiCheckBoxSavePassword
        '
        Me.UiCheckBoxSavePassword.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSavePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxSavePassword.Location = New System.Drawing.Point(190, 166)
        Me.UiCheckBoxSavePassword.Name = "UiCheckBoxSavePassword"
        Me.UiCheckBoxSavePassword.Size = New System.Drawing.Size(110, 23)
        Me.UiCheckBoxSavePassword.TabIndex = 7
        Me.UiCheckBoxSavePassword.Text = "Save Password"
        Me.UiCheckBoxSavePassword.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAutoLogin
        '
        Me.UiCheckBoxAutoLogin.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAutoLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxAutoLogin.Location = New System.Drawing.Point(190, 193)
        Me.UiCheckBoxAutoLogin.Name = "UiCheckBoxAutoLogin"
        Me.UiCheckBoxAutoLogin.Size = New System.Drawing.Size(110, 23)
        Me.UiCheckBoxAutoLogin.TabIndex = 7
        Me.UiCheckBoxAutoLogin.Text = "Auto Login"
        Me.UiCheckBoxAutoLogin.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(212, 238)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 4
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLogin
        '
        Me.UiButtonLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonLogin.HighlightActiveButton = False
        Me.UiButtonLogin.Location = New System.Drawing.Point(87, 238)
        Me.UiButtonLogin.Name = "UiButtonLogin"
        Me.UiButtonLogin.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonLogin.TabIndex = 3
        Me.UiButtonLogin.Text = "Login"
        Me.UiButtonLogin.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.WebBrowserOauth)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox1)
        Me.UiTabPage2.Key = "oauth"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 24)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(355, 671)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Tag = "oauth"
        Me.UiTabPage2.Text = "Salesforce OAuth Login"
        '
        'WebBrowserOauth
        '
        Me.WebBrowserOauth.AllowWebBrowserDrop = False
        Me.WebBrowserOauth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserOauth.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowserOauth.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserOauth.Name = "WebBrowserOauth"
        Me.WebBrowserOauth.ScriptErrorsSuppressed = True
        Me.WebBrowserOauth.Size = New System.Drawing.Size(355, 581)
        Me.WebBrowserOauth.TabIndex = 1
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = CType(2, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxConnectedApp)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxCustomAPI)
        Me.UiGroupBox1.Controls.Add(Me.NumericEditBoxCustomAPI)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSetCustomDomain)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.TextBoxCustomDomain)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBox1Sandbox)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxLongTermToken)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 581)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(355, 90)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxConnectedApp
        '
        Me.UiCheckBoxConnectedApp.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxConnectedApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxConnectedApp.Location = New System.Drawing.Point(193, 3)
        Me.UiCheckBoxConnectedApp.Name = "UiCheckBoxConnectedApp"
        Me.UiCheckBoxConnectedApp.Size = New System.Drawing.Size(162, 22)
        Me.UiCheckBoxConnectedApp.TabIndex = 7
        Me.UiCheckBoxConnectedApp.Text = "OAuth Connected App"
        Me.UiCheckBoxConnectedApp.UseCompatibleTextRendering = True
        Me.UiCheckBoxConnectedApp.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCustomAPI
        '
        Me.UiCheckBoxCustomAPI.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCustomAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxCustomAPI.Location = New System.Drawing.Point(6, 29)
        Me.UiCheckBoxCustomAPI.Name = "UiCheckBoxCustomAPI"
        Me.UiCheckBoxCustomAPI.Size = New System.Drawing.Size(137, 21)
        Me.UiCheckBoxCustomAPI.TabIndex = 6
        Me.UiCheckBoxCustomAPI.Text = "Custom API Version:"
        Me.UiCheckBoxCustomAPI.UseCompatibleTextRendering = True
        Me.UiCheckBoxCustomAPI.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'NumericEditBoxCustomAPI
        '
        Me.NumericEditBoxCustomAPI.DecimalDigits = 1
        Me.NumericEditBoxCustomAPI.Enabled = False
        Me.NumericEditBoxCustomAPI.Location = New System.Drawing.Point(149, 29)
        Me.NumericEditBoxCustomAPI.Name = "NumericEditBoxCustomAPI"
        Me.NumericEditBoxCustomAPI.Size = New System.Drawing.Size(37, 22)
        Me.NumericEditBoxCustomAPI.TabIndex = 5
        Me.NumericEditBoxCustomAPI.Text = "33.0"
        Me.NumericEditBoxCustomAPI.Value = New Decimal(New Integer() {330, 0, 0, 65536})
        Me.NumericEditBoxCustomAPI.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSetCustomDomain
        '
        Me.UiButtonSetCustomDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSetCustomDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonSetCustomDomain.HighlightActiveButton = False
        Me.UiButtonSetCustomDomain.Location = New System.Drawing.Point(301, 56)
        Me.UiButtonSetCustomDomain.Name = "UiButtonSetCustomDomain"
        Me.UiButtonSetCustomDomain.Size = New System.Drawing.Size(52, 21)
        Me.UiButtonSetCustomDomain.TabIndex = 4
        Me.UiButtonSetCustomDomain.Text = "Set"
        Me.UiButtonSetCustomDomain.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Custom Domain:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxCustomDomain
        '
        Me.TextBoxCustomDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCustomDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCustomDomain.Location = New System.Drawing.Point(98, 56)
        Me.TextBoxCustomDomain.Name = "TextBoxCustomDomain"
        Me.TextBoxCustomDomain.Size = New System.Drawing.Size(197, 20)
        Me.TextBoxCustomDomain.TabIndex = 2
        '
        'UiCheckBox1Sandbox
        '
        Me.UiCheckBox1Sandbox.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBox1Sandbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBox1Sandbox.Location = New System.Drawing.Point(88, 4)
        Me.UiCheckBox1Sandbox.Name = "UiCheckBox1Sandbox"
        Me.UiCheckBox1Sandbox.Size = New System.Drawing.Size(118, 22)
        Me.UiCheckBox1Sandbox.TabIndex = 1
        Me.UiCheckBox1Sandbox.Text = "Sandbox Login"
        Me.UiCheckBox1Sandbox.UseCompatibleTextRendering = True
        Me.UiCheckBox1Sandbox.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxLongTermToken
        '
        Me.UiCheckBoxLongTermToken.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxLongTermToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxLongTermToken.Location = New System.Drawing.Point(6, 3)
        Me.UiCheckBoxLongTermToken.Name = "UiCheckBoxLongTermToken"
        Me.UiCheckBoxLongTermToken.Size = New System.Drawing.Size(96, 23)
        Me.UiCheckBoxLongTermToken.TabIndex = 0
        Me.UiCheckBoxLongTermToken.Text = "Auto Login"
        Me.UiCheckBoxLongTermToken.UseCompatibleTextRendering = True
        Me.UiCheckBoxLongTermToken.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.OfficeColorScheme = CType(1, Janus.Windows.Ribbon.OfficeColorScheme)
        Me.officeFormAdornerDT.OfficeCustomColor = System.Drawing.Color.SteelBlue
        '
        'picPictureBoxCompanyLogo
        '
        Me.picPictureBoxCompanyLogo.Image = My.Resources.Resources.DemandTools_logo
        Me.picPictureBoxCompanyLogo.Location = New System.Drawing.Point(16, 14)
        Me.picPictureBoxCompanyLogo.Name = "picPictureBoxCompanyLogo"
        Me.picPictureBoxCompanyLogo.Size = New System.Drawing.Size(320, 85)
        Me.picPictureBoxCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPictureBoxCompanyLogo.TabIndex = 8
        Me.picPictureBoxCompanyLogo.TabStop = False
        '
        'DT_Login
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(357, 738)
        Me.Controls.Add(Me.UiTabLogin)
        Me.Controls.Add(Me.UiGroupBoxTop)
        Me.MinimumSize = New System.Drawing.Size(312, 253)
        Me.Name = "DT_Login"
        Me.Text = "DemandTools login"
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTop.ResumeLayout(False)
        CType(Me.UiTabLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabLogin.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        Me.UiTabPage2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPictureBoxCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents UiButtonLogin As Janus.Windows.EditControls.UIButton
    Friend WithEvents picPictureBoxCompanyLogo As PictureBox
End Class
