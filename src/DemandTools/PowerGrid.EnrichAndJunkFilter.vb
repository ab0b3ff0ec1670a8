' Adds grid-row enrichment, link-template filtering, junk-filter scoring and scenario teardown to
' the grid control. Enrichment and scoring both read rows of the data table named by m_Object in
' GRIDdataSet. Scoring accumulates in that table's PG_Score column. ApplyJunkFilter zeroes every
' score and hands each active filter to one of the ApplyJunk helpers, which add to the score. It
' then stamps rows above the threshold with the selection set index. Bulk score writes run between
' SuspendGridEvents and ResumeGridEvents, which detach and reattach the row formatting handler.
' Scenario_ClearScenario unbinds the grid through SuspendGridExBinding before disposing the data
' it shows.
Imports salesforce
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.CalendarCombo
Imports System.Text

Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The menu item's text names an enrichment row for the current object. For every selected grid
    ''' row, that row's regex is run against its DataField column. The first match, optionally
    ''' cleaned, is written into its UpdateField column. The Try sits inside the loop, so a failing
    ''' row is skipped and the remaining rows are still processed.
    ''' </summary>
    Private Sub EnrichField_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oMenuItem As MenuItem = DirectCast(sender, MenuItem)

        For Each gdrEnrich As Janus.Windows.GridEX.GridEXSelectedItem In pGrid.SelectedItems
            Dim drEnrich As DataRow
            Dim sNewValue As String
            Try
                ' Index (0) takes the first matching enrichment; when none matches, the index
                ' throws and the catch skips this row.
                drEnrich = URLDataSet.Tables("PowerGRID_Enrich").Select("Name = '" & oMenuItem.Text & "' AND Object = '" & m_Object & "'")(0)

                Dim re As New System.Text.RegularExpressions.Regex(drEnrich.Item("RegEx"))
                ' Match().Value is an empty string when nothing matches, so the length test below
                ' leaves the row unchanged.
                sNewValue = re.Match(DbVarAsString(gdrEnrich.GetRow.DataRow.Item(drEnrich.Item("DataField")))).Value

                If sNewValue.Length > 0 Then
                    If drEnrich.Item("AlphaClean") Then
                        ' Each non-word character becomes one space, so "O'Neil-Ray" turns into "O
                        ' Neil Ray" before proper casing.
                        Dim alphaClean As New System.Text.RegularExpressions.Regex("\W")
                        sNewValue = alphaClean.Replace(sNewValue, " ")
                    End If
                    If drEnrich.Item("ProperCase") Then
                        sNewValue = setProperCase.ProperCase(sNewValue)
                    End If
                    ' The cell is written inside BeginEdit/EndEdit so the change is committed to
                    ' the bound row.
                    gdrEnrich.GetRow.BeginEdit()
                    gdrEnrich.GetRow.Cells.Item(drEnrich.Item("UpdateField")).Value = sNewValue
                    gdrEnrich.GetRow.EndEdit()
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns the names of enrichments that fill Efield for the object and whose source DataField
    ''' is in currentFields. The array grows by one per hit through ReDim Preserve. When nothing
    ''' qualifies it stays Nothing rather than empty, so callers must test for Nothing.
    ''' </summary>
    Private Function availableEnrichments(ByRef XtraTable As DataTable, ByVal currentObject As String, ByVal Efield As String, ByVal currentFields As String()) As String()
        Dim XtraCount As Integer = 0
        Dim XtraRows() As DataRow = XtraTable.Select("Object = '" & currentObject & "' AND UpdateField = '" & Efield & "'")
        Dim returnNames As String() = Nothing
        For Each dr As DataRow In XtraRows
            If InListArray(dr.Item("DataField"), currentFields) Then
                ReDim Preserve returnNames(XtraCount)
                returnNames(XtraCount) = dr.Item("Name")
                XtraCount = XtraCount + 1
            End If
        Next
        Return returnNames
    End Function

    ''' <summary>
    ''' A link template is offered only when every #Field# placeholder in it names a loaded field. A
    ''' template containing #Id# and #Name# needs both Id and Name in currentFields. A template with
    ''' no placeholders always qualifies. As with availableEnrichments, no qualifying template
    ''' yields Nothing.
    ''' </summary>
    Private Function availableURLs(ByRef XtraTable As DataTable, ByVal currentObject As String, ByVal currentFields As String()) As String()

        ' The lazy .*? makes "#A#x#B#" yield two matches, "#A#" and "#B#", instead of one span
        ' from the first hash to the last.
        Dim re As New System.Text.RegularExpressions.Regex("\#(.*?)#")

        Dim XtraCount As Integer = 0
        Dim XtraRows() As DataRow = XtraTable.Select("Object = '" & currentObject & "'")
        Dim returnNames As String() = Nothing
        Dim isValid As Boolean = True
        For Each dr As DataRow In XtraRows
            ' Reset for each template, because an earlier failed template leaves it False.
            isValid = True
            For Each oMatch As Text.RegularExpressions.Match In re.Matches(dr.Item("URL"))
                ' Trimming the hash characters off both ends leaves the bare field name for the
                ' lookup.
                If Not InListArray(oMatch.Value.Trim(New Char() {"#"c}), currentFields) Then
                    isValid = False
                    Exit For
                End If
            Next
            If isValid Then
                ReDim Preserve returnNames(XtraCount)
                returnNames(XtraCount) = dr.Item("URL_Name")
                XtraCount = XtraCount + 1
            End If
        Next
        Return returnNames
    End Function

    ''' <summary>
    ''' Only in grid-only mode is the first explorer group shown and the Today panel turned off. The
    ''' transforms checklist is filled once, guarded by IsLoaded, so repeated calls do not reload
    ''' its items. The data container is resized on every call.
    ''' </summary>
    Public Sub StartupControl()
        If StartupGlobals.DTGlobalPrims.PowerGridOnly Then
            ExplorerBar1.Groups.Item(0).Visible = True
            PowerGridTodayVisible = False
            TogglePowerGridToday(False)
        Else
            ExplorerBar1.Groups.Item(0).Visible = False
        End If

        If Not Me.IsLoaded Then
            'Adjust setup of checklist box
            Me.checkListBoxDT_Transforms.MultiCheck = True
            Dim loadArray() As String = {"Normalize US Address", "Propercase Name", "Propercase Name IC", "Upper Case", "Lower Case", "Country Match 2Char", "Country Match 3Char", "Country Match Long", "NA Phone Fix", "Zip Code Clean", "State Match Short", "State Match Long"}
            Me.checkListBoxDT_Transforms.LoadItemArray = loadArray
        End If

        Me.IsLoaded = True

        setDataContainerSize()
    End Sub

    ''' <summary>
    ''' Hides the score column and zeroes every nonzero score while the formatting handler is
    ''' detached. The table is passed to ResetChangedRowsRepair before the handler is reattached.
    ''' </summary>
    Private Sub ClearHideScore() Handles JunkFilterUI1.ClearHideScore
        Me.pGrid.CurrentTable.Columns.Item("pg_score").Visible = False


        Me.SuspendGridEvents()

        Dim scoreRows() As DataRow = Me.GRIDdataSet.Tables(Me.m_Object).Select("pg_score <> 0")
        For s As Integer = 0 To scoreRows.Length - 1
            scoreRows(s)("pg_score") = 0
        Next s

        Me.ResetChangedRowsRepair(GRIDdataSet.Tables(Me.m_Object))
        Me.ResumeGridEvents()
    End Sub

    ''' <summary>
    ''' Opens the junk filter editor preset with the chosen filter, the column under the context
    ''' menu and, for a single selection, that row's value. OK accepts the edits and saves the whole
    ''' filter dataset with schema to PowerGRIDjunkFilter.xml. It reloads the filter list when a
    ''' filter was created, then makes the edited filter the default. Cancel takes back the dialog's
    ''' dataset and rejects its changes, discarding edits made since the last AcceptChanges.
    ''' </summary>
    Protected Sub addToJunkFilter_click(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedMenuItemText As String = DirectCast(sender, MenuItem).Text
        Dim fJunk As New JunkFilter()
        DemandTools.util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, fJunk, fJunk.officeFormAdornerDT)
        Dim activeField As String = Me.pGrid.CurrentTable.Columns.GetColumnInPosition(Me._selectedMenuColumn).DataMember

        fJunk.CurrentFilter = selectedMenuItemText
        fJunk.GridDataSet = JunkFilterUI1.JunkFilterDataSet
        fJunk.CurrentObject = m_Object
        fJunk.LaunchAddField = activeField
        ' With several rows selected there is no single value to prefill, so only the field is
        ' passed.
        If Me.pGrid.SelectedItems.Count = 1 Then
            fJunk.LaunchAddValue = Me.pGrid.SelectedItems.Item(0).GetRow.DataRow(activeField)
        End If
        fJunk.NewLocation = Cursor.Position
        fJunk.ShowDialog(Me.pGrid)
        If fJunk.OK_Pressed Then
            JunkFilterUI1.JunkFilterDataSet.AcceptChanges()
            JunkFilterUI1.JunkFilterDataSet.WriteXml(DTGlobalFiles.BaseDirReplaceList & "PowerGRIDjunkFilter.xml", XmlWriteMode.WriteSchema)
            If fJunk.newFilterCreated Then
                JunkFilterUI1.LoadAvailableFilters()
            End If
            JunkFilterUI1.SetDefaultFilter(fJunk.CurrentFilter)

        Else
            JunkFilterUI1.JunkFilterDataSet = fJunk.GridDataSet
            JunkFilterUI1.JunkFilterDataSet.RejectChanges()
        End If
    End Sub

    ''' <summary>
    ''' Scores every row against the active filters for m_Object, then selects rows whose total
    ''' exceeds the filter table's ScoreValue. Each filter uses its SelectLimit query when one is
    ''' set; otherwise its Filter name picks sounds-like, word sounds-like or regex scoring. Scores
    ''' add up across filters. With filters worth 30 and 40 and a threshold of 50, a row hitting
    ''' both reaches 70 and is selected, while a row hitting only one stays at 40 or less.
    ''' </summary>
    Private Sub ApplyJunkFilter() Handles JunkFilterUI1.PostButtonClicked
        Dim currentValue As String
        Dim fieldErrors As String = String.Empty
        Dim scoreInfo As DataRow
        Dim whereSnippet As String = ""
        Dim gridEventsSuspended As Boolean = False
        If (IsNothing(GRIDdataSet) = True) Or m_Object.Length = 0 Then
            MsgBox("No data loaded")
            Exit Sub
        End If


        Try
            'Check for field errors
            Dim filterTable As DataTable = JunkFilterUI1.JunkFilterTable
            ' Only rows for this object with Active true are used; a filter on a column the grid
            ' lacks is reported here and skipped again in the scoring loop.
            Dim filterRows() As DataRow = filterTable.Select("sfdcObject = '" & m_Object & "' AND Active")

            For Each drow As DataRow In filterRows
                If Not colExists(Me.GRIDdataSet.Tables(m_Object), DbVarAsString(drow.Item("Field"))) Then
                    fieldErrors = fieldErrors & "Field: " & drow.Item("Field") & " does NOT exist in the grid and will not be used in the filter" & vbNewLine
                End If
            Next

            If fieldErrors.Length > 0 Then
                ' Any answer other than Yes exits before events are suspended, so nothing needs
                ' resuming.
                If MsgBox(fieldErrors & vbNewLine & "Continue?", vbYesNoCancel, "Field(s) not available") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            Me.SuspendGridEvents()
            ' This flag lets the code after the Try reattach the formatting handler only if it was
            ' detached, including when the catch ends the scoring early.
            gridEventsSuspended = True

            'Add the score column to the list of gridColumns
            Me.GridSetup_AddScoreColumn()

            'Reset the scores
            For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
                ' Scores start from zero on each run, so repeated runs do not stack onto earlier
                ' totals.
                dRow.Item("PG_Score") = 0
            Next

            Dim filterRows2() As DataRow = filterTable.Select("sfdcObject = '" & m_Object & "' AND Active")

            If filterRows2.Length = 0 Then
                MsgBox("There are no active filters for " & m_Object & "'s in the filter: " & filterTable.TableName)
            Else
                For Each drow As DataRow In filterRows2
                    'Make sure that the field against which we are applying the filter exists
                    If Not colExists(Me.GRIDdataSet.Tables(m_Object), DbVarAsString(drow.Item("Field"))) Then
                        Continue For
                    End If
                    'Get the settings for scoring this filter. 
                    scoreInfo = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreID = '" & drow.Item("ScoreID") & "'")(0)

                    'Get the value in a form that the database will accept
                    Dim fieldType As Sforce.soapType = getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), drow.Item("Field"), "soapType")
                    ' The filter value is converted according to the field's soap type before it
                    ' goes into a query.
                    currentValue = DbVarAsString(drow.Item("Value"), fieldType, True)
                    'Set the filter query
                    If DbVarAsString(scoreInfo.Item("SelectLimit")).Length > 0 Then
                        Me.ApplyJunkQuery(scoreInfo.Item("SelectLimit"), drow.Item("Field"), currentValue, drow.Item("Score"), scoreInfo.Item("UseAnd"))
                    Else
                        Select Case drow.Item("Filter").ToString.ToLower
                            Case "sounds like"
                                Me.ApplyJunkSoundsLike(drow.Item("Field"), currentValue, drow.Item("Score"))
                            Case "word sounds like"
                                Me.ApplyJunkWordSoundsLike(drow.Item("Field"), currentValue, drow.Item("Score"))
                            Case Else
                                Me.ApplyJunkRegEx(drow.Item("Field"), scoreInfo.Item("RegEx"), scoreInfo.Item("Invert"), drow.Item("Score"))
                        End Select
                    End If
                Next
            End If

            'Scorevalue
            whereSnippet = "PG_Score > " & JunkFilterUI1.JunkFilterDataSet.Tables("AlvoRix__Meta").Select("TableName = '" & filterTable.TableName & "'")(0).Item("ScoreValue").ToString()
            Dim drNeedsSelection() As DataRow

            ' Rows with PG_Score strictly greater than the stored ScoreValue get the current
            ' selection set index; a row scoring exactly the threshold is not selected.
            drNeedsSelection = GRIDdataSet.Tables(m_Object).Select(whereSnippet)
            For Each drow As DataRow In drNeedsSelection
                drow.Item("AlvoRix__SelectionSet") = JunkFilterUI1.SelectionSetIndex
            Next

            Me.ResetChangedRowsRepair(GRIDdataSet.Tables(m_Object))
        Catch ex As Exception
            MsgBox("Filter failure")
        End Try
        ' The handler is reattached after the Try, so it is restored whether scoring finished or
        ' failed.
        If gridEventsSuspended Then
            Me.ResumeGridEvents()
        End If
    End Sub

    ''' <summary>
    ''' Handles two kinds of template. If the template contains "ALVORIX_", each row is tested in
    ''' memory by checkMultiPicklist and the method returns. Otherwise the value is split on "|" and
    ''' each part is substituted into the template in parentheses. The parts are joined with AND or
    ''' OR and run as a DataTable.Select expression. Template "#FIELD# = '#VALUE#'", field Status,
    ''' value "Open|New" and UseAnd False give "(Status = 'Open') OR (Status = 'New')".
    ''' </summary>
    Private Sub ApplyJunkQuery(ByVal SQLQuery As String, ByVal FieldName As String, ByVal currentValue As String, ByVal scoreAdd As Integer, ByVal UseAnd As Boolean)


        Dim SQLbuilder As New Text.StringBuilder
        Dim SQLJoiner As String
        Dim isDateTimeField As Boolean = False
        If UseAnd Then
            SQLJoiner = " AND "
        Else
            SQLJoiner = " OR "
        End If

        'Determine if this is a date or time field
        If getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), FieldName, "type").ToLower.StartsWith("date") Then
            isDateTimeField = True
        End If

        Try
            ' The test is case-sensitive. After substitution, the second space-separated token
            ' must be the operation. For example, "#FIELD# ALVORIX_contains #VALUE#" becomes "Type
            ' ALVORIX_contains a|b", and sArray(1) is "ALVORIX_contains".
            If SQLQuery.IndexOf("ALVORIX_") >= 0 Then
                'New method.
                SQLbuilder.Append(SQLQuery.Replace("#FIELD#", FieldName).Replace("#VALUE#", currentValue))

                'Do the update using only the grid data and find whether the currentvalue is in this row's value
                Dim sArray As String() = SQLbuilder.ToString.Split(" ")

                For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
                    If checkMultiPicklist(dRow, FieldName, sArray(1), currentValue) Then
                        ' Each matching row gains scoreAdd once for this filter, no matter how
                        ' many picklist items matched.
                        dRow("PG_Score") += scoreAdd
                    End If
                Next
                Exit Sub
            End If

            'SQL Query. Break up the values, iterate through them adding them to the query
            Dim valuesArray As String() = currentValue.Split("|")

            For Each oVal As String In valuesArray

                If isDateTimeField Then
                    oVal = "#" & oVal & "#"
                End If

                SQLbuilder.Append("(")
                SQLbuilder.Append(SQLQuery.Replace("#FIELD#", FieldName).Replace("#VALUE#", oVal))
                SQLbuilder.Append(")")
                ' Every value appends a joiner, so the trailing one is cut off afterwards; Split
                ' always returns at least one element, so there is always a joiner to remove.
                SQLbuilder.Append(SQLJoiner)
            Next
            'Remove the last SQLJoiner
            SQLbuilder.Length = SQLbuilder.Length - SQLJoiner.Length
            Dim drows() As DataRow = GRIDdataSet.Tables(m_Object).Select(SQLbuilder.ToString)
            For Each dr As DataRow In drows
                dr.Item("PG_Score") += scoreAdd
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Compares a multi-select value, stored semicolon separated in the row, with a pipe-separated
    ''' check value. Equals needs the same item count and, after sorting both lists,
    ''' case-insensitive equality item by item, so "a|b" equals a row holding "B;a". Contains is
    ''' true when any row item is in the check list, ignoring case. An operation not listed falls
    ''' out of the Select, and the function returns the Boolean default, False.
    ''' </summary>
    Public Function checkMultiPicklist(ByRef dRow As DataRow, ByVal checkField As String, ByVal checkOperation As String, ByVal checkValue As String) As Boolean
        'All multi picklist require an extra check here

        Select Case checkOperation.ToLower
            Case "alvorix_equals"
                'Here we accept that we must check that the values in both are exactly the same.  (semicolon - pipe separated)
                Dim checkValueArray() As String = checkValue.Split("|")
                Dim dRowValueArray() As String = dRow.Item(checkField).ToString.Split(";")

                ' Different item counts can never be equal, so this returns before sorting;
                ' duplicate items count toward the length.
                If checkValueArray.Length <> dRowValueArray.Length Then
                    Return False
                End If

                Array.Sort(checkValueArray)
                Array.Sort(dRowValueArray)
                For a = 0 To checkValueArray.Length - 1
                    If StrComp(checkValueArray(a), dRowValueArray(a), CompareMethod.Text) <> 0 Then
                        Return False
                    End If
                Next
                Return True
            Case "alvorix_notequals"
                'Here we accept that we must check that the values in both are exactly the same.  (semicolon - pipe separated)
                Dim checkValueArray() As String = checkValue.Split("|")
                Dim dRowValueArray() As String = dRow.Item(checkField).ToString.Split(";")

                ' This is the exact inverse of alvorix_equals.
                If checkValueArray.Length <> dRowValueArray.Length Then
                    Return True
                End If

                Array.Sort(checkValueArray)
                Array.Sort(dRowValueArray)
                For a = 0 To checkValueArray.Length - 1
                    If StrComp(checkValueArray(a), dRowValueArray(a), CompareMethod.Text) <> 0 Then
                        Return True
                    End If
                Next
                Return False
            Case "alvorix_contains"
                Dim checkValueArray() As String = checkValue.Split("|")
                For zz As Integer = 0 To checkValueArray.Length - 1
                    checkValueArray(zz) = checkValueArray(zz).ToLower
                Next

                ' Both sides are lower-cased so Array.IndexOf, which compares exactly, matches
                ' without regard to case.
                Dim dRowValueArray() As String = dRow.Item(checkField).ToString.Split(";")
                For Each dRowval As String In dRowValueArray
                    If Array.IndexOf(checkValueArray, dRowval.ToLower) >= 0 Then
                        Return True
                    End If
                Next
                Return False
            Case "alvorix_notcontains"

                Dim checkValueArray() As String = checkValue.Split("|")
                For zz As Integer = 0 To checkValueArray.Length - 1
                    checkValueArray(zz) = checkValueArray(zz).ToLower
                Next

                Dim dRowValueArray() As String = dRow.Item(checkField).ToString.Split(";")

                ' An empty field splits into one empty item; returning here counts it as not
                ' containing, even when a trailing "|" put an empty item in the check list.
                If dRowValueArray.Length = 1 AndAlso dRowValueArray(0).Length = 0 Then
                    Return True
                End If

                For Each dRowval As String In dRowValueArray
                    If Array.IndexOf(checkValueArray, dRowval.ToLower) >= 0 Then
                        Return False
                    End If
                Next
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Adds scoreAdd to each row where the pattern finds a non-empty match, or, with InvertValue,
    ''' where it does not. Empty field values are skipped before matching, so they never score in
    ''' either mode. A pattern that matches only an empty string counts as no match.
    ''' </summary>
    Private Sub ApplyJunkRegEx(ByVal FieldName As String, ByVal RegExValue As String, ByVal InvertValue As Boolean, ByVal scoreAdd As Integer)
        Dim re As New System.Text.RegularExpressions.Regex(RegExValue)
        Dim currentValue As String
        Dim invalidFilter As Boolean

        For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
            currentValue = DbVarAsString(dRow.Item(FieldName))
            If currentValue.Length > 0 Then
                invalidFilter = re.Match(currentValue).Value.Length > 0
                If InvertValue Then
                    invalidFilter = Not invalidFilter
                End If
                If invalidFilter Then
                    dRow.Item("PG_Score") += scoreAdd
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares the fuzzy key of the whole field value with the key of CheckVal and adds the score
    ''' when the two are equal. An empty key for the check value ends the method, so it cannot match
    ''' every row whose value also reduces to empty.
    ''' </summary>
    Private Sub ApplyJunkSoundsLike(ByVal FieldName As String, ByVal CheckVal As String, ByVal scoreAdd As Integer)
        CheckVal = StartupGlobals.DTGlobalFentaLio.f_Fuzzy(CheckVal)
        Dim currentValue As String
        If CheckVal.Length = 0 Then
            Exit Sub
        End If

        For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
            currentValue = DbVarAsString(dRow.Item(FieldName))
            If currentValue.Length > 0 Then
                If CheckVal.Equals(StartupGlobals.DTGlobalFentaLio.f_Fuzzy(currentValue)) Then
                    dRow.Item("PG_Score") += scoreAdd
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Like ApplyJunkSoundsLike, but each space-separated word of the field gets its own key. The
    ''' score is added once per matching word, so a field with two words whose keys equal the check
    ''' key gains twice the score.
    ''' </summary>
    Private Sub ApplyJunkWordSoundsLike(ByVal FieldName As String, ByVal CheckValorg As String, ByVal scoreAdd As Integer)
        Dim checkVal As String = StartupGlobals.DTGlobalFentaLio.f_Fuzzy(CheckValorg)
        Dim currentValue As String
        If checkVal.Length = 0 Then
            Exit Sub
        End If

        For Each dRow As DataRow In GRIDdataSet.Tables(m_Object).Rows
            currentValue = DbVarAsString(dRow.Item(FieldName))
            If currentValue.Length > 0 Then
                Dim currentValueArray() As String = currentValue.Split(" ")
                For Each checkStr As String In currentValueArray
                    If checkVal.Equals(StartupGlobals.DTGlobalFentaLio.f_Fuzzy(checkStr)) Then
                        dRow.Item("PG_Score") += scoreAdd
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves the current row one step and back so the grid goes through a row change, then restores
    ''' FirstRow so the visible scroll position does not shift. On the last row the step goes up,
    ''' because a step down would leave the rows.
    ''' </summary>
    Private Sub ForceGridUpdate(ByRef gridToUpdate As GridEX)
        Try
            Dim rowMoveAmount As Integer = 1
            Dim currentFirstRow As Integer = gridToUpdate.FirstRow
            If gridToUpdate.Row = gridToUpdate.RowCount - 1 Then
                rowMoveAmount = -1
            End If
            gridToUpdate.Row += rowMoveAmount
            gridToUpdate.Row -= rowMoveAmount
            gridToUpdate.FirstRow = currentFirstRow
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The grid is unbound first, through SuspendGridExBinding, so it no longer points at the
    ''' dataset and view disposed below. Then loaded data, sort, search and layout state are
    ''' cleared, and the data buttons are hidden and disabled. The final GC.Collect and DoEvents
    ''' release memory and let the cleared UI repaint before returning.
    ''' </summary>
    Private Sub Scenario_ClearScenario()
        Me.SuspendGridExBinding()

        m_Object = String.Empty
        If Not (IsNothing(GRIDdataSet)) Then
            GRIDdataSet.Dispose()
        End If
        GRIDdataSet = Nothing

        If Not (IsNothing(GRIDdataView)) Then
            GRIDdataView.Dispose()
        End If
        GRIDdataView = Nothing

        dtGET = Nothing
        dtRetrieve = Nothing
        getFields = Nothing
        getTypes = Nothing
        ' The emptied stack is assigned back to the search control so both keep referring to the
        ' same instance.
        SearchStack.Clear()
        GridSearch1.SearchStack = SearchStack
        LimitFoundRowsUsed = False
        SelectionSetFoundRowsUsed = False
        CurrentLayout = Nothing

        CurrentSortOrder = Nothing
        CurrentSortAscending = Nothing

        objectCanBeDeleted = False
        CurrentSortOrder = Nothing
        CurrentSortAscending = Nothing

        m_URLNames = Nothing

        SortOrder1.Reset()
        GridSearch1.reset()

        Try
            pGrid.Reset()
        Catch ex As Exception

        End Try

        Me.UiButtonPostData.Visible = False
        Me.UiButtonPostDataExit.Visible = False
        Me.UiButtonGetMoreData.Visible = False
        Me.UiButtonMoreFields.Visible = False
        Me.UiButtonPostData.Enabled = False
        Me.UiButtonPostDataExit.Enabled = False
        Me.UiButtonGetMoreData.Enabled = False
        Me.UiButtonMoreFields.Enabled = False
        Me.UiButtonExportData.Visible = False
        Me.UiButtonExportData.Enabled = False
        setDataContainerSize()
        Me.LabelRecordCount.Text = ""
        Me.LabelRecordCount.ForeColor = Nothing

        Me.ExplorerBar1.Groups(3).Icon = Nothing
        Me.ExplorerBar1.Groups(6).Icon = Nothing
        UiUtil_setUIenabled(False)

        alignHelpIcons()

        DataLoaded = False
        m_CurrentScenarioFile = ""
        GC.Collect()
        Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Records the top visible row before unbinding so ResumeGridExBinding can scroll back to it;
    ''' calling Resume without this first restores whatever row was saved last.
    ''' </summary>
    Public Sub SuspendGridExBinding()
        _mTopGridRow = pGrid.FirstRow
        pGrid.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Rebinds to GRIDdataView rather than GRIDdataSet, refetches the rows, then restores the saved
    ''' top row; it also sets the scroll bar visual style.
    ''' </summary>
    Public Sub ResumeGridExBinding()
        pGrid.DataSource = GRIDdataView
        pGrid.Refetch()
        pGrid.FirstRow = _mTopGridRow
        pGrid.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
    End Sub

    ''' <summary>
    ''' Detaches the row formatting handler during bulk edits and sets the flag other code can
    ''' check. Calls must pair one-to-one with ResumeGridEvents: AddHandler without a matching
    ''' RemoveHandler attaches the handler twice, and it then runs twice per row.
    ''' </summary>
    Private Sub SuspendGridEvents()
        _suspendGridExEvents = True
        RemoveHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow
    End Sub

    ''' <summary>
    ''' The handler is reattached before the flag is cleared.
    ''' </summary>
    Private Sub ResumeGridEvents()
        AddHandler pGrid.FormattingRow, AddressOf GridExEvents_PGridFormattingrow
        _suspendGridExEvents = False
    End Sub

End Class
