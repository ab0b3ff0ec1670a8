<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailConnect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailConnect))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.timeLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nRecords = New System.Windows.Forms.Label()
        Me.emailCountLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me._UiGroupBoxChooseRecordsPanel = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxSelectWhereCond = New Janus.Windows.EditControls.UIGroupBox()
        Me.WhereCond31 = New DemandTools.WhereCond3()
        Me.UiGroupBoxUseAllConditions = New Janus.Windows.EditControls.UIGroupBox()
        Me.RadioButtonUseAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseConditions = New System.Windows.Forms.RadioButton()
        Me.UiGroupSelectTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxSelectField = New Janus.Windows.EditControls.UIGroupBox()
        Me.ComboEmailTypes = New Janus.Windows.EditControls.UIComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.UiGroupBoxTypeOfObject = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiLeadRd = New Janus.Windows.EditControls.UIRadioButton()
        Me.UIContactRd = New Janus.Windows.EditControls.UIRadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.UiGroupBoxProcessRecords = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonProcessRecords = New Janus.Windows.EditControls.UIButton()
        Me._UiGroupBoxChartPanel = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxProcessMain = New Janus.Windows.EditControls.UIGroupBox()
        Me.DownloadStatus = New DemandTools.StatusNewUI()
        Me.percentCompleted = New System.Windows.Forms.Label()
        Me.nProcessed = New System.Windows.Forms.Label()
        Me.status = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiGroupBoxProcessTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.licenseErrorLabel = New System.Windows.Forms.Label()
        Me.countErrorLabel = New System.Windows.Forms.Label()
        Me.UiButtonBack = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonVerifyRecords = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxVerificationDate = New Janus.Windows.EditControls.UIComboBox()
        Me.UiComboBoxVerificationStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.SetCond181 = New DemandTools.SetCond18()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._UiGroupBoxChooseRecordsPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._UiGroupBoxChooseRecordsPanel.SuspendLayout()
        CType(Me.UiGroupBoxSelectWhereCond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSelectWhereCond.SuspendLayout()
        CType(Me.UiGroupBoxUseAllConditions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxUseAllConditions.SuspendLayout()
        CType(Me.UiGroupSelectTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupSelectTop.SuspendLayout()
        CType(Me.UiGroupBoxSelectField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSelectField.SuspendLayout()
        CType(Me.UiGroupBoxTypeOfObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTypeOfObject.SuspendLayout()
        CType(Me.UiGroupBoxProcessRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxProcessRecords.SuspendLayout()
        CType(Me._UiGroupBoxChartPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._UiGroupBoxChartPanel.SuspendLayout()
        CType(Me.UiGroupBoxProcessMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxProcessMain.SuspendLayout()
        CType(Me.UiGroupBoxProcessTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxProcessTop.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(383, 133)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 17)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Store Results"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 133)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 17)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Project Details"
        '
        'txtDate
        '
        Me.txtDate.AutoSize = True
        Me.txtDate.BackColor = System.Drawing.Color.Transparent
        Me.txtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(396, 186)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(0, 15)
        Me.txtDate.TabIndex = 48
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(383, 160)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 15)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "Verification Status:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(383, 186)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 15)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "Verification Date:"
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Transparent
        Me.Chart1.BorderlineColor = System.Drawing.Color.Transparent
        ChartArea1.BackSecondaryColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        ChartArea1.ShadowColor = System.Drawing.Color.Transparent
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(436, 44)
        Me.Chart1.Margin = New System.Windows.Forms.Padding(2)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(350, 225)
        Me.Chart1.TabIndex = 41
        Me.Chart1.Text = "Chart1"
        Me.Chart1.Visible = False
        '
        'timeLabel
        '
        Me.timeLabel.AutoSize = True
        Me.timeLabel.BackColor = System.Drawing.Color.Transparent
        Me.timeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.timeLabel.Location = New System.Drawing.Point(225, 215)
        Me.timeLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.timeLabel.Name = "timeLabel"
        Me.timeLabel.Size = New System.Drawing.Size(0, 15)
        Me.timeLabel.TabIndex = 40
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.MaximumSize = New System.Drawing.Size(750, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(748, 30)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Verifying email addresses can take time. We have estimated your project duration " & _
            "below. If you would like to shorten this duration, please modify the record sele" & _
            "ction from the previous step."
        '
        'nRecords
        '
        Me.nRecords.AutoSize = True
        Me.nRecords.BackColor = System.Drawing.Color.Transparent
        Me.nRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nRecords.Location = New System.Drawing.Point(225, 162)
        Me.nRecords.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.nRecords.Name = "nRecords"
        Me.nRecords.Size = New System.Drawing.Size(14, 15)
        Me.nRecords.TabIndex = 36
        Me.nRecords.Text = "0"
        '
        'emailCountLabel
        '
        Me.emailCountLabel.AutoSize = True
        Me.emailCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.emailCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.emailCountLabel.Location = New System.Drawing.Point(225, 186)
        Me.emailCountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.emailCountLabel.Name = "emailCountLabel"
        Me.emailCountLabel.Size = New System.Drawing.Size(14, 15)
        Me.emailCountLabel.TabIndex = 34
        Me.emailCountLabel.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 160)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 15)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Records Selected:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 186)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Records with an Email Address:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 215)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 15)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Estimated Duration:"
        '
        'VisualStyleManagerMain
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Scheme0.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(Scheme0)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        '_UiGroupBoxChooseRecordsPanel
        '
        Me._UiGroupBoxChooseRecordsPanel.AutoScroll = True
        Me._UiGroupBoxChooseRecordsPanel.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me._UiGroupBoxChooseRecordsPanel.Controls.Add(Me.UiGroupBoxSelectWhereCond)
        Me._UiGroupBoxChooseRecordsPanel.Controls.Add(Me.UiGroupSelectTop)
        Me._UiGroupBoxChooseRecordsPanel.Controls.Add(Me.UiGroupBoxProcessRecords)
        Me._UiGroupBoxChooseRecordsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me._UiGroupBoxChooseRecordsPanel.Location = New System.Drawing.Point(0, 0)
        Me._UiGroupBoxChooseRecordsPanel.Name = "_UiGroupBoxChooseRecordsPanel"
        Me._UiGroupBoxChooseRecordsPanel.Size = New System.Drawing.Size(1400, 864)
        Me._UiGroupBoxChooseRecordsPanel.TabIndex = 41
        Me._UiGroupBoxChooseRecordsPanel.Text = "Record Selection"
        Me._UiGroupBoxChooseRecordsPanel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxSelectWhereCond
        '
        Me.UiGroupBoxSelectWhereCond.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxSelectWhereCond.Controls.Add(Me.WhereCond31)
        Me.UiGroupBoxSelectWhereCond.Controls.Add(Me.UiGroupBoxUseAllConditions)
        Me.UiGroupBoxSelectWhereCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxSelectWhereCond.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxSelectWhereCond.Location = New System.Drawing.Point(3, 98)
        Me.UiGroupBoxSelectWhereCond.Name = "UiGroupBoxSelectWhereCond"
        Me.UiGroupBoxSelectWhereCond.Size = New System.Drawing.Size(1394, 723)
        Me.UiGroupBoxSelectWhereCond.TabIndex = 0
        Me.UiGroupBoxSelectWhereCond.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'WhereCond31
        '
        Me.WhereCond31.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.WhereCond31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCond31.Location = New System.Drawing.Point(0, 0)
        Me.WhereCond31.Margin = New System.Windows.Forms.Padding(2)
        Me.WhereCond31.Name = "WhereCond31"
        Me.WhereCond31.Size = New System.Drawing.Size(1277, 723)
        Me.WhereCond31.TabIndex = 44
        Me.WhereCond31.wc_ExpertMode = False
        Me.WhereCond31.wc_Object = Nothing
        Me.WhereCond31.wc_ShowRelatedFields = True
        Me.WhereCond31.wc_WhereDataSet = Nothing
        '
        'UiGroupBoxUseAllConditions
        '
        Me.UiGroupBoxUseAllConditions.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxUseAllConditions.Controls.Add(Me.RadioButtonUseAll)
        Me.UiGroupBoxUseAllConditions.Controls.Add(Me.RadioButtonUseConditions)
        Me.UiGroupBoxUseAllConditions.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiGroupBoxUseAllConditions.Location = New System.Drawing.Point(1277, 0)
        Me.UiGroupBoxUseAllConditions.Name = "UiGroupBoxUseAllConditions"
        Me.UiGroupBoxUseAllConditions.Size = New System.Drawing.Size(117, 723)
        Me.UiGroupBoxUseAllConditions.TabIndex = 2
        Me.UiGroupBoxUseAllConditions.Text = "Records to verify"
        Me.UiGroupBoxUseAllConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'RadioButtonUseAll
        '
        Me.RadioButtonUseAll.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonUseAll.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonUseAll.Name = "RadioButtonUseAll"
        Me.RadioButtonUseAll.Size = New System.Drawing.Size(72, 21)
        Me.RadioButtonUseAll.TabIndex = 2
        Me.RadioButtonUseAll.Text = "Use all"
        Me.RadioButtonUseAll.UseVisualStyleBackColor = False
        '
        'RadioButtonUseConditions
        '
        Me.RadioButtonUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonUseConditions.Checked = True
        Me.RadioButtonUseConditions.Location = New System.Drawing.Point(6, 46)
        Me.RadioButtonUseConditions.Name = "RadioButtonUseConditions"
        Me.RadioButtonUseConditions.Size = New System.Drawing.Size(96, 21)
        Me.RadioButtonUseConditions.TabIndex = 1
        Me.RadioButtonUseConditions.TabStop = True
        Me.RadioButtonUseConditions.Text = "Use conditions"
        Me.RadioButtonUseConditions.UseVisualStyleBackColor = False
        '
        'UiGroupSelectTop
        '
        Me.UiGroupSelectTop.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupSelectTop.Controls.Add(Me.UiGroupBoxSelectField)
        Me.UiGroupSelectTop.Controls.Add(Me.UiGroupBoxTypeOfObject)
        Me.UiGroupSelectTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupSelectTop.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupSelectTop.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupSelectTop.Name = "UiGroupSelectTop"
        Me.UiGroupSelectTop.Size = New System.Drawing.Size(1394, 82)
        Me.UiGroupSelectTop.TabIndex = 0
        Me.UiGroupSelectTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxSelectField
        '
        Me.UiGroupBoxSelectField.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxSelectField.Controls.Add(Me.ComboEmailTypes)
        Me.UiGroupBoxSelectField.Controls.Add(Me.Label17)
        Me.UiGroupBoxSelectField.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxSelectField.Location = New System.Drawing.Point(3, 42)
        Me.UiGroupBoxSelectField.Name = "UiGroupBoxSelectField"
        Me.UiGroupBoxSelectField.Size = New System.Drawing.Size(640, 33)
        Me.UiGroupBoxSelectField.TabIndex = 1
        Me.UiGroupBoxSelectField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ComboEmailTypes
        '
        Me.ComboEmailTypes.Location = New System.Drawing.Point(154, 6)
        Me.ComboEmailTypes.Name = "ComboEmailTypes"
        Me.ComboEmailTypes.Size = New System.Drawing.Size(171, 20)
        Me.ComboEmailTypes.TabIndex = 44
        Me.ComboEmailTypes.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(2, 9)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(151, 15)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "Select Email field to verify: "
        '
        'UiGroupBoxTypeOfObject
        '
        Me.UiGroupBoxTypeOfObject.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxTypeOfObject.Controls.Add(Me.UiLeadRd)
        Me.UiGroupBoxTypeOfObject.Controls.Add(Me.UIContactRd)
        Me.UiGroupBoxTypeOfObject.Controls.Add(Me.Label16)
        Me.UiGroupBoxTypeOfObject.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxTypeOfObject.Location = New System.Drawing.Point(3, 3)
        Me.UiGroupBoxTypeOfObject.Name = "UiGroupBoxTypeOfObject"
        Me.UiGroupBoxTypeOfObject.Size = New System.Drawing.Size(640, 33)
        Me.UiGroupBoxTypeOfObject.TabIndex = 0
        Me.UiGroupBoxTypeOfObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiLeadRd
        '
        Me.UiLeadRd.BackColor = System.Drawing.Color.Transparent
        Me.UiLeadRd.Location = New System.Drawing.Point(232, 3)
        Me.UiLeadRd.Name = "UiLeadRd"
        Me.UiLeadRd.Size = New System.Drawing.Size(104, 23)
        Me.UiLeadRd.TabIndex = 44
        Me.UiLeadRd.Text = "Lead"
        Me.UiLeadRd.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UIContactRd
        '
        Me.UIContactRd.BackColor = System.Drawing.Color.Transparent
        Me.UIContactRd.Location = New System.Drawing.Point(154, 3)
        Me.UIContactRd.Name = "UIContactRd"
        Me.UIContactRd.Size = New System.Drawing.Size(72, 23)
        Me.UIContactRd.TabIndex = 43
        Me.UIContactRd.Text = "Contact"
        Me.UIContactRd.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 7)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(126, 15)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "Select object to verify: "
        '
        'UiGroupBoxProcessRecords
        '
        Me.UiGroupBoxProcessRecords.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxProcessRecords.Controls.Add(Me.UiButtonProcessRecords)
        Me.UiGroupBoxProcessRecords.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxProcessRecords.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxProcessRecords.Location = New System.Drawing.Point(3, 821)
        Me.UiGroupBoxProcessRecords.Name = "UiGroupBoxProcessRecords"
        Me.UiGroupBoxProcessRecords.Size = New System.Drawing.Size(1394, 40)
        Me.UiGroupBoxProcessRecords.TabIndex = 0
        Me.UiGroupBoxProcessRecords.VisualStyle = CType(6, Janus.Windows.UI.Dock.PanelVisualStyle)
        Me.UiGroupBoxProcessRecords.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonProcessRecords
        '
        Me.UiButtonProcessRecords.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonProcessRecords.HighlightActiveButton = False
        Me.UiButtonProcessRecords.Location = New System.Drawing.Point(1164, 14)
        Me.UiButtonProcessRecords.Name = "UiButtonProcessRecords"
        Me.UiButtonProcessRecords.Size = New System.Drawing.Size(215, 23)
        Me.UiButtonProcessRecords.TabIndex = 0
        Me.UiButtonProcessRecords.Text = "Step 2 -> Prepare for Verification "
        Me.UiButtonProcessRecords.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_UiGroupBoxChartPanel
        '
        Me._UiGroupBoxChartPanel.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me._UiGroupBoxChartPanel.BorderColor = System.Drawing.Color.Transparent
        Me._UiGroupBoxChartPanel.Controls.Add(Me.UiGroupBoxProcessMain)
        Me._UiGroupBoxChartPanel.Controls.Add(Me.UiGroupBoxProcessTop)
        Me._UiGroupBoxChartPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me._UiGroupBoxChartPanel.Location = New System.Drawing.Point(0, 0)
        Me._UiGroupBoxChartPanel.Name = "_UiGroupBoxChartPanel"
        Me._UiGroupBoxChartPanel.Size = New System.Drawing.Size(1400, 900)
        Me._UiGroupBoxChartPanel.TabIndex = 42
        Me._UiGroupBoxChartPanel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxProcessMain
        '
        Me.UiGroupBoxProcessMain.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.DownloadStatus)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.percentCompleted)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.nProcessed)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.status)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.Label11)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.Label10)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.Label1)
        Me.UiGroupBoxProcessMain.Controls.Add(Me.Chart1)
        Me.UiGroupBoxProcessMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxProcessMain.Location = New System.Drawing.Point(3, 319)
        Me.UiGroupBoxProcessMain.Name = "UiGroupBoxProcessMain"
        Me.UiGroupBoxProcessMain.Size = New System.Drawing.Size(1394, 578)
        Me.UiGroupBoxProcessMain.TabIndex = 1
        Me.UiGroupBoxProcessMain.Text = "Verification  Results"
        Me.UiGroupBoxProcessMain.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'DownloadStatus
        '
        Me.DownloadStatus.BackColor = System.Drawing.SystemColors.Control
        Me.DownloadStatus.IsCancelled = False
        Me.DownloadStatus.Location = New System.Drawing.Point(200, 0)
        Me.DownloadStatus.LowerLeftText = ""
        Me.DownloadStatus.Name = "DownloadStatus"
        Me.DownloadStatus.NumRecordsText = "Total number of records read:"
        Me.DownloadStatus.ShowLowerLeftText = False
        Me.DownloadStatus.Size = New System.Drawing.Size(455, 229)
        Me.DownloadStatus.Stat_currentValue = 0
        Me.DownloadStatus.Stat_max = 100
        Me.DownloadStatus.Stat_min = 0
        Me.DownloadStatus.Stat_Status = ""
        Me.DownloadStatus.Stat_totalTime = "0:00"
        Me.DownloadStatus.StatusTitle = "Status"
        Me.DownloadStatus.TabIndex = 45
        Me.DownloadStatus.Visible = False
        '
        'percentCompleted
        '
        Me.percentCompleted.AutoSize = True
        Me.percentCompleted.BackColor = System.Drawing.Color.Transparent
        Me.percentCompleted.Enabled = False
        Me.percentCompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percentCompleted.Location = New System.Drawing.Point(287, 112)
        Me.percentCompleted.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.percentCompleted.Name = "percentCompleted"
        Me.percentCompleted.Size = New System.Drawing.Size(25, 15)
        Me.percentCompleted.TabIndex = 50
        Me.percentCompleted.Text = "0%"
        '
        'nProcessed
        '
        Me.nProcessed.AutoSize = True
        Me.nProcessed.BackColor = System.Drawing.Color.Transparent
        Me.nProcessed.Enabled = False
        Me.nProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nProcessed.Location = New System.Drawing.Point(287, 83)
        Me.nProcessed.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.nProcessed.Name = "nProcessed"
        Me.nProcessed.Size = New System.Drawing.Size(14, 15)
        Me.nProcessed.TabIndex = 49
        Me.nProcessed.Text = "0"
        '
        'status
        '
        Me.status.AutoSize = True
        Me.status.BackColor = System.Drawing.Color.Transparent
        Me.status.Enabled = False
        Me.status.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status.Location = New System.Drawing.Point(287, 54)
        Me.status.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(68, 15)
        Me.status.TabIndex = 48
        Me.status.Text = "Not Started"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(37, 54)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 15)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "Status:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(37, 83)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 15)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Records Processed:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(37, 112)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 15)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Completion Rate:"
        '
        'UiGroupBoxProcessTop
        '
        Me.UiGroupBoxProcessTop.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.licenseErrorLabel)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.countErrorLabel)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.UiButtonBack)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.UiButtonVerifyRecords)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.UiComboBoxVerificationDate)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.UiComboBoxVerificationStatus)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label15)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label4)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label5)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label3)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.txtDate)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label6)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.emailCountLabel)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label14)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.nRecords)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label13)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.Label2)
        Me.UiGroupBoxProcessTop.Controls.Add(Me.timeLabel)
        Me.UiGroupBoxProcessTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxProcessTop.Location = New System.Drawing.Point(3, 8)
        Me.UiGroupBoxProcessTop.Name = "UiGroupBoxProcessTop"
        Me.UiGroupBoxProcessTop.Size = New System.Drawing.Size(1394, 311)
        Me.UiGroupBoxProcessTop.TabIndex = 0
        Me.UiGroupBoxProcessTop.Text = "Record Treatment"
        Me.UiGroupBoxProcessTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'licenseErrorLabel
        '
        Me.licenseErrorLabel.AutoSize = True
        Me.licenseErrorLabel.BackColor = System.Drawing.Color.Transparent
        Me.licenseErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.licenseErrorLabel.Location = New System.Drawing.Point(114, 236)
        Me.licenseErrorLabel.Name = "licenseErrorLabel"
        Me.licenseErrorLabel.Size = New System.Drawing.Size(1004, 13)
        Me.licenseErrorLabel.TabIndex = 55
        Me.licenseErrorLabel.Text = resources.GetString("licenseErrorLabel.Text")
        Me.licenseErrorLabel.Visible = False
        '
        'countErrorLabel
        '
        Me.countErrorLabel.AutoSize = True
        Me.countErrorLabel.BackColor = System.Drawing.Color.Transparent
        Me.countErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.countErrorLabel.Location = New System.Drawing.Point(301, 249)
        Me.countErrorLabel.Name = "countErrorLabel"
        Me.countErrorLabel.Size = New System.Drawing.Size(454, 13)
        Me.countErrorLabel.TabIndex = 54
        Me.countErrorLabel.Text = "EmailConnect can only process 100,000 records at a time. Please modify your selec" & _
            "tion criteria."
        Me.countErrorLabel.Visible = False
        '
        'UiButtonBack
        '
        Me.UiButtonBack.BackColor = System.Drawing.Color.White
        Me.UiButtonBack.Location = New System.Drawing.Point(370, 282)
        Me.UiButtonBack.Name = "UiButtonBack"
        Me.UiButtonBack.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonBack.TabIndex = 53
        Me.UiButtonBack.Text = "Back"
        Me.UiButtonBack.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonVerifyRecords
        '
        Me.UiButtonVerifyRecords.BackColor = System.Drawing.Color.White
        Me.UiButtonVerifyRecords.Enabled = False
        Me.UiButtonVerifyRecords.FlatBorderColor = System.Drawing.SystemColors.ControlDark
        Me.UiButtonVerifyRecords.Location = New System.Drawing.Point(521, 282)
        Me.UiButtonVerifyRecords.Name = "UiButtonVerifyRecords"
        Me.UiButtonVerifyRecords.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonVerifyRecords.TabIndex = 53
        Me.UiButtonVerifyRecords.Text = "Verify Records"
        Me.UiButtonVerifyRecords.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxVerificationDate
        '
        Me.UiComboBoxVerificationDate.Location = New System.Drawing.Point(602, 193)
        Me.UiComboBoxVerificationDate.Name = "UiComboBoxVerificationDate"
        Me.UiComboBoxVerificationDate.Size = New System.Drawing.Size(132, 20)
        Me.UiComboBoxVerificationDate.TabIndex = 52
        Me.UiComboBoxVerificationDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxVerificationStatus
        '
        Me.UiComboBoxVerificationStatus.Location = New System.Drawing.Point(602, 156)
        Me.UiComboBoxVerificationStatus.Name = "UiComboBoxVerificationStatus"
        Me.UiComboBoxVerificationStatus.Size = New System.Drawing.Size(132, 20)
        Me.UiComboBoxVerificationStatus.TabIndex = 52
        Me.UiComboBoxVerificationStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonClearScenario)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSaveScenario)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 864)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(1400, 36)
        Me.UiGroupBox1.TabIndex = 2
        Me.UiGroupBox1.VisualStyle = CType(6, Janus.Windows.UI.Dock.PanelVisualStyle)
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(233, 11)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonClearScenario.TabIndex = 4
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyle = CType(7, Janus.Windows.UI.VisualStyle)
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(118, 11)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonSaveScenario.TabIndex = 3
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyle = CType(7, Janus.Windows.UI.VisualStyle)
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(3, 11)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonLoadScenario.TabIndex = 2
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyle = CType(7, Janus.Windows.UI.VisualStyle)
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileScenario
        '
        Me.OpenFileScenario.FileName = "OpenFileDialog2"
        '
        'SetCond181
        '
        Me.SetCond181.BackColor = System.Drawing.Color.Transparent
        Me.SetCond181.Location = New System.Drawing.Point(0, 0)
        Me.SetCond181.Name = "SetCond181"
        Me.SetCond181.sc_Object = ""
        Me.SetCond181.sc_SetDataSet = Nothing
        Me.SetCond181.Size = New System.Drawing.Size(618, 482)
        Me.SetCond181.TabIndex = 0
        '
        'EmailConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.Controls.Add(Me._UiGroupBoxChooseRecordsPanel)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me._UiGroupBoxChartPanel)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "EmailConnect"
        Me.Size = New System.Drawing.Size(1400, 900)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._UiGroupBoxChooseRecordsPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me._UiGroupBoxChooseRecordsPanel.ResumeLayout(False)
        CType(Me.UiGroupBoxSelectWhereCond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSelectWhereCond.ResumeLayout(False)
        CType(Me.UiGroupBoxUseAllConditions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxUseAllConditions.ResumeLayout(False)
        CType(Me.UiGroupSelectTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupSelectTop.ResumeLayout(False)
        CType(Me.UiGroupBoxSelectField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSelectField.ResumeLayout(False)
        Me.UiGroupBoxSelectField.PerformLayout()
        CType(Me.UiGroupBoxTypeOfObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTypeOfObject.ResumeLayout(False)
        Me.UiGroupBoxTypeOfObject.PerformLayout()
        CType(Me.UiGroupBoxProcessRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxProcessRecords.ResumeLayout(False)
        CType(Me._UiGroupBoxChartPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me._UiGroupBoxChartPanel.ResumeLayout(False)
        CType(Me.UiGroupBoxProcessMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxProcessMain.ResumeLayout(False)
        Me.UiGroupBoxProcessMain.PerformLayout()
        CType(Me.UiGroupBoxProcessTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxProcessTop.ResumeLayout(False)
        Me.UiGroupBoxProcessTop.PerformLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SetCond181 As DemandTools.SetCond18
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents nRecords As System.Windows.Forms.Label
    Friend WithEvents emailCountLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents WhereCond31 As DemandTools.WhereCond3
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents _UiGroupBoxChooseRecordsPanel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents _UiGroupBoxChartPanel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxProcessRecords As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxSelectWhereCond As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupSelectTop As Janus.Windows.EditControls.UIGroupBox
    Private WithEvents UiGroupBoxUseAllConditions As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents RadioButtonUseAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUseConditions As System.Windows.Forms.RadioButton
    Friend WithEvents UiGroupBoxTypeOfObject As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiLeadRd As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UIContactRd As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents UiGroupBoxSelectField As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents ComboEmailTypes As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents UiButtonProcessRecords As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBoxProcessMain As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxProcessTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxVerificationDate As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiComboBoxVerificationStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonBack As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonVerifyRecords As Janus.Windows.EditControls.UIButton
    Friend WithEvents percentCompleted As System.Windows.Forms.Label
    Friend WithEvents nProcessed As System.Windows.Forms.Label
    Friend WithEvents status As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DownloadStatus As DemandTools.StatusNewUI
    Friend WithEvents countErrorLabel As System.Windows.Forms.Label
    Friend WithEvents licenseErrorLabel As System.Windows.Forms.Label
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton

End Class
