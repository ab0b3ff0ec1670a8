<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpIcon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpIcon))
        Me.IconImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.IconHelpBubble = New CDIHelpBubble.HelpBubble()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IconImageList
        '
        Me.IconImageList.ImageStream = CType(resources.GetObject("IconImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconImageList.Images.SetKeyName(0, "icon1-24.ico")
        Me.IconImageList.Images.SetKeyName(1, "icon2-24.ico")
        Me.IconImageList.Images.SetKeyName(2, "icon3-24.ico")
        Me.IconImageList.Images.SetKeyName(3, "icon4-24.ico")
        Me.IconImageList.Images.SetKeyName(4, "icon5-24.ico")
        Me.IconImageList.Images.SetKeyName(5, "icon6-24.ico")
        Me.IconImageList.Images.SetKeyName(6, "icon7-24.ico")
        Me.IconImageList.Images.SetKeyName(7, "icon8-24.ico")
        Me.IconImageList.Images.SetKeyName(8, "icon9-24.ico")
        Me.IconImageList.Images.SetKeyName(9, "icon10-24.ico")
        Me.IconImageList.Images.SetKeyName(10, "icon11-24.ico")
        Me.IconImageList.Images.SetKeyName(11, "icon12-24.ico")
        Me.IconImageList.Images.SetKeyName(12, "icon13-24.ico")
        Me.IconImageList.Images.SetKeyName(13, "icon14-24.ico")
        Me.IconImageList.Images.SetKeyName(14, "icon15-24.ico")
        Me.IconImageList.Images.SetKeyName(15, "icon16-24.ico")
        Me.IconImageList.Images.SetKeyName(16, "icon17-24.ico")
        Me.IconImageList.Images.SetKeyName(17, "icon18-24.ico")
        Me.IconImageList.Images.SetKeyName(18, "icon19-24.ico")
        Me.IconImageList.Images.SetKeyName(19, "icon20-24.ico")
        Me.IconImageList.Images.SetKeyName(20, "iconset1_1.png")
        Me.IconImageList.Images.SetKeyName(21, "iconset1_2.png")
        Me.IconImageList.Images.SetKeyName(22, "iconset1_3.png")
        Me.IconImageList.Images.SetKeyName(23, "iconset1_4.png")
        Me.IconImageList.Images.SetKeyName(24, "iconset1_5.png")
        Me.IconImageList.Images.SetKeyName(25, "iconset1_6.png")
        Me.IconImageList.Images.SetKeyName(26, "iconset1_7.png")
        Me.IconImageList.Images.SetKeyName(27, "iconset1_8.png")
        Me.IconImageList.Images.SetKeyName(28, "iconset1_9.png")
        Me.IconImageList.Images.SetKeyName(29, "iconset1_10.png")
        Me.IconImageList.Images.SetKeyName(30, "iconset1_11.png")
        Me.IconImageList.Images.SetKeyName(31, "iconset1_12.png")
        Me.IconImageList.Images.SetKeyName(32, "iconset1_13.png")
        Me.IconImageList.Images.SetKeyName(33, "iconset1_14.png")
        Me.IconImageList.Images.SetKeyName(34, "iconset1_15.png")
        Me.IconImageList.Images.SetKeyName(35, "iconset1_16.png")
        Me.IconImageList.Images.SetKeyName(36, "iconset1_17.png")
        Me.IconImageList.Images.SetKeyName(37, "iconset1_18.png")
        Me.IconImageList.Images.SetKeyName(38, "iconset1_19.png")
        Me.IconImageList.Images.SetKeyName(39, "iconset1_20.png")
        Me.IconImageList.Images.SetKeyName(40, "iconset2_1.png")
        Me.IconImageList.Images.SetKeyName(41, "iconset2_2.png")
        Me.IconImageList.Images.SetKeyName(42, "iconset2_3.png")
        Me.IconImageList.Images.SetKeyName(43, "iconset2_4.png")
        Me.IconImageList.Images.SetKeyName(44, "iconset2_5.png")
        Me.IconImageList.Images.SetKeyName(45, "iconset2_6.png")
        Me.IconImageList.Images.SetKeyName(46, "iconset2_7.png")
        Me.IconImageList.Images.SetKeyName(47, "iconset2_8.png")
        Me.IconImageList.Images.SetKeyName(48, "iconset2_9.png")
        Me.IconImageList.Images.SetKeyName(49, "iconset2_10.png")
        Me.IconImageList.Images.SetKeyName(50, "iconset2_11.png")
        Me.IconImageList.Images.SetKeyName(51, "iconset2_12.png")
        Me.IconImageList.Images.SetKeyName(52, "iconset2_13.png")
        Me.IconImageList.Images.SetKeyName(53, "iconset2_14.png")
        Me.IconImageList.Images.SetKeyName(54, "iconset2_15.png")
        Me.IconImageList.Images.SetKeyName(55, "iconset2_16.png")
        Me.IconImageList.Images.SetKeyName(56, "iconset2_17.png")
        Me.IconImageList.Images.SetKeyName(57, "iconset2_18.png")
        Me.IconImageList.Images.SetKeyName(58, "iconset2_19.png")
        Me.IconImageList.Images.SetKeyName(59, "iconset2_20.png")
        Me.IconImageList.Images.SetKeyName(60, "iconset3_1.ico")
        Me.IconImageList.Images.SetKeyName(61, "iconset3_2.ico")
        Me.IconImageList.Images.SetKeyName(62, "iconset3_3.ico")
        Me.IconImageList.Images.SetKeyName(63, "iconset3_4.ico")
        Me.IconImageList.Images.SetKeyName(64, "iconset3_5.ico")
        Me.IconImageList.Images.SetKeyName(65, "iconset3_6.ico")
        Me.IconImageList.Images.SetKeyName(66, "iconset3_7.ico")
        Me.IconImageList.Images.SetKeyName(67, "iconset3_8.ico")
        Me.IconImageList.Images.SetKeyName(68, "iconset3_9.ico")
        Me.IconImageList.Images.SetKeyName(69, "iconset3_10.ico")
        Me.IconImageList.Images.SetKeyName(70, "iconset3_11.ico")
        Me.IconImageList.Images.SetKeyName(71, "iconset3_12.ico")
        Me.IconImageList.Images.SetKeyName(72, "iconset3_13.ico")
        Me.IconImageList.Images.SetKeyName(73, "iconset3_14.ico")
        Me.IconImageList.Images.SetKeyName(74, "iconset3_15.ico")
        Me.IconImageList.Images.SetKeyName(75, "iconset3_16.ico")
        Me.IconImageList.Images.SetKeyName(76, "iconset3_17.ico")
        Me.IconImageList.Images.SetKeyName(77, "iconset3_18.ico")
        Me.IconImageList.Images.SetKeyName(78, "iconset3_19.ico")
        Me.IconImageList.Images.SetKeyName(79, "iconset3_20.ico")
        Me.IconImageList.Images.SetKeyName(80, "help.ico")
        '
        'PictureBox1
        '
        Me.IconHelpBubble.SetHelpLines(Me.PictureBox1, New String() {"text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ttext" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf"})
        Me.IconHelpBubble.SetHelpText(Me.PictureBox1, "text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ttext" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "asdf")
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.IconHelpBubble.SetTitle(Me.PictureBox1, "Title for bubble")
        '
        'IconHelpBubble
        '
        Me.IconHelpBubble.BackColor1 = System.Drawing.Color.LemonChiffon
        Me.IconHelpBubble.BackColor2 = System.Drawing.Color.Khaki
        Me.IconHelpBubble.DelayBeforeFadeout = 3000
        Me.IconHelpBubble.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IconHelpBubble.ForeColor = System.Drawing.Color.Black
        Me.IconHelpBubble.InitialDelay = 500
        Me.IconHelpBubble.TitleFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IconHelpBubble.TitleForeColor = System.Drawing.Color.Red
        '
        'HelpIcon
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PictureBox1)
        Me.IconHelpBubble.SetHelpLines(Me, Nothing)
        Me.IconHelpBubble.SetHelpText(Me, Nothing)
        Me.Name = "HelpIcon"
        Me.Size = New System.Drawing.Size(24, 24)
        Me.IconHelpBubble.SetTitle(Me, Nothing)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents IconImageList As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents IconHelpBubble As CDIHelpBubble.HelpBubble

End Class
