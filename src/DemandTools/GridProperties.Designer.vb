<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridProperties
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    Friend WithEvents pgrPropertyGrid1 As System.Windows.Forms.PropertyGrid

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Style1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape
        Me.pgrPropertyGrid1 = New System.Windows.Forms.PropertyGrid
        Me.pnlPanelBottom = New System.Windows.Forms.Panel
        Me.lblLabel1 = New System.Windows.Forms.Label
        Me.ButtonParent = New System.Windows.Forms.Button
        Me.checkListBoxDTControl = New DemandTools.CheckListBoxDT_Tree
        Me.splSplitter1 = New System.Windows.Forms.Splitter
        Me.pnlPanelBottom.SuspendLayout()
        CType(Me.checkListBoxDTControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pgrPropertyGrid1
        '
        Me.pgrPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgrPropertyGrid1.LineColor = System.Drawing.SystemColors.ControlDark
        Me.pgrPropertyGrid1.Location = New System.Drawing.Point(690, 0)
        Me.pgrPropertyGrid1.Name = "pgrPropertyGrid1"
        Me.pgrPropertyGrid1.Size = New System.Drawing.Size(966, 814)
        Me.pgrPropertyGrid1.TabIndex = 0
        '
        'pnlPanelBottom
        '
        Me.pnlPanelBottom.Controls.Add(Me.lblLabel1)
        Me.pnlPanelBottom.Controls.Add(Me.ButtonParent)
        Me.pnlPanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPanelBottom.Location = New System.Drawing.Point(0, 814)
        Me.pnlPanelBottom.Name = "pnlPanelBottom"
        Me.pnlPanelBottom.Size = New System.Drawing.Size(1656, 40)
        Me.pnlPanelBottom.TabIndex = 3
        '
        'lblLabel1
        '
        Me.lblLabel1.AutoSize = True
        Me.lblLabel1.Location = New System.Drawing.Point(88, 15)
        Me.lblLabel1.Name = "lblLabel1"
        Me.lblLabel1.Size = New System.Drawing.Size(0, 13)
        Me.lblLabel1.TabIndex = 1
        '
        'ButtonParent
        '
        Me.ButtonParent.Location = New System.Drawing.Point(6, 6)
        Me.ButtonParent.Name = "ButtonParent"
        Me.ButtonParent.Size = New System.Drawing.Size(75, 23)
        Me.ButtonParent.TabIndex = 0
        Me.ButtonParent.Text = "Parent"
        Me.ButtonParent.UseVisualStyleBackColor = True
        '
        'checkListBoxDTControl
        '
        Me.checkListBoxDTControl.AllowSelectionCheck = True
        Me.checkListBoxDTControl.CheckBoxes = True
        Me.checkListBoxDTControl.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDTControl.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDTControl.ContentPanel.Name = ""
        Me.checkListBoxDTControl.ContentPanel.Size = New System.Drawing.Size(676, 810)
        Me.checkListBoxDTControl.ContentPanel.TabIndex = 3
        Me.checkListBoxDTControl.ContentPanel.TabStop = False
        Me.checkListBoxDTControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDTControl.Dock = System.Windows.Forms.DockStyle.Left
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rounded
        Style1.BorderCornerShape = BorderCornerShape1
        Me.checkListBoxDTControl.FormatStyle = Style1
        Me.checkListBoxDTControl.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDTControl.Name = "checkListBoxDTControl"
        Me.checkListBoxDTControl.ScrollBarUseTheme = True
        Me.checkListBoxDTControl.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
        Me.checkListBoxDTControl.Size = New System.Drawing.Size(680, 814)
        Me.checkListBoxDTControl.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDTControl.TabIndex = 4
        '
        'splSplitter1
        '
        Me.splSplitter1.Location = New System.Drawing.Point(680, 0)
        Me.splSplitter1.Name = "splSplitter1"
        Me.splSplitter1.Size = New System.Drawing.Size(10, 814)
        Me.splSplitter1.TabIndex = 5
        Me.splSplitter1.TabStop = False
        '
        'GridProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1656, 854)
        Me.Controls.Add(Me.pgrPropertyGrid1)
        Me.Controls.Add(Me.splSplitter1)
        Me.Controls.Add(Me.checkListBoxDTControl)
        Me.Controls.Add(Me.pnlPanelBottom)
        Me.Name = "GridProperties"
        Me.Text = "GridProperties"
        Me.pnlPanelBottom.ResumeLayout(False)
        Me.pnlPanelBottom.PerformLayout()
        CType(Me.checkListBoxDTControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPanelBottom As System.Windows.Forms.Panel
    Friend WithEvents ButtonParent As System.Windows.Forms.Button
    Friend WithEvents lblLabel1 As System.Windows.Forms.Label
    Friend WithEvents checkListBoxDTControl As DemandTools.CheckListBoxDT_Tree
    Friend WithEvents splSplitter1 As System.Windows.Forms.Splitter
End Class
