<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterTreeInputForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilterTreeInputForm))
        Me.uIGroupBoxHolder = New Janus.Windows.EditControls.UIGroupBox()
        Me.txtTextBoxLimit = New System.Windows.Forms.TextBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIButtonGo = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonReset = New Janus.Windows.EditControls.UIButton()
        Me.uIGroupBoxMaster = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxButtonHolder = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonAddValue = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClose = New Janus.Windows.EditControls.UIButton()
        CType(Me.uIGroupBoxHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxHolder.SuspendLayout()
        CType(Me.uIGroupBoxMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMaster.SuspendLayout()
        CType(Me.uIGroupBoxButtonHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxButtonHolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'uIGroupBoxHolder
        '
        Me.uIGroupBoxHolder.Controls.Add(Me.txtTextBoxLimit)
        Me.uIGroupBoxHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxHolder.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxHolder.Location = New System.Drawing.Point(3, 19)
        Me.uIGroupBoxHolder.Name = "uIGroupBoxHolder"
        Me.uIGroupBoxHolder.Size = New System.Drawing.Size(160, 23)
        Me.uIGroupBoxHolder.TabIndex = 2
        Me.uIGroupBoxHolder.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'txtTextBoxLimit
        '
        Me.txtTextBoxLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTextBoxLimit.Location = New System.Drawing.Point(0, 0)
        Me.txtTextBoxLimit.Multiline = True
        Me.txtTextBoxLimit.Name = "txtTextBoxLimit"
        Me.txtTextBoxLimit.Size = New System.Drawing.Size(160, 23)
        Me.txtTextBoxLimit.TabIndex = 0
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
        'uIButtonGo
        '
        Me.uIButtonGo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIButtonGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uIButtonGo.HighlightActiveButton = False
        Me.uIButtonGo.Location = New System.Drawing.Point(80, 0)
        Me.uIButtonGo.Name = "uIButtonGo"
        Me.uIButtonGo.Size = New System.Drawing.Size(80, 23)
        Me.uIButtonGo.TabIndex = 0
        Me.uIButtonGo.Text = "Filter"
        Me.uIButtonGo.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonReset
        '
        Me.uIButtonReset.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIButtonReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uIButtonReset.HighlightActiveButton = False
        Me.uIButtonReset.Location = New System.Drawing.Point(3, 65)
        Me.uIButtonReset.Name = "uIButtonReset"
        Me.uIButtonReset.Size = New System.Drawing.Size(160, 25)
        Me.uIButtonReset.TabIndex = 1
        Me.uIButtonReset.Text = "Reset"
        Me.uIButtonReset.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxMaster
        '
        Me.uIGroupBoxMaster.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.uIGroupBoxMaster.Controls.Add(Me.uIButtonReset)
        Me.uIGroupBoxMaster.Controls.Add(Me.uIGroupBoxButtonHolder)
        Me.uIGroupBoxMaster.Controls.Add(Me.UiButtonClose)
        Me.uIGroupBoxMaster.Controls.Add(Me.uIGroupBoxHolder)
        Me.uIGroupBoxMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxMaster.FormatStyle.ForeColor = System.Drawing.Color.Black
        Me.uIGroupBoxMaster.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.uIGroupBoxMaster.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxMaster.Name = "uIGroupBoxMaster"
        Me.uIGroupBoxMaster.Padding = New System.Windows.Forms.Padding(3)
        Me.uIGroupBoxMaster.Size = New System.Drawing.Size(166, 93)
        Me.uIGroupBoxMaster.TabIndex = 3
        Me.uIGroupBoxMaster.Text = "Filter"
        Me.uIGroupBoxMaster.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxButtonHolder
        '
        Me.uIGroupBoxButtonHolder.Controls.Add(Me.uIButtonGo)
        Me.uIGroupBoxButtonHolder.Controls.Add(Me.UiButtonAddValue)
        Me.uIGroupBoxButtonHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxButtonHolder.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxButtonHolder.Location = New System.Drawing.Point(3, 42)
        Me.uIGroupBoxButtonHolder.Name = "uIGroupBoxButtonHolder"
        Me.uIGroupBoxButtonHolder.Size = New System.Drawing.Size(160, 23)
        Me.uIGroupBoxButtonHolder.TabIndex = 4
        Me.uIGroupBoxButtonHolder.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddValue
        '
        Me.UiButtonAddValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiButtonAddValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonAddValue.HighlightActiveButton = False
        Me.UiButtonAddValue.Location = New System.Drawing.Point(0, 0)
        Me.UiButtonAddValue.Name = "UiButtonAddValue"
        Me.UiButtonAddValue.Size = New System.Drawing.Size(80, 23)
        Me.UiButtonAddValue.TabIndex = 0
        Me.UiButtonAddValue.Text = "Add Value"
        Me.UiButtonAddValue.Visible = False
        Me.UiButtonAddValue.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClose
        '
        Me.UiButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClose.HighlightActiveButton = False
        Me.UiButtonClose.Image = CType(resources.GetObject("UiButtonClose.Image"), System.Drawing.Image)
        Me.UiButtonClose.ImageSize = New System.Drawing.Size(12, 12)
        Me.UiButtonClose.Location = New System.Drawing.Point(149, 1)
        Me.UiButtonClose.Name = "UiButtonClose"
        Me.UiButtonClose.Size = New System.Drawing.Size(16, 16)
        Me.UiButtonClose.TabIndex = 3
        Me.UiButtonClose.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FilterTreeInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(166, 93)
        Me.ControlBox = False
        Me.Controls.Add(Me.uIGroupBoxMaster)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FilterTreeInputForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "FilterTreeInputForm"
        CType(Me.uIGroupBoxHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxHolder.ResumeLayout(False)
        Me.uIGroupBoxHolder.PerformLayout()
        CType(Me.uIGroupBoxMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMaster.ResumeLayout(False)
        CType(Me.uIGroupBoxButtonHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxButtonHolder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxHolder As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIButtonGo As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonReset As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIGroupBoxMaster As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents txtTextBoxLimit As System.Windows.Forms.TextBox
    Friend WithEvents UiButtonClose As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIGroupBoxButtonHolder As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonAddValue As Janus.Windows.EditControls.UIButton
End Class
