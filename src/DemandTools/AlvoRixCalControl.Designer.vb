<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlvoRixCalControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.UiButtonShow = New Janus.Windows.EditControls.UIButton()
        Me.CalendarComboPick = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBoxPick = New System.Windows.Forms.ComboBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.SuspendLayout()
        '
        'UiButtonShow
        '
        Me.UiButtonShow.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiButtonShow.HighlightActiveButton = False
        Me.UiButtonShow.Image = Global.DemandTools.My.Resources.Resources.calendar1
        Me.UiButtonShow.Location = New System.Drawing.Point(131, 0)
        Me.UiButtonShow.Name = "UiButtonShow"
        Me.UiButtonShow.Size = New System.Drawing.Size(25, 22)
        Me.UiButtonShow.TabIndex = 0
        Me.UiButtonShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'CalendarComboPick
        '
        Me.CalendarComboPick.DropDownCalendar.VisualStyle = CType(6, Janus.Windows.CalendarCombo.VisualStyle)
        Me.CalendarComboPick.Location = New System.Drawing.Point(3, 2)
        Me.CalendarComboPick.Name = "CalendarComboPick"
        Me.CalendarComboPick.Size = New System.Drawing.Size(57, 20)
        Me.CalendarComboPick.TabIndex = 2
        Me.CalendarComboPick.Value = New Date(2010, 1, 26, 10, 53, 30, 525)
        Me.CalendarComboPick.Visible = False
        Me.CalendarComboPick.VisualStyle = CType(6, Janus.Windows.CalendarCombo.VisualStyle)
        Me.CalendarComboPick.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(129, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 22)
        Me.Panel1.TabIndex = 4
        '
        'ComboBoxPick
        '
        Me.ComboBoxPick.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxPick.FormattingEnabled = True
        Me.ComboBoxPick.Items.AddRange(New Object() {"Today", "Tomorrow", "Next Week", "15 Days", "30 Days"})
        Me.ComboBoxPick.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxPick.Name = "ComboBoxPick"
        Me.ComboBoxPick.Size = New System.Drawing.Size(129, 21)
        Me.ComboBoxPick.TabIndex = 5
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
        'AlvoRixCalControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.ComboBoxPick)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CalendarComboPick)
        Me.Controls.Add(Me.UiButtonShow)
        Me.Name = "AlvoRixCalControl"
        Me.Size = New System.Drawing.Size(156, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UiButtonShow As Janus.Windows.EditControls.UIButton
    Friend WithEvents CalendarComboPick As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxPick As System.Windows.Forms.ComboBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class
