' A user control that lets the user pick a junk filter table and a selection set, edit the filters
' in a dialog, and tell its host to apply or clear through events. All filter definitions sit in
' one cached DataSet. It is read lazily from PowerGRIDjunkFilter.xml in the replace-list
' directory, or built from a default schema when that file is missing or unreadable. On load both
' combos are filled, and the filter combo lists every table except AlvoRix__Meta. After the edit
' dialog, OK saves the data back to the XML file and cancel rolls it back with RejectChanges.
Imports System.Data.OleDb
Imports System.IO
Imports Janus.Windows.UI
Imports StartupGlobals

Public Class JunkFilterUI
    ''' <summary>
    ''' Raised only from the apply button; the control itself filters nothing, so the host must
    ''' handle this event.
    ''' </summary>
    Public Event PostButtonClicked()
    Public Event ClearHideScore()
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Private m_junkFilterDataSet As DataSet
    ''' <summary>
    ''' Only stored here and handed to the edit dialog.
    ''' </summary>
    Private m_CurrentObject As String = ""
    Public Property CurrentObject() As String
        Get
            Return m_CurrentObject
        End Get
        Set(ByVal value As String)
            m_CurrentObject = value
        End Set
    End Property

    Public ReadOnly Property SelectionSetIndex() As Integer
        Get
            ' The value is the integer given to each item in PopulateJunkSelectionSets, so the
            ' first set reads as 1, not 0.
            Return CInt(UiComboJunkSelection.SelectedValue)
        End Get
    End Property

    Public Property JunkFilterDataSet() As DataSet
        Get
            ' Loaded once on first access and cached; later reads return the same instance. A
            ' cancelled edit dialog puts back its copy from before the edits.
            If IsNothing(m_junkFilterDataSet) Then
                If My.Computer.FileSystem.FileExists(DTGlobalFiles.BaseDirReplaceList & "PowerGRIDjunkFilter.xml") Then
                    'This will represent the users most recent xml configuration file
                    Try
                        m_junkFilterDataSet = New DataSet()
                        m_junkFilterDataSet.ReadXml(DTGlobalFiles.BaseDirReplaceList & "PowerGRIDjunkFilter.xml", XmlReadMode.Auto)
                        ' Marks the loaded rows as unchanged, so a later RejectChanges returns to
                        ' the file contents instead of deleting every row still in the Added
                        ' state.
                        m_junkFilterDataSet.AcceptChanges()
                    Catch ex As Exception
                        ' Any read failure, such as malformed XML, falls back to the default
                        ' schema; the file itself is only overwritten after a later OK in the edit
                        ' dialog.
                        m_junkFilterDataSet = getBaseJunkFilterDataSet("Default")
                        m_junkFilterDataSet.AcceptChanges()
                    End Try
                Else
                    m_junkFilterDataSet = getBaseJunkFilterDataSet("Default")
                    m_junkFilterDataSet.AcceptChanges()
                End If
            End If
            Return m_junkFilterDataSet
        End Get
        Set(ByVal value As DataSet)
            m_junkFilterDataSet = value
        End Set
    End Property

    Public ReadOnly Property junkFilterTableNames() As String()
        Get
            ' The array is sized for all tables and then trimmed: with tables Default and
            ' AlvoRix__Meta it starts with 2 slots, i ends at 1, and the ReDim keeps 1 name; if
            ' only the meta table exists, i is 0 and the result is an empty array.
            Dim strReturn(JunkFilterDataSet.Tables.Count - 1) As String
            Dim i As Integer = 0
            For Each table As DataTable In JunkFilterDataSet.Tables
                If Not table.TableName.ToLower.Equals("alvorix__meta") Then 'Sanity check, report generated metatable and CDI
                    strReturn(i) = table.TableName
                    i += 1
                End If
            Next
            ReDim Preserve strReturn(i - 1)
            Return strReturn
        End Get
    End Property

    Public ReadOnly Property JunkFilterTable(ByVal tableName As String) As DataTable
        Get
            ' DataTableCollection returns Nothing for a name that matches no table.
            Return JunkFilterDataSet.Tables(tableName)
        End Get
    End Property

    Public ReadOnly Property JunkFilterTable() As DataTable
        Get
            ' Uses the combo's text, so text that matches no table gives Nothing.
            Return JunkFilterDataSet.Tables(UiComboBoxFilterName.Text)
        End Get
    End Property

    Private Function getBaseJunkFilterDataSet(ByVal TableName As String) As DataSet
        Dim dsreturn As New DataSet()
        ' Builds the schema used when no saved file can be read: one filter table named TableName
        ' plus the AlvoRix__Meta table.
        Dim tbl As DataTable = dsreturn.Tables.Add(TableName)
        Dim junkColumn As New DataColumn("Active", GetType(Boolean))
        junkColumn.DefaultValue = True
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Category", GetType(String))
        junkColumn.DefaultValue = "Standard"
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("sfdcObject", GetType(String))
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Field", GetType(String))
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Filter", GetType(String))
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Value", GetType(String))
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Length", GetType(Integer))
        junkColumn.DefaultValue = -1
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("RegEx", GetType(String))
        junkColumn.DefaultValue = ""
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("Score", GetType(Integer))
        junkColumn.DefaultValue = 1
        tbl.Columns.Add(junkColumn)
        junkColumn = New DataColumn("ScoreID", GetType(String))
        junkColumn.DefaultValue = -1
        tbl.Columns.Add(junkColumn)
        dsreturn.AcceptChanges()

        ' The meta table gets one row that links the new filter table to a ScoreValue of 0,
        ' overriding the column default of 1.
        Dim tblmeta As DataTable = dsreturn.Tables.Add("AlvoRix__Meta")
        junkColumn = New DataColumn("TableName", GetType(String))
        junkColumn.DefaultValue = ""
        tblmeta.Columns.Add(junkColumn)
        junkColumn = New DataColumn("ScoreValue", GetType(Integer))
        junkColumn.DefaultValue = 1
        tblmeta.Columns.Add(junkColumn)
        tblmeta.AcceptChanges()
        Dim metarow As DataRow = tblmeta.NewRow()
        metarow("TableName") = TableName
        metarow("ScoreValue") = 0
        tblmeta.Rows.Add(metarow)
        dsreturn.AcceptChanges()
        Return dsreturn
    End Function

    Public Sub PopulateJunkSelectionSets()
        UiComboJunkSelection.Items.Clear()
        ' The second argument becomes the item's value, which SelectionSetIndex returns.
        UiComboJunkSelection.Items.Add(DTGlobalPrims.SelectionSetName1, 1)
        UiComboJunkSelection.Items.Add(DTGlobalPrims.SelectionSetName2, 2)
        UiComboJunkSelection.Items.Add(DTGlobalPrims.SelectionSetName3, 3)
        UiComboJunkSelection.Items.Add(DTGlobalPrims.SelectionSetName4, 4)
        UiComboJunkSelection.Items.Add(DTGlobalPrims.SelectionSetName5, 5)
        UiComboJunkSelection.SelectedIndex = 0
    End Sub

    Public Sub LoadAvailableFilters()
        UiComboBoxFilterName.Items.Clear()
        For Each table As DataTable In JunkFilterDataSet.Tables
            If Not table.TableName.ToLower.Equals("alvorix__meta") Then 'Sanity check, report generated metatable and CDI
                UiComboBoxFilterName.Items.Add(table.TableName)
            End If
        Next
        ' Selects the first listed filter; SetDefaultFilter can move the selection afterwards.
        UiComboBoxFilterName.SelectedIndex = 0
    End Sub

    Public Sub SetDefaultFilter(ByVal filterName As String)
        For i As Integer = 0 To UiComboBoxFilterName.Items.Count - 1
            ' Compares names case-insensitively; if nothing matches, the current selection stays.
            If UiComboBoxFilterName.Items(i).Text.ToLower.Equals(filterName.ToLower) Then
                UiComboBoxFilterName.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub UiButtonApplyJunkFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonApplyJunkFilter.Click
        RaiseEvent PostButtonClicked()
    End Sub

    Private Sub UiButtonEditJunkFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonEditJunkFilter.Click
        'Fire a form here to let them edit their filters
        Dim junkFilterForm As New JunkFilter
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, junkFilterForm, junkFilterForm.officeFormAdornerDT)
        junkFilterForm.CurrentFilter = UiComboBoxFilterName.Text
        ' The dialog gets the cached DataSet; afterwards OK persists Me.JunkFilterDataSet, while
        ' cancel replaces the cache with the dialog's GridDataSet.
        junkFilterForm.GridDataSet = Me.JunkFilterDataSet()
        junkFilterForm.CurrentObject = CurrentObject
        junkFilterForm.ShowDialog()
        If junkFilterForm.OK_Pressed Then
            'Accept changes from the junkfilterdataset.  If we have added a new table then reload the junkfilterui control and set the current junk filter
            Me.JunkFilterDataSet.AcceptChanges()
            ' Writing the schema inline lets the XmlReadMode.Auto read in the getter restore the
            ' column types and defaults.
            Me.JunkFilterDataSet.WriteXml(DTGlobalFiles.BaseDirReplaceList & "PowerGRIDjunkFilter.xml", XmlWriteMode.WriteSchema)
            ' The combo is rebuilt only when the dialog added a table; otherwise the existing list
            ' stays.
            If junkFilterForm.newFilterCreated Then
                Me.LoadAvailableFilters()
            End If
            ' Reselects whichever filter the dialog ended on, which may differ from the one it was
            ' opened with.
            Me.SetDefaultFilter(junkFilterForm.CurrentFilter)
        Else
            m_junkFilterDataSet = junkFilterForm.GridDataSet
            ' Returns every table to its state at the last AcceptChanges, that is, as loaded or as
            ' last saved.
            m_junkFilterDataSet.RejectChanges()
        End If
    End Sub

    Private Sub JunkFilterUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' LoadAvailableFilters makes the first access to JunkFilterDataSet, so the XML file is
        ' read when the control loads.
        PopulateJunkSelectionSets()
        LoadAvailableFilters()
    End Sub

    Private Sub UiButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClear.Click
        ' Only raises the event; any clearing of scores is left to the host.
        RaiseEvent ClearHideScore()
    End Sub
End Class
