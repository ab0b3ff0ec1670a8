''' <summary>
''' Pop-up picker that shows ID/value pairs as checkable nodes and writes the chosen IDs back into a
''' grid row. The caller supplies the pairs through cVals, the earlier selection through
''' checkedValsCSV and the target row through CurrentRow, then calls FillCLB before showing the
''' form. FillCLB rebuilds every node from those fields, so Filter and Add both end by calling it
''' again. OK joins the checked tags with pipes into the row's Value cell and raises OK, while
''' Cancel only raises Cancel. Both hide the form rather than close it, so its state stays for
''' reuse.
''' </summary>
Public Class Clb

    Public Event OK()
    Public Event Cancel()
    Dim m_cVals() As ID_Val
    Dim m_checkedValsCSV As String
    ''' <summary>
    ''' Split form of checkedValsCSV; FillCLB ticks a node when its ID is in this array.
    ''' </summary>
    Dim m_checkedvals As String() = Nothing
    ''' <summary>
    ''' Comma-separated patterns; an empty string means no filtering.
    ''' </summary>
    Dim m_filterString As String = ""
    Dim m_CurrentRow As Janus.Windows.GridEX.GridEXRow
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' Built from the nodes' current tick marks, not from checkedValsCSV. Tags starting with
    ''' "queue:" in any letter case lose those six characters, so checked tags "Queue:A1" and "B2"
    ''' give "A1|B2". The trailing pipe is trimmed, and nothing checked gives an empty string.
    ''' </summary>
    Public ReadOnly Property currentCheckedValsCSV As String
        Get
            Dim checkvals As String = ""
            If checkListBoxDT_CLB.ItemsChecked Then
                For Each item As CheckListBoxDT_Tree_Item In checkListBoxDT_CLB.Nodes
                    If item.Checked Then
                        If item.Tag.ToString.ToLower.StartsWith("queue:") Then
                            checkvals &= item.Tag.ToString.Substring(6) & "|"
                        Else
                            checkvals &= item.Tag & "|"
                        End If
                    End If
                Next
            End If
            Return checkvals.Trim(New Char() {"|"})
        End Get
    End Property
    Public Property checkedValsCSV As String
        Get
            Return m_checkedValsCSV
        End Get
        Set(value As String)
            m_checkedValsCSV = value
            ' Assigning Nothing leaves the earlier split array in place, so the earlier tick marks
            ' still apply.
            If Not IsNothing(m_checkedValsCSV) Then
                m_checkedvals = value.Split("|")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears and rebuilds every node, so tick marks come from checkedValsCSV each time and any
    ''' ticks made since then are replaced.
    ''' </summary>
    Public Sub FillCLB()
        Dim cItem As CheckListBoxDT_Tree_Item
        Me.checkListBoxDT_CLB.Nodes.Clear()
        If m_filterString.Length > 0 Then
            ' For the filter "a*,b*" the patterns are "a*" and "b*"; an item is kept when
            ' inListWildCards accepts its Value against them.
            Dim f As String() = m_filterString.Split(",")
            For Each v As ID_Val In m_cVals
                If inListWildCards(f, v.Value) Then
                    If InListArray(v.ID, m_checkedvals, False) Then
                        cItem = New CheckListBoxDT_Tree_Item(v.ID, v.Value, True)
                    Else
                        cItem = New CheckListBoxDT_Tree_Item(v.ID, v.Value, False)
                    End If
                    Me.checkListBoxDT_CLB.Nodes.Add(cItem)
                End If
            Next
        Else
            For Each v As ID_Val In m_cVals
                If InListArray(v.ID, m_checkedvals, False) Then
                    cItem = New CheckListBoxDT_Tree_Item(v.ID, v.Value, True)
                Else
                    cItem = New CheckListBoxDT_Tree_Item(v.ID, v.Value, False)
                End If
                Me.checkListBoxDT_CLB.Nodes.Add(cItem)
            Next
        End If
    End Sub


    Private Sub UiButtonOK_Click(sender As Object, e As EventArgs) Handles UiButtonOK.Click
        ' CurrentRow must be set before OK is clicked; BeginEdit and EndEdit bracket the write so
        ' the grid commits the new cell value.
        Me.CurrentRow.BeginEdit()
        Me.CurrentRow.Cells("Value").Value = Me.currentCheckedValsCSV
        Me.CurrentRow.EndEdit()
        RaiseEvent OK()
        Me.Hide()
    End Sub

    Public Property cVals As ID_Val()
        Get
            Return m_cVals
        End Get
        Set(value As ID_Val())
            m_cVals = value
        End Set
    End Property

    Public Property FilterString As String
        Get
            Return m_filterString
        End Get
        Set(value As String)
            m_filterString = value
        End Set
    End Property

    Public Property CurrentRow As Janus.Windows.GridEX.GridEXRow
        Get
            Return m_CurrentRow
        End Get
        Set(value As Janus.Windows.GridEX.GridEXRow)
            m_CurrentRow = value
        End Set
    End Property

    ''' <summary>
    ''' Single selection is just the checklist's MultiCheck turned off.
    ''' </summary>
    Public Property SingleSelect As Boolean
        Get
            Return Not Me.checkListBoxDT_CLB.MultiCheck
        End Get
        Set(value As Boolean)
            checkListBoxDT_CLB.MultiCheck = Not value
        End Set
    End Property
    Private Sub UiButtonFilter_Click(sender As Object, e As EventArgs) Handles UiButtonFilter.Click
        ' The current filter is offered as the default; a cancelled box returns an empty string,
        ' which clears the filter.
        Me.FilterString = InputBox("Filter string: ", "Select Filter String", m_filterString)
        FillCLB()
    End Sub

    Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click
        RaiseEvent Cancel()
        Me.Hide()
    End Sub

    Private Sub UiButtonAdd_Click(sender As Object, e As EventArgs) Handles UiButtonAdd.Click
        Dim val As String = InputBox("Add value to list")
        ' Cancelled or blank input adds nothing.
        If val.Length > 0 Then
            Dim newV As New ID_Val
            newV.ID = val
            newV.Value = val
            ' Grows the array by one, so an upper bound of 2 becomes 3, and the new pair uses the
            ' typed text for both ID and Value.
            ReDim Preserve m_cVals(UBound(m_cVals) + 1)
            m_cVals(UBound(m_cVals)) = newV
            FillCLB()
        End If

    End Sub
End Class


''' <summary>
''' Checklist node whose Tag holds the ID that OK writes back, with Text shown and also used as
''' SortTag, and the lowercased ID used as Key.
''' </summary>
Public Class CheckListBoxDT_Tree_Item
    Inherits LidorSystems.IntegralUI.Lists.TreeNode
    Sub New()
        MyBase.New()
    End Sub
    Sub New(tag As String, text As String)
        MyBase.Tag = tag
        MyBase.SortTag = text
        MyBase.Key = tag.ToLower
        Me.Text = text
    End Sub
    Sub New(tag As String, text As String, checked As Boolean)
        MyBase.Tag = tag
        MyBase.SortTag = text
        MyBase.Key = tag.ToLower
        Me.Text = text
        MyBase.Checked = checked
    End Sub
    Public ExtraData As String = ""
End Class
