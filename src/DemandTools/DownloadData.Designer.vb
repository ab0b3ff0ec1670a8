<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DownloadData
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownloadData))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New HelpIcon()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiComboBoxChangeObject = New Janus.Windows.EditControls.UIComboBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonUseObject = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon4 = New HelpIcon()
        Me.UiButtonLoadLayout = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDownload = New Janus.Windows.EditControls.UIButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.HelpIcon2 = New HelpIcon()
        Me.wc3 = New WhereCond3()
        Me.UiGroupBoxFieldsToShow = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New HelpIcon()
        Me.FieldSelection1 = New FieldSelection()
        Me.LoadSavedLayout = New System.Windows.Forms.OpenFileDialog()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTop.SuspendLayout()
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxFieldsToShow.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxTop
        '
        Me.UiGroupBoxTop.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxTop.Controls.Add(Me.UiComboBoxChangeObject)
        Me.UiGroupBoxTop.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxTop.Controls.Add(Me.Label3)
        Me.UiGroupBoxTop.Controls.Add(Me.UiButtonUseObject)
        Me.UiGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxTop.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxTop.Name = "UiGroupBoxTop"
        Me.UiGroupBoxTop.Size = New System.Drawing.Size(1090, 35)
        Me.UiGroupBoxTop.TabIndex = 1
        Me.UiGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 130
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(405, 6)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Salesforce object to download"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'UiComboBoxChangeObject
        '
        Me.UiComboBoxChangeObject.Location = New System.Drawing.Point(163, 7)
        Me.UiComboBoxChangeObject.Name = "UiComboBoxChangeObject"
        Me.UiComboBoxChangeObject.Size = New System.Drawing.Size(142, 20)
        Me.UiComboBoxChangeObject.TabIndex = 6
        Me.UiComboBoxChangeObject.Text = "None Selected"
        Me.UiComboBoxChangeObject.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiButtonUseObject
        '
        Me.UiButtonUseObject.ButtonStyle = CType(1, Janus.Windows.EditControls.ButtonStyle)
        Me.UiButtonUseObject.HighlightActiveButton = False
        Me.UiButtonUseObject.Location = New System.Drawing.Point(311, 7)
        Me.UiButtonUseObject.Name = "UiButtonUseObject"
        Me.UiButtonUseObject.Size = New System.Drawing.Size(88, 20)
        Me.UiButtonUseObject.TabIndex = 5
        Me.UiButtonUseObject.Text = "Use Object"
        Me.UiButtonUseObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonLoadLayout)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonDownload)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 540)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(1090, 33)
        Me.UiGroupBoxBottom.TabIndex = 2
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon4
        '
        Me.HelpIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 133
        Me.HelpIcon4.IconNumber = 4
        Me.HelpIcon4.Location = New System.Drawing.Point(929, 5)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 8
        '
        'UiButtonLoadLayout
        '
        Me.UiButtonLoadLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonLoadLayout.Enabled = False
        Me.UiButtonLoadLayout.HighlightActiveButton = False
        Me.UiButtonLoadLayout.Location = New System.Drawing.Point(825, 6)
        Me.UiButtonLoadLayout.Name = "UiButtonLoadLayout"
        Me.UiButtonLoadLayout.Size = New System.Drawing.Size(128, 23)
        Me.UiButtonLoadLayout.TabIndex = 0
        Me.UiButtonLoadLayout.Text = "Load Layout"
        Me.UiButtonLoadLayout.Visible = False
        Me.UiButtonLoadLayout.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDownload
        '
        Me.UiButtonDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDownload.Enabled = False
        Me.UiButtonDownload.HighlightActiveButton = False
        Me.UiButtonDownload.Location = New System.Drawing.Point(959, 7)
        Me.UiButtonDownload.Name = "UiButtonDownload"
        Me.UiButtonDownload.Size = New System.Drawing.Size(128, 23)
        Me.UiButtonDownload.TabIndex = 0
        Me.UiButtonDownload.Text = "Download Records"
        Me.UiButtonDownload.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.LightBlue
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 35)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.HelpIcon2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.wc3)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UiGroupBoxFieldsToShow)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(1090, 505)
        Me.SplitContainer1.SplitterDistance = 653
        Me.SplitContainer1.TabIndex = 3
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 131
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(630, 5)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 8
        '
        'wc3
        '
        Me.wc3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wc3.Location = New System.Drawing.Point(0, 0)
        Me.wc3.Name = "wc3"
        Me.wc3.Size = New System.Drawing.Size(653, 505)
        Me.wc3.TabIndex = 9
        Me.wc3.wc_ExpertMode = False
        Me.wc3.wc_Object = Nothing
        Me.wc3.wc_ShowRelatedFields = True
        Me.wc3.wc_WhereDataSet = Nothing
        '
        'UiGroupBoxFieldsToShow
        '
        Me.UiGroupBoxFieldsToShow.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxFieldsToShow.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBoxFieldsToShow.Controls.Add(Me.FieldSelection1)
        Me.UiGroupBoxFieldsToShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxFieldsToShow.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxFieldsToShow.Name = "UiGroupBoxFieldsToShow"
        Me.UiGroupBoxFieldsToShow.Size = New System.Drawing.Size(433, 505)
        Me.UiGroupBoxFieldsToShow.TabIndex = 1
        Me.UiGroupBoxFieldsToShow.Text = "Fields to show in results grid"
        Me.UiGroupBoxFieldsToShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 132
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(407, 7)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 8
        '
        'FieldSelection1
        '
        Me.FieldSelection1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelection1.FieldObject = Nothing
        Me.FieldSelection1.HideFieldName = False
        Me.FieldSelection1.Location = New System.Drawing.Point(3, 16)
        Me.FieldSelection1.Name = "FieldSelection1"
        Me.FieldSelection1.ShowRelationships = True
        Me.FieldSelection1.Size = New System.Drawing.Size(427, 486)
        Me.FieldSelection1.TabIndex = 0
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = CType(1, Janus.Windows.Ribbon.VisualStyle)
        '
        'DownloadData
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(1090, 573)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Controls.Add(Me.UiGroupBoxTop)
        Me.Name = "DownloadData"
        Me.Text = "DownloadData"
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTop.ResumeLayout(False)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxFieldsToShow.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents FieldSelection1 As FieldSelection
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxChangeObject As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonUseObject As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UiButtonDownload As Janus.Windows.EditControls.UIButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UiButtonLoadLayout As Janus.Windows.EditControls.UIButton
    Friend WithEvents LoadSavedLayout As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UiGroupBoxFieldsToShow As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents HelpIcon4 As HelpIcon
    Friend WithEvents HelpIcon2 As HelpIcon
    Friend WithEvents HelpIcon3 As HelpIcon
    Friend WithEvents wc3 As WhereCond3
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
