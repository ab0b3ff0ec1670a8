''' <summary>
''' Shows one field's value distribution from a caller-filled DataSet as a column or bar chart bound
''' to a DataView. ShowChart must run first: it filters and sorts the view, builds the single series
''' and binds it. The sort, chart-type and resize handlers then change that shared view or series
''' and rebind or rescale.
''' </summary>
Public Class ViewChart
    Private fData As DataView
    Public inputDataSet As New DataSet

    Private _mIsBarChart As Boolean = False
    Private _mSortField As String = "Description"
    ''' <summary>
    ''' Pixels given to each data point when sizing the chart's width (column) or height (bar).
    ''' </summary>
    Private _mMinColumnChartScale As Double = 22
    Private _mMinBarChartScale As Double = 22

    Public Sub ShowChart(ByVal TableName As String, ByVal fieldName As String, Optional ByVal sortField As String = "Description")
        fa_Chart.Width = uIGroupBoxChartHolder.Width
        fa_Chart.Height = uIGroupBoxChartHolder.Height

        Me.Text = TableName & "." & fieldName & " Distribution"

        ' The caller must have loaded a table named TableName & "_extra" into inputDataSet, or
        ' this lookup fails.
        fData = inputDataSet.Tables(TableName & "_extra").DefaultView
        ' Keeps only rows for this field whose GraphData column is true.
        fData.RowFilter = "Field = '" & fieldName & "' AND GraphData"
        ' Remembered so the sort-by-item button can restore the caller's order after sorting by
        ' value.
        _mSortField = sortField
        fData.Sort = sortField

        fa_Chart.Series.Clear()
        Dim NewSeries = fa_Chart.Series.Add("SeriesData")
        fa_Chart.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column
        NewSeries.IsValueShownAsLabel = True

        ' The chart is bound to the view, so re-sorting the view and calling DataBind reorders the
        ' points.
        fa_Chart.DataSource = fData
        NewSeries.XValueMember = "Description"
        NewSeries.YValueMembers = "NumberValue"

        fa_Chart.ChartAreas(0).AxisX.Interval = 1
        fa_Chart.ChartAreas(0).AxisX.Title = TableName & "." & fieldName
        fa_Chart.ChartAreas(0).AxisX.LabelAutoFitMinFontSize = 12
        fa_Chart.ChartAreas(0).AxisX.MajorGrid.Enabled = False

        fa_Chart.ChartAreas(0).AxisY.Title = "Number of records"
        fa_Chart.ChartAreas(0).AxisY.LabelAutoFitMinFontSize = 12
        fa_Chart.ChartAreas(0).AxisX.LabelStyle.Angle = 60

        fa_Chart.DataBind()
        ' Sizes the chart to the filtered row count now that binding is done.
        ScaleChart()
    End Sub

    ''' <summary>
    ''' Grows the axis that carries the categories; e.g. 40 column-chart rows × 22 = 880 pixels
    ''' wide, used if the holder is narrower, otherwise the holder's width.
    ''' </summary>
    Public Sub ScaleChart()
        If _mIsBarChart Then
            Dim HeightImportance As Integer = CInt(fData.Count * _mMinBarChartScale)
            fa_Chart.Width = uIGroupBoxChartHolder.Width
            fa_Chart.Height = Math.Max(HeightImportance, uIGroupBoxChartHolder.Height)
        Else
            Dim WidthImportance As Integer = CInt(fData.Count * _mMinColumnChartScale)
            fa_Chart.Width = Math.Max(WidthImportance, uIGroupBoxChartHolder.Width)
            fa_Chart.Height = uIGroupBoxChartHolder.Height
        End If
    End Sub

    Private Sub UiButtonSortItem_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonSortItem.Click
        fData.Sort = _mSortField
        fa_Chart.DataBind()
    End Sub

    Private Sub UiButtonSortValue_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonSortValue.Click
        fData.Sort = "NumberValue DESC"
        fa_Chart.DataBind()
    End Sub

    ''' <summary>
    ''' Bar charts put categories on the vertical axis, so labels need no rotation there.
    ''' </summary>
    Private Sub UiButtonChartType_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonChartType.Click
        _mIsBarChart = Not _mIsBarChart
        If _mIsBarChart Then
            fa_Chart.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Bar
            fa_Chart.ChartAreas(0).AxisX.LabelStyle.Angle = 0
        Else
            fa_Chart.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column
            fa_Chart.ChartAreas(0).AxisX.LabelStyle.Angle = 60
        End If

        ' The dimension that grows with the row count changes with the chart type.
        ScaleChart()
    End Sub

    Private Sub uIButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles uIButtonClose.Click
        Me.Close()
    End Sub

    Private Sub uIButtonTest_Click(sender As System.Object, e As System.EventArgs)
        fa_Chart.Width = CInt(fa_Chart.Width * 1.5)
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        fa_Chart.Width = uIGroupBoxChartHolder.Width
        fa_Chart.Height = uIGroupBoxChartHolder.Height

    End Sub

    Private Sub ViewChart_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ' Resize can fire before ShowChart has set fData, and ScaleChart reads fData.Count.
        If Not IsNothing(fData) Then
            ScaleChart()
        End If
    End Sub

    Private Sub uICheckBox3d_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uICheckBox3d.CheckedChanged
        fa_Chart.ChartAreas(0).Area3DStyle.Enable3D = uICheckBox3d.Checked
    End Sub
End Class
