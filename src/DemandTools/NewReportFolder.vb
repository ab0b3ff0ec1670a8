''' <summary>
''' A dialog that lets the user pick a folder name from a combo box filled by the caller. It reports
''' the choice back through two public fields. The caller sets FolderNames, and optionally
''' VisualStyleInfo, before showing the form. After it closes, the caller reads OkData and
''' SelectedField.
''' </summary>
Public Class NewReportFolder

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public WriteOnly Property FolderNames() As String()
        Set(ByVal value As String())
            ' Clearing first means each assignment replaces the list instead of appending to it.
            Me.UiComboBoxFolder.Items.Clear()
            For Each foldername As String In value
                ' Each name is both the display text and the value, so SelectedValue in the OK
                ' handler returns the name itself.
                Me.UiComboBoxFolder.Items.Add(foldername, foldername)
            Next
        End Set
    End Property
    Public OkData As Boolean = False
    Public SelectedField As String = String.Empty
    Private Sub UiButtonCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        Me.OkData = False
        Me.Close()
    End Sub

    Private Sub UiButtonOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        OkData = True
        SelectedField = Me.UiComboBoxFolder.SelectedValue
        ' A missing selection or the "select new folder" placeholder, matched case-insensitively,
        ' counts as no choice. It leaves OkData False and SelectedField empty.
        If SelectedField Is Nothing OrElse SelectedField.ToLower.Equals("select new folder") Then
            SelectedField = ""
            OkData = False
        End If

        Me.Close()
    End Sub

    Private Sub NewReportFolderLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The dialog opens 200 pixels left of and 30 pixels above the cursor; a mouse at (500,
        ' 400) places the form at (300, 370).
        Dim loc As Point = Windows.Forms.Control.MousePosition
        loc.X -= 200
        loc.Y -= 30
        Me.Location = loc
    End Sub
End Class
