' Builds and manages a search-and-match screen: match-condition tabs, a hierarchical results grid
' and the buttons that start a search. SetupAndDisplayGrid rebuilds the grid from the InputData
' dataset. It shows one parent table named by MainTable and, when a "DisplayMulti" table exists,
' one child table per matching step of inScen, each reached through a "DisplayRel" plus
' step-number data member. AddGroup adds one FidsMatchCondition per tab. Column resizing is
' mirrored across all display tables. subRowComparer orders match rows by their match-step number.
Imports System.Data.SqlClient
Imports AlvoRixDataLoader
Imports salesforce
Imports DataTableExport
Imports DemandTools.DTdataStore

Partial Public Class FindIDs_2
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub BatchFindIDsDoneEventHandler()

    Public Delegate Sub BatchFindIDsFinalSaveEventHandler()

    Private Delegate Sub BatchScenarioLoadedEventHandler()

    ''' <summary>
    ''' Name of the parent DataTable in InputData; it also serves as the parent grid table key, its
    ''' data member and its layout key.
    ''' </summary>
    Dim MainTable As String

    ''' <summary>
    ''' Raised only from SetupAndDisplayGrid, in batch mode, after binding and grouping have
    ''' finished.
    ''' </summary>
    Public Event BatchFindIDsDone As BatchFindIDsDoneEventHandler

#Region "Controls"
    Friend WithEvents GridEXFIDS As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiTabMatch As Janus.Windows.UI.Tab.UITab
    Friend WithEvents CheckBoxGridFit As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents LabelExportKeys As System.Windows.Forms.Label
    Friend WithEvents FindGridEx1 As FindGridEx
#End Region

