<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetRange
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
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.uIGroupBoxCurrentValues = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelMaxValue = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelMinValue = New System.Windows.Forms.Label()
        Me.LabelFieldName = New System.Windows.Forms.Label()
        Me.lblLabel1 = New System.Windows.Forms.Label()
        Me.VisualStyleManagerFA = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiGroupBoxGrid = New Janus.Windows.EditControls.UIGroupBox()
        Me.gridEXRange = New Janus.Windows.GridEX.GridEX()
        Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonOK = New Janus.Windows.EditControls.UIButton()
        CType(Me.uIGroupBoxCurrentValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxCurrentValues.SuspendLayout()
        CType(Me.UiGroupBoxGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxGrid.SuspendLayout()
        CType(Me.gridEXRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'uIGroupBoxCurrentValues
        '
        Me.uIGroupBoxCurrentValues.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.uIGroupBoxCurrentValues.Controls.Add(Me.LabelMaxValue)
        Me.uIGroupBoxCurrentValues.Controls.Add(Me.Label1)
        Me.uIGroupBoxCurrentValues.Controls.Add(Me.LabelMinValue)
        Me.uIGroupBoxCurrentValues.Controls.Add(Me.LabelFieldName)
        Me.uIGroupBoxCurrentValues.Controls.Add(Me.lblLabel1)
        Me.uIGroupBoxCurrentValues.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxCurrentValues.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxCurrentValues.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxCurrentValues.Name = "uIGroupBoxCurrentValues"
        Me.uIGroupBoxCurrentValues.Size = New System.Drawing.Size(281, 86)
        Me.uIGroupBoxCurrentValues.TabIndex = 0
        Me.uIGroupBoxCurrentValues.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'LabelMaxValue
        '
        Me.LabelMaxValue.BackColor = System.Drawing.Color.Transparent
        Me.LabelMaxValue.Location = New System.Drawing.Point(123, 60)
        Me.LabelMaxValue.Name = "LabelMaxValue"
        Me.LabelMaxValue.Size = New System.Drawing.Size(100, 16)
        Me.LabelMaxValue.TabIndex = 0
        Me.LabelMaxValue.Text = "LabelMaxValue"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(31, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Maximum Value:"
        '
        'LabelMinValue
        '
        Me.LabelMinValue.BackColor = System.Drawing.Color.Transparent
        Me.LabelMinValue.Location = New System.Drawing.Point(123, 35)
        Me.LabelMinValue.Name = "LabelMinValue"
        Me.LabelMinValue.Size = New System.Drawing.Size(100, 16)
        Me.LabelMinValue.TabIndex = 0
        Me.LabelMinValue.Text = "LabelMinValue"
        '
        'LabelFieldName
        '
        Me.LabelFieldName.BackColor = System.Drawing.Color.Transparent
        Me.LabelFieldName.Location = New System.Drawing.Point(31, 9)
        Me.LabelFieldName.Name = "LabelFieldName"
        Me.LabelFieldName.Size = New System.Drawing.Size(192, 16)
        Me.LabelFieldName.TabIndex = 0
        Me.LabelFieldName.Text = "Field Name:"
        '
        'lblLabel1
        '
        Me.lblLabel1.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel1.Location = New System.Drawing.Point(31, 35)
        Me.lblLabel1.Name = "lblLabel1"
        Me.lblLabel1.Size = New System.Drawing.Size(86, 16)
        Me.lblLabel1.TabIndex = 0
        Me.lblLabel1.Text = "Minimum Value:"
        '
        'VisualStyleManagerFA
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeCustomColor = System.Drawing.Color.Empty
        Scheme0.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerFA.ColorSchemes.Add(Scheme0)
        Me.VisualStyleManagerFA.DefaultColorScheme = "Scheme0"
        '
        'UiGroupBoxGrid
        '
        Me.UiGroupBoxGrid.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.UiGroupBoxGrid.Controls.Add(Me.gridEXRange)
        Me.UiGroupBoxGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxGrid.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxGrid.Location = New System.Drawing.Point(0, 86)
        Me.UiGroupBoxGrid.Name = "UiGroupBoxGrid"
        Me.UiGroupBoxGrid.Size = New System.Drawing.Size(281, 283)
        Me.UiGroupBoxGrid.TabIndex = 1
        Me.UiGroupBoxGrid.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'gridEXRange
        '
        Me.gridEXRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEXRange.Location = New System.Drawing.Point(0, 0)
        Me.gridEXRange.Name = "gridEXRange"
        Me.gridEXRange.Size = New System.Drawing.Size(281, 283)
        Me.gridEXRange.TabIndex = 0
        Me.gridEXRange.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.gridEXRange.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiGroupBoxControl
        '
        Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxControl.Controls.Add(Me.uIButtonOK)
        Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 369)
        Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
        Me.UiGroupBoxControl.Size = New System.Drawing.Size(281, 38)
        Me.UiGroupBoxControl.TabIndex = 2
        Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(122, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'uIButtonOK
        '
        Me.uIButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonOK.HighlightActiveButton = False
        Me.uIButtonOK.Location = New System.Drawing.Point(203, 6)
        Me.uIButtonOK.Name = "uIButtonOK"
        Me.uIButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonOK.TabIndex = 0
        Me.uIButtonOK.Text = "OK"
        Me.uIButtonOK.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'SetRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 407)
        Me.Controls.Add(Me.UiGroupBoxGrid)
        Me.Controls.Add(Me.UiGroupBoxControl)
        Me.Controls.Add(Me.uIGroupBoxCurrentValues)
        Me.Name = "SetRange"
        Me.Text = "Range Control"
        CType(Me.uIGroupBoxCurrentValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxCurrentValues.ResumeLayout(False)
        CType(Me.UiGroupBoxGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxGrid.ResumeLayout(False)
        CType(Me.gridEXRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxCurrentValues As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxGrid As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents VisualStyleManagerFA As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents LabelMaxValue As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelMinValue As System.Windows.Forms.Label
    Friend WithEvents LabelFieldName As System.Windows.Forms.Label
    Friend WithEvents lblLabel1 As System.Windows.Forms.Label
    Friend WithEvents gridEXRange As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonOK As Janus.Windows.EditControls.UIButton
End Class
