<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConversionStatus
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelLeadCount = New System.Windows.Forms.Label
        Me.LabelContactCount = New System.Windows.Forms.Label
        Me.LabelAccountCount = New System.Windows.Forms.Label
        Me.uIButtonUpdate = New Janus.Windows.EditControls.UIButton
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label7.Location = New System.Drawing.Point(3, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Accounts to create"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MediumPurple
        Me.Label2.Location = New System.Drawing.Point(3, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Contacts to create"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Leads to convert"
        '
        'LabelLeadCount
        '
        Me.LabelLeadCount.AutoSize = True
        Me.LabelLeadCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLeadCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelLeadCount.Location = New System.Drawing.Point(95, 7)
        Me.LabelLeadCount.Name = "LabelLeadCount"
        Me.LabelLeadCount.Size = New System.Drawing.Size(10, 12)
        Me.LabelLeadCount.TabIndex = 3
        Me.LabelLeadCount.Text = "0"
        '
        'LabelContactCount
        '
        Me.LabelContactCount.AutoSize = True
        Me.LabelContactCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelContactCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelContactCount.Location = New System.Drawing.Point(95, 20)
        Me.LabelContactCount.Name = "LabelContactCount"
        Me.LabelContactCount.Size = New System.Drawing.Size(10, 12)
        Me.LabelContactCount.TabIndex = 2
        Me.LabelContactCount.Text = "0"
        '
        'LabelAccountCount
        '
        Me.LabelAccountCount.AutoSize = True
        Me.LabelAccountCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAccountCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAccountCount.Location = New System.Drawing.Point(95, 33)
        Me.LabelAccountCount.Name = "LabelAccountCount"
        Me.LabelAccountCount.Size = New System.Drawing.Size(10, 12)
        Me.LabelAccountCount.TabIndex = 1
        Me.LabelAccountCount.Text = "0"
        '
        'uIButtonUpdate
        '
        Me.uIButtonUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uIButtonUpdate.HighlightActiveButton = False
        Me.uIButtonUpdate.Location = New System.Drawing.Point(138, 33)
        Me.uIButtonUpdate.Name = "uIButtonUpdate"
        Me.uIButtonUpdate.Size = New System.Drawing.Size(39, 22)
        Me.uIButtonUpdate.TabIndex = 4
        Me.uIButtonUpdate.Text = "Update"
        Me.uIButtonUpdate.VisualStyleManager = Me.VisualStyleManagerMain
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
        'ConversionStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uIButtonUpdate)
        Me.Controls.Add(Me.LabelAccountCount)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LabelContactCount)
        Me.Controls.Add(Me.LabelLeadCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ConversionStatus"
        Me.Size = New System.Drawing.Size(180, 56)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelLeadCount As System.Windows.Forms.Label
    Friend WithEvents LabelContactCount As System.Windows.Forms.Label
    Friend WithEvents LabelAccountCount As System.Windows.Forms.Label
    Friend WithEvents uIButtonUpdate As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class
