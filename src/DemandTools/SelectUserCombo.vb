' Lists active users as "LastName, FirstName" in a combo box whose item values are user ids, and
' exposes the selected id as SelectedOwnerId. A right-click menu offers a regular-expression
' filter that rebuilds the item list from the matches, and a reset that reloads every active user
' through LoadUsers. Filters act on whatever items are present, so successive filters narrow the
' list further until reset.
Imports System.Text.RegularExpressions
Public Class SelectUserCombo

    Private xLocation As Point
    Private _mIsLoaded As Boolean = False
    Public ReadOnly Property SelectedOwnerId As String
        Get
            Dim tmp As String
            Try
                ' SelectedValue is Nothing when no item is chosen, so ToString throws and the
                ' property returns an empty string instead.
                tmp = Me.uIComboBoxUser.SelectedValue.ToString
            Catch ex As Exception
                tmp = ""
            End Try
            Return tmp
        End Get
    End Property
    Public WriteOnly Property VisualStyleManager As Janus.Windows.Common.VisualStyleManager
        Set(value As Janus.Windows.Common.VisualStyleManager)
            uIComboBoxUser.VisualStyleManager = value
        End Set
    End Property
    Public Sub LoadUsers(Optional ByVal reloadUsers As Boolean = False)

        If Not _mIsLoaded Or reloadUsers Then
            uIComboBoxUser.ValueMember = "field"
            uIComboBoxUser.DisplayMember = "label"
            ' The list is cleared before filling, so a reload also undoes any earlier filter.
            uIComboBoxUser.Items.Clear()
            For Each singleUser As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Rows
                If CType(singleUser("IsActive"), Boolean) Then
                    Dim fullName As String = DbVarAsString(singleUser("LastName")) & ", " & DbVarAsString(singleUser("FirstName"))
                    uIComboBoxUser.Items.Add(fullName, singleUser("id"))
                End If
            Next singleUser
        End If

    End Sub

    Private Sub uIComboBoxUser_MouseDown(sender As Object, e As MouseEventArgs) Handles uIComboBoxUser.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmp As Point
            tmp.X = e.X
            tmp.Y = e.Y
            ' Kept in screen coordinates so the filter input box opens at the click point.
            xLocation = Me.uIComboBoxUser.PointToScreen(tmp)
            Me.PopupMenu.MenuItems.Clear()
            Me.PopupMenu.MenuItems.Add("Filter List", New EventHandler(AddressOf Me.filterList_Click))
            Me.PopupMenu.MenuItems.Add("Reset", New EventHandler(AddressOf Me.reset_Click))
            Me.PopupMenu.Show(Me.uIComboBoxUser, tmp)
        End If

    End Sub
    Protected Sub addValue_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)

        Dim return_value As String
        return_value = InputBox("Add value to list", "", "", Me.xLocation.X, Me.xLocation.Y)
        If return_value.Length > 0 Then
            Me.uIComboBoxUser.Items.Add(return_value)
        End If


    End Sub

    Protected Sub filterList_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)

        Dim tmpCol As New Dictionary(Of String, String)
        Dim re As Regex
        Dim options As RegexOptions = New RegexOptions()

        options = RegexOptions.IgnoreCase

        Dim return_value As String
        return_value = InputBox("Filter Value", "", "", Me.xLocation.X, Me.xLocation.Y)

        ' An empty string, which InputBox also returns on Cancel, leaves the list unchanged.
        If return_value.Length > 0 Then
            Try
                ' The input is used as a case-insensitive pattern, not plain text, e.g. "^sm"
                ' keeps "Smith, Bob" but not "Adams, Sam"; a malformed pattern throws
                ' ArgumentException and is reported.
                re = New Regex(return_value, options)
            Catch ex As ArgumentException
                MsgBox("Invalid filter value")
                Exit Sub
            End Try
            For cou = 0 To Me.uIComboBoxUser.Items.Count - 1
                If re.Match(Me.uIComboBoxUser.Items(cou).Text).Success Then tmpCol.Add(Me.uIComboBoxUser.Items(cou).Value, Me.uIComboBoxUser.Items(cou).Text)
            Next cou
            ' Items are cleared only when something matched, so a filter with no matches keeps the
            ' current list.
            If tmpCol.Count >= 1 Then
                Me.uIComboBoxUser.Items.Clear()
                For Each thing In tmpCol
                    Me.uIComboBoxUser.Items.Add(thing.Value, thing.Key)
                Next thing
            Else
                MsgBox("No matches found")
            End If

        End If

    End Sub

    Protected Sub reset_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs)

        LoadUsers(True)

    End Sub


End Class
