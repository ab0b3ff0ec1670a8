Imports System

''' <summary>
''' Presents the user with a GUI to allow them to build and edit a list of specific elements in the NameString that should be globally changed.
''' </summary>
''' <remarks>This form does not run as a stand-alone form. It is called from an upstream calling program</remarks>
Public Class NameReplaceListEdit

    Private WithEvents ReplaceNameTable As System.Data.DataTable

    Dim replaceDataSet As New DataSet       'The dataset that will hold the values to be replaced

    ''' <summary>
    ''' Must be set before the form loads. Load reads this file and Save writes back to it.
    ''' </summary>
    Public Property replaceXMLfile As String    'ABSOLUTE PATH OF THE XML FILE THAT HOLDS THE INFORMATION

    Public WriteOnly Property VisualStyleInfo() As Object
        Set(ByVal value As Object)

            With Me.VisualStyleManagerMain
                ' value is late-bound: it must expose VisualStyle, OfficeColorScheme and
                ' OfficeCustomColor, or the set throws at run time. ColorSchemes(0) is the Scheme0
                ' added in InitializeComponent.
                .ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
                .ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
                .ColorSchemes(0).OfficeCustomColor = CType(value.OfficeCustomColor, System.Drawing.Color)
            End With

        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub replacelist_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Dim replaceValsDT As New Janus.Windows.GridEX.GridEXTable()

        'KEY CODE - this section initally creates the datagridview and assigns the column headers and type of input (text, date, combobox, etc.)

        replaceDataSet.ReadXml(replaceXMLfile)

        ' The XML must hold a table named ReplaceVal with columns Original and Update. The layout
        ' below binds by the same name.
        replaceValsDT.DataMember = "ReplaceVal"
        replaceValsDT.Key = "ReplaceVal"  'KEY LINE - This sets the GEX DT to data source XDTList

        'Create identical columns to original DT
        Dim oCol As Janus.Windows.GridEX.GridEXColumn
        oCol = replaceValsDT.Columns.Add("Original")
        oCol.DataMember = "Original"
        oCol.Caption = "Original Value"
        oCol.EditType = Janus.Windows.GridEX.EditType.TextBox

        oCol = replaceValsDT.Columns.Add("Update")
        oCol.DataMember = "Update"
        oCol.Caption = "View Value"
        oCol.EditType = Janus.Windows.GridEX.EditType.TextBox

        GridEXNameList.RootTable = replaceValsDT


        'Create a new layout for this grid
        Dim newLayout As Janus.Windows.GridEX.GridEXLayout = GridEXNameList.GetLayout()    'This layout was being applied when we set the layout from GridEListMaint
        newLayout.Key = "ReplaceVal"
        newLayout.DataSource = Me.replaceDataSet
        newLayout.DataMember = "ReplaceVal"
        GridEXNameList.Layouts.Add(newLayout)

        GridEXNameList.CurrentLayout = GridEXNameList.Layouts("ReplaceVal") 'Assign new layout to Grid

        'Some other visual formatting
        GridEXNameList.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXNameList.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXNameList.GroupByBoxVisible = False
        GridEXNameList.ColumnAutoResize = True

        'For this name list we do not want to allow duplicate records
        GridEXNameList.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXNameList.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXNameList.NewRowPosition = Janus.Windows.GridEX.NewRowPosition.BottomRow


        'Bind the grid back to the replace table in the dataset so we can run
        'Compare on records each time a new record is entered
        ReplaceNameTable = replaceDataSet.Tables("ReplaceVal")

    End Sub

    Private Sub repButtonSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonSave.Click


        Dim badChars() As Char = New Char() {Chr(62), Chr(60), Chr(32), Chr(38), Chr(42)}   '">", "<" " " "&" "*"

        ' Runs first so the rows are written sorted by Original value.
        replaceDataSet = FilterSortData(replaceDataSet, 0, "", "Original") 'Sorts the Dataset by the "Original value" field

        ' Blank rows must go before trimming. cleanBlankRows commits its deletions, and reading a
        ' row still marked deleted would throw in cleanExtraSpaces.
        cleanBlankRows(replaceDataSet)
        cleanExtraSpaces(replaceDataSet)
        DataSet2XML(replaceDataSet, badChars, replaceXMLfile)
        Me.Close()

    End Sub

    Private Sub cleanExtraSpaces(ByRef datSet As DataSet)

        Dim tbl As DataTable = Nothing
        Dim row As DataRow

        ' Every table in the set is processed, so each must have at least two columns.
        For Each tbl In datSet.Tables

            For Each row In tbl.Rows
                row.Item(0) = row.Item(0).ToString.Trim   '90% sure we have to use the item(0) and item(1) method of getting at the value
                row.Item(1) = row.Item(1).ToString.Trim   'If we move to original, update method this will break
            Next
        Next
        tbl.AcceptChanges()
        datSet.AcceptChanges()

    End Sub

    Private Sub cleanBlankRows(ByRef datSet As DataSet)

        Dim tbl As DataTable = Nothing
        Dim row As DataRow
        Dim val As Object
        Dim itemStr As String = ""
        Dim itemLen As Integer

        For Each tbl In datSet.Tables

            ' Walks backwards because deleting a newly added row removes it from Rows at once,
            ' which would shift the later indexes.
            For itemLen = tbl.Rows.Count - 1 To 0 Step -1

                itemStr = ""
                row = tbl.Rows(itemLen)
                For Each val In row.ItemArray
                    ' Values are trimmed before joining, so a row holding only spaces counts as
                    ' blank.
                    itemStr += val.ToString.Trim

                Next

                If itemStr.Length = 0 Then
                    row.Delete()
                End If
            Next
        Next
        ' Commits the deletions so deleted rows drop out of Rows before the next step.
        tbl.AcceptChanges()
        datSet.AcceptChanges()

    End Sub

    Private Sub repButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonCancel.Click

        Me.Close()

    End Sub
    'Use this to verify that user cannot add an "original" record that is already in the listing

    Private Sub GridEXNameList_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEXNameList.AddingRecord

        'Have to use the cell index value and not the string label
        Dim testVal As String = GridEXNameList.CurrentRow.Cells(0).Text

        ' Single quotes are doubled so a value containing an apostrophe stays a valid literal in
        ' the Select filter.
        If ReplaceNameTable.Select("Original = '" & Replace(testVal, "'", "''") & "'").Length > 0 Then
            Dim checkRow As DataRow = ReplaceNameTable.Select("Original = '" & Replace(testVal, "'", "''") & "'")(0)    'Give me the first record
            MsgBox("That value: " & checkRow("Original") & " --> " & checkRow("Update") & " already exists in the replace list", MsgBoxStyle.Information, "Name Matching List")
            e.Cancel = True
        End If

    End Sub

End Class
