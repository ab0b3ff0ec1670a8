' Edits three word lists kept in one XML file in three Janus grids: existing values with their new
' values, prefixes to remove, and suffixes to remove. The file path must be set through
' replaceXMLfile before the form loads. Load reads the XML into a DataSet, adds any missing table
' and binds each grid to one table, and only then hooks the table fields whose events prune empty
' suffix rows. Save copies the live DataSet, strips fully blank rows from the copy, checks the
' copy for blanks and case-insensitive duplicates, and writes it back only if it passes, setting
' Changed.
Imports Janus.Windows.GridEX

Public Class replacelist

#Region " Private Members "

    '** This routine makes sure that there is a StartVal, EndVal, and
    '** ReplaceVal table.
    '** EndVal holds the words at the end of the string that need to
    '**    be removed.
    '** StartVal holds the words at the beginning of the string that 
    '**    need to be removed.
    '** ReplaceVal holds the words which need to be replaced in the 
    '**    string.


    Private WithEvents ReplaceValTable As DataTable
    ''' <summary>
    ''' These WithEvents table fields stay Nothing until the end of Load, so no row-change handler
    ''' fires while the XML is read or missing tables are created.
    ''' </summary>
    Private WithEvents ReplaceSuffixTable As DataTable
    Private WithEvents ReplacePrefixTable As DataTable
    ''' <summary>
    ''' Path of the XML file read in Load and overwritten by a successful save; it has no default,
    ''' so it must be assigned before the form is shown.
    ''' </summary>
    Private m_replaceXMLfile As String
    ''' <summary>
    ''' Set True only by a successful save; cancelling or closing the window leaves it as it was.
    ''' </summary>
    Private m_Changed As Boolean = False
    ''' <summary>
    ''' Live data the three grids are bound to; the save handler briefly points this field at a
    ''' cleaned copy.
    ''' </summary>
    Private replaceDataSet As New DataSet
    Private TableChanging As Boolean = False
    ''' <summary>
    ''' Message from the latest failed checkReplaceList, shown by the save handler; each check
    ''' resets it to empty first.
    ''' </summary>
    Private ReplaceListError As String = ""
#End Region

#Region " Public Properties "

    Public Property replaceXMLfile() As String
        Get
            Return Me.m_replaceXMLfile
        End Get
        Set(ByVal Value As String)
            Me.m_replaceXMLfile = Value
        End Set
    End Property
    Public Property Changed() As Boolean
        Get
            Return Me.m_Changed
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Changed = Value
        End Set
    End Property
    Public WriteOnly Property VisualStyleInfo() As Object
        Set(ByVal value As Object)

            ' The value is read late-bound, so any object exposing VisualStyle, OfficeColorScheme
            ' and OfficeCustomColor works, and a missing member raises a runtime error; only the
            ' first color scheme is changed.
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = value.OfficeCustomColor

        End Set
    End Property
#End Region

#Region " Public Methods "

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Tables are checked by name only, so an existing table is kept whatever its columns. A table
    ''' the XML did not yield, such as when the file holds no element of that name, is created with
    ''' the columns the grids and checkReplaceList use, then committed so it has no pending changes.
    ''' </summary>
    Public Sub checkReplaceListStructure()
        Dim ReplaceTab As DataTable
        Dim StartTab As DataTable
        Dim EndTab As DataTable


        '' Check for EndVal existance.


        If Not Utility_Functions.tabExists(replaceDataSet, "EndVal") Then

            EndTab = replaceDataSet.Tables.Add("EndVal")
            EndTab.Columns.Add(New DataColumn("EndText", GetType(System.String)))

            EndTab.AcceptChanges()
            replaceDataSet.AcceptChanges()
        End If

        '' Check for StartVal existance.
        If Not Utility_Functions.tabExists(replaceDataSet, "StartVal") Then

            StartTab = replaceDataSet.Tables.Add("StartVal")
            StartTab.Columns.Add(New DataColumn("Prefix", GetType(System.String)))

            StartTab.AcceptChanges()
            replaceDataSet.AcceptChanges()
        End If

        '' Check for ReplaceVal existance.
        If Not Utility_Functions.tabExists(replaceDataSet, "ReplaceVal") Then

            ReplaceTab = replaceDataSet.Tables.Add("ReplaceVal")
            ReplaceTab.Columns.Add(New DataColumn("acctText", GetType(System.String)))
            ReplaceTab.Columns.Add(New DataColumn("replaceText", GetType(System.String)))

            ReplaceTab.AcceptChanges()
            replaceDataSet.AcceptChanges()

        End If

    End Sub

