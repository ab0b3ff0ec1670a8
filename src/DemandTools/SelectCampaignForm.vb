''' <summary>
''' A dialog for choosing an active campaign and one of that campaign's member statuses. Callers set
''' VisualStyleInfo and call FillControl before showing it, then read OK_clicked, CampaignName,
''' CampaignID and CampaignStatus after it closes. FillControl binds the campaign list. The status
''' list is rebound to the selected campaign's statuses, both in FillControl and on every campaign
''' change.
''' </summary>
Public Class SelectCampaignForm

    ''' <summary>
    ''' Set True only by the OK button; any other way of closing leaves its current value.
    ''' </summary>
    Public OK_clicked As Boolean = False

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public ReadOnly Property CampaignName() As String
        Get
            Return UiComboBoxCampaign.Text
        End Get
    End Property
    Public ReadOnly Property CampaignStatus() As String
        Get
            ' The status combo's ValueMember is Label, so this returns the status label, not an
            ' id.
            Return util.DbVarAsString(UiComboBoxCampaignStatus.SelectedValue)
        End Get
    End Property
    Public ReadOnly Property CampaignID() As String
        Get
            Return util.DbVarAsString(UiComboBoxCampaign.SelectedValue)
        End Get
    End Property

    Public Sub FillControl()

        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

        Dim CampaignView As New DataView(StartupGlobals.DTGlobalMetaData.CampaignDataSet.Tables("Campaign"))
        ' The filter keeps only rows whose IsActive column is true.
        CampaignView.RowFilter = "IsActive"
        CampaignView.Sort = "Name"
        Me.UiComboBoxCampaign.DataSource = CampaignView
        Me.UiComboBoxCampaign.DisplayMember = "Name"
        Me.UiComboBoxCampaign.ValueMember = "Id"


        Dim CampaignMemberStatusView As New DataView(StartupGlobals.DTGlobalMetaData.CampaignMemberStatusDataSet.Tables("CampaignMemberStatus"))
        CampaignMemberStatusView.Sort = "IsDefault,Label"
        ' This runs after the campaign combo is bound, so CampaignID already holds the first
        ' campaign in the name-sorted view and the status list starts filtered to it.
        CampaignMemberStatusView.RowFilter = "CampaignId = '" & CampaignID & "'"
        Me.UiComboBoxCampaignStatus.DataSource = CampaignMemberStatusView
        Me.UiComboBoxCampaignStatus.DisplayMember = "Label"
        Me.UiComboBoxCampaignStatus.ValueMember = "Label"


    End Sub

    Private Sub UiComboBoxCampaign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiComboBoxCampaign.SelectedIndexChanged
        ' This must match FillControl's status binding; if the two drift, the initial and later
        ' status lists would differ.
        Dim CampaignMemberStatusView As New DataView(StartupGlobals.DTGlobalMetaData.CampaignMemberStatusDataSet.Tables("CampaignMemberStatus"))
        CampaignMemberStatusView.Sort = "IsDefault,Label"
        CampaignMemberStatusView.RowFilter = "CampaignId = '" & CampaignID & "'"
        Me.UiComboBoxCampaignStatus.DataSource = CampaignMemberStatusView
        Me.UiComboBoxCampaignStatus.DisplayMember = "Label"
        Me.UiComboBoxCampaignStatus.ValueMember = "Label"


    End Sub

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        ' The flag is set before Close so it is already True when the caller checks it.
        OK_clicked = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        Me.OK_clicked = False
        Me.Close()
    End Sub
End Class
