<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindGridEx
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindGridEx))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.TextBoxFindText = New System.Windows.Forms.TextBox()
        Me.UiButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.ColMenu = New System.Windows.Forms.ContextMenu()
        Me.UiGroupBoxFind = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonClose = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxFind.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxFindText
        '
        Me.TextBoxFindText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxFindText.Location = New System.Drawing.Point(3, 19)
        Me.TextBoxFindText.Name = "TextBoxFindText"
        Me.TextBoxFindText.Size = New System.Drawing.Size(223, 20)
        Me.TextBoxFindText.TabIndex = 0
        '
        'UiButtonNext
        '
        Me.UiButtonNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiButtonNext.HighlightActiveButton = False
        Me.UiButtonNext.Location = New System.Drawing.Point(226, 19)
        Me.UiButtonNext.Name = "UiButtonNext"
        Me.UiButtonNext.Size = New System.Drawing.Size(33, 20)
        Me.UiButtonNext.TabIndex = 1
        Me.UiButtonNext.Text = "Next"
        Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxFind
        '
        Me.UiGroupBoxFind.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxFind.Controls.Add(Me.UiButtonClose)
        Me.UiGroupBoxFind.Controls.Add(Me.TextBoxFindText)
        Me.UiGroupBoxFind.Controls.Add(Me.UiButtonNext)
        Me.UiGroupBoxFind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxFind.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBoxFind.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxFind.Name = "UiGroupBoxFind"
        Me.UiGroupBoxFind.Padding = New System.Windows.Forms.Padding(3)
        Me.UiGroupBoxFind.Size = New System.Drawing.Size(262, 45)
        Me.UiGroupBoxFind.TabIndex = 2
        Me.UiGroupBoxFind.Text = "Find in grid"
        Me.UiGroupBoxFind.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClose
        '
        Me.UiButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClose.HighlightActiveButton = False
        Me.UiButtonClose.Image = CType(resources.GetObject("UiButtonClose.Image"), System.Drawing.Image)
        Me.UiButtonClose.ImageSize = New System.Drawing.Size(12, 12)
        Me.UiButtonClose.Location = New System.Drawing.Point(246, 0)
        Me.UiButtonClose.Name = "UiButtonClose"
        Me.UiButtonClose.Size = New System.Drawing.Size(16, 16)
        Me.UiButtonClose.TabIndex = 2
        Me.UiButtonClose.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'FindGridEx
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.UiGroupBoxFind)
        Me.Name = "FindGridEx"
        Me.Size = New System.Drawing.Size(262, 45)
        CType(Me.UiGroupBoxFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxFind.ResumeLayout(False)
        Me.UiGroupBoxFind.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TextBoxFindText As System.Windows.Forms.TextBox
    Friend WithEvents UiButtonNext As Janus.Windows.EditControls.UIButton
    Friend WithEvents ColMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents UiGroupBoxFind As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonClose As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class
