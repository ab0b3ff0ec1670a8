<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValueSelector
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
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape
        Me.ValueNumber = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.ValueText = New System.Windows.Forms.TextBox()
        Me.ValueDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.popupMenu = New System.Windows.Forms.ContextMenu()
        Me.ValuePicklist = New CheckListBoxDT_Tree()
        CType(Me.ValuePicklist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ValueNumber
        '
        Me.ValueNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.ValueNumber.FormatString = "0.####"
        Me.ValueNumber.Location = New System.Drawing.Point(0, 20)
        Me.ValueNumber.Name = "ValueNumber"
        Me.ValueNumber.NullBehavior = Janus.Windows.GridEX.NumericEditNullBehavior.AllowDBNull
        Me.ValueNumber.Size = New System.Drawing.Size(248, 20)
        Me.ValueNumber.TabIndex = 11
        Me.ValueNumber.Text = "0"
        Me.ValueNumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ValueNumber.Visible = False
        '
        'ValueText
        '
        Me.ValueText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueText.Location = New System.Drawing.Point(0, 20)
        Me.ValueText.Multiline = True
        Me.ValueText.Name = "ValueText"
        Me.ValueText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ValueText.Size = New System.Drawing.Size(248, 374)
        Me.ValueText.TabIndex = 10
        Me.ValueText.Visible = False
        '
        'ValueDate
        '
        Me.ValueDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.ValueDate.DropDownCalendar.FirstMonth = New Date(2006, 12, 1, 0, 0, 0, 0)
        Me.ValueDate.Location = New System.Drawing.Point(0, 0)
        Me.ValueDate.Name = "ValueDate"
        Me.ValueDate.Size = New System.Drawing.Size(248, 20)
        Me.ValueDate.TabIndex = 9
        Me.ValueDate.Value = New Date(2006, 1, 1, 0, 0, 0, 0)
        Me.ValueDate.Visible = False
        '
        'ValuePicklist
        '
        Me.ValuePicklist.AllowSelectionCheck = True
        Me.ValuePicklist.CheckBoxes = True
        Me.ValuePicklist.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.ValuePicklist.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.ValuePicklist.ContentPanel.Name = ""
        Me.ValuePicklist.ContentPanel.Size = New System.Drawing.Size(244, 350)
        Me.ValuePicklist.ContentPanel.TabIndex = 3
        Me.ValuePicklist.ContentPanel.TabStop = False
        Me.ValuePicklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.ValuePicklist.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Round
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Round
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape1
        Me.ValuePicklist.FormatStyle = TreeViewFormatStyle1
        Me.ValuePicklist.Location = New System.Drawing.Point(0, 40)
        Me.ValuePicklist.Name = "ValuePicklist"
        Me.ValuePicklist.ScrollBarUseTheme = True
        Me.ValuePicklist.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2010
        Me.ValuePicklist.Size = New System.Drawing.Size(248, 354)
        Me.ValuePicklist.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ValuePicklist.TabIndex = 12
        '
        'ValueSelector
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.ValuePicklist)
        Me.Controls.Add(Me.ValueNumber)
        Me.Controls.Add(Me.ValueText)
        Me.Controls.Add(Me.ValueDate)
        Me.Name = "ValueSelector"
        Me.Size = New System.Drawing.Size(248, 394)
        CType(Me.ValuePicklist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ValueNumber As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents ValueText As System.Windows.Forms.TextBox
    Friend WithEvents ValueDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents popupMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ValuePicklist As CheckListBoxDT_Tree
End Class
