<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySetting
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Me.OptionsTbProxyServer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.OptionTbPort = New System.Windows.Forms.TextBox
        Me.OptionTbUserName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.OptionTbPassword = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.OptionTbDomain = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxEndPoint = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxBypass = New System.Windows.Forms.TextBox
        Me.uIGroupBoxBase = New Janus.Windows.EditControls.UIGroupBox
        Me.uIButtonCancel = New Janus.Windows.EditControls.UIButton
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIButtonOK = New Janus.Windows.EditControls.UIButton
        Me.uIGroupBoxEndPoint = New Janus.Windows.EditControls.UIGroupBox
        Me.uICheckBoxUseCustomEndpoint = New Janus.Windows.EditControls.UICheckBox
        Me.uICheckBoxByPassProxy = New Janus.Windows.EditControls.UICheckBox
        Me.UiCheckBoxUseDefaultProxy = New Janus.Windows.EditControls.UICheckBox
        Me.uICheckBoxUseProxy = New Janus.Windows.EditControls.UICheckBox
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.uIGroupBoxBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxBase.SuspendLayout()
        CType(Me.uIGroupBoxEndPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxEndPoint.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OptionsTbProxyServer
        '
        Me.OptionsTbProxyServer.Location = New System.Drawing.Point(86, 40)
        Me.OptionsTbProxyServer.Name = "OptionsTbProxyServer"
        Me.OptionsTbProxyServer.Size = New System.Drawing.Size(264, 20)
        Me.OptionsTbProxyServer.TabIndex = 7
        Me.OptionsTbProxyServer.Text = "enter server name (no http://)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Proxy Server:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(6, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Port:"
        '
        'OptionTbPort
        '
        Me.OptionTbPort.Location = New System.Drawing.Point(86, 64)
        Me.OptionTbPort.Name = "OptionTbPort"
        Me.OptionTbPort.Size = New System.Drawing.Size(264, 20)
        Me.OptionTbPort.TabIndex = 6
        Me.OptionTbPort.Text = "80"
        '
        'OptionTbUserName
        '
        Me.OptionTbUserName.Location = New System.Drawing.Point(86, 88)
        Me.OptionTbUserName.Name = "OptionTbUserName"
        Me.OptionTbUserName.Size = New System.Drawing.Size(264, 20)
        Me.OptionTbUserName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "UserName:"
        '
        'OptionTbPassword
        '
        Me.OptionTbPassword.Location = New System.Drawing.Point(86, 112)
        Me.OptionTbPassword.Name = "OptionTbPassword"
        Me.OptionTbPassword.PasswordChar = "*"c
        Me.OptionTbPassword.Size = New System.Drawing.Size(264, 20)
        Me.OptionTbPassword.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Password:"
        '
        'OptionTbDomain
        '
        Me.OptionTbDomain.Location = New System.Drawing.Point(86, 136)
        Me.OptionTbDomain.Name = "OptionTbDomain"
        Me.OptionTbDomain.Size = New System.Drawing.Size(264, 20)
        Me.OptionTbDomain.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Domain:"
        '
        'TextBoxEndPoint
        '
        Me.TextBoxEndPoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEndPoint.Location = New System.Drawing.Point(6, 74)
        Me.TextBoxEndPoint.Name = "TextBoxEndPoint"
        Me.TextBoxEndPoint.Size = New System.Drawing.Size(343, 20)
        Me.TextBoxEndPoint.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(344, 32)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Only add in a value in the box below if you have a test/development instance of salesforce that is located on a separate server"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Bypass:"
        '
        'TextBoxBypass
        '
        Me.TextBoxBypass.Location = New System.Drawing.Point(86, 162)
        Me.TextBoxBypass.Multiline = True
        Me.TextBoxBypass.Name = "TextBoxBypass"
        Me.TextBoxBypass.Size = New System.Drawing.Size(264, 57)
        Me.TextBoxBypass.TabIndex = 6
        '
        'uIGroupBoxBase
        '
        Me.uIGroupBoxBase.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.uIGroupBoxBase.Controls.Add(Me.uIButtonCancel)
        Me.uIGroupBoxBase.Controls.Add(Me.uIButtonOK)
        Me.uIGroupBoxBase.Controls.Add(Me.uIGroupBoxEndPoint)
        Me.uIGroupBoxBase.Controls.Add(Me.uICheckBoxByPassProxy)
        Me.uIGroupBoxBase.Controls.Add(Me.UiCheckBoxUseDefaultProxy)
        Me.uIGroupBoxBase.Controls.Add(Me.uICheckBoxUseProxy)
        Me.uIGroupBoxBase.Controls.Add(Me.Label1)
        Me.uIGroupBoxBase.Controls.Add(Me.Label5)
        Me.uIGroupBoxBase.Controls.Add(Me.Label7)
        Me.uIGroupBoxBase.Controls.Add(Me.OptionTbDomain)
        Me.uIGroupBoxBase.Controls.Add(Me.OptionsTbProxyServer)
        Me.uIGroupBoxBase.Controls.Add(Me.TextBoxBypass)
        Me.uIGroupBoxBase.Controls.Add(Me.Label3)
        Me.uIGroupBoxBase.Controls.Add(Me.Label2)
        Me.uIGroupBoxBase.Controls.Add(Me.OptionTbPassword)
        Me.uIGroupBoxBase.Controls.Add(Me.Label4)
        Me.uIGroupBoxBase.Controls.Add(Me.OptionTbUserName)
        Me.uIGroupBoxBase.Controls.Add(Me.OptionTbPort)
        Me.uIGroupBoxBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxBase.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.uIGroupBoxBase.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxBase.Name = "uIGroupBoxBase"
        Me.uIGroupBoxBase.Size = New System.Drawing.Size(376, 584)
        Me.uIGroupBoxBase.TabIndex = 15
        Me.uIGroupBoxBase.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCancel
        '
        Me.uIButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCancel.HighlightActiveButton = False
        Me.uIButtonCancel.Location = New System.Drawing.Point(277, 558)
        Me.uIButtonCancel.Name = "uIButtonCancel"
        Me.uIButtonCancel.Size = New System.Drawing.Size(96, 23)
        Me.uIButtonCancel.TabIndex = 12
        Me.uIButtonCancel.Text = "Cancel"
        Me.uIButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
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
        'uIButtonOK
        '
        Me.uIButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonOK.Location = New System.Drawing.Point(173, 558)
        Me.uIButtonOK.Name = "uIButtonOK"
        Me.uIButtonOK.Size = New System.Drawing.Size(96, 23)
        Me.uIButtonOK.TabIndex = 11
        Me.uIButtonOK.Text = "OK"
        Me.uIButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxEndPoint
        '
        Me.uIGroupBoxEndPoint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIGroupBoxEndPoint.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.uIGroupBoxEndPoint.Controls.Add(Me.Label6)
        Me.uIGroupBoxEndPoint.Controls.Add(Me.TextBoxEndPoint)
        Me.uIGroupBoxEndPoint.Controls.Add(Me.uICheckBoxUseCustomEndpoint)
        Me.uIGroupBoxEndPoint.Location = New System.Drawing.Point(9, 270)
        Me.uIGroupBoxEndPoint.Name = "uIGroupBoxEndPoint"
        Me.uIGroupBoxEndPoint.Size = New System.Drawing.Size(355, 100)
        Me.uIGroupBoxEndPoint.TabIndex = 10
        Me.uIGroupBoxEndPoint.Text = "Custom Endpoint"
        Me.uIGroupBoxEndPoint.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxUseCustomEndpoint
        '
        Me.uICheckBoxUseCustomEndpoint.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxUseCustomEndpoint.Location = New System.Drawing.Point(6, 45)
        Me.uICheckBoxUseCustomEndpoint.Name = "uICheckBoxUseCustomEndpoint"
        Me.uICheckBoxUseCustomEndpoint.Size = New System.Drawing.Size(214, 23)
        Me.uICheckBoxUseCustomEndpoint.TabIndex = 9
        Me.uICheckBoxUseCustomEndpoint.Text = "Use Custom Endpoint"
        Me.uICheckBoxUseCustomEndpoint.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxByPassProxy
        '
        Me.uICheckBoxByPassProxy.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxByPassProxy.Location = New System.Drawing.Point(9, 228)
        Me.uICheckBoxByPassProxy.Name = "uICheckBoxByPassProxy"
        Me.uICheckBoxByPassProxy.Size = New System.Drawing.Size(341, 23)
        Me.uICheckBoxByPassProxy.TabIndex = 8
        Me.uICheckBoxByPassProxy.Text = "Bypass Proxy for Local addresses"
        Me.uICheckBoxByPassProxy.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxUseDefaultProxy
        '
        Me.UiCheckBoxUseDefaultProxy.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseDefaultProxy.Location = New System.Drawing.Point(122, 9)
        Me.UiCheckBoxUseDefaultProxy.Name = "UiCheckBoxUseDefaultProxy"
        Me.UiCheckBoxUseDefaultProxy.Size = New System.Drawing.Size(147, 23)
        Me.UiCheckBoxUseDefaultProxy.TabIndex = 0
        Me.UiCheckBoxUseDefaultProxy.Text = "Use Default Proxy"
        Me.UiCheckBoxUseDefaultProxy.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxUseProxy
        '
        Me.uICheckBoxUseProxy.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxUseProxy.Location = New System.Drawing.Point(7, 9)
        Me.uICheckBoxUseProxy.Name = "uICheckBoxUseProxy"
        Me.uICheckBoxUseProxy.Size = New System.Drawing.Size(92, 23)
        Me.uICheckBoxUseProxy.TabIndex = 0
        Me.uICheckBoxUseProxy.Text = "Use Proxy"
        Me.uICheckBoxUseProxy.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = CType(1, Janus.Windows.Ribbon.VisualStyle)
        '
        'ProxySetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 584)
        Me.Controls.Add(Me.uIGroupBoxBase)
        Me.Name = "ProxySetting"
        Me.Text = "Proxy"
        CType(Me.uIGroupBoxBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxBase.ResumeLayout(False)
        Me.uIGroupBoxBase.PerformLayout()
        CType(Me.uIGroupBoxEndPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxEndPoint.ResumeLayout(False)
        Me.uIGroupBoxEndPoint.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OptionsTbProxyServer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OptionTbPort As System.Windows.Forms.TextBox
    Friend WithEvents OptionTbUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OptionTbPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OptionTbDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEndPoint As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBypass As System.Windows.Forms.TextBox
    Friend WithEvents uIGroupBoxBase As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxEndPoint As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uICheckBoxUseCustomEndpoint As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uICheckBoxByPassProxy As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxUseDefaultProxy As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents uICheckBoxUseProxy As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents uIButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonOK As Janus.Windows.EditControls.UIButton
End Class
