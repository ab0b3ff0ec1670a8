<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAccount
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
        Dim UiComboBoxItem1 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem2 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem3 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem4 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem5 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem6 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem7 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem8 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem9 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem10 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem11 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem12 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectAccount))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiCbWebsite = New Janus.Windows.EditControls.UIComboBox()
        Me.UiCbState = New Janus.Windows.EditControls.UIComboBox()
        Me.UiCbCity = New Janus.Windows.EditControls.UIComboBox()
        Me.UIcbAccountName = New Janus.Windows.EditControls.UIComboBox()
        Me.tbWebsite = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbState = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbCity = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbAccountName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New HelpIcon()
        Me.UiButtonCancel2 = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSearch = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.tcContact = New Crownwood.DotNetMagic.Controls.TreeControl()
        Me.ImageListContact = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonUseAccount = New Janus.Windows.EditControls.UIButton()
        Me.TimerAccount = New System.Windows.Forms.Timer(Me.components)
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiTab1
        '
        Me.UiTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTab1.Location = New System.Drawing.Point(0, 0)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(486, 299)
        Me.UiTab1.TabIndex = 2
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage2, Me.UiTabPage1})
        Me.UiTab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.UiCbWebsite)
        Me.UiTabPage2.Controls.Add(Me.UiCbState)
        Me.UiTabPage2.Controls.Add(Me.UiCbCity)
        Me.UiTabPage2.Controls.Add(Me.UIcbAccountName)
        Me.UiTabPage2.Controls.Add(Me.tbWebsite)
        Me.UiTabPage2.Controls.Add(Me.Label8)
        Me.UiTabPage2.Controls.Add(Me.tbState)
        Me.UiTabPage2.Controls.Add(Me.Label6)
        Me.UiTabPage2.Controls.Add(Me.tbCity)
        Me.UiTabPage2.Controls.Add(Me.Label4)
        Me.UiTabPage2.Controls.Add(Me.tbAccountName)
        Me.UiTabPage2.Controls.Add(Me.Label1)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox2)
        Me.UiTabPage2.Key = "Search"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(484, 277)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Search for Accounts"
        '
        'UiCbWebsite
        '
        Me.UiCbWebsite.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UiComboBoxItem1.FormatStyle.Alpha = 0
        UiComboBoxItem1.IsSeparator = False
        UiComboBoxItem1.Text = "Contains"
        UiComboBoxItem1.Value = "Contains"
        UiComboBoxItem2.FormatStyle.Alpha = 0
        UiComboBoxItem2.IsSeparator = False
        UiComboBoxItem2.Text = "Starts with"
        UiComboBoxItem2.Value = "Starts with"
        UiComboBoxItem3.FormatStyle.Alpha = 0
        UiComboBoxItem3.IsSeparator = False
        UiComboBoxItem3.Text = "Ends with"
        UiComboBoxItem3.Value = "Ends with"
        Me.UiCbWebsite.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem1, UiComboBoxItem2, UiComboBoxItem3})
        Me.UiCbWebsite.Location = New System.Drawing.Point(90, 90)
        Me.UiCbWebsite.Name = "UiCbWebsite"
        Me.UiCbWebsite.SelectedIndex = 1
        Me.UiCbWebsite.Size = New System.Drawing.Size(142, 20)
        Me.UiCbWebsite.TabIndex = 14
        Me.UiCbWebsite.Text = "Starts with"
        Me.UiCbWebsite.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCbState
        '
        Me.UiCbState.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UiComboBoxItem4.FormatStyle.Alpha = 0
        UiComboBoxItem4.IsSeparator = False
        UiComboBoxItem4.Text = "Contains"
        UiComboBoxItem4.Value = "Contains"
        UiComboBoxItem5.FormatStyle.Alpha = 0
        UiComboBoxItem5.IsSeparator = False
        UiComboBoxItem5.Text = "Starts with"
        UiComboBoxItem5.Value = "Starts with"
        UiComboBoxItem6.FormatStyle.Alpha = 0
        UiComboBoxItem6.IsSeparator = False
        UiComboBoxItem6.Text = "Ends with"
        UiComboBoxItem6.Value = "Ends with"
        Me.UiCbState.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem4, UiComboBoxItem5, UiComboBoxItem6})
        Me.UiCbState.Location = New System.Drawing.Point(90, 63)
        Me.UiCbState.Name = "UiCbState"
        Me.UiCbState.SelectedIndex = 1
        Me.UiCbState.Size = New System.Drawing.Size(142, 20)
        Me.UiCbState.TabIndex = 14
        Me.UiCbState.Text = "Starts with"
        Me.UiCbState.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCbCity
        '
        Me.UiCbCity.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UiComboBoxItem7.FormatStyle.Alpha = 0
        UiComboBoxItem7.IsSeparator = False
        UiComboBoxItem7.Text = "Contains"
        UiComboBoxItem7.Value = "Contains"
        UiComboBoxItem8.FormatStyle.Alpha = 0
        UiComboBoxItem8.IsSeparator = False
        UiComboBoxItem8.Text = "Starts with"
        UiComboBoxItem8.Value = "Starts with"
        UiComboBoxItem9.FormatStyle.Alpha = 0
        UiComboBoxItem9.IsSeparator = False
        UiComboBoxItem9.Text = "Ends with"
        UiComboBoxItem9.Value = "Ends with"
        Me.UiCbCity.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem7, UiComboBoxItem8, UiComboBoxItem9})
        Me.UiCbCity.Location = New System.Drawing.Point(90, 36)
        Me.UiCbCity.Name = "UiCbCity"
        Me.UiCbCity.SelectedIndex = 1
        Me.UiCbCity.Size = New System.Drawing.Size(142, 20)
        Me.UiCbCity.TabIndex = 14
        Me.UiCbCity.Text = "Starts with"
        Me.UiCbCity.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UIcbAccountName
        '
        Me.UIcbAccountName.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UiComboBoxItem10.FormatStyle.Alpha = 0
        UiComboBoxItem10.IsSeparator = False
        UiComboBoxItem10.Text = "Contains"
        UiComboBoxItem10.Value = "Contains"
        UiComboBoxItem11.FormatStyle.Alpha = 0
        UiComboBoxItem11.IsSeparator = False
        UiComboBoxItem11.Text = "Starts with"
        UiComboBoxItem11.Value = "Starts with"
        UiComboBoxItem12.FormatStyle.Alpha = 0
        UiComboBoxItem12.IsSeparator = False
        UiComboBoxItem12.Text = "Ends with"
        UiComboBoxItem12.Value = "Ends with"
        Me.UIcbAccountName.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem10, UiComboBoxItem11, UiComboBoxItem12})
        Me.UIcbAccountName.Location = New System.Drawing.Point(90, 10)
        Me.UIcbAccountName.Name = "UIcbAccountName"
        Me.UIcbAccountName.SelectedIndex = 1
        Me.UIcbAccountName.Size = New System.Drawing.Size(142, 20)
        Me.UIcbAccountName.TabIndex = 14
        Me.UIcbAccountName.Text = "Starts with"
        Me.UIcbAccountName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'tbWebsite
        '
        Me.tbWebsite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbWebsite.Location = New System.Drawing.Point(238, 91)
        Me.tbWebsite.Name = "tbWebsite"
        Me.tbWebsite.Size = New System.Drawing.Size(243, 20)
        Me.tbWebsite.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(3, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Website"
        '
        'tbState
        '
        Me.tbState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbState.Location = New System.Drawing.Point(238, 64)
        Me.tbState.Name = "tbState"
        Me.tbState.Size = New System.Drawing.Size(243, 20)
        Me.tbState.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "State"
        '
        'tbCity
        '
        Me.tbCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCity.Location = New System.Drawing.Point(238, 37)
        Me.tbCity.Name = "tbCity"
        Me.tbCity.Size = New System.Drawing.Size(243, 20)
        Me.tbCity.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "City"
        '
        'tbAccountName
        '
        Me.tbAccountName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbAccountName.Location = New System.Drawing.Point(238, 11)
        Me.tbAccountName.Name = "tbAccountName"
        Me.tbAccountName.Size = New System.Drawing.Size(243, 20)
        Me.tbAccountName.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Account Name"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonCancel2)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSearch)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 246)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(484, 31)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 148
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(287, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'UiButtonCancel2
        '
        Me.UiButtonCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel2.Location = New System.Drawing.Point(317, 3)
        Me.UiButtonCancel2.Name = "UiButtonCancel2"
        Me.UiButtonCancel2.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel2.TabIndex = 0
        Me.UiButtonCancel2.Text = "Cancel"
        Me.UiButtonCancel2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSearch
        '
        Me.UiButtonSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSearch.Location = New System.Drawing.Point(398, 3)
        Me.UiButtonSearch.Name = "UiButtonSearch"
        Me.UiButtonSearch.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonSearch.TabIndex = 0
        Me.UiButtonSearch.Text = "Search"
        Me.UiButtonSearch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.tcContact)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox1)
        Me.UiTabPage1.Enabled = False
        Me.UiTabPage1.Key = "Suggested"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(484, 281)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Suggested Accounts"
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
        Me.tcContact.Size = New System.Drawing.Size(484, 250)
        Me.tcContact.TabIndex = 2
        '
        'ImageListContact
        '
        Me.ImageListContact.ImageStream = CType(resources.GetObject("ImageListContact.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListContact.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListContact.Images.SetKeyName(0, "office-building.ico")
        Me.ImageListContact.Images.SetKeyName(1, "houses.ico")
        Me.ImageListContact.Images.SetKeyName(2, "web.ico")
        Me.ImageListContact.Images.SetKeyName(3, "user1.ico")
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.LabelStatus)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonUseAccount)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 250)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(484, 31)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.ForeColor = System.Drawing.Color.Red
        Me.LabelStatus.Location = New System.Drawing.Point(3, 8)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(89, 13)
        Me.LabelStatus.TabIndex = 1
        Me.LabelStatus.Text = "Finding Accounts"
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(317, 3)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonUseAccount
        '
        Me.UiButtonUseAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonUseAccount.HighlightActiveButton = False
        Me.UiButtonUseAccount.Location = New System.Drawing.Point(398, 3)
        Me.UiButtonUseAccount.Name = "UiButtonUseAccount"
        Me.UiButtonUseAccount.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonUseAccount.TabIndex = 0
        Me.UiButtonUseAccount.Text = "Use Account"
        Me.UiButtonUseAccount.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TimerAccount
        '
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
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.VS2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'SelectAccount
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(486, 299)
        Me.Controls.Add(Me.UiTab1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "SelectAccount"
        Me.Text = "Select New Parent Account"
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiTab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents tcContact As Crownwood.DotNetMagic.Controls.TreeControl
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonUseAccount As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents tbWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbState As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbCity As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSearch As Janus.Windows.EditControls.UIButton
    Friend WithEvents TimerAccount As System.Windows.Forms.Timer
    Friend WithEvents ImageListContact As System.Windows.Forms.ImageList
    Friend WithEvents UIcbAccountName As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiCbWebsite As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiCbState As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiCbCity As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
