''' <summary>
''' Shows an object in a property grid and, when util.checkProperty finds a Controls property on it,
''' lists its child controls by name in a tree check list. Checking a name or pressing the parent
''' button assigns PropObject again. Every move therefore goes through the one setter that refreshes
''' both the grid and the list, and each property edit is reported in a label.
''' </summary>
Public Class GridProperties
    Dim _mCurrentControl As Object = Nothing

    Public WriteOnly Property PropObject() As Object
        Set(ByVal value As Object)
            Try
                ' The grid is set first, so if it rejects the value, the stored object and the
                ' list keep their previous state.
                pgrPropertyGrid1.SelectedObject = value
                _mCurrentControl = value
                ShowControls()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    Private Sub ShowControls()
        If Not IsNothing(_mCurrentControl) AndAlso util.checkProperty(_mCurrentControl, "Controls") Then
            ' An object without Controls leaves the previous list in place.
            checkListBoxDTControl.Nodes.Clear()
            Dim cControl As Control
            Dim chldItmX As CheckListBoxDT_Tree_Item

            For Each cControl In _mCurrentControl.controls
                chldItmX = New CheckListBoxDT_Tree_Item(cControl.Name, cControl.Name)
                checkListBoxDTControl.Nodes.Add(chldItmX)
            Next
        End If
    End Sub

    Private Sub GridProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With only one check allowed, FirstCheckedItemText is the single chosen child name.
        checkListBoxDTControl.MultiCheck = False
    End Sub

    Private Sub checkListBoxDTControl_ItemCheck() Handles checkListBoxDTControl.ItemCheck
        ' Looks up the child by name in the current object's Controls, so the names must match the
        ' list built in ShowControls.
        PropObject = _mCurrentControl.Controls(checkListBoxDTControl.FirstCheckedItemText)
    End Sub


    Private Sub ButtonParent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParent.Click
        Try
            PropObject = _mCurrentControl.parent
        Catch
            MsgBox("Cound not set parent control")
        End Try
    End Sub

    Private Sub pgrPropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgrPropertyGrid1.PropertyValueChanged
        Try
            ' Failures here are swallowed, and the label keeps its old text.
            lblLabel1.Text = e.ChangedItem.Label & " changed from " & Convert.ToString(e.OldValue) & " to: " & Convert.ToString(e.ChangedItem.Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub splSplitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
    End Sub
End Class