#End Region

#Region " Private Methods "

    ''
    '' GridEXReplaceVal_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs)
    ''
    '' Show space characters in the replace values as a visible marker.
    ''

    Private Sub GridEXReplaceVal_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXReplaceVal.FormattingRow
        ' Only data rows are reformatted, so other row types such as headers keep their text. Each
        ' space is shown as a visible marker, so a value like " Ltd" reveals its leading space.
        If e.Row.RowType = RowType.Record Then


            e.Row.Cells("acctText").Text = e.Row.Cells("acctText").Text.Replace(" "c, Chr(182))
            e.Row.Cells("replaceText").Text = e.Row.Cells("replaceText").Text.Replace(" "c, Chr(182))

        End If
    End Sub

    ''' <summary>
    ''' Runs when the form is shown: ReadXml fills replaceDataSet from the file (a missing file
    ''' makes it throw), checkReplaceListStructure adds absent tables, then each grid gets a root
    ''' table of text-box columns and a layout bound to one DataSet table.
    ''' </summary>
    Private Sub replacelist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim replaceColumn As GridEXColumn
        Dim replaceTable As GridEXTable
        Dim replaceTableHelper As GridEXLayout

        replaceDataSet.ReadXml(m_replaceXMLfile)

        ''
        '' Check for the existance of our three tables.
        ''
        checkReplaceListStructure()

        ''
        '' Janus GridEX setup
        ''

        ''
        '' ReplaceVal row
        ''
        replaceTable = New GridEXTable
        replaceTable.DataMember = "ReplaceVal"
        replaceTable.Key = "ReplaceVal"
        replaceColumn = replaceTable.Columns.Add("acctText")
        replaceColumn.DataMember = "acctText"
        replaceColumn.Caption = "Existing Value"
        replaceColumn.EditType = EditType.TextBox

        replaceColumn = replaceTable.Columns.Add("replaceText")
        replaceColumn.DataMember = "replaceText"
        replaceColumn.Caption = "New Value"
        replaceColumn.EditType = EditType.TextBox


        Me.GridEXReplaceVal.RootTable = replaceTable
        ' GetLayout captures the grid setup, including the root table just assigned; the copy is
        ' bound to the DataSet, stored under the table name and made current, which binds the grid
        ' to its data.
        replaceTableHelper = Me.GridEXReplaceVal.GetLayout
        replaceTableHelper.Key = "ReplaceVal"
        replaceTableHelper.DataSource = replaceDataSet
        replaceTableHelper.DataMember = "ReplaceVal"
        Me.GridEXReplaceVal.Layouts.Add(replaceTableHelper)
        Me.GridEXReplaceVal.CurrentLayout = Me.GridEXReplaceVal.Layouts("ReplaceVal")
        Me.GridEXReplaceVal.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEXReplaceVal.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXReplaceVal.GroupByBoxVisible = False
        Me.GridEXReplaceVal.ColumnAutoResize = True
        Me.GridEXReplaceVal.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXReplaceVal.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        ' Users may add and delete rows, and a new row goes right after the selected one.
        Me.GridEXReplaceVal.NewRowPosition = Janus.Windows.GridEX.NewRowPosition.AfterCurrentRow

        '
        ' EndVal row
        ''
        replaceTable = New GridEXTable
        replaceTable.DataMember = "EndVal"
        replaceTable.Key = "EndVal"

        replaceColumn = replaceTable.Columns.Add("EndText")
        replaceColumn.DataMember = "EndText"
        replaceColumn.Caption = "Suffix to remove"
        replaceColumn.EditType = EditType.TextBox

        Me.GridEXSuffix.RootTable = replaceTable
        replaceTableHelper = Me.GridEXSuffix.GetLayout
        replaceTableHelper.Key = "EndVal"
        replaceTableHelper.DataSource = replaceDataSet
        replaceTableHelper.DataMember = "EndVal"
        Me.GridEXSuffix.Layouts.Add(replaceTableHelper)
        Me.GridEXSuffix.CurrentLayout = Me.GridEXSuffix.Layouts("EndVal")
        Me.GridEXSuffix.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEXSuffix.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXSuffix.GroupByBoxVisible = False
        GridEXSuffix.ColumnAutoResize = True
        GridEXSuffix.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXSuffix.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True

        GridEXSuffix.NewRowPosition = Janus.Windows.GridEX.NewRowPosition.AfterCurrentRow

        ''
        '' StartVal table
        ''
        replaceTable = New GridEXTable
        replaceTable.DataMember = "StartVal"
        replaceTable.Key = "StartVal"
        replaceColumn = replaceTable.Columns.Add("Prefix")
        replaceColumn.DataMember = "Prefix"
        replaceColumn.Caption = "Prefix to remove"
        replaceColumn.EditType = EditType.TextBox

        Me.GridEXPrefix.RootTable = replaceTable
        replaceTableHelper = Me.GridEXPrefix.GetLayout

        replaceTableHelper.Key = "StartVal"
        replaceTableHelper.DataSource = replaceDataSet
        replaceTableHelper.DataMember = "StartVal"
        Me.GridEXPrefix.Layouts.Add(replaceTableHelper)
        Me.GridEXPrefix.CurrentLayout = Me.GridEXPrefix.Layouts("StartVal")
        Me.GridEXPrefix.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEXPrefix.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True

        Me.GridEXPrefix.GroupByBoxVisible = False
        GridEXPrefix.ColumnAutoResize = True
        GridEXPrefix.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXPrefix.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXPrefix.NewRowPosition = Janus.Windows.GridEX.NewRowPosition.AfterCurrentRow

        ' Assigned last so the table events start only after the data is loaded and bound.
        ReplaceValTable = replaceDataSet.Tables("ReplaceVal")
        ReplaceSuffixTable = replaceDataSet.Tables("EndVal")
        ReplacePrefixTable = replaceDataSet.Tables("StartVal")


    End Sub

    Private Sub repButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonSave.Click

        Dim finalSet As New DataSet
        Dim charArr(4) As Char

        charArr(0) = ">"c
        charArr(1) = "<"c
        charArr(2) = " "c
        charArr(3) = "&"c
        charArr(4) = "*"c


        ' Commits the grid edits so the copy starts with no pending changes and rows deleted in
        ' the grids are dropped rather than copied as deleted rows.
        replaceDataSet.AcceptChanges()
        finalSet = replaceDataSet.Copy


        ' Clean up the rows.
        cleanBlankRows(finalSet)

        ' Check it out!

        Dim liveSet As DataSet = replaceDataSet
        ' checkReplaceList reads this field, so it is pointed at the cleaned copy for the check
        ' and restored right after; this checks exactly what will be written, while the grids stay
        ' bound to the live set.
        replaceDataSet = finalSet
        Dim listOk As Boolean = checkReplaceList()
        replaceDataSet = liveSet

        If listOk Then
            ' Only a passing copy is written, with the five characters above, over the file it was
            ' read from.
            Utility_Functions.DataSet2XML(finalSet, charArr, Me.m_replaceXMLfile)
            Me.Changed = True
            Me.Close()
            Exit Sub

        Else
            ' On failure nothing is written and the form stays open with the user's edits in
            ' place.
            MsgBox(Me.ReplaceListError, MsgBoxStyle.Exclamation, "Replace List Error Saving File")
        End If



    End Sub

    ''' <summary>
    ''' Stops at the first problem, sets ReplaceListError for the message box and returns False. It
    ''' reads replaceDataSet, which the save handler points at the cleaned copy.
    ''' </summary>
    Private Function checkReplaceList() As Boolean


        '' This method ensures our replace list is up to snuff.  
        '' First, no blanks in the ReplaceVal account text column.
        '' Second, no duplicates in EndVal or StartVal columns.
        '' Third.. no duplicates in ReplaceVal account text column.

        Dim rw As DataRow
        ' The previous-value holder starts at a fixed string, so the first sorted row has
        ' something other than itself to compare with.
        Dim holder As String = "ZZZZZZZZZZZZZ"

        'now we sort our stuff.. each step.  
        ' 1.. No blanks
        ' 2.. No duplicates

        Me.ReplaceListError = ""
        ''
        '' Sort by accttext
        ''

        For Each rw In replaceDataSet.Tables("ReplaceVal").Select("", "acctText")

            ' First fo the blank check.
            If (Utility_Functions.DbVarAsString(rw("AcctText"))).Length = 0 Then
                ' The blank test runs on each row before the duplicate test, so an empty existing
                ' value fails even when its new value is filled; cleanBlankRows drops only rows
                ' that are blank in every column.
                Me.ReplaceListError = "You have a blank for existing value in the replace list. List cannot be saved"
                Return False
            End If

            ' Rows come back sorted by the column, so equal values sit together and comparing each
            ' row with the one before finds any repeat. Example: "Inc", "Ltd", "LTD" fails on the
            ' third row, since the comparison ignores case.
            If rw("AcctText").ToString.Equals(holder, System.StringComparison.CurrentCultureIgnoreCase) Then
                ' The message names the earlier row's value, which matches the repeat apart from
                ' case.
                Me.ReplaceListError = "The replace value " & holder & " occurs more than once.  List can not be saved"
                Return False
            End If

            holder = rw("acctText")

        Next

        ''
        '' Sort by end value
        ''
        holder = "ZZZZZZZZZZ"
        ' The suffix and prefix lists get only the duplicate test; their empty rows were already
        ' removed, since an empty one-column row is fully blank.
        For Each rw In replaceDataSet.Tables("EndVal").Select("", "EndText")

            If rw("EndText").ToString.Equals(holder, System.StringComparison.CurrentCultureIgnoreCase) Then
                Me.ReplaceListError = "The suffix remove value " & holder & " occurs more than once.  List can not be saved"
                Return False
            End If

            holder = rw("EndText")

        Next
        ''
        '' startVal sort..
        ''
        holder = "ZZZZZZZZZZ"
        For Each rw In replaceDataSet.Tables("StartVal").Select("", "Prefix")

            If rw("Prefix").ToString.Equals(holder, System.StringComparison.CurrentCultureIgnoreCase) Then
                Me.ReplaceListError = "The prefix remove value " & holder & " occurs more than once.  List can not be saved"
                Return False
            End If

            holder = rw("Prefix").ToString

        Next

        Return True
    End Function

    ''' <summary>
    ''' Joins all values of each row into one string, where DBNull gives an empty string, and
    ''' deletes the row when the result is empty; a ReplaceVal row with only a new value is kept.
    ''' The final AcceptChanges on the DataSet removes the deleted rows from every table.
    ''' </summary>
    Private Sub cleanBlankRows(ByRef datSet As DataSet)

        ''
        '' Clean out any blank rows.
        ''
        Dim datTable As DataTable = Nothing
        Dim X As Integer
        Dim holder As Object
        Dim rowText As String = ""
        Dim datRow As DataRow

        ' Committing first makes every row Unchanged, so Delete only marks it, and walking from
        ' the last row keeps the indexes still to be visited valid.
        datSet.AcceptChanges()
        For Each datTable In datSet.Tables

            For X = datTable.Rows.Count - 1 To 0 Step -1

                rowText = ""
                datRow = datTable.Rows.Item(X)
                For Each holder In datRow.ItemArray
                    rowText = rowText & holder.ToString
                Next
                If rowText.Length = 0 Then
                    datRow.Delete()
                End If

            Next X

        Next datTable

        datTable.AcceptChanges()
        datSet.AcceptChanges()

    End Sub



    ''' <summary>
    ''' Prunes suffix rows left null or empty after an edit. Once the null test deletes a row,
    ''' reading its column again throws, and the empty Catch absorbs that along with any other
    ''' exception here.
    ''' </summary>
    Private Sub ReplaceSuffixTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles _
            ReplaceSuffixTable.RowChanged

        Try
            If IsDBNull((e.Row.Item("EndText"))) Then
                e.Row.Delete()
            End If

            If e.Row.Item("EndText") = "" Then
                e.Row.Delete()
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing the file; Changed keeps its value and the edits in replaceDataSet are
    ''' not saved.
    ''' </summary>
    Private Sub repButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonCancel.Click
        Me.Close()


    End Sub


#End Region


End Class
