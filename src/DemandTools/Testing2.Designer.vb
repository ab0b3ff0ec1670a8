<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Testing2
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
        Me.Go = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxObject = New System.Windows.Forms.TextBox()
        Me.ButtonUseObject = New System.Windows.Forms.Button()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.fsShowFields = New DemandTools.FieldSelection()
        Me.WhereCond31 = New DemandTools.WhereCond3()
        Me.ButtonFilter = New System.Windows.Forms.Button()
        Me.TextBoxFetchXML = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Go
        '
        Me.Go.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Go.Location = New System.Drawing.Point(1241, 1024)
        Me.Go.Name = "Go"
        Me.Go.Size = New System.Drawing.Size(75, 23)
        Me.Go.TabIndex = 12
        Me.Go.Text = "Go"
        Me.Go.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(560, 719)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox4.Size = New System.Drawing.Size(756, 298)
        Me.TextBox4.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Object:"
        '
        'TextBoxObject
        '
        Me.TextBoxObject.Location = New System.Drawing.Point(59, 9)
        Me.TextBoxObject.Name = "TextBoxObject"
        Me.TextBoxObject.Size = New System.Drawing.Size(142, 20)
        Me.TextBoxObject.TabIndex = 5
        Me.TextBoxObject.Text = "account"
        '
        'ButtonUseObject
        '
        Me.ButtonUseObject.Location = New System.Drawing.Point(207, 7)
        Me.ButtonUseObject.Name = "ButtonUseObject"
        Me.ButtonUseObject.Size = New System.Drawing.Size(75, 23)
        Me.ButtonUseObject.TabIndex = 13
        Me.ButtonUseObject.Text = "Use"
        Me.ButtonUseObject.UseVisualStyleBackColor = True
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNext.Enabled = False
        Me.ButtonNext.Location = New System.Drawing.Point(1160, 1024)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNext.TabIndex = 18
        Me.ButtonNext.Text = "Next"
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'fsShowFields
        '
        Me.fsShowFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fsShowFields.FieldObject = Nothing
        Me.fsShowFields.HideFieldName = False
        Me.fsShowFields.Location = New System.Drawing.Point(15, 38)
        Me.fsShowFields.Name = "fsShowFields"
        Me.fsShowFields.ShowRelationships = True
        Me.fsShowFields.Size = New System.Drawing.Size(1301, 302)
        Me.fsShowFields.TabIndex = 14
        '
        'WhereCond31
        '
        Me.WhereCond31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WhereCond31.Location = New System.Drawing.Point(15, 346)
        Me.WhereCond31.Name = "WhereCond31"
        Me.WhereCond31.Size = New System.Drawing.Size(1301, 367)
        Me.WhereCond31.TabIndex = 19
        Me.WhereCond31.wc_ExpertMode = False
        Me.WhereCond31.wc_ExpertModeVisible = True
        Me.WhereCond31.wc_Object = Nothing
        Me.WhereCond31.wc_ShowRelatedFields = True
        Me.WhereCond31.wc_WhereDataSet = Nothing
        '
        'ButtonFilter
        '
        Me.ButtonFilter.Location = New System.Drawing.Point(15, 1024)
        Me.ButtonFilter.Name = "ButtonFilter"
        Me.ButtonFilter.Size = New System.Drawing.Size(75, 23)
        Me.ButtonFilter.TabIndex = 20
        Me.ButtonFilter.Text = "FilterTest"
        Me.ButtonFilter.UseVisualStyleBackColor = True
        '
        'TextBoxFetchXML
        '
        Me.TextBoxFetchXML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFetchXML.Location = New System.Drawing.Point(15, 719)
        Me.TextBoxFetchXML.Multiline = True
        Me.TextBoxFetchXML.Name = "TextBoxFetchXML"
        Me.TextBoxFetchXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxFetchXML.Size = New System.Drawing.Size(539, 298)
        Me.TextBoxFetchXML.TabIndex = 21
        '
        'Testing2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1328, 1051)
        Me.Controls.Add(Me.TextBoxFetchXML)
        Me.Controls.Add(Me.ButtonFilter)
        Me.Controls.Add(Me.WhereCond31)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.fsShowFields)
        Me.Controls.Add(Me.ButtonUseObject)
        Me.Controls.Add(Me.Go)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxObject)
        Me.Name = "Testing2"
        Me.Text = "Testing2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Go As Button
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxObject As TextBox
    Friend WithEvents ButtonUseObject As Button
    Friend WithEvents fsShowFields As FieldSelection
    Friend WithEvents ButtonNext As Button
    Friend WithEvents WhereCond31 As WhereCond3
    Friend WithEvents ButtonFilter As Button
    Friend WithEvents TextBoxFetchXML As TextBox
End Class
