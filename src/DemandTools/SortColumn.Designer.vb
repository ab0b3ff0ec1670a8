<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SortColumn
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SortColumn))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.SortImage = New System.Windows.Forms.PictureBox()
        Me.ArrowList = New System.Windows.Forms.ImageList(Me.components)
        Me.SortField = New Janus.Windows.EditControls.UIComboBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.SortImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SortImage
        '
        Me.SortImage.BackColor = System.Drawing.Color.Transparent
        Me.SortImage.Dock = System.Windows.Forms.DockStyle.Right
        Me.SortImage.Location = New System.Drawing.Point(130, 0)
        Me.SortImage.Name = "SortImage"
        Me.SortImage.Size = New System.Drawing.Size(20, 20)
        Me.SortImage.TabIndex = 0
        Me.SortImage.TabStop = False
        '
        'ArrowList
        '
        Me.ArrowList.ImageStream = CType(resources.GetObject("ArrowList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ArrowList.TransparentColor = System.Drawing.Color.Transparent
        Me.ArrowList.Images.SetKeyName(0, "sort_ascending.png")
        Me.ArrowList.Images.SetKeyName(1, "sort_descending.png")
        '
        'SortField
        '
        Me.SortField.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.SortField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortField.Location = New System.Drawing.Point(0, 0)
        Me.SortField.Name = "SortField"
        Me.SortField.Size = New System.Drawing.Size(130, 20)
        Me.SortField.TabIndex = 8
        Me.SortField.VisualStyleManager = Me.VisualStyleManagerMain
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
        'SortColumn
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.SortField)
        Me.Controls.Add(Me.SortImage)
        Me.Name = "SortColumn"
        Me.Size = New System.Drawing.Size(150, 20)
        CType(Me.SortImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SortImage As System.Windows.Forms.PictureBox
    Friend WithEvents ArrowList As System.Windows.Forms.ImageList
    Friend WithEvents SortField As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class
