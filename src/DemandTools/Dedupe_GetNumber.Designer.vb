<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dedupe_GetNumber
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TextBoxRegEx As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.NumericUpDownValue = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxRegEx = New System.Windows.Forms.TextBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.NumericUpDownValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(136, 56)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(224, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'NumericUpDownValue
        '
        Me.NumericUpDownValue.Location = New System.Drawing.Point(240, 8)
        Me.NumericUpDownValue.Name = "NumericUpDownValue"
        Me.NumericUpDownValue.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDownValue.TabIndex = 2
        '
        'TextBoxRegEx
        '
        Me.TextBoxRegEx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxRegEx.Location = New System.Drawing.Point(11, 25)
        Me.TextBoxRegEx.Name = "TextBoxRegEx"
        Me.TextBoxRegEx.Size = New System.Drawing.Size(288, 20)
        Me.TextBoxRegEx.TabIndex = 3
        Me.TextBoxRegEx.Visible = False
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = CType(1, Janus.Windows.Ribbon.VisualStyle)
        '
        'Dedupe_GetNumber
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(304, 83)
        Me.Controls.Add(Me.TextBoxRegEx)
        Me.Controls.Add(Me.NumericUpDownValue)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Name = "Dedupe_GetNumber"
        Me.Text = "First XX Letters"
        CType(Me.NumericUpDownValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents NumericUpDownValue As System.Windows.Forms.NumericUpDown
End Class
