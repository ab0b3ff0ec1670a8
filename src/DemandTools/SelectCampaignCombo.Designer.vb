<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectCampaignCombo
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
        Me.SuspendLayout()
        '
        'uIComboBoxUser
        '
        Me.uIComboBoxUser.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.uIComboBoxUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIComboBoxUser.Location = New System.Drawing.Point(0, 0)
        Me.uIComboBoxUser.Name = "uIComboBoxUser"
        Me.uIComboBoxUser.Size = New System.Drawing.Size(100, 20)
        Me.uIComboBoxUser.TabIndex = 1
        '
        'SelectCampaignCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uIComboBoxUser)
        Me.Name = "SelectCampaignCombo"
        Me.Size = New System.Drawing.Size(100, 20)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIComboBoxUser As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenu
End Class
