' Lets a user build a mass-update scenario over a results grid, check which rows to act on, save
' or reload the scenario, and export the grid. CheckNewValues first runs every New_ value through
' DbVarset to get a canonical string, then sets AlvoRix_Change on rows whose original and new
' values differ. GridEXResults_FormattingRow reads that flag, together with m_UpdatedDataFields,
' to colour cells. Saving gathers state from FieldSelection1, wc3, SetCond181 and the option
' checkboxes into one DTdataStore.Mc18 and serializes it; loading reverses this and sets m_Object
' before handing it to each child control. Every check or uncheck path writes AlvoRix_Use and then
' calls DisplayCheckResults so the counts stay current.
Imports salesforce.Sforce
Imports AlvoRix_DataLoader

Imports RallaRex
Imports DataStreams
Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl


#Region " Form Globals "


#End Region

#Region " MIxml Interaction "


    ''' <summary>
    ''' Works only on the fields listed in SetCond181.sc_SetFields and visits every row of the
    ''' m_Object table twice. The first pass rewrites each New_&lt;field&gt; cell into canonical
    ''' form and leaves cells already marked as errors alone. The second pass compares the canonical
    ''' values and sets the AlvoRix_Change flag.
    ''' </summary>
    Private Sub CheckNewValues()

        ' These columns are never added to a table. They only carry each set field's name and
        ' DataType, so both passes can work from one typed list.
        Dim columns() As DataColumn

        '*** GET rid of those THAT had an error
        Dim idx As Integer = 0
        ' DbVarset adds one to ErrorCount for each failed conversion, so after the first pass the
        ' count covers this run only.
        ErrorCount = 0

        ' UBound gives the last index, so the array gets exactly one slot per set field, and idx
        ' fills those slots in order.
        ReDim columns(UBound(SetCond181.sc_SetFields))

        'Populate a datacolumn array with everything that's going to be updated.
        For Each strVal As String In SetCond181.sc_SetFields
            Dim column As New DataColumn(strVal)
            ' Every set field must exist as a column of the m_Object table. Otherwise
            ' Columns(strVal) returns Nothing and reading DataType throws.
            column.DataType = mc18DataSet.Tables(m_Object).Columns(strVal).DataType
            columns(idx) = column
            idx += 1
        Next

        'First check - convert all data types to correct data type
        ' this will catch checkboxes and dropdowns with invalid data entered for the first time.

        For Each row As DataRow In mc18DataSet.Tables(m_Object).Rows
            For Each column As DataColumn In columns
                'If the column is previously updated and you're entering the same value into the cell, it won't
                'throw an error, so check for it.
                If Not (DbVarAsString(row.Item("New_" & column.ColumnName)).ToLower.StartsWith("error:") Or DbVarAsString(row.Item("New_" & column.ColumnName)).ToLower.StartsWith("error*")) Then
                    ' A failed conversion stores DbVarset's message, which starts "Error***" and
                    ' so matches the "error*" test. Later passes and FormattingRow then treat that
                    ' cell as an error. For example, a Boolean field holding "1" becomes "true".
                    row.Item("New_" & column.ColumnName) = DbVarset(CStr(row.Item("New_" & column.ColumnName)), column.DataType, SetCond181.ftDic(column.ColumnName.ToLower))
                End If
            Next column
        Next row


        'IN order to match then accept the changes before the next foreach
        mc18DataSet.AcceptChanges()


        ' Both sides go through DbVarAsString with the same soap type and extra arguments, so the
        ' test compares formatted strings, not raw objects. A cell that holds an error message
        ' never sets the flag.
        For Each row As DataRow In mc18DataSet.Tables(m_Object).Rows
            For Each column As DataColumn In columns
                'compare the data types and mark any change as actually changed.

                'problem with the data comparisons with integers
                '(will never update or change something from - 0 to 00)

                '******* If the compare doesn't work.  then you're adding something new - DO NOT ADD
                'A PRE-conditioned empty column
                'and if the dataset is loaded - it shows it -- because doesn't have any value (since never changed) but really it does 
                'so if the compare doesn't work skip it.


                'A way to make this work -- bring in the dataset have the preconditioned set at the start
                '*** it's like a mini new preconditioning.
                If (DbVarAsString(row.Item(column.ColumnName), SetCond181.ftDic(column.ColumnName.ToLower), True, "AlvoRix__Error") <> DbVarAsString(row.Item("New_" & column.ColumnName), SetCond181.ftDic(column.ColumnName.ToLower), True, "AlvoRix__Error")) _
                    And Not (DbVarAsString(row.Item("New_" & column.ColumnName)).ToLower.StartsWith("error:") Or DbVarAsString(row.Item("New_" & column.ColumnName)).ToLower.StartsWith("error*")) Then
                    ' The flag is only ever set to True here and is never cleared. A row flagged
                    ' by an earlier run stays flagged even if its values now match.
                    row.Item("AlvoRix_Change") = True
                End If
            Next column
        Next row

        ' Commits the flag writes, so every row ends in the unchanged state before the grid reads
        ' it.
        mc18DataSet.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Chooses a branch by the target column's .NET type name. Nothing or blank input returns ""
    ''' before any branch, so blanks never count as errors. A failed parse adds to ErrorCount and
    ''' returns errorMsg.
    ''' </summary>
    Private Function DbVarset(ByVal newVal As String, ByVal fieldType As Type, ByVal fieldSoapType As soapType, Optional ByVal errorMsg As String = "Error*** - Type conversion") As String

        'This reclassifies a string coming from the spRead and turns it into something acceptable for a dB update

        If IsNothing(newVal) Then Return ""

        If DbVarAsString(newVal).Length = 0 Then Return ""

        ' The comparison uses lower-cased full type names, such as "system.int32".
        Select Case fieldType.ToString.ToLower
            Case GetType(String).ToString.ToLower
                Try
                    DbVarset = newVal


                Catch ex As Exception
                    ErrorCount += 1
                    Return errorMsg
                End Try
            Case GetType(DateTime).ToString.ToLower
                Try
                    ' Date-only soap fields drop the time part and are written as yyyy-MM-dd.
                    If fieldSoapType = soapType.xsddate Then
                        Return CDate(newVal).ToString("yyyy-MM-dd")
                    End If

                    ' A value already ending in z or Z passes through unchanged. Any other value
                    ' is parsed by CDate in the current culture and written with a literal Z. No
                    ' time-zone conversion is done.
                    If (newVal.ToLower.EndsWith("z")) = False Then
                        'If we added the Z then we get 00:00:00Z.  That needs to be 12.00.00.  
                        'so only add the Z if it's user input.
                        DbVarset = CDate(newVal).ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        DbVarset = newVal
                    End If

                Catch ex As Exception
                    ErrorCount += 1
                    Return errorMsg
                End Try
            ' Int16, Integer and Long all go through CInt. A value outside the Int32 range becomes
            ' an error, and fractions are rounded to even: "2.5" gives "2" and "3.7" gives "4".
            Case GetType(Int16).ToString.ToLower, GetType(Integer).ToString.ToLower, GetType(Long).ToString.ToLower
                Try
                    Dim dblVal As Integer
                    dblVal = CInt(newVal)


                    DbVarset = dblVal.ToString
                Catch ex As Exception
                    ErrorCount += 1
                    Return errorMsg
                End Try
            Case GetType(Double).ToString.ToLower
                Try
                    Dim dblVal As Double
                    ' Parsing uses DTCulture, so the accepted decimal separator follows that
                    ' culture.
                    dblVal = Convert.ToDouble(newVal, DTCulture)


                    Dim ConvertAsString As String
                    ' The pattern keeps up to 15 decimals and forces no leading digit: 2.25 gives
                    ' "2.25" and 0.5 gives ".5". A whole number such as 3 gives "3", which the
                    ' next test turns into "3.0".
                    ConvertAsString = dblVal.ToString(".###############", DTCulture)

                    ' The test looks for a literal period, not the culture's decimal separator.
                    If ConvertAsString.IndexOf(".") < 0 Then
                        DbVarset = ConvertAsString & ".0"
                    Else
                        DbVarset = ConvertAsString
                    End If

                Catch ex As Exception
                    ErrorCount += 1
                    Return errorMsg
                End Try
            Case GetType(Boolean).ToString.ToLower
                ' Valid input comes back as "true" or "false".
                Try
                    Dim boolVal As Boolean
                    ' CBool accepts "true" or "false" in any case, and numeric strings where any
                    ' non-zero value means true. The result is always lower case.
                    boolVal = CBool(newVal)
                    DbVarset = boolVal.ToString.ToLower
                Catch ex As Exception
                    ErrorCount += 1
                    Return errorMsg
                End Try
            Case Else
                ' Types not listed above, such as Decimal or Single, come back exactly as given.
                DbVarset = newVal
        End Select
    End Function

#Region " Scenario Save and Load "

    ''' <summary>
    ''' In load-only command-line mode the dialog opens on the scenario file's folder and name, so a
    ''' plain save overwrites that file. Otherwise it opens on the base scenario directory with no
    ''' name.
    ''' </summary>
    Private Sub UiButtonSaveScenario_Click(sender As Object, e As EventArgs) Handles UiButtonSaveScenario.Click

        '// Use system Dialog to get a filename.
        SaveFileScenario.DefaultExt = "MIxml"
        SaveFileScenario.Filter = "MI Scenarios|*.MIxml"
        If DTGlobalPrims.commandLineParse.LoadOnly Then
            SaveFileScenario.InitialDirectory = IO.Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
            SaveFileScenario.FileName = DTGlobalPrims.commandLineParse.ScenarioFile
        Else
            SaveFileScenario.InitialDirectory = DTGlobalFiles.baseDirMassImpactScenario(False)
            SaveFileScenario.FileName = ""
        End If
        If SaveFileScenario.ShowDialog() = DialogResult.OK Then

            ' The file is only written when the user confirms the dialog.
            Scenario_saveScenario(SaveFileScenario.FileName)

        End If

    End Sub

    ''' <summary>
    ''' Collects the child controls' datasets and the option checkbox values into one Mc18 object,
    ''' then writes it with DTdataStore.SerializeToFile.
    ''' </summary>
    Private Sub Scenario_saveScenario(ByVal fName As String)

        Dim serializeOBJ As DtDataStore = New DTdataStore
        Dim ScenarioInfo As DTdataStore.Mc18 = New DTdataStore.Mc18

        ' Commits pending edits in the three child datasets first, so the stored data holds no
        ' half-finished row changes.
        FieldSelection1.FieldSelectDataSet.AcceptChanges()
        wc3.wc_WhereDataSet.AcceptChanges()
        SetCond181.sc_SetDataSet.AcceptChanges()

        ScenarioInfo.ShortDescription = TextBoxShortScenarioDescription.Text
        ScenarioInfo.ObjectType = m_Object

        ScenarioInfo.FieldsToShow = FieldSelection1.FieldSelectDataSet
        ScenarioInfo.WhereDataSet = wc3.wc_WhereDataSet
        ScenarioInfo.WhereExpertMode = wc3.wc_ExpertMode
        ScenarioInfo.SetDataSet = SetCond181.sc_SetDataSet

        ScenarioInfo.UpdateBlank = UiCheckBoxProcessBlank.Checked
        ScenarioInfo.UpdateUnchanged = UiCheckBoxUpdateUnchanged.Checked

        ScenarioInfo.BulkBatchSize = IntegerUpDownBulkSize.Value

        ScenarioInfo.UseBulk = UiCheckBoxUseBulk.Checked
        ScenarioInfo.BulkUseSerial = UiCheckBoxSerial.Checked

        ScenarioInfo.BulkAllFile = UiCheckBoxAllFile.Checked
        ScenarioInfo.BulkSuccessFile = UiCheckBoxSuccessFile.Checked
        ScenarioInfo.BulkFailFile = UiCheckBoxFailFile.Checked

        ' CurrentScenarioFile and the form title change before serializing. They therefore name
        ' the new file even when the save then fails.
        CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()

        ' A failed save only shows a message; nothing is thrown to the caller.
        If serializeOBJ.SerializeToFile(ScenarioInfo, fName, ScenarioInfo.GetType) = False Then
            MsgBox("Scenario cannot be saved", vbInformation, "Error saving scenario")
        End If

    End Sub

    ''' <summary>
    ''' After loading, the handler clears the check results and reloads page 1 of the grid. This
    ''' happens even when loading failed, because Scenario_loadScenario just returns in that case.
    ''' </summary>
    Private Sub UiButtonLoadScenario_Click(sender As Object, e As EventArgs) Handles UiButtonLoadScenario.Click
        '// Use system Dialog to get a filename.
        OpenFileScenario.InitialDirectory = DTGlobalFiles.baseDirMassImpactScenario(False)
        OpenFileScenario.DefaultExt = "MIxml"
        OpenFileScenario.Filter = "MI Scenarios|*.MIxml"

        If OpenFileScenario.ShowDialog() = DialogResult.OK Then

            Scenario_loadScenario(OpenFileScenario.FileName)

            ClearCheckResults()

            CurrentPage = 1
            nextPrevAsync(0)
        End If
    End Sub
    ''' <summary>
    ''' Public so it can also be driven in batch mode. Order matters here: m_Object is set first,
    ''' and each child control gets its object before its dataset. The where and set controls are
    ''' started only after their datasets are assigned.
    ''' </summary>
    Public Sub Scenario_loadScenario(ByVal fName As String)

        Dim deSerializeOBJ As DTdataStore = New DTdataStore
        Dim ScenarioInfo As DTdataStore.Mc18 = New DTdataStore.Mc18
        Dim infoOBJ As Object = Nothing

        ' On failure the message goes through dtBatchMsgBox, which is gated by ShowPrompts. In
        ' batch mode the run then ends through util.EndDemandTools.
        If Not deSerializeOBJ.DeSerializeFromFile(fName, infoOBJ, ScenarioInfo.GetType) Then
            util.dtBatchMsgBox(ShowPrompts, "Scenario cannot be loaded - Error loading scenario", "MassImpact", "Load Scenario")
            If BatchMode Then util.EndDemandTools(False)
            Return
        End If

        ' The deserializer fills infoOBJ. The Mc18 created above was only needed for GetType and
        ' is replaced here.
        ScenarioInfo = CType(infoOBJ, DTdataStore.Mc18)

        'Show the scenario in the Left pane
        TextBoxShortScenarioDescription.Text = ScenarioInfo.ShortDescription

        'Make sure fit grid unchecked else resize of grid will choke the program
        UiCheckBoxFitGrid.Checked = False

        'Make sure we're not checking update of unchanged values (3.19 BUG code).
        UiCheckBoxUpdateUnchanged.Checked = False

        m_Object = ScenarioInfo.ObjectType
        UiComboBoxChangeObject.Text = m_Object

        FieldSelection1.FieldObject = m_Object

        FieldSelection1.SetFieldSelectData(ScenarioInfo.FieldsToShow)

        wc3.wc_Object = m_Object
        ' Expert mode is turned off before the saved where dataset is assigned. wc_LoadWhere then
        ' receives the saved expert flag.
        wc3.wc_ExpertMode = False

        wc3.wc_WhereDataSet = ScenarioInfo.WhereDataSet

        wc3.wc_LoadWhere(ScenarioInfo.WhereExpertMode)

        SetCond181.sc_Object = m_Object
        SetCond181.sc_SetDataSet = ScenarioInfo.SetDataSet
        SetCond181.sc_StartUp(False)

        ' A missing saved value falls back to unchecked. The same rule applies to UpdateUnchanged
        ' below.
        If Not IsNothing(ScenarioInfo.UpdateBlank) Then
            UiCheckBoxProcessBlank.Checked = ScenarioInfo.UpdateBlank
        Else
            UiCheckBoxProcessBlank.Checked = False
        End If


        If Not IsNothing(ScenarioInfo.UpdateUnchanged) Then
            UiCheckBoxUpdateUnchanged.Checked = ScenarioInfo.UpdateUnchanged
        Else
            UiCheckBoxUpdateUnchanged.Checked = False
        End If

        ' Bulk settings are applied from the file without any fallback.
        IntegerUpDownBulkSize.Value = ScenarioInfo.BulkBatchSize

        UiCheckBoxSerial.Checked = ScenarioInfo.BulkUseSerial
        UiCheckBoxUseBulk.Checked = ScenarioInfo.UseBulk

        UiCheckBoxAllFile.Checked = ScenarioInfo.BulkAllFile
        UiCheckBoxSuccessFile.Checked = ScenarioInfo.BulkSuccessFile
        UiCheckBoxFailFile.Checked = ScenarioInfo.BulkFailFile
        CurrentScenarioFile = fName
        hst_snMain.ShowFormTxt()

        ' ScenarioLoaded is raised only in batch mode, letting the batch run go on once the
        ' scenario is in place.
        If BatchMode Then
            RaiseEvent ScenarioLoaded()
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Resets the object, description, update tracking, child controls and file name, then reloads
    ''' page 1. The bulk options are left as they were.
    ''' </summary>
    Private Sub Scenario_ClearScenario()

        m_Object = ""
        UiComboBoxChangeObject.Text = "None Selected"

        TextBoxShortScenarioDescription.Text = ""

        m_UpdatedDataFields = Nothing
        m_UpdatedIdx = 0

        SetCond181.ClearSetCond()

        wc3.wc_ClearWhere()

        If FieldSelection1.FieldSelectDataSet IsNot Nothing Then FieldSelection1.FieldSelectDataSet.Clear()

        ' The field tree is cleared only when it currently has an object.
        If FieldSelection1.FieldTree1.ft_Object IsNot Nothing Then
            FieldSelection1.FieldTree1.ft_Object = Nothing
            FieldSelection1.FieldTree1.ft_Clear(True)
        End If

        UiCheckBoxProcessBlank.Checked = False
        UiCheckBoxUpdateUnchanged.Checked = False
        CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()
        CurrentPage = 1
        nextPrevAsync(0)

    End Sub

    Private Sub UiButtonClearScenario_Click(sender As Object, e As EventArgs) Handles UiButtonClearScenario.Click
        Scenario_ClearScenario()
    End Sub

#End Region
#Region " GridEx Results and Updates "

    ''' <summary>
    ''' Pushes each cell edit to the bound data straight away, instead of waiting for the user to
    ''' leave the row.
    ''' </summary>
    Private Sub GridEXResults_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXResults.CellValueChanged

        GridEXResults.UpdateData()

    End Sub

    ''' <summary>
    ''' A left click on an AlvoRix_Use cell while several rows are selected applies that toggle to
    ''' the whole selection. A right click on a group row opens a menu to check or uncheck the
    ''' group.
    ''' </summary>
    Private Sub GridEXResults_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXResults.MouseDown

        Dim A As Janus.Windows.GridEX.GridArea = GridEXResults.HitTest(e.X, e.Y)
        Select Case e.Button
            Case MouseButtons.Left
                Select Case A
                    Case Janus.Windows.GridEX.GridArea.Cell
                        Dim clickedColumn As Janus.Windows.GridEX.GridEXColumn
                        clickedColumn = GridEXResults.ColumnFromPoint(e.X, e.Y)
                        If clickedColumn.Key.ToLower.Equals("alvorix_use") Then
                            If GridEXResults.SelectedItems.Count > 1 Then
                                Dim chosenRowIdx As Integer = GridEXResults.RowPositionFromPoint(e.X, e.Y)
                                CheckSelectedRows(chosenRowIdx)
                            End If
                        End If

                End Select
            Case MouseButtons.Right
                '// Catch mouse right click event on Group and set right-click position.


                Select Case A
                    Case Janus.Windows.GridEX.GridArea.GroupRow

                        ' Makes the clicked group row current, because both menu handlers act on
                        ' CurrentRow.
                        GridEXResults.Row = GridEXResults.RowPositionFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()
                        MasterMenu.MenuItems.Add("Check Group", New EventHandler(AddressOf CheckGroupAll_Click))
                        MasterMenu.MenuItems.Add("UnCheck Group", New EventHandler(AddressOf CheckGroupNone_Click))


                        '// Display context menu at location of right click.
                        MasterMenu.Show(GridEXResults, New Point(e.X, e.Y))
                End Select

        End Select

    End Sub

    Protected Sub CheckSelectedRows(ByVal selRow As Integer)

        ' The new value is the opposite of the clicked row's current value, and it goes to every
        ' selected record. If the clicked row is checked and the others are mixed, all of them end
        ' up unchecked.
        Dim changeVal As Boolean = Not CBool(GridEXResults.GetRow(selRow).Cells("AlvoRix_Use").Value)
        For Each selectedRow As Janus.Windows.GridEX.GridEXSelectedItem In GridEXResults.SelectedItems
            ' Group headers in the selection are skipped.
            If selectedRow.RowType.Equals(Janus.Windows.GridEX.RowType.Record) Then
                Dim GridEXRow As Janus.Windows.GridEX.GridEXRow = selectedRow.GetRow()
                GridEXRow.BeginEdit()
                GridEXRow.Cells("AlvoRix_Use").Value = changeVal
                GridEXRow.EndEdit()

            End If
        Next
        GridEXResults.UpdateData()
        DisplayCheckResults()
    End Sub


    Protected Sub CheckGroupNone_Click(ByVal sender As Object, ByVal e As EventArgs)
        CheckGroupExtended(GridEXResults.CurrentRow, False)
    End Sub

    Protected Sub CheckGroupAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        CheckGroupExtended(GridEXResults.CurrentRow, True)
    End Sub

    ''' <summary>
    ''' Walks nested group headers recursively and writes AlvoRix_Use straight into each bound
    ''' DataRow.
    ''' </summary>
    Private Sub CheckGroupExtended(ByRef geRow As Janus.Windows.GridEX.GridEXRow, ByVal checkVal As Boolean)

        ' Recurses into nested group headers and writes the value straight into each record's
        ' DataRow, bypassing grid editing. AcceptChanges and DisplayCheckResults run once for each
        ' group level visited.
        For Each nxt As Janus.Windows.GridEX.GridEXRow In geRow.GetChildRecords(GridEXResults.RootTable)
            If nxt.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                CheckGroupExtended(nxt, checkVal)
            ElseIf nxt.RowType = Janus.Windows.GridEX.RowType.Record Then
                nxt.DataRow.Item("AlvoRix_Use") = checkVal
            End If
        Next
        mc18DataSet.AcceptChanges()
        DisplayCheckResults()
    End Sub

    ''' <summary>
    ''' Opens the current row's record by its "id" value.
    ''' </summary>
    Private Sub GridEXResults_ColumnButtonClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXResults.ColumnButtonClick
        'Lookup

        util.ShowSalesforceData(CStr(GridEXResults.GetRow.DataRow.Item("id")), False)

    End Sub

#Region " Formatting Rows "

    ''' <summary>
    ''' Also runs for group rows. Exceptions are swallowed, so a failed format leaves the row
    ''' unstyled and does not stop the grid.
    ''' </summary>
    Private Sub GridEXResults_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXResults.FormattingRow

        '****** 4.08  BIG Bug found - FormattingRow is called not only for Row but also for groups. 


        Try
            If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
                'need to cycle through all changed columns and compare - if the original value and modded value variance
                ' Get the original values to compare.


                For Each targetCell As Janus.Windows.GridEX.GridEXCell In e.Row.Cells
                    ' Keys in m_UpdatedDataFields are expected to carry the four-character New_
                    ' prefix. Substring(4) strips it to get the original column, so "New_Name" is
                    ' compared with "Name".
                    If util.InListArray(targetCell.Column.Key, m_UpdatedDataFields, False) Then
                        ' Error text takes precedence over the change colour. A row not flagged
                        ' AlvoRix_Change never gets the change colour, even if its values differ.
                        If targetCell.Text.ToLower.StartsWith("error:") Or targetCell.Text.ToLower.StartsWith("error*") Then
                            targetCell.FormatStyle = errorStyle
                        ElseIf CBool(e.Row.DataRow.Item("AlvoRix_Change")) Then
                            ' Both values are formatted with the original column's value type
                            ' before they are compared.
                            If DbVarAsString(e.Row.DataRow.Item(targetCell.Column.Key.Substring(4)), e.Row.DataRow.Item(targetCell.Column.Key.Substring(4)).GetType) <> DbVarAsString(e.Row.DataRow.Item(targetCell.Column.Key), e.Row.DataRow.Item(targetCell.Column.Key.Substring(4)).GetType) Then
                                targetCell.FormatStyle = changeStyle
                            End If
                        End If
                    End If
                Next
            ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                ' Adds the child count to the caption, for example "Status: Open (12)".
                e.Row.GroupCaption = e.Row.GroupCaption & " (" & e.Row.Children.ToString & ")"
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

#End Region

    Private Sub CheckBoxUpdateUnchanged_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiCheckBoxUpdateUnchanged.CheckedChanged
        'display check results
        DisplayCheckResults()
    End Sub

    Private Sub GridEXResults_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEXResults.RecordUpdated
        'display check results
        DisplayCheckResults()
    End Sub

    ''' <summary>
    ''' Writes directly to every DataRow, including rows hidden in collapsed groups.
    ''' </summary>
    Private Sub ButtonUnCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonUnCheckAll.Click

        For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
            dr.Item("AlvoRix_Use") = False
        Next
        DisplayCheckResults()
    End Sub

    ''' <summary>
    ''' Same as unchecking all, but sets every row's AlvoRix_Use to True.
    ''' </summary>
    Private Sub ButtonCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonCheckAll.Click
        For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
            dr.Item("AlvoRix_Use") = True
        Next
        DisplayCheckResults()
    End Sub

    Private Sub CheckBoxShowGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxShowGroups.CheckedChanged
        'display group box

        GridEXResults.GroupByBoxVisible = UiCheckBoxShowGroups.Checked

    End Sub

    Private Sub CheckBoxGridFit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxFitGrid.CheckedChanged

        GridEXResults.ColumnAutoResize = UiCheckBoxFitGrid.Checked

    End Sub

#Region " GridEx.Save "


    ''' <summary>
    ''' The Id column is made visible only for the export, so that it is included, and hidden again
    ''' afterwards.
    ''' </summary>
    Private Sub saveXLSGridEx()
        Try
            SaveGrid.DefaultExt = "xls"
            SaveGrid.Filter = "Excel files|*.xls"

            If SaveGrid.ShowDialog = DialogResult.OK Then

                Dim geX = New Janus.Windows.GridEX.Export.GridEXExporter
                GridEXResults.Tables(m_Object).Columns("Id").Visible = True
                geX.IncludeChildTables = True
                geX.IncludeHeaders = True
                geX.IncludeFormatStyle = True
                geX.IncludeCollapsedRows = True
                geX.GridEX = Me.GridEXResults

                Dim myfile As New IO.FileStream(SaveGrid.FileName, IO.FileMode.Create)
                geX.Export(myfile)

                myfile.Close()
                'turn off visibilty then reset.
                GridEXResults.Tables(m_Object).Columns("Id").Visible = False

                util.DMsgBox("Grid has been saved in the file:  " & "file://" & SaveGrid.FileName.Replace(" ", "~"), "DemandTools")

            End If
        Catch ex As Exception
            MsgBox("Could not save that file.  Make sure the file is not open or readonly", MsgBoxStyle.Information, "Export")
        End Try
    End Sub
#End Region

    Private Sub HelpIcon1_IconMouseHover() Handles HelpIcon1.IconMouseHover
        HelpIcon1.IconIndex = 1
    End Sub

    ''' <summary>
    ''' Trial users are stopped before any dialog opens. The formatted choice goes to the GridEX
    ''' Excel export; otherwise DataTableExporter writes the m_Object table.
    ''' </summary>
    Private Sub ButtonExportGrid_Click_1(sender As Object, e As EventArgs) Handles UiButtonExportGridData.Click

        Dim outputExporter As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)

        outputExporter.showError = True
        If DTGlobalUserVars.IsTrial Then
            MsgBox("The trial version of the tool does not allow you to export duplicates.", vbInformation, "Trial Version")
            Exit Sub
        End If
        'Saving grid to xls or csv
        Dim SaveGridChoiceDialog As New SaveGridChoice
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, SaveGridChoiceDialog, SaveGridChoiceDialog.officeFormAdornerDT)

        SaveGridChoiceDialog.ShowDialog()

        If Not SaveGridChoiceDialog.Cancel Then
            If SaveGridChoiceDialog.FormattedOutput Then
                'Saving grid formatted if it must be an Excel output
                Me.saveXLSGridEx()
                Exit Sub
            End If

            Dim myDataExporter As New DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)
            myDataExporter.DefaultFileExtension = DTGlobalPrims.RestoreFileExtension

            myDataExporter.ShowFileDialog()
            If Not myDataExporter.Cancel Then

                ' An empty file name ends the export with a message.
                If myDataExporter.FileName.Length = 0 Then
                    MsgBox("You must provide a file name")
                    Exit Sub
                End If
                myDataExporter.dataTable = mc18DataSet.Tables(m_Object)
                ' gridOrder() supplies the column order used for the written file.
                myDataExporter.XlsGridOrder = gridOrder()
                myDataExporter.saveData()
                If Not myDataExporter.exportError Then util.DMsgBox("Grid has been saved in the file:  " & "file://" & myDataExporter.FileName.Replace(" ", "~"), "DemandTools")

            End If
        End If
    End Sub


    ''' <summary>
    ''' Choosing the all-rows file disables the separate success and failure file options.
    ''' </summary>
    Private Sub UiCheckBoxAllFile_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxAllFile.CheckedChanged
        UiCheckBoxFailFile.Enabled = Not UiCheckBoxAllFile.Checked
        UiCheckBoxSuccessFile.Enabled = Not UiCheckBoxAllFile.Checked
    End Sub


#End Region

    Private Sub GridEXResults_LostFocus(sender As Object, e As EventArgs) Handles GridEXResults.LostFocus
        ' Clearing the selection stops a later click on AlvoRix_Use from applying to a stale
        ' multi-row selection.
        GridEXResults.SelectedItems.Clear()
    End Sub


End Class
