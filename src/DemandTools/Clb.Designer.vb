<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Clb
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme141 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim TreeViewFormatStyle2 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape2 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiButtonAdd = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.checkListBoxDT_CLB = New DemandTools.CheckListBoxDT_Tree()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.checkListBoxDT_CLB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox1.Controls.Add(Me.checkListBoxDT_CLB)
        Me.UiGroupBox1.Controls.Add(Me.Panel1)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(199, 154)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UiButtonAdd)
        Me.Panel1.Controls.Add(Me.UiButtonFilter)
        Me.Panel1.Controls.Add(Me.UiButtonOK)
        Me.Panel1.Controls.Add(Me.UiButtonCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 126)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(199, 28)
        Me.Panel1.TabIndex = 3
        '
        'UiButtonAdd
        '
        Me.UiButtonAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonAdd.HighlightActiveButton = False
        Me.UiButtonAdd.Location = New System.Drawing.Point(157, 6)
        Me.UiButtonAdd.Name = "UiButtonAdd"
        Me.UiButtonAdd.Size = New System.Drawing.Size(39, 19)
        Me.UiButtonAdd.TabIndex = 2
        Me.UiButtonAdd.Text = "Add"
        Me.UiButtonAdd.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme141.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme141.Name = "Scheme0"
        JanusColorScheme141.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme141.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme141)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiButtonFilter
        '
        Me.UiButtonFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonFilter.HighlightActiveButton = False
        Me.UiButtonFilter.Location = New System.Drawing.Point(112, 6)
        Me.UiButtonFilter.Name = "UiButtonFilter"
        Me.UiButtonFilter.Size = New System.Drawing.Size(39, 19)
        Me.UiButtonFilter.TabIndex = 1
        Me.UiButtonFilter.Text = "Filter"
        Me.UiButtonFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(22, 6)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(39, 19)
        Me.UiButtonOK.TabIndex = 1
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(67, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(39, 19)
        Me.UiButtonCancel.TabIndex = 1
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'checkListBoxDT_CLB
        '
        Me.checkListBoxDT_CLB.AllowSelectionCheck = True
        Me.checkListBoxDT_CLB.CheckBoxes = True
        Me.checkListBoxDT_CLB.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_CLB.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_CLB.ContentPanel.Name = ""
        Me.checkListBoxDT_CLB.ContentPanel.Size = New System.Drawing.Size(195, 122)
        Me.checkListBoxDT_CLB.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_CLB.ContentPanel.TabStop = False
        Me.checkListBoxDT_CLB.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_CLB.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape2.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Edged
        BorderCornerShape2.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Edged
        BorderCornerShape2.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Edged
        BorderCornerShape2.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Edged
        TreeViewFormatStyle2.BorderCornerShape = BorderCornerShape2
        Me.checkListBoxDT_CLB.FormatStyle = TreeViewFormatStyle2
        Me.checkListBoxDT_CLB.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_CLB.Name = "checkListBoxDT_CLB"
        Me.checkListBoxDT_CLB.ScrollBarUseTheme = True
        Me.checkListBoxDT_CLB.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
        Me.checkListBoxDT_CLB.Size = New System.Drawing.Size(199, 126)
        Me.checkListBoxDT_CLB.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_CLB.TabIndex = 4
        '
        'Clb
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "Clb"
        Me.Size = New System.Drawing.Size(199, 154)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.checkListBoxDT_CLB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents UiButtonAdd As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents checkListBoxDT_CLB As CheckListBoxDT_Tree
End Class