#Region "GriDEX"
    Private Sub SetupAndDisplayGrid()


        ' Width for every data-bound column in the parent and child tables; the fixed parent
        ' columns use narrower widths of 40 and 60.
        Dim ColumnWidth As Integer = 120

        'clear table binding - also refreshes grid
        GridEXFIDS.DataBindings.Clear()
        ' Tables and layouts are cleared so that each rebuild starts empty and the keyed layouts
        ' added below are not stacked on earlier ones.
        GridEXFIDS.Tables.Clear()
        GridEXFIDS.Layouts.Clear()

        ' Must be set for the child step tables to show under each parent row.
        GridEXFIDS.Hierarchical = True

        'parent table
        Dim GridExTableParent As Janus.Windows.GridEX.GridEXTable
        GridExTableParent = New Janus.Windows.GridEX.GridEXTable
        GridExTableParent.DataMember = MainTable
        GridExTableParent.Key = MainTable

        'first 3 columns are CRMfusion columns
        Dim col1 As Janus.Windows.GridEX.GridEXColumn
        col1 = GridExTableParent.Columns.Add("CRMfusionField_Use")
        col1.Caption = "Use"
        col1.DataMember = "CRMfusionField_Use"
        col1.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        col1.Selectable = True
        col1.EditType = Janus.Windows.GridEX.EditType.CheckBox
        col1.Width = 40
        col1 = GridExTableParent.Columns.Add("CRMfusionField_MatchCount")
        col1.Caption = "Matches"
        col1.DataMember = "CRMfusionField_MatchCount"
        col1.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        col1.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col1.Width = 60
        col1 = GridExTableParent.Columns.Add("CRMfusionField_UniqueMatchCount")
        col1.Caption = "Unique Matches"
        col1.DataMember = "CRMfusionField_UniqueMatchCount"
        col1.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        col1.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col1.Width = 60

        'rest are from parent datatable
        For Each c As DataColumn In InputData.Tables(MainTable).Columns
            'for each data column
            If Not c.ColumnName.ToLower.StartsWith("crmfusion") Then

                ' Columns whose names start with "crmfusion" in any letter case are not shown; only
                ' the three fixed columns above represent them.
                col1 = GridExTableParent.Columns.Add(c.ColumnName)
                col1.Caption = c.ColumnName
                col1.DataMember = c.ColumnName
                col1.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                col1.EditType = Janus.Windows.GridEX.EditType.NoEdit
                If c.DataType.Equals(GetType(Double)) Then
                    ' Shows up to 15 decimals with no trailing zeros, so 2.50 displays as "2.5"
                    ' and 3.0 as "3".
                    col1.FormatString = "0.###############"
                End If
                col1.Width = ColumnWidth

            End If
        Next

        'children always exist
        Dim colorlite As Color = Color.Lavender

        Dim LoadStyle_Child As New Janus.Windows.GridEX.GridEXFormatStyle
        LoadStyle_Child.BackColor = Color.Thistle
        LoadStyle_Child.BackColorGradient = Color.Violet
        LoadStyle_Child.Appearance = Janus.Windows.GridEX.Appearance.Gradient
        LoadStyle_Child.BackgroundGradientMode = Janus.Windows.GridEX.BackgroundGradientMode.Upward
        LoadStyle_Child.FontSize = 8

        'child tables
        If sfUtility.tabExists(InputData, m_Object & "DisplayMulti") Then


            ' With steps 1 and 2, this builds children bound to DisplayRel1 and DisplayRel2, keyed
            ' Display1 and Display2.
            For Each fms As FidsMatchingStep In inScen.Matches
                'add a child table for each Fids step

                ' Code to give keys to the grid.
                Dim GridExTableChild As Janus.Windows.GridEX.GridEXTable
                GridExTableChild = New Janus.Windows.GridEX.GridEXTable
                GridExTableChild.DataMember = m_Object & "DisplayRel" & fms.StepNumber
                GridExTableChild.Key = m_Object & "Display" & fms.StepNumber

                Dim col3 As Janus.Windows.GridEX.GridEXColumn = GridExTableChild.Columns.Add("CRMfusion__MatchStep")
                col3.Caption = "Match Step"
                col3.DataMember = "CRMfusion__MatchStep"
                col3.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                col3.EditType = Janus.Windows.GridEX.EditType.NoEdit
                col3.Width = ColumnWidth
                col3.CellStyle.BackColor = colorlite

                col3 = GridExTableChild.Columns.Add("CRMfusion__MatchStepName")
                col3.Caption = "Match Name"
                col3.DataMember = "CRMfusion__MatchStepName"
                col3.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                col3.EditType = Janus.Windows.GridEX.EditType.NoEdit
                col3.Width = ColumnWidth
                col3.CellStyle.BackColor = colorlite

                ' Every step's child table takes its columns from the same DisplayMulti table, so
                ' all steps share one column set.
                For Each c As DataColumn In InputData.Tables(m_Object & "DisplayMulti").Columns

                    'for each data column
                    If Not c.ColumnName.ToLower.StartsWith("crmfusion") Then

                        col3 = GridExTableChild.Columns.Add(c.ColumnName)
                        col3.Caption = c.ColumnName
                        col3.DataMember = c.ColumnName
                        col3.CellStyle.BackColor = colorlite
                        ' Only a column named "id", in any letter case, becomes a link column; the
                        ' others are text, formatted by their field type.
                        If c.ColumnName.ToLower.Equals("id") Then
                            col3.ColumnType = Janus.Windows.GridEX.ColumnType.Link
                        Else
                            col3.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                            ' The name is split on dots, so a column named "Account.Name" is
                            ' looked up as the path segments "Account" and "Name".
                            Select Case sfUtility.findFieldType(m_Object, c.ColumnName.Split("."c))
                                Case salesforce.Sforce.soapType.xsddate
                                    col3.FormatString = "d"
                                Case salesforce.Sforce.soapType.xsddateTime
                                    col3.FormatString = "g"
                                Case salesforce.Sforce.soapType.xsddouble
                                    col3.FormatString = "0.###############"
                            End Select
                        End If

                        col3.EditType = Janus.Windows.GridEX.EditType.NoEdit
                        col3.Width = ColumnWidth

                    End If

                Next

                ' The child is made the root table for a moment so that GetLayout captures it as a
                ' layout of its own; the parent is set back as root after this loop.
                With GridEXFIDS
                    .RootTable = GridExTableChild
                    Dim layout As Janus.Windows.GridEX.GridEXLayout = .GetLayout
                    layout.Key = m_Object & "DisplayRel" & fms.StepNumber
                    layout.DataSource = InputData
                    layout.DataMember = m_Object & "DisplayRel" & fms.StepNumber
                    .Layouts.Add(layout)
                End With

                GridExTableParent.ChildTables.Add(GridExTableChild)

            Next

        End If

        'end children

        Try
            'Add the table to the GridEx
            GridEXFIDS.RootTable = GridExTableParent

            Dim parentLayout As Janus.Windows.GridEX.GridEXLayout = GridEXFIDS.GetLayout
            parentLayout.Key = MainTable
            parentLayout.DataSource = InputData
            parentLayout.DataMember = MainTable
            GridEXFIDS.Layouts.Add(parentLayout)
            ' The parent layout is made current so that the grid opens on the parent table rather
            ' than on the last child layout captured.
            GridEXFIDS.CurrentLayout = GridEXFIDS.Layouts(MainTable)

            ' This sets ColumnAutoResize on every rebuild to match what CheckBoxGridFit
            ' shows.
            GridEXFIDS.ColumnAutoResize = CheckBoxGridFit.Checked
            GridEXFIDS.GroupByBoxVisible = True

            'assign Ds
            GridEXFIDS.SetDataBinding(InputData.Tables(MainTable), "")

            LoadGridGrouping()
            ' Any exception from binding onward is passed to the caller, and BatchFindIDsDone is
            ' then not raised.
            If BatchMode Then
                RaiseEvent BatchFindIDsDone()
            End If


        Catch ex As Exception
            Throw
        End Try
        ' Reached only when binding succeeded, because the catch rethrows.
        FindGridEx1.GridExToSearch = GridEXFIDS

        'scrollbar         
        GridEXFIDS.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so each group box stays visible only while its button is
    ''' checked.
    ''' </summary>
    Private Sub UiRadioButtonSingleMatch_CheckedChanged(sender As Object, e As EventArgs) Handles UiRadioButtonSingleMatch.CheckedChanged, UiRadioButtonMultiMatch.CheckedChanged
        UiGroupBoxSingle.Visible = UiRadioButtonSingleMatch.Checked
        UiGroupBoxMultiple.Visible = UiRadioButtonMultiMatch.Checked
    End Sub

    Private Sub CheckBoxGridFit_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGridFit.CheckedChanged
        ' Changes the live grid at once, while SetupAndDisplayGrid applies the same value on each
        ' rebuild.
        GridEXFIDS.ColumnAutoResize = CheckBoxGridFit.Checked
    End Sub

