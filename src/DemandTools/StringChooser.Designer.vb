<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StringChooser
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
        Dim BackgroundProcessStyle1 As LidorSystems.IntegralUI.Style.BackgroundProcessStyle = New LidorSystems.IntegralUI.Style.BackgroundProcessStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape2 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Me.TextPanel = New Janus.Windows.EditControls.UIGroupBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.ButtonPanel = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonUseField = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerMain = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.treeViewFunctions = New LidorSystems.IntegralUI.Lists.TreeView()
        CType(Me.TextPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TextPanel.SuspendLayout()
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treeViewFunctions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextPanel
        '
        Me.TextPanel.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.None
        Me.TextPanel.Controls.Add(Me.txtSearch)
        Me.TextPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextPanel.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.TextPanel.Location = New System.Drawing.Point(0, 0)
        Me.TextPanel.Name = "TextPanel"
        Me.TextPanel.Size = New System.Drawing.Size(342, 20)
        Me.TextPanel.TabIndex = 1
        Me.TextPanel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(0, 0)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(342, 22)
        Me.txtSearch.TabIndex = 1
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
        'ButtonPanel
        '
        Me.ButtonPanel.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.None
        Me.ButtonPanel.Controls.Add(Me.uIButtonCancel)
        Me.ButtonPanel.Controls.Add(Me.uIButtonUseField)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 258)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(342, 30)
        Me.ButtonPanel.TabIndex = 1
        Me.ButtonPanel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCancel
        '
        Me.uIButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCancel.HighlightActiveButton = False
        Me.uIButtonCancel.Location = New System.Drawing.Point(126, 3)
        Me.uIButtonCancel.Name = "uIButtonCancel"
        Me.uIButtonCancel.Size = New System.Drawing.Size(99, 23)
        Me.uIButtonCancel.TabIndex = 1
        Me.uIButtonCancel.Text = "Cancel"
        Me.uIButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonUseField
        '
        Me.uIButtonUseField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonUseField.HighlightActiveButton = False
        Me.uIButtonUseField.Location = New System.Drawing.Point(231, 3)
        Me.uIButtonUseField.Name = "uIButtonUseField"
        Me.uIButtonUseField.Size = New System.Drawing.Size(99, 23)
        Me.uIButtonUseField.TabIndex = 0
        Me.uIButtonUseField.Text = "Use Field"
        Me.uIButtonUseField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerMain
        '
        Me.officeFormAdornerMain.Form = Me
        Me.officeFormAdornerMain.OfficeCustomColor = System.Drawing.SystemColors.Window
        '
        'treeViewFunctions
        '
        Me.treeViewFunctions.BackColor = System.Drawing.Color.Transparent
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        BackgroundProcessStyle1.BorderCornerShape = BorderCornerShape1
        Me.treeViewFunctions.BackgroundProcessStyle = BackgroundProcessStyle1
        Me.treeViewFunctions.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.treeViewFunctions.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.treeViewFunctions.ContentPanel.Name = ""
        Me.treeViewFunctions.ContentPanel.Size = New System.Drawing.Size(338, 224)
        Me.treeViewFunctions.ContentPanel.TabIndex = 3
        Me.treeViewFunctions.ContentPanel.TabStop = False
        Me.treeViewFunctions.Controls.Add(Me.treeViewFunctions.ContentPanel)
        Me.treeViewFunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.treeViewFunctions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.treeViewFunctions.Enabled = True
        BorderCornerShape2.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape2.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape2.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape2.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape2
        Me.treeViewFunctions.FormatStyle = TreeViewFormatStyle1
        Me.treeViewFunctions.Location = New System.Drawing.Point(0, 30)
        Me.treeViewFunctions.Name = "treeViewFunctions"
        Me.treeViewFunctions.ScrollBarUseTheme = True
        Me.treeViewFunctions.Size = New System.Drawing.Size(342, 228)
        Me.treeViewFunctions.TabIndex = 3
        '
        'StringChooser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(342, 288)
        Me.Controls.Add(Me.TextPanel)
        Me.Controls.Add(Me.treeViewFunctions)
        Me.Controls.Add(Me.ButtonPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "StringChooser"
        Me.Text = "Select Function"
        CType(Me.TextPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TextPanel.ResumeLayout(False)
        Me.TextPanel.PerformLayout()
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treeViewFunctions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextPanel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents ButtonPanel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents officeFormAdornerMain As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonUseField As Janus.Windows.EditControls.UIButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Private WithEvents treeViewFunctions As LidorSystems.IntegralUI.Lists.TreeView
End Class
