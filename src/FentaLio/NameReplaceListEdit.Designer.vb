Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NameReplaceListEdit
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

    Friend WithEvents GridEXNameList As Janus.Windows.GridEX.GridEX

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.GridEXNameList = New Janus.Windows.GridEX.GridEX()
        Me.uIGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonSave = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.GridEXNameList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxControl.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridEXNameList
        '
        Me.GridEXNameList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXNameList.Location = New System.Drawing.Point(0, 0)
        Me.GridEXNameList.Name = "GridEXNameList"
        Me.GridEXNameList.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXNameList.Size = New System.Drawing.Size(225, 406)
        Me.GridEXNameList.TabIndex = 4
        Me.GridEXNameList.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        Me.GridEXNameList.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.OfficeGrayed
        Me.GridEXNameList.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxControl
        '
        Me.uIGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.uIGroupBoxControl.Controls.Add(Me.uIButtonSave)
        Me.uIGroupBoxControl.Controls.Add(Me.uIButtonCancel)
        Me.uIGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxControl.Location = New System.Drawing.Point(0, 406)
        Me.uIGroupBoxControl.Name = "uIGroupBoxControl"
        Me.uIGroupBoxControl.Size = New System.Drawing.Size(225, 34)
        Me.uIGroupBoxControl.TabIndex = 5
        Me.uIGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonSave
        '
        Me.uIButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonSave.HighlightActiveButton = False
        Me.uIButtonSave.Location = New System.Drawing.Point(53, 5)
        Me.uIButtonSave.Name = "uIButtonSave"
        Me.uIButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonSave.TabIndex = 1
        Me.uIButtonSave.Text = "Save"
        Me.uIButtonSave.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCancel
        '
        Me.uIButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCancel.HighlightActiveButton = False
        Me.uIButtonCancel.Location = New System.Drawing.Point(138, 5)
        Me.uIButtonCancel.Name = "uIButtonCancel"
        Me.uIButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonCancel.TabIndex = 0
        Me.uIButtonCancel.Text = "Cancel"
        Me.uIButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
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
        'NameReplaceListEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(225, 440)
        Me.Controls.Add(Me.GridEXNameList)
        Me.Controls.Add(Me.uIGroupBoxControl)
        Me.Name = "NameReplaceListEdit"
        Me.Text = "Name Substitution"
        CType(Me.GridEXNameList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxControl.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIButtonSave As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class
