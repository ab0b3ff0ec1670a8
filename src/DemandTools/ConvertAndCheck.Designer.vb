<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConvertAndCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConvertAndCheck))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.tcContact = New Crownwood.DotNetMagic.Controls.TreeControl()
        Me.ImageListContact = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBoxLeadStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiComboBoxLeadStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonUseContact = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbAccountName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbLastName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbFirstName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel2 = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSearch = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonAccountCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSearchAccount = New Janus.Windows.EditControls.UIButton()
        Me.tbSearchAccountWebSite = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbSearchAccountState = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbSearchAccountCity = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbSearchAccountName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TimerEmailName = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAccount = New System.Windows.Forms.Timer(Me.components)
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBoxLeadStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxLeadStatus.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiTab1
        '
        Me.UiTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTab1.Location = New System.Drawing.Point(0, 0)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(371, 339)
        Me.UiTab1.TabIndex = 1
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage3})
        Me.UiTab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.tcContact)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBoxLeadStatus)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox1)
        Me.UiTabPage1.Key = "Suggested"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(369, 317)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Suggested Records"
        '
        'tcContact
        '
        Me.tcContact.AutoEdit = False
        Me.tcContact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcContact.DoubleClickExpand = Crownwood.DotNetMagic.Controls.ClickExpandAction.None
        Me.tcContact.FocusNode = Nothing
        Me.tcContact.HotBackColor = System.Drawing.Color.Empty
        Me.tcContact.HotForeColor = System.Drawing.Color.Empty
        Me.tcContact.ImageList = Me.ImageListContact
        Me.tcContact.Location = New System.Drawing.Point(0, 0)
        Me.tcContact.Name = "tcContact"
        Me.tcContact.SelectedNode = Nothing
        Me.tcContact.SelectedNoFocusBackColor = System.Drawing.SystemColors.Control
        Me.tcContact.Size = New System.Drawing.Size(369, 240)
        Me.tcContact.TabIndex = 2
        '
        'ImageListContact
        '
        Me.ImageListContact.ImageStream = CType(resources.GetObject("ImageListContact.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListContact.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListContact.Images.SetKeyName(0, "mail.ico")
        Me.ImageListContact.Images.SetKeyName(1, "businessman.ico")
        Me.ImageListContact.Images.SetKeyName(2, "office-building.ico")
        Me.ImageListContact.Images.SetKeyName(3, "star_yellow.ico")
        Me.ImageListContact.Images.SetKeyName(4, "web.ico")
        Me.ImageListContact.Images.SetKeyName(5, "city.ico")
        '
        'UiGroupBoxLeadStatus
        '
        Me.UiGroupBoxLeadStatus.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxLeadStatus.Controls.Add(Me.UiComboBoxLeadStatus)
        Me.UiGroupBoxLeadStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxLeadStatus.Location = New System.Drawing.Point(0, 240)
        Me.UiGroupBoxLeadStatus.Name = "UiGroupBoxLeadStatus"
        Me.UiGroupBoxLeadStatus.Size = New System.Drawing.Size(369, 46)
        Me.UiGroupBoxLeadStatus.TabIndex = 4
        Me.UiGroupBoxLeadStatus.Text = "Converted Lead Status"
        Me.UiGroupBoxLeadStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxLeadStatus
        '
        Me.UiComboBoxLeadStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxLeadStatus.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxLeadStatus.Location = New System.Drawing.Point(6, 19)
        Me.UiComboBoxLeadStatus.Name = "UiComboBoxLeadStatus"
        Me.UiComboBoxLeadStatus.Size = New System.Drawing.Size(351, 20)
        Me.UiComboBoxLeadStatus.TabIndex = 0
        Me.UiComboBoxLeadStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox1.Controls.Add(Me.LabelStatus)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonUseContact)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 286)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(369, 31)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 150
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(172, 2)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.ForeColor = System.Drawing.Color.Red
        Me.LabelStatus.Location = New System.Drawing.Point(3, 8)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(86, 13)
        Me.LabelStatus.TabIndex = 1
        Me.LabelStatus.Text = "Finding Contacts"
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(202, 3)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonUseContact
        '
        Me.UiButtonUseContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonUseContact.HighlightActiveButton = False
        Me.UiButtonUseContact.Location = New System.Drawing.Point(283, 3)
        Me.UiButtonUseContact.Name = "UiButtonUseContact"
        Me.UiButtonUseContact.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonUseContact.TabIndex = 0
        Me.UiButtonUseContact.Text = "Use Record"
        Me.UiButtonUseContact.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.tbEmail)
        Me.UiTabPage2.Controls.Add(Me.Label8)
        Me.UiTabPage2.Controls.Add(Me.tbAccountName)
        Me.UiTabPage2.Controls.Add(Me.Label6)
        Me.UiTabPage2.Controls.Add(Me.tbLastName)
        Me.UiTabPage2.Controls.Add(Me.Label4)
        Me.UiTabPage2.Controls.Add(Me.tbFirstName)
        Me.UiTabPage2.Controls.Add(Me.Label1)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox2)
        Me.UiTabPage2.Key = "Search"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(369, 321)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Search for Contacts"
        '
        'tbEmail
        '
        Me.tbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbEmail.Location = New System.Drawing.Point(90, 91)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(276, 20)
        Me.tbEmail.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(3, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Email"
        '
        'tbAccountName
        '
        Me.tbAccountName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbAccountName.Location = New System.Drawing.Point(90, 64)
        Me.tbAccountName.Name = "tbAccountName"
        Me.tbAccountName.Size = New System.Drawing.Size(276, 20)
        Me.tbAccountName.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Account Name"
        '
        'tbLastName
        '
        Me.tbLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLastName.Location = New System.Drawing.Point(90, 37)
        Me.tbLastName.Name = "tbLastName"
        Me.tbLastName.Size = New System.Drawing.Size(276, 20)
        Me.tbLastName.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Last Name"
        '
        'tbFirstName
        '
        Me.tbFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbFirstName.Location = New System.Drawing.Point(90, 11)
        Me.tbFirstName.Name = "tbFirstName"
        Me.tbFirstName.Size = New System.Drawing.Size(276, 20)
        Me.tbFirstName.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "First Name"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox2.Controls.Add(Me.UiButtonCancel2)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSearch)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 290)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(369, 31)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel2
        '
        Me.UiButtonCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel2.Location = New System.Drawing.Point(202, 3)
        Me.UiButtonCancel2.Name = "UiButtonCancel2"
        Me.UiButtonCancel2.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel2.TabIndex = 0
        Me.UiButtonCancel2.Text = "Cancel"
        Me.UiButtonCancel2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSearch
        '
        Me.UiButtonSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSearch.Location = New System.Drawing.Point(283, 3)
        Me.UiButtonSearch.Name = "UiButtonSearch"
        Me.UiButtonSearch.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonSearch.TabIndex = 0
        Me.UiButtonSearch.Text = "Search"
        Me.UiButtonSearch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.UiGroupBox3)
        Me.UiTabPage3.Controls.Add(Me.tbSearchAccountWebSite)
        Me.UiTabPage3.Controls.Add(Me.Label2)
        Me.UiTabPage3.Controls.Add(Me.tbSearchAccountState)
        Me.UiTabPage3.Controls.Add(Me.Label3)
        Me.UiTabPage3.Controls.Add(Me.tbSearchAccountCity)
        Me.UiTabPage3.Controls.Add(Me.Label5)
        Me.UiTabPage3.Controls.Add(Me.tbSearchAccountName)
        Me.UiTabPage3.Controls.Add(Me.Label7)
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(369, 321)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Tag = "SearchAccounts"
        Me.UiTabPage3.Text = "Search for Accounts"
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox3.Controls.Add(Me.UiButtonAccountCancel)
        Me.UiGroupBox3.Controls.Add(Me.UiButtonSearchAccount)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox3.Location = New System.Drawing.Point(0, 290)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(369, 31)
        Me.UiGroupBox3.TabIndex = 22
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAccountCancel
        '
        Me.UiButtonAccountCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonAccountCancel.Location = New System.Drawing.Point(202, 3)
        Me.UiButtonAccountCancel.Name = "UiButtonAccountCancel"
        Me.UiButtonAccountCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonAccountCancel.TabIndex = 0
        Me.UiButtonAccountCancel.Text = "Cancel"
        Me.UiButtonAccountCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSearchAccount
        '
        Me.UiButtonSearchAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSearchAccount.Location = New System.Drawing.Point(283, 3)
        Me.UiButtonSearchAccount.Name = "UiButtonSearchAccount"
        Me.UiButtonSearchAccount.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonSearchAccount.TabIndex = 0
        Me.UiButtonSearchAccount.Text = "Search"
        Me.UiButtonSearchAccount.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'tbSearchAccountWebSite
        '
        Me.tbSearchAccountWebSite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearchAccountWebSite.Location = New System.Drawing.Point(90, 91)
        Me.tbSearchAccountWebSite.Name = "tbSearchAccountWebSite"
        Me.tbSearchAccountWebSite.Size = New System.Drawing.Size(276, 20)
        Me.tbSearchAccountWebSite.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Web Site"
        '
        'tbSearchAccountState
        '
        Me.tbSearchAccountState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearchAccountState.Location = New System.Drawing.Point(90, 64)
        Me.tbSearchAccountState.Name = "tbSearchAccountState"
        Me.tbSearchAccountState.Size = New System.Drawing.Size(276, 20)
        Me.tbSearchAccountState.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Billing State"
        '
        'tbSearchAccountCity
        '
        Me.tbSearchAccountCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearchAccountCity.Location = New System.Drawing.Point(90, 37)
        Me.tbSearchAccountCity.Name = "tbSearchAccountCity"
        Me.tbSearchAccountCity.Size = New System.Drawing.Size(276, 20)
        Me.tbSearchAccountCity.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Billing City"
        '
        'tbSearchAccountName
        '
        Me.tbSearchAccountName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearchAccountName.Location = New System.Drawing.Point(90, 11)
        Me.tbSearchAccountName.Name = "tbSearchAccountName"
        Me.tbSearchAccountName.Size = New System.Drawing.Size(276, 20)
        Me.tbSearchAccountName.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Account Name"
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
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
        'ConvertAndCheck
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(371, 339)
        Me.Controls.Add(Me.UiTab1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "ConvertAndCheck"
        Me.Text = "Convert Lead to Contact/Account"
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBoxLeadStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxLeadStatus.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiTabPage3.ResumeLayout(False)
        Me.UiTabPage3.PerformLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiTab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonUseContact As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSearch As Janus.Windows.EditControls.UIButton
    Friend WithEvents tbEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents ImageListContact As System.Windows.Forms.ImageList
    Friend WithEvents TimerEmailName As System.Windows.Forms.Timer
    Friend WithEvents tcContact As Crownwood.DotNetMagic.Controls.TreeControl
    Friend WithEvents UiGroupBoxLeadStatus As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxLeadStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiTabPage3 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents tbSearchAccountWebSite As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbSearchAccountState As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbSearchAccountCity As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbSearchAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonAccountCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSearchAccount As Janus.Windows.EditControls.UIButton
    Friend WithEvents TimerAccount As System.Windows.Forms.Timer
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class
