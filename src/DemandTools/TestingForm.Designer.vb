<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestingForm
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
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Go = New System.Windows.Forms.Button()
        Me.TextBoxGet = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonPost = New System.Windows.Forms.Button()
        Me.TestFetch = New System.Windows.Forms.Button()
        Me.ButtonMergeTest = New System.Windows.Forms.Button()
        Me.ButtonTokenRefresh = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(13, 206)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox4.Size = New System.Drawing.Size(947, 417)
        Me.TextBox4.TabIndex = 3
        '
        'Go
        '
        Me.Go.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Go.Location = New System.Drawing.Point(884, 643)
        Me.Go.Name = "Go"
        Me.Go.Size = New System.Drawing.Size(75, 23)
        Me.Go.TabIndex = 4
        Me.Go.Text = "Go"
        Me.Go.UseVisualStyleBackColor = True
        '
        'TextBoxGet
        '
        Me.TextBoxGet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxGet.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxGet.Multiline = True
        Me.TextBoxGet.Name = "TextBoxGet"
        Me.TextBoxGet.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxGet.Size = New System.Drawing.Size(948, 174)
        Me.TextBoxGet.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(803, 643)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButtonPost
        '
        Me.ButtonPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPost.Location = New System.Drawing.Point(722, 643)
        Me.ButtonPost.Name = "ButtonPost"
        Me.ButtonPost.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPost.TabIndex = 6
        Me.ButtonPost.Text = "post"
        Me.ButtonPost.UseVisualStyleBackColor = True
        '
        'TestFetch
        '
        Me.TestFetch.Location = New System.Drawing.Point(609, 643)
        Me.TestFetch.Name = "TestFetch"
        Me.TestFetch.Size = New System.Drawing.Size(107, 23)
        Me.TestFetch.TabIndex = 7
        Me.TestFetch.Text = "Test Fetch"
        Me.TestFetch.UseVisualStyleBackColor = True
        '
        'ButtonMergeTest
        '
        Me.ButtonMergeTest.Location = New System.Drawing.Point(528, 643)
        Me.ButtonMergeTest.Name = "ButtonMergeTest"
        Me.ButtonMergeTest.Size = New System.Drawing.Size(75, 23)
        Me.ButtonMergeTest.TabIndex = 8
        Me.ButtonMergeTest.Text = "AuthTest"
        Me.ButtonMergeTest.UseVisualStyleBackColor = True
        '
        'ButtonTokenRefresh
        '
        Me.ButtonTokenRefresh.Location = New System.Drawing.Point(29, 643)
        Me.ButtonTokenRefresh.Name = "ButtonTokenRefresh"
        Me.ButtonTokenRefresh.Size = New System.Drawing.Size(103, 23)
        Me.ButtonTokenRefresh.TabIndex = 9
        Me.ButtonTokenRefresh.Text = "TokenRefresh"
        Me.ButtonTokenRefresh.UseVisualStyleBackColor = True
        '
        'TestingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(972, 678)
        Me.Controls.Add(Me.ButtonTokenRefresh)
        Me.Controls.Add(Me.ButtonMergeTest)
        Me.Controls.Add(Me.TestFetch)
        Me.Controls.Add(Me.ButtonPost)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Go)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBoxGet)
        Me.Name = "TestingForm"
        Me.Text = "TestingForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Go As System.Windows.Forms.Button
    Friend WithEvents TextBoxGet As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonPost As System.Windows.Forms.Button
    Friend WithEvents TestFetch As Button
    Friend WithEvents ButtonMergeTest As Button
    Friend WithEvents ButtonTokenRefresh As Button
End Class
