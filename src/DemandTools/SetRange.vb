''' <summary>
''' Shows an ordered list of numeric ranges in a Janus GridEX grid bound to a one-table DataSet and
''' keeps neighbouring ranges touching while the user edits them. The caller must call
''' StartupControl first, which builds the DataSet and then the grid layout bound to it, and then
''' call LoadData once per range in ascending order. Each loaded row gets the next sequential
''' RowIndex as its key, and CellUpdated uses that key to find the rows on either side. IsCancelled
''' stays True unless OK is clicked, so the caller reads it after the dialog closes.
''' </summary>
Public Class SetRange
    Public RangeDataSet As DataSet
    ''' <summary>
    ''' Next RowIndex to hand out; after n LoadData calls it equals n, so n - 1 is the last row's
    ''' key, which CellUpdated relies on.
    ''' </summary>
    Private _mRowIndex As Integer = 0

    ''' <summary>
    ''' Starts True so that closing by Cancel or by the window's close box both count as cancelled.
    ''' </summary>
    Public IsCancelled As Boolean = True

#Region "Properties"
    ''' <summary>
    ''' The three write-only properties only set label text and do not affect the range data.
    ''' </summary>
    Public WriteOnly Property MaxValue As String
        Set(value As String)
            LabelMaxValue.Text = value
        End Set
    End Property
    Public WriteOnly Property MinValue As String
        Set(value As String)
            LabelMinValue.Text = value
        End Set
    End Property
    Public WriteOnly Property FieldName As String
        Set(value As String)
            LabelFieldName.Text = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Fails if StartupControl has not run, because RangeDataSet is still Nothing. Three calls give
    ''' rows keyed 0, 1 and 2; values are not checked against each other or against neighbouring
    ''' rows.
    ''' </summary>
    Public Sub LoadData(ByVal MinVal As Double, ByVal MaxVal As Double)

        Dim NewRow As DataRow = RangeDataSet.Tables("Range").NewRow
        NewRow("MinVal") = MinVal
        NewRow("MaxVal") = MaxVal
        NewRow("RowIndex") = _mRowIndex
        ' Increments after use, so keys stay unique and match the order in which ranges were
        ' loaded.
        _mRowIndex += 1
        RangeDataSet.Tables("Range").Rows.Add(NewRow)

    End Sub
    Private Sub BuildRangeDataSet()


        Dim myDataColumn As DataColumn

        ' Create a new Column Data Table.
        Dim myKey(0) As DataColumn
        RangeDataSet = New DataSet
        Dim RangeTable As DataTable = RangeDataSet.Tables.Add("Range")


        myDataColumn = New DataColumn("MinVal", GetType(Double))
        RangeTable.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn("MaxVal", GetType(Double))
        RangeTable.Columns.Add(myDataColumn)

        ' Column Data Type is Integer 
        myDataColumn = New DataColumn("RowIndex", GetType(Integer))
        RangeTable.Columns.Add(myDataColumn)

        ' Make the RowIndex column the primary key column.
        myKey(0) = myDataColumn
        ' The key on RowIndex is what lets Rows.Find look up a neighbour by index, and a duplicate
        ' RowIndex would be rejected on Add.
        RangeTable.PrimaryKey = myKey

        RangeDataSet.AcceptChanges()

    End Sub


    
    Public Sub StartupControl()

        ' Must run before GridExSetup, which binds the grid to RangeDataSet.
        BuildRangeDataSet()
        GridExSetup()

    End Sub
    Private Sub GridExSetup()

        With Me.gridEXRange
            .Tables.Clear()
            .Layouts.Clear()
            Dim RangeTable As New Janus.Windows.GridEX.GridEXTable
            RangeTable.DataMember = "Range"

            RangeTable.Key = "Range"
            ' MinSymbol and MaxSymbol have no DataMember; their text is filled in per row by
            ' FormattingRow.
            Dim tGridEXColumnMinSymbol As Janus.Windows.GridEX.GridEXColumn = RangeTable.Columns.Add("MinSymbol")
            tGridEXColumnMinSymbol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
            tGridEXColumnMinSymbol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            tGridEXColumnMinSymbol.Caption = ""
            tGridEXColumnMinSymbol.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
            tGridEXColumnMinSymbol.Visible = True
            tGridEXColumnMinSymbol.AllowSort = False
            tGridEXColumnMinSymbol.AllowSize = False
            tGridEXColumnMinSymbol.Width = 30


            Dim tGridEXColumnMinVal As Janus.Windows.GridEX.GridEXColumn = RangeTable.Columns.Add("MinVal")
            tGridEXColumnMinVal.ColumnType = Janus.Windows.GridEX.ColumnType.Text
            tGridEXColumnMinVal.DataMember = "MinVal"
            tGridEXColumnMinVal.Caption = "From"
            tGridEXColumnMinVal.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
            tGridEXColumnMinVal.AllowSize = True
            tGridEXColumnMinVal.AllowSort = False
            tGridEXColumnMinVal.Width = 60

            Dim tGridEXColumnMaxSymbol As Janus.Windows.GridEX.GridEXColumn = RangeTable.Columns.Add("MaxSymbol")
            tGridEXColumnMaxSymbol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
            tGridEXColumnMaxSymbol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            tGridEXColumnMaxSymbol.Caption = ""
            tGridEXColumnMaxSymbol.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
            tGridEXColumnMaxSymbol.AllowSort = False
            tGridEXColumnMaxSymbol.AllowSize = False
            tGridEXColumnMaxSymbol.Width = 30

            Dim tGridEXColumnMaxVal As Janus.Windows.GridEX.GridEXColumn = RangeTable.Columns.Add("MaxVal")
            tGridEXColumnMaxVal.DataMember = "MaxVal"
            tGridEXColumnMaxVal.Caption = "To"
            tGridEXColumnMaxVal.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
            tGridEXColumnMaxVal.ColumnType = Janus.Windows.GridEX.ColumnType.Text

            tGridEXColumnMaxVal.AllowSort = False

            tGridEXColumnMaxVal.Width = 60

            RangeTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True

            .RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
            .RootTable = RangeTable

            ' Captures the grid settings just made as a layout, stores it under the key "Range"
            ' and makes it current.
            Dim RangeLayout As Janus.Windows.GridEX.GridEXLayout = .GetLayout
            RangeLayout.Key = "Range"
            RangeLayout.DataSource = RangeDataSet
            RangeLayout.DataMember = "Range"

            .Layouts.Add(RangeLayout)

            .CurrentLayout = .Layouts("Range")
            .GroupByBoxVisible = False

            .SetDataBinding(RangeDataSet.Tables("Range"), "")
            .RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
            .ColumnAutoResize = True
            .VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        End With


    End Sub
    Private Sub gridEXRange_CellUpdated(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridEXRange.CellUpdated
        Dim ColumnName As String = e.Column.DataMember
        ' Reads the row's stored key rather than its grid position, so neighbours are matched by
        ' the order they were loaded in.
        Dim RowIndex As Int32 = gridEXRange.CurrentRow.DataRow("RowIndex")
        Me.RangeDataSet.AcceptChanges()


        Select Case ColumnName.ToLower
            Case "minval"
                ' Row 0 has no predecessor to adjust. Otherwise setting From to 50 on row 2 copies
                ' 50 into row 1's To.
                If RowIndex.Equals(0) Then
                Else
                    Dim PrevRow As DataRow = Me.RangeDataSet.Tables("Range").Rows.Find(RowIndex - 1)
                    If PrevRow IsNot Nothing Then PrevRow.Item("MaxVal") = gridEXRange.CurrentRow.DataRow("MinVal")
                End If
            Case "maxval"
                ' The last loaded row has no successor. Find returns Nothing for a key that is no
                ' longer present, for example after a row delete, which AllowDelete permits, and
                ' the check then skips the update.
                If RowIndex.Equals(Me._mRowIndex - 1) Then
                Else
                    Dim NextRow As DataRow = Me.RangeDataSet.Tables("Range").Rows.Find(RowIndex + 1)
                    If NextRow IsNot Nothing Then NextRow.Item("MinVal") = gridEXRange.CurrentRow.DataRow("MaxVal")
                End If
        End Select

    End Sub

    Private Sub gridEXRange_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles gridEXRange.FormattingRow

        ' Every row but the last shows "<" for its upper bound, so ranges are half-open: with 0 to
        ' 10 and 10 to 20, the value 10 falls in the second row, while the last row includes its
        ' maximum.
        e.Row.Cells("MinSymbol").Text = ">="
        
        If e.Row.RowIndex.Equals(e.Row.GridEX.RowCount - 1) Then
            e.Row.Cells("MaxSymbol").Text = "<="
        Else
            e.Row.Cells("MaxSymbol").Text = "<"
        End If

    End Sub

    Private Sub uIButtonOK_Click(sender As Object, e As EventArgs) Handles uIButtonOK.Click
        ' Only this path clears IsCancelled before closing.
        Me.IsCancelled = False
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonCancel.Click
        Me.Close()
    End Sub
End Class
