<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveGridChoice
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
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonSaveMaster = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveDataFile = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveFormatted = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSaveMaster)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSaveDataFile)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSaveFormatted)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(241, 143)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveMaster
        '
        Me.UiButtonSaveMaster.Location = New System.Drawing.Point(13, 71)
        Me.UiButtonSaveMaster.Name = "UiButtonSaveMaster"
        Me.UiButtonSaveMaster.Size = New System.Drawing.Size(216, 23)
        Me.UiButtonSaveMaster.TabIndex = 1
        Me.UiButtonSaveMaster.Text = "Save Master / Non-Master File"
        Me.UiButtonSaveMaster.Visible = False
        Me.UiButtonSaveMaster.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(12, 108)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(217, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveDataFile
        '
        Me.UiButtonSaveDataFile.HighlightActiveButton = False
        Me.UiButtonSaveDataFile.Location = New System.Drawing.Point(12, 41)
        Me.UiButtonSaveDataFile.Name = "UiButtonSaveDataFile"
        Me.UiButtonSaveDataFile.Size = New System.Drawing.Size(217, 23)
        Me.UiButtonSaveDataFile.TabIndex = 0
        Me.UiButtonSaveDataFile.Text = "Save as Data File"
        Me.UiButtonSaveDataFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveFormatted
        '
        Me.UiButtonSaveFormatted.HighlightActiveButton = False
        Me.UiButtonSaveFormatted.Location = New System.Drawing.Point(12, 12)
        Me.UiButtonSaveFormatted.Name = "UiButtonSaveFormatted"
        Me.UiButtonSaveFormatted.Size = New System.Drawing.Size(217, 23)
        Me.UiButtonSaveFormatted.TabIndex = 0
        Me.UiButtonSaveFormatted.Text = "Save as Formatted XLS file"
        Me.UiButtonSaveFormatted.VisualStyleManager = Me.VisualStyleManagerMain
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
        'SaveGridChoice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(241, 143)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "SaveGridChoice"
        Me.Text = "Grid Export Format"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveDataFile As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveFormatted As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveMaster As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
