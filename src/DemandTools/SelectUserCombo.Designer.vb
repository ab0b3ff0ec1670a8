<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectUserCombo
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
        Me.uIComboBoxUser = New Janus.Windows.EditControls.UIComboBox()
        Me.PopupMenu = New System.Windows.Forms.ContextMenu()
        Me.TimeLine1 = New Janus.Windows.TimeLine.TimeLine()
        CType(Me.TimeLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uIComboBoxUser
        '
        Me.uIComboBoxUser.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.uIComboBoxUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIComboBoxUser.Location = New System.Drawing.Point(0, 0)
        Me.uIComboBoxUser.Name = "uIComboBoxUser"
        Me.uIComboBoxUser.Size = New System.Drawing.Size(100, 20)
        Me.uIComboBoxUser.TabIndex = 0
        '
        'TimeLine1
        '
        Me.TimeLine1.DropDownCalendar.Name = ""
        Me.TimeLine1.FirstDate = New Date(2016, 10, 17, 0, 0, 0, 0)
        Me.TimeLine1.Location = New System.Drawing.Point(0, 0)
        Me.TimeLine1.Name = "TimeLine1"
        Me.TimeLine1.Size = New System.Drawing.Size(200, 200)
        Me.TimeLine1.TabIndex = 0
        Me.TimeLine1.Text = "TimeLine1"
        '
        'SelectUserCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uIComboBoxUser)
        Me.Name = "SelectUserCombo"
        Me.Size = New System.Drawing.Size(100, 20)
        CType(Me.TimeLine1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIComboBoxUser As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents TimeLine1 As Janus.Windows.TimeLine.TimeLine
End Class