#End Region

    Private Sub UiButtonAddMatch_Click(sender As Object, e As EventArgs) Handles UiButtonAddMatch.Click
        ' The counter is raised before the call, so the new tab's number is one past the last one
        ' added.
        CurrentMatchTabCount += 1
        AddGroup(CurrentMatchTabCount)
    End Sub

    ''' <summary>
    ''' Creates one tab page hosting a new FidsMatchCondition numbered gNumber, selects the tab, and
    ''' returns the condition so that callers can go on to configure it.
    ''' </summary>
    Public Function AddGroup(ByVal gNumber As Integer, Optional ByVal MatchingStep As FidsMatchingStep = Nothing) As FidsMatchCondition


        Dim t As New Janus.Windows.UI.Tab.UITabPage
        t.Key = "match" & gNumber
        t.StateStyles.SelectedFormatStyle.BackColor = Color.Gold
        ' When the tab control is empty, the page goes to index 0 whatever gNumber is; otherwise
        ' gNumber is used directly as the insert position.
        If UiTabMatch.TabPages.Count = 0 Then
            UiTabMatch.TabPages.Insert(0, t)
        Else
            UiTabMatch.TabPages.Insert(gNumber, t)
        End If

        Dim MyGroup As New FidsMatchCondition
        util.setHelpIconVisibility(MyGroup, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
        MyGroup.MatchNumber = gNumber
        MyGroup.MatchName = "Match: " & gNumber.ToString
        MyGroup.DataImportColumnList = __DataImport1.DataColumnsLoadOrNoLoad

        MyGroup.MetaDataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)

        ' Relationship options are hidden when the control is in bulk mode.
        MyGroup.ShowRelationships = Not m_isBulk
        MyGroup.CurrentObject = m_Object
        MyGroup.Dock = DockStyle.Fill
        util.setVisualStyleManager(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, MyGroup)

        ' A supplied MatchingStep replaces the condition's settings; without one, the new group
        ' keeps its defaults.
        If Not IsNothing(MatchingStep) Then
            MyGroup.MatchingStep = MatchingStep
        End If

        t.Controls.Add(MyGroup)

        t.Text = "Match " & gNumber
        UiTabMatch.SelectedTab = t

        Return MyGroup

    End Function

    Private Sub UiButtonReplaceListEdit_Click(sender As Object, e As EventArgs) Handles UiButtonReplaceListEdit.Click
        StartupGlobals.DTGlobalFentaLio.EditReplaceList(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT)
    End Sub

    Private Sub UiButtonNickNameList_Click(sender As Object, e As EventArgs) Handles UiButtonNickNameList.Click
        StartupGlobals.DTGlobalFentaLio.EditNameReplaceList(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT)
    End Sub


    Private Sub UiGroupBoxMultiple_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles UiGroupBoxMultiple.MouseDoubleClick
        ' Only a right-button double-click toggles the label, and the hidden global flag is kept
        ' equal to the label's visibility.
        If e.Button = MouseButtons.Right Then
            LabelExportKeys.Visible = Not LabelExportKeys.Visible
            hiddenGlobalShowKeysInOutput = LabelExportKeys.Visible
        End If
    End Sub
    ''' <summary>
    ''' Copies a proposed column width to the same-keyed column in every table whose key starts with
    ''' the object name plus "display", in any letter case. Tables that lack the column, or where it
    ''' cannot be resized, are left as they are.
    ''' </summary>
    Private Sub GridEXFIDS_SizingColumn(sender As Object, e As Janus.Windows.GridEX.SizingColumnEventArgs) Handles GridEXFIDS.SizingColumn
        Dim theColumnKey As String = e.Column.Key
        For Each gt As Janus.Windows.GridEX.GridEXTable In GridEXFIDS.Tables
            If gt.Key.ToLower.StartsWith(m_Object.ToLower & "display") Then
                If Not IsNothing(gt.Columns(theColumnKey)) Then
                    If gt.Columns(theColumnKey).AllowSize Then
                        gt.Columns(theColumnKey).Width = e.ProposedWidth
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub __DataImport1_Load(sender As Object, e As EventArgs) Handles __DataImport1.Load

    End Sub
    Private Sub wc3_Load(sender As Object, e As EventArgs) Handles wc3.Load

    End Sub

    Private Sub HelpIcon11_Load(sender As Object, e As EventArgs) Handles HelpIcon11.Load

    End Sub

    Private Async Sub UiButtonFindMatches_Click(sender As Object, e As EventArgs) Handles UiButtonFindMatches.Click
        ' The search starts only after the analytics push has completed.
        Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "FindreportIds", "Find Matches button clicked", "")
        FindMatchingObjects()
    End Sub

End Class

''' <summary>
''' Orders match rows by AlvoRix__MatchStep, ascending: steps 3 and 1 compare as 1, so step 1 comes
''' first.
''' </summary>
Public Class subRowComparer
    Implements IComparer

    ''' <summary>
    ''' Compares two match rows by the integer value in their AlvoRix__MatchStep field. For example,
    ''' step 1 against step 3 returns -1.
    ''' </summary>
    Private Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Try
            ' The field is read by late-bound indexing and converted to Integer, so the value must
            ' be numeric.
            Dim c1 As Integer = x("AlvoRix__MatchStep")
            Dim c2 As Integer = y("AlvoRix__MatchStep")

            If c1 = c2 Then
                Return 0
            End If


            If c1 < c2 Then
                Return -1
            Else
                If c1 > c2 Then
                    Return 1
                End If
            End If
        Catch
            ' A missing field or a value that cannot be converted makes the two rows compare as
            ' equal.
            Return 0
        End Try

    End Function
End Class
