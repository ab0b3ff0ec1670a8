''' <summary>
''' Shows campaigns from the global campaign table in a combo box bound to a DataView sorted by
''' name, and passes on the box's selection change as its own event. A right-click menu changes that
''' view's RowFilter in place: a name filter, all campaigns, or back to active only.
''' _mShowOnlyActive carries the active-only choice between these handlers, and they all expect
''' LoadCampaigns to have bound the DataView first.
''' </summary>
Public Class SelectCampaignCombo

    Public Event SelectedIndexChanged()


    Private xLocation As Point
    Private _mIsLoaded As Boolean = False
    Private _mShowOnlyActive As Boolean = True
    Public WriteOnly Property VisualStyleManager As Janus.Windows.Common.VisualStyleManager
        Set(value As Janus.Windows.Common.VisualStyleManager)
            uIComboBoxUser.VisualStyleManager = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a new DataView on each load, so a reload drops any filter the menu set; "IsActive" as
    ''' a RowFilter keeps only rows whose boolean IsActive column is True.
    ''' </summary>
    Public Sub LoadCampaigns(Optional ByVal reloadCamps As Boolean = False)

        If Not _mIsLoaded Or reloadCamps Then
            Dim DV As New DataView(DTGlobalMetaData.CampaignDataSet.Tables("Campaign"))
            If Me._mShowOnlyActive Then DV.RowFilter = "IsActive"
            DV.Sort = "Name"
            Me.uIComboBoxUser.DataSource = DV
            Me.uIComboBoxUser.DisplayMember = "Name"
            Me.uIComboBoxUser.ValueMember = "Id"

        End If

    End Sub

    Private Sub uIComboBoxUser_MouseDown(sender As Object, e As MouseEventArgs) Handles uIComboBoxUser.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmp As Point
            tmp.X = e.X
            tmp.Y = e.Y
            ' Stores the click point in screen coordinates so filterList_Click can open its input
            ' box where the user clicked.
            xLocation = Me.uIComboBoxUser.PointToScreen(tmp)
            Me.PopupMenu.MenuItems.Clear()
            Me.PopupMenu.MenuItems.Add("Filter List", New EventHandler(AddressOf Me.filterList_Click))
            Me.PopupMenu.MenuItems.Add("Show All Campaigns", New EventHandler(AddressOf Me.ShowAllCampaigns_Click))
            Me.PopupMenu.MenuItems.Add("Reset", New EventHandler(AddressOf Me.reset_Click))
            Me.PopupMenu.Show(Me.uIComboBoxUser, tmp)
        End If

    End Sub
    Protected Sub ShowAllCampaigns_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)
        _mShowOnlyActive = False
        Me.uIComboBoxUser.DataSource.rowfilter = ""

    End Sub
    Protected Sub filterList_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)

        Dim return_value As String
        return_value = InputBox("Filter Value", "", "", Me.xLocation.X, Me.xLocation.Y)
        If return_value.Length > 0 Then
            ' Single quotes are doubled so the value stays inside the string literal, e.g. Bob's
            ' gives Name like '*Bob''s*', and the asterisks match the text anywhere in the name.
            Dim filterString = "Name like '*" & return_value.Replace("'", "''") & "*'"
            If _mShowOnlyActive Then filterString &= " AND IsActive"
            Me.uIComboBoxUser.DataSource.rowfilter = filterString
        End If

    End Sub

    Protected Sub reset_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs)
        _mShowOnlyActive = True
        Me.uIComboBoxUser.DataSource.rowfilter = "IsActive"
    End Sub

    Private Sub uIComboBoxUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uIComboBoxUser.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged()

    End Sub
End Class
