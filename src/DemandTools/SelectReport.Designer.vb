<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectReport))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.uIGroupBoxMainBackground = New Janus.Windows.EditControls.UIGroupBox()
        Me.whereCond3SelectReports = New DemandTools.WhereCond3()
        Me.uIGroupBoxRightSide = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiRadioButtonUseConditions = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonUseAll = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.lblLabelDownLoadStatus = New System.Windows.Forms.Label()
        Me.uIProgressBarDownLoad = New Janus.Windows.EditControls.UIProgressBar()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonGetReports = New Janus.Windows.EditControls.UIButton()
        Me.downLoadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.uIGroupBoxMainBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMainBackground.SuspendLayout()
        CType(Me.uIGroupBoxRightSide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxRightSide.SuspendLayout()
        CType(Me.uIGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxBottom.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uIGroupBoxMainBackground
        '
        Me.uIGroupBoxMainBackground.Controls.Add(Me.whereCond3SelectReports)
        Me.uIGroupBoxMainBackground.Controls.Add(Me.uIGroupBoxRightSide)
        Me.uIGroupBoxMainBackground.Controls.Add(Me.uIGroupBoxBottom)
        Me.uIGroupBoxMainBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxMainBackground.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxMainBackground.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxMainBackground.Name = "uIGroupBoxMainBackground"
        Me.uIGroupBoxMainBackground.Size = New System.Drawing.Size(872, 538)
        Me.uIGroupBoxMainBackground.TabIndex = 0
        Me.uIGroupBoxMainBackground.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'whereCond3SelectReports
        '
        Me.whereCond3SelectReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.whereCond3SelectReports.Location = New System.Drawing.Point(0, 0)
        Me.whereCond3SelectReports.Name = "whereCond3SelectReports"
        Me.whereCond3SelectReports.Size = New System.Drawing.Size(748, 502)
        Me.whereCond3SelectReports.TabIndex = 2
        Me.whereCond3SelectReports.wc_ExpertMode = False
        Me.whereCond3SelectReports.wc_Object = Nothing
        Me.whereCond3SelectReports.wc_ShowRelatedFields = True
        Me.whereCond3SelectReports.wc_WhereDataSet = Nothing
        '
        'uIGroupBoxRightSide
        '
        Me.uIGroupBoxRightSide.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxRightSide.Controls.Add(Me.HelpIcon3)
        Me.uIGroupBoxRightSide.Controls.Add(Me.UiRadioButtonUseConditions)
        Me.uIGroupBoxRightSide.Controls.Add(Me.uIRadioButtonUseAll)
        Me.uIGroupBoxRightSide.Dock = System.Windows.Forms.DockStyle.Right
        Me.uIGroupBoxRightSide.Location = New System.Drawing.Point(748, 0)
        Me.uIGroupBoxRightSide.Name = "uIGroupBoxRightSide"
        Me.uIGroupBoxRightSide.Size = New System.Drawing.Size(124, 502)
        Me.uIGroupBoxRightSide.TabIndex = 1
        Me.uIGroupBoxRightSide.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 222
        Me.HelpIcon3.IconNumber = 1
        Me.HelpIcon3.Location = New System.Drawing.Point(48, 71)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 9
        '
        'UiRadioButtonUseConditions
        '
        Me.UiRadioButtonUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUseConditions.Location = New System.Drawing.Point(7, 42)
        Me.UiRadioButtonUseConditions.Name = "UiRadioButtonUseConditions"
        Me.UiRadioButtonUseConditions.Size = New System.Drawing.Size(104, 23)
        Me.UiRadioButtonUseConditions.TabIndex = 0
        Me.UiRadioButtonUseConditions.Text = "Use Conditions"
        Me.UiRadioButtonUseConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIRadioButtonUseAll
        '
        Me.uIRadioButtonUseAll.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonUseAll.Checked = True
        Me.uIRadioButtonUseAll.Location = New System.Drawing.Point(7, 13)
        Me.uIRadioButtonUseAll.Name = "uIRadioButtonUseAll"
        Me.uIRadioButtonUseAll.Size = New System.Drawing.Size(104, 23)
        Me.uIRadioButtonUseAll.TabIndex = 0
        Me.uIRadioButtonUseAll.TabStop = True
        Me.uIRadioButtonUseAll.Text = "Use All"
        Me.uIRadioButtonUseAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxBottom
        '
        Me.uIGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxBottom.Controls.Add(Me.lblLabelDownLoadStatus)
        Me.uIGroupBoxBottom.Controls.Add(Me.uIProgressBarDownLoad)
        Me.uIGroupBoxBottom.Controls.Add(Me.UiButtonCancel)
        Me.uIGroupBoxBottom.Controls.Add(Me.uIButtonGetReports)
        Me.uIGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxBottom.Location = New System.Drawing.Point(0, 502)
        Me.uIGroupBoxBottom.Name = "uIGroupBoxBottom"
        Me.uIGroupBoxBottom.Size = New System.Drawing.Size(872, 36)
        Me.uIGroupBoxBottom.TabIndex = 0
        Me.uIGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelDownLoadStatus
        '
        Me.lblLabelDownLoadStatus.AutoSize = True
        Me.lblLabelDownLoadStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelDownLoadStatus.Location = New System.Drawing.Point(357, 11)
        Me.lblLabelDownLoadStatus.Name = "lblLabelDownLoadStatus"
        Me.lblLabelDownLoadStatus.Size = New System.Drawing.Size(39, 13)
        Me.lblLabelDownLoadStatus.TabIndex = 2
        Me.lblLabelDownLoadStatus.Text = "Label1"
        Me.lblLabelDownLoadStatus.Visible = False
        '
        'uIProgressBarDownLoad
        '
        Me.uIProgressBarDownLoad.Location = New System.Drawing.Point(3, 6)
        Me.uIProgressBarDownLoad.Name = "uIProgressBarDownLoad"
        Me.uIProgressBarDownLoad.Size = New System.Drawing.Size(348, 23)
        Me.uIProgressBarDownLoad.TabIndex = 1
        Me.uIProgressBarDownLoad.Visible = False
        Me.uIProgressBarDownLoad.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(704, 7)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonGetReports
        '
        Me.uIButtonGetReports.HighlightActiveButton = False
        Me.uIButtonGetReports.Location = New System.Drawing.Point(785, 6)
        Me.uIButtonGetReports.Name = "uIButtonGetReports"
        Me.uIButtonGetReports.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonGetReports.TabIndex = 0
        Me.uIButtonGetReports.Text = "Get Reports"
        Me.uIButtonGetReports.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'downLoadTimer
        '
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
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
        'SelectReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 538)
        Me.Controls.Add(Me.uIGroupBoxMainBackground)
        Me.Name = "SelectReport"
        Me.Text = "SelectReport"
        CType(Me.uIGroupBoxMainBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMainBackground.ResumeLayout(False)
        CType(Me.uIGroupBoxRightSide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxRightSide.ResumeLayout(False)
        CType(Me.uIGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxBottom.ResumeLayout(False)
        Me.uIGroupBoxBottom.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxMainBackground As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxRightSide As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonUseConditions As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIRadioButtonUseAll As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonGetReports As Janus.Windows.EditControls.UIButton
    Friend WithEvents downLoadTimer As System.Windows.Forms.Timer
    Friend WithEvents lblLabelDownLoadStatus As System.Windows.Forms.Label
    Friend WithEvents uIProgressBarDownLoad As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents whereCond3SelectReports As DemandTools.WhereCond3
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
