' A dialog that lets the user pick owners from active users and give each a percentage share that
' must total 100. On load it creates an empty Owner table with UserID and Percentage columns if
' none was supplied. It then binds the grid to that table and applies the distribution mode. In
' even mode, adding or deleting rows spreads 100 equally again; in manual mode, Redistribute
' scales the entered values to 100. OK checks users and the total, then accepts changes; Cancel
' rejects pending changes. Cancelled and OwnerDataSet carry the outcome out of the form.
Imports System.Windows.Forms

Public Class DistributedOwners

    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' CType between the two enum types converts by numeric value, so both enums must
            ' number their members alike.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private m_OwnerDataSet As System.Data.DataSet
    ''' <summary>
    ''' A DataSet supplied before load is used as is, so it must already hold an "Owner" table with
    ''' UserID and Percentage columns, because the grid and every handler look them up by name.
    ''' </summary>
    Public Property OwnerDataSet() As System.Data.DataSet
        Get
            Return m_OwnerDataSet
        End Get
        Set(ByVal Value As System.Data.DataSet)
            m_OwnerDataSet = Value
        End Set
    End Property

    Private m_Cancelled As Boolean = False
    Public Property Cancelled() As Boolean
        Get
            Return m_Cancelled
        End Get
        Set(ByVal value As Boolean)
            m_Cancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Holds comma-separated substrings matched against "Last, First" names; an empty string shows
    ''' all active users.
    ''' </summary>
    Private m_OwnerFilter As String = ""
    Public Property OwnerFilter() As String
        Get
            Return m_OwnerFilter
        End Get
        Set(ByVal Value As String)
            m_OwnerFilter = Value
        End Set
    End Property

    Private Sub DistributedOwners_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If IsNothing(OwnerDataSet) Then
            ' VB passes the property ByRef through a temporary and writes it back through the
            ' setter, so the new DataSet lands in m_OwnerDataSet.
            BuildOwnerDataSet(OwnerDataSet)
        End If
        ' Must follow the DataSet creation because the layout binds to m_OwnerDataSet.
        setupGrid()
        ' Calling the handler directly applies the initial mode's column lock and even spread; the
        ' radio button goes in as sender because the handler casts sender.
        UiRadioButtonDistributeEvenly_CheckedChanged(Me.UiRadioButtonDistributeEvenly, Nothing)
    End Sub


    Private Sub BuildOwnerDataSet(ByRef oDS As DataSet)
        oDS = New DataSet()
        Dim dt As DataTable = oDS.Tables.Add("Owner")
        Dim dc As DataColumn = New DataColumn("UserID", GetType(String))
        dt.Columns.Add(dc)
        dc = New DataColumn("Percentage", GetType(Double))
        dt.Columns.Add(dc)
        ' Accepting the empty schema sets a baseline, so RejectChanges on Cancel goes back to no
        ' rows.
        dt.AcceptChanges()
        oDS.AcceptChanges()
    End Sub

    Private Sub setupGrid()
        ' Clearing first makes the grid rebuild from scratch rather than add a second Owner table
        ' or layout.
        Me.GridEXOwner.Layouts.Clear()
        Me.GridEXOwner.Tables.Clear()
        Dim dt As New Janus.Windows.GridEX.GridEXTable
        dt.DataMember = "Owner"
        dt.Key = "Owner"
        Dim col As Janus.Windows.GridEX.GridEXColumn
        col = dt.Columns.Add("UserID")
        col.DataMember = "UserID"
        col.Caption = "Owner"
        col.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        col.EditType = Janus.Windows.GridEX.EditType.Combo
        col.HasValueList = True
        ' Items carry the user Id as value and "Last, First" as text, so the UserID column stores
        ' the Id while the grid shows the name.
        fillUserValueList(col.ValueList)
        col = dt.Columns.Add("Percentage")
        col.DataMember = "Percentage"
        col.Caption = "Percentage"
        col.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        col.FormatString = "###.##"
        col.EditType = Janus.Windows.GridEX.EditType.NumericUpDown
        col.Width = 60
        Me.GridEXOwner.RootTable = dt
        'bind everything together
        Dim owner As Janus.Windows.GridEX.GridEXLayout
        ' GetLayout captures the root table just set, which is then keyed, bound to the Owner
        ' table and made current.
        owner = Me.GridEXOwner.GetLayout
        owner.Key = "Owner"
        owner.DataSource = Me.m_OwnerDataSet
        owner.DataMember = "Owner"
        Me.GridEXOwner.Layouts.Add(owner)
        Me.GridEXOwner.CurrentLayout = GridEXOwner.Layouts("Owner")
        Me.GridEXOwner.ColumnAutoResize = True
        Me.GridEXOwner.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXOwner.AutomaticSort = False
        Me.GridEXOwner.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXOwner.GroupByBoxVisible = False
        Me.GridEXOwner.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007

    End Sub

    Private Sub fillUserValueList(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection)
        Dim drUser As DataRow
        Dim ValueListItem As Janus.Windows.GridEX.GridEXValueListItem
        Dim userName As String

        ' Clearing lets a filter change replace the list instead of appending to it.
        vList.Clear()
        If Me.m_OwnerFilter.Length > 0 Then
            Dim filterCriteria As String() = Me.m_OwnerFilter.Split(","c)
            ' Rows pass the IsActive filter expression and come sorted by LastName.
            For Each drUser In StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")
                userName = drUser.Item("lastName") & ", " & drUser.Item("FirstName")
                ' Split does not trim, so "smi, jo" yields "smi" and " jo"; "Smith, John" matches
                ' through "smi".
                If inListWildCards(filterCriteria, userName) Then
                    ValueListItem = New Janus.Windows.GridEX.GridEXValueListItem
                    ValueListItem.Text = userName
                    ValueListItem.Value = drUser.Item("Id")
                    vList.Add(ValueListItem)
                End If
            Next
        Else
            For Each drUser In StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")
                userName = drUser.Item("lastName") & ", " & drUser.Item("FirstName")
                ValueListItem = New Janus.Windows.GridEX.GridEXValueListItem
                ValueListItem.Text = userName
                ValueListItem.Value = drUser.Item("Id")
                vList.Add(ValueListItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive substring test that returns True on the first item found in testVal; an
    ''' empty item, as from "a,,b", matches every name because IndexOf of an empty string returns 0.
    ''' </summary>
    Private Function inListWildCards(ByRef checkList As String(), ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then
            Return False
        End If
        For Each Filter As String In checkList
            If testVal.ToLower.IndexOf(Filter.ToLower) >= 0 Then Return True
        Next
        Return False
    End Function

    Private Sub UiButtonAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddUser.Click
        ' The new row starts with empty fields; the grid then moves to its first column on the
        ' last row and opens the owner combo.
        Me.OwnerDataSet.Tables("Owner").Rows.Add(Me.OwnerDataSet.Tables("Owner").NewRow)
        Me.GridEXOwner.Focus()
        Me.GridEXOwner.Col = 0
        Me.GridEXOwner.Row = Me.GridEXOwner.RowCount - 1
        Me.GridEXOwner.CurrentCellDroppedDown = True
        ' In even mode, three rows get 33.333… each.
        If Me.UiRadioButtonDistributeEvenly.Checked Then
            EvenlyDistributePercentages()
        End If
    End Sub

    Private Sub UiButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClear.Click
        ' CurrentRows leaves out rows already deleted; Delete only marks existing rows, so Cancel
        ' can still restore them.
        Dim deleteRows As DataRow() = OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
        For Each row As DataRow In deleteRows
            row.Delete()
        Next
    End Sub

    Private Sub UiButtonFilterUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonFilterUser.Click
        ' InputBox returns an empty string on cancel, which clears the filter and lists all users
        ' again.
        OwnerFilter = InputBox("Filter conditions separated by commas", "Select filter", OwnerFilter)
        Dim col As Janus.Windows.GridEX.GridEXColumn = Me.GridEXOwner.RootTable.Columns("UserID")
        fillUserValueList(col.ValueList)
    End Sub

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        Dim total As Double
        Dim rowNumber As Integer = 1

        ' rowNumber counts current rows in Select order, starting at 1, for the message.
        For Each row As DataRow In OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
            If util.DbVarAsString(row("UserID")).Length = 0 Then
                MsgBox("Missing user on row " & rowNumber.ToString, MsgBoxStyle.Information, "Missing User")
                Exit Sub
            End If
            total += util.DbVarAsDouble(row("Percentage"))
            rowNumber += 1
        Next

        ' The tolerance absorbs rounding: three shares of 100/3 add up to a value a tiny step away
        ' from 100.
        If Math.Abs(total - 100) > 0.001 Then
            MsgBox("Percentage total does not equal 100,  Please adjust", MsgBoxStyle.Information, "Percentage error")
            Exit Sub
        End If
        ' Commits adds, edits and deletes, so a later RejectChanges cannot undo them.
        Me.OwnerDataSet.AcceptChanges()
        Cancelled = False
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        ' Reverts to the last AcceptChanges, which is the empty build or the state the DataSet
        ' held when last accepted.
        OwnerDataSet.RejectChanges()
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub UiButtonRedistribute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonRedistribute.Click
        Dim total As Double = 0.0
        If OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows).Length <= 0 Then
            MsgBox("You must have at least one row of data")
            Exit Sub
        End If
        For Each row As DataRow In OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
            total += util.DbVarAsDouble(row("Percentage"))
        Next
        ' With every share zero, the rows split 100 equally; otherwise each is scaled by its share
        ' of the total, so 20 and 30 (total 50) become 40 and 60.
        If total = 0 Then
            Dim avg As Double = 100.0 / OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows).Length
            For Each row As DataRow In OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
                row("Percentage") = avg
            Next
        Else
            For Each row As DataRow In OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
                row("Percentage") = util.DbVarAsDouble(row("Percentage")) / total * 100
            Next
        End If
    End Sub

    Private Sub UiRadioButtonDistributeEvenly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonDistributeEvenly.CheckedChanged
        Dim radioButton As Janus.Windows.EditControls.UIRadioButton

        ' RootTable is Nothing until setupGrid has run, which the next check guards against.
        radioButton = CType(sender, Janus.Windows.EditControls.UIRadioButton)
        If radioButton IsNot Nothing Then
            If Not GridEXOwner.RootTable Is Nothing Then
                If radioButton.Checked Then
                    Me.UiButtonRedistribute.Enabled = False
                    ' In even mode the Percentage column is locked and greyed, and the percentages
                    ' are spread equally right away.
                    Me.GridEXOwner.RootTable.Columns("Percentage").Selectable = False
                    Me.GridEXOwner.RootTable.Columns("Percentage").CellStyle.BackColor = Color.LightGray
                    EvenlyDistributePercentages()
                Else
                    ' Manual mode reopens the column for edits and enables scaling to 100.
                    Me.UiButtonRedistribute.Enabled = True
                    Me.GridEXOwner.RootTable.Columns("Percentage").Selectable = True
                    Me.GridEXOwner.RootTable.Columns("Percentage").CellStyle.BackColor = Color.White
                End If
            End If

        End If
    End Sub

    Private Sub EvenlyDistributePercentages()
        ' The row-count guard prevents a division by zero when the table has no current rows.
        If OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows).Length > 0 Then
            Dim avg As Double = 100.0 / OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows).Length
            For Each row As DataRow In OwnerDataSet.Tables("Owner").Select("", "", DataViewRowState.CurrentRows)
                row("Percentage") = avg
            Next
        End If
    End Sub

    ''' <summary>
    ''' After rows are deleted in the grid, even mode spreads the total again, so four rows at 25
    ''' drop to three at 33.333….
    ''' </summary>
    Private Sub GridEXOwner_RecordsDeleted(sender As Object, e As EventArgs) Handles GridEXOwner.RecordsDeleted
        If UiRadioButtonDistributeEvenly.Checked Then
            EvenlyDistributePercentages()
        End If

    End Sub
End Class
