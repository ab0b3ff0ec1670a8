' A form that shows the strings passed through StringList as tree nodes, hides the ones that don't
' match the search box as the user types, and records a left-clicked node's text as
' SelectedString. A double click or the use button closes the form and keeps that selection, while
' cancel empties it before closing, so the caller reads SelectedString once the form has closed.
' If NewLocation is set before the form loads, the Load handler moves the form there.
Imports LidorSystems.IntegralUI

Public Class StringChooser

    Private m_SelectedString As String = ""
    Private m_StringList() As String
    ''' <summary>
    ''' Nullable so Load can tell whether a caller set NewLocation; if it was not set, the form
    ''' keeps its default position.
    ''' </summary>
    Private m_location As Point?

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    Public Property UseLabel() As String
        Get
            Return Me.uIButtonUseField.Text
        End Get
        Set(value As String)
            Me.uIButtonUseField.Text = value
        End Set
    End Property
    Public ReadOnly Property SelectedString As String
        Get
            Return m_SelectedString
        End Get
    End Property

    Public Property StringList As String()
        Get
            Return m_StringList
        End Get
        Set(value As String())
            m_StringList = value
            Me.treeViewFunctions.SuspendUpdate()
            Me.treeViewFunctions.Nodes.Clear()

            ' Each node's SortTag holds its own text, so the ascending sort set after ResumeUpdate
            ' orders the nodes by that string.
            For Each function_string As String In m_StringList
                Dim nodeFunction As New LidorSystems.IntegralUI.Lists.TreeNode(function_string)
                nodeFunction.SortTag = function_string
                Me.treeViewFunctions.Nodes.Add(nodeFunction)
            Next
            Me.treeViewFunctions.ResumeUpdate()
            Me.treeViewFunctions.Sorting = Windows.Forms.SortOrder.Ascending
        End Set
    End Property
    Public WriteOnly Property NewLocation As Point
        Set(value As Point)
            m_location = value
        End Set
    End Property
    ''' <summary>
    ''' Closes without touching m_SelectedString, so the caller gets the last left-clicked node, or
    ''' an empty string if none was clicked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonUseField.Click
        Me.Close()
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonCancel.Click
        m_SelectedString = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Lowers both sides so the match ignores case: typing "su" keeps "SUM" visible. An empty box
    ''' matches every node, so clearing it shows the whole list again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Dim strSearchText As String = txtSearch.Text
        For Each node As Lists.TreeNode In treeViewFunctions.Nodes
            If node.Text.ToLower.Contains(strSearchText.ToLower) Then
                node.Visible = True
            Else
                node.Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' A single left click on a node already sets the selection, a click on empty space keeps the
    ''' previous selection, and a double click on a node also closes the form.
    ''' </summary>
    Private Sub treeViewFunctions_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeViewFunctions.MouseDown
        Dim location As New Point
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                location = New Point(e.X, e.Y)
                Dim node As Lists.TreeNode = treeViewFunctions.GetNodeAt(location)
                If Not IsNothing(node) Then
                    m_SelectedString = node.Text
                    If e.Clicks.Equals(2) Then
                        Me.Close()
                    End If
                End If
        End Select
    End Sub

    Private Sub StringChooser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_location.HasValue Then
            Me.Location = m_location.Value
        End If
    End Sub
    Private _mCurrentScrollPosition As Integer = 0
    Private Sub treeViewFunctions_ScrollPosChanged(sender As Object, e As EventArgs) Handles treeViewFunctions.ScrollPosChanged
        ' Lays the list out again only on jumps of more than five: a move from 10 to 17 calls
        ' UpdateLayout, while 10 to 14 does not. The stored position is updated either way, so
        ' each gap is measured from the previous event.
        If Math.Abs(treeViewFunctions.GetScrollPos().Y - _mCurrentScrollPosition) > 5 Then
            treeViewFunctions.UpdateLayout()
        End If

        _mCurrentScrollPosition = treeViewFunctions.GetScrollPos().Y
    End Sub
    Private m_minimumUI As Boolean = False
    Public Property MinimumUI() As Boolean
        Get
            Return m_minimumUI
        End Get
        Set(ByVal Value As Boolean)
            m_minimumUI = Value
            ' Minimum mode hides the buttons and the border, which leaves a double click as the
            ' way to pick a string and close the form.
            If m_minimumUI Then
                Me.ButtonPanel.Visible = False
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Else
                Me.ButtonPanel.Visible = True
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            End If
        End Set
    End Property

    Private Sub TreeViewSelect_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    End Sub
End Class
