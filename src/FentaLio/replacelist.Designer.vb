<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class replacelist
    Inherits System.Windows.Forms.Form

    'Overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridEXReplaceVal As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEXSuffix As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEXPrefix As Janus.Windows.GridEX.GridEX

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.GridEXReplaceVal = New Janus.Windows.GridEX.GridEX()
        Me.GridEXSuffix = New Janus.Windows.GridEX.GridEX()
        Me.GridEXPrefix = New Janus.Windows.GridEX.GridEX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.uITab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.uIGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonSave = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.GridEXReplaceVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEXSuffix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEXPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uITab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uITab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridEXReplaceVal
        '
        Me.GridEXReplaceVal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXReplaceVal.Location = New System.Drawing.Point(0, 0)
        Me.GridEXReplaceVal.Name = "GridEXReplaceVal"
        Me.GridEXReplaceVal.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXReplaceVal.Size = New System.Drawing.Size(343, 389)
        Me.GridEXReplaceVal.TabIndex = 3
        Me.GridEXReplaceVal.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXReplaceVal.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXReplaceVal.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXSuffix
        '
        Me.GridEXSuffix.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXSuffix.AutoEdit = True
        Me.GridEXSuffix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXSuffix.Location = New System.Drawing.Point(0, 0)
        Me.GridEXSuffix.Name = "GridEXSuffix"
        Me.GridEXSuffix.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXSuffix.Size = New System.Drawing.Size(343, 373)
        Me.GridEXSuffix.TabIndex = 2
        Me.GridEXSuffix.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXSuffix.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXSuffix.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXPrefix
        '
        Me.GridEXPrefix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXPrefix.Location = New System.Drawing.Point(0, 0)
        Me.GridEXPrefix.Name = "GridEXPrefix"
        Me.GridEXPrefix.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXPrefix.Size = New System.Drawing.Size(343, 389)
        Me.GridEXPrefix.TabIndex = 0
        Me.GridEXPrefix.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXPrefix.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXPrefix.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Space character is shown as: ¶"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        '
        'uITab1
        '
        Me.uITab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uITab1.Location = New System.Drawing.Point(0, 0)
        Me.uITab1.Name = "uITab1"
        Me.uITab1.Size = New System.Drawing.Size(345, 411)
        Me.uITab1.TabIndex = 4
        Me.uITab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage3})
        Me.uITab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.GridEXReplaceVal)
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(343, 389)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Replace"
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.GridEXSuffix)
        Me.UiTabPage2.Controls.Add(Me.Label3)
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(343, 389)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Suffix Removal"
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.GridEXPrefix)
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(343, 389)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Text = "Prefix Removal"
        '
        'uIGroupBoxControl
        '
        Me.uIGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxControl.Controls.Add(Me.Label2)
        Me.uIGroupBoxControl.Controls.Add(Me.uIButtonSave)
        Me.uIGroupBoxControl.Controls.Add(Me.uIButtonCancel)
        Me.uIGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxControl.Location = New System.Drawing.Point(0, 411)
        Me.uIGroupBoxControl.Name = "uIGroupBoxControl"
        Me.uIGroupBoxControl.Size = New System.Drawing.Size(345, 32)
        Me.uIGroupBoxControl.TabIndex = 5
        Me.uIGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonSave
        '
        Me.uIButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonSave.HighlightActiveButton = False
        Me.uIButtonSave.Location = New System.Drawing.Point(174, 3)
        Me.uIButtonSave.Name = "uIButtonSave"
        Me.uIButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonSave.TabIndex = 1
        Me.uIButtonSave.Text = "Save"
        Me.uIButtonSave.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCancel
        '
        Me.uIButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCancel.HighlightActiveButton = False
        Me.uIButtonCancel.Location = New System.Drawing.Point(258, 3)
        Me.uIButtonCancel.Name = "uIButtonCancel"
        Me.uIButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonCancel.TabIndex = 0
        Me.uIButtonCancel.Text = "Cancel"
        Me.uIButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(0, 373)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(343, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Blank values are not allowed"
        '
        'replacelist
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(345, 443)
        Me.Controls.Add(Me.uITab1)
        Me.Controls.Add(Me.uIGroupBoxControl)
        Me.Name = "replacelist"
        Me.Text = "Replace Value Editor"
        CType(Me.GridEXReplaceVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEXSuffix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEXPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uITab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uITab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage3.ResumeLayout(False)
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents uIGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIButtonSave As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uITab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage3 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
