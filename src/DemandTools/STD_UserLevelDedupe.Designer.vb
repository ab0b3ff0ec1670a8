<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STD_UserLevelDedupe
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

    Friend WithEvents UiGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents GridEXMerge As Janus.Windows.GridEX.GridEX
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents UiButtonOriginalOrder As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents HelpProvider2 As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(STD_UserLevelDedupe))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonOriginalOrder = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.GridEXMerge = New Janus.Windows.GridEX.GridEX()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.HelpProvider2 = New System.Windows.Forms.HelpProvider()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTop.SuspendLayout()
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.GridEXMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxTop
        '
        Me.UiGroupBoxTop.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelInformation
        Me.UiGroupBoxTop.Controls.Add(Me.UiButtonOriginalOrder)
        Me.UiGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxTop.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxTop.Name = "UiGroupBoxTop"
        Me.UiGroupBoxTop.Size = New System.Drawing.Size(662, 32)
        Me.UiGroupBoxTop.TabIndex = 0
        Me.UiGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOriginalOrder
        '
        Me.UiButtonOriginalOrder.HighlightActiveButton = False
        Me.UiButtonOriginalOrder.Location = New System.Drawing.Point(3, 6)
        Me.UiButtonOriginalOrder.Name = "UiButtonOriginalOrder"
        Me.UiButtonOriginalOrder.Size = New System.Drawing.Size(178, 23)
        Me.UiButtonOriginalOrder.TabIndex = 1
        Me.UiButtonOriginalOrder.Text = "Order by Populated Field"
        Me.UiButtonOriginalOrder.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelInformation
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 409)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(662, 28)
        Me.UiGroupBoxBottom.TabIndex = 0
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(584, 3)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 9
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(503, 3)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 8
        Me.UiButtonOK.Text = "Accept"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 146
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(473, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 7
        '
        'GridEXMerge
        '
        Me.GridEXMerge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXMerge.Location = New System.Drawing.Point(0, 32)
        Me.GridEXMerge.Name = "GridEXMerge"
        Me.GridEXMerge.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXMerge.Size = New System.Drawing.Size(662, 377)
        Me.GridEXMerge.TabIndex = 1
        Me.GridEXMerge.UseCompatibleTextRendering = True
        Me.GridEXMerge.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        Me.GridEXMerge.VisualStyleManager = Me.VisualStyleManagerMain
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
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2003
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'STD_UserLevelDedupe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 437)
        Me.Controls.Add(Me.GridEXMerge)
        Me.Controls.Add(Me.UiGroupBoxTop)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "STD_UserLevelDedupe"
        Me.Text = "Setup Custom Merge"
        CType(Me.UiGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTop.ResumeLayout(False)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.GridEXMerge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
