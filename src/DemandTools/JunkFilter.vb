' Edits junk-filter scoring rules held as named filter tables in a DataSet, where each row names
' an object, field, match type, value and score, and shows them in a Janus GridEX grid. Setting
' GridDataSet stores the set and a copy of it, fills the filter combo box with every table not
' named "alvorix__…", and then builds the grid for the current filter; switching, adding, renaming
' or deleting a filter rebuilds the grid through setupGridExMapping. Each filter's overall score
' sits in the AlvoRix__Meta table and is kept in step with the up-down control. Match types, their
' edit styles and score IDs come from the JunkFilterScoring table in the saved globals, keyed by
' the rule type that RuleTypeFromField derives from field metadata. OK stamps score IDs and
' validates before closing, and closing any other way puts the saved copy back.
Option Explicit On
Imports Janus.Data
Imports Janus.Windows.GridEX
Imports DataTableExport

''' <summary>
''' Callers set VisualStyleInfo, NewLocation, CurrentObject, the Launch fields and GridDataSet
''' before showing the form, then read OK_Pressed and GridDataSet afterwards.
''' </summary>
Public Class JunkFilter


    ''' <summary>
    ''' Copies the style, Office color scheme and custom color into the first color scheme of
    ''' VisualStyleManagerMain, which the form's controls take their look from.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Callers read this once the dialog is gone, and FormClosing uses it to decide whether edits
    ''' are rolled back to OriginalGridDataSet.
    ''' </summary>
    Public OK_Pressed As Boolean = False
    ''' <summary>
    ''' Live DataSet edited by the grid, holding one table per filter plus the AlvoRix__Meta table.
    ''' </summary>
    Private m_GridDataSet As DataSet
    ''' <summary>
    ''' Copy taken on every assignment to GridDataSet and swapped back into m_GridDataSet when the
    ''' form closes without OK.
    ''' </summary>
    Private OriginalGridDataSet As DataSet
    ''' <summary>
    ''' Name of the filter table shown in the grid; when empty, UpdateFilterPullDownList selects the
    ''' first listed table and stores its name here.
    ''' </summary>
    Public CurrentFilter As String = String.Empty
    ''' <summary>
    ''' Set to True after a filter is added or renamed and after a successful switch of filter in
    ''' the combo box, so callers can tell the set of filters may differ.
    ''' </summary>
    Public newFilterCreated As Boolean = False
    ''' <summary>
    ''' Cache filled on first read of updateableObjects.
    ''' </summary>
    Private m_updateableObjects() As String = Nothing
    ''' <summary>
    ''' Reference fields that point to one of these objects are treated as picklists by
    ''' RuleTypeFromField, and all other references fall back to text.
    ''' </summary>
    Private RefObjectsSupported() As String = New String() {"User", "RecordType"}

    Private m_CurrentObject As String = ""
    ''' <summary>
    ''' Stored in m_location; JunkFilter_Load centers the form on this point unless both coordinates
    ''' are zero.
    ''' </summary>
    Public WriteOnly Property NewLocation As Point
        Set(ByVal value As Point)
            m_location = value
        End Set
    End Property
    ''' <summary>
    ''' Row style for records whose object differs from CurrentObject; setupGridExMapping gives it a
    ''' pink back color.
    ''' </summary>
    Private NonCurrentObjectStyle As New GridEXFormatStyle


    ''' <summary>
    ''' Compared case-insensitively against each row's sfdcObject by the FormattingRow handler, and
    ''' used as the object for the row added at load time.
    ''' </summary>
    Public Property CurrentObject() As String
        Get
            Return m_CurrentObject
        End Get
        Set(ByVal value As String)
            m_CurrentObject = value
        End Set
    End Property

    ''' <summary>
    ''' Backed directly by the up-down control, so setting it raises
    ''' IntUpDownScoreValue_ValueChanged, which writes the value into the meta row of CurrentFilter.
    ''' </summary>
    Public Property ScoreValue() As Integer
        Get
            Return IntUpDownScoreValue.Value
        End Get
        Set(value As Integer)
            IntUpDownScoreValue.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the list only once, growing the array by one slot per updateable object with ReDim
    ''' Preserve; for example, three objects flagged updateable, not updateable and updateable yield
    ''' a two-name array. If no object is updateable the array stays Nothing, so the scan runs again
    ''' on the next read.
    ''' </summary>
    Private ReadOnly Property updateableObjects() As String()
        Get
            ''Make sure we have a list of updateable objects
            If IsNothing(m_updateableObjects) Then
                Dim updates As Integer = 0
                For Each sobj As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects
                    If sobj.updateable Then
                        ReDim Preserve m_updateableObjects(updates)
                        m_updateableObjects(updates) = sobj.name
                        updates = updates + 1
                    End If
                Next
            End If
            Return m_updateableObjects
        End Get
    End Property
    ''' <summary>
    ''' Assigning runs the whole setup: backup copy, filter list and grid layout.
    ''' </summary>
    Public Property GridDataSet() As DataSet
        Get
            Return m_GridDataSet
        End Get
        Set(ByVal value As DataSet)
            m_GridDataSet = value
            'Set up a copy of the dataset in case we close with cancel
            OriginalGridDataSet = value.Copy
            ' The pull-down has to be filled before the grid is built, because with an empty
            ' CurrentFilter it is the pull-down that picks the first table name that
            ' setupGridExMapping then binds to.
            UpdateFilterPullDownList()
            setupGridExMapping(CurrentFilter)
        End Set
    End Property
    ''' <summary>
    ''' Lists every table except the metadata tables, then restores the selection or, when no filter
    ''' is current, selects index 0, which needs at least one filter table in the list.
    ''' </summary>
    Private Sub UpdateFilterPullDownList()
        UiComboBoxFilter.Items.Clear()
        For Each filterTable As DataTable In m_GridDataSet.Tables
            ' Tables whose name starts with "alvorix__" in any case, such as AlvoRix__Meta, hold
            ' metadata and are never offered as filters.
            If Not filterTable.TableName.ToLower.StartsWith("alvorix__") Then
                UiComboBoxFilter.Items.Add(filterTable.TableName)
            End If
        Next
        ' A non-empty name is simply written as the combo text, whether or not a table by that
        ' name is listed.
        If CurrentFilter.Length > 0 Then
            UiComboBoxFilter.Text = CurrentFilter
        Else
            UiComboBoxFilter.SelectedIndex = 0
            CurrentFilter = UiComboBoxFilter.Text
        End If
    End Sub
    ''' <summary>
    ''' Normalizes the Value cell after an edit: comma-separated input becomes a pipe-separated
    ''' list, for example "1,2,3" on an int field becomes "1|2|3", and " a,,b" on a string field
    ''' becomes " a|b" because empty pieces are dropped. Each write-back detaches this handler first
    ''' so that writing the cell does not raise CellEdited again and re-enter the handler. Field
    ''' types other than int, double and string are left as typed.
    ''' </summary>
    Private Sub GridEXJunk_CellEdited(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXJunk.CellEdited
        ' Text exactly as the user typed it, used to restore the cell when validation fails or
        ' anything throws.
        Dim PV As String = GridEXJunk.CurrentRow.Cells(e.Column.Index).Text
        Try
            If e.Column.DataMember.ToLower.Equals("value") Then
                If PV.Length = 0 Then
                    Exit Sub
                End If
                Dim cVal As String = ""
                ' Field type comes from the metadata of the row's own object, not from
                ' CurrentObject.
                Dim metaTable As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(CStr(GridEXJunk.CurrentRow.DataRow("sfdcObject")))
                Dim FieldType As String = util.getMetaFieldVariableExtended(metaTable, CStr(GridEXJunk.CurrentRow.DataRow("Field")), "type").ToLower
                Select Case FieldType

                    Case "int", "double"
                        'Ensure that comma separated lists are ok
                        For Each Val As String In PV.Split(",")
                            cVal = cVal & Val & "|"

                            ' The first non-numeric piece aborts the whole edit, for example "1,x"
                            ' reports "x is not a numeric value" and leaves "1,x" in the cell.
                            If Not util.isNumeric(Val) Then
                                MsgBox(Val & " is not a numeric value")

                                RemoveHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
                                GridEXJunk.CurrentRow.Cells("Value").Value = PV

                                AddHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
                                Exit Sub
                            End If
                        Next

                        ' Strips the separator appended after the last piece.
                        cVal = cVal.Trim("|")

                        RemoveHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
                        GridEXJunk.CurrentRow.Cells("Value").Value = cVal
                        AddHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited



                    Case "string"
                        'Ensure that comma separated lists are ok

                        For Each Val As String In PV.Split(",")

                            ' Skips the empty pieces left by doubled or trailing commas.
                            If Val.Length > 0 Then
                                cVal = cVal & Val & "|"

                            End If
                        Next

                        cVal = cVal.Trim("|")
                        RemoveHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
                        GridEXJunk.CurrentRow.Cells("Value").Value = cVal
                        AddHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited

                End Select

            End If
        Catch ex As Exception
            ' Any failure, such as missing metadata for the row's object or field, puts the typed
            ' text back unchanged.
            RemoveHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
            GridEXJunk.CurrentRow.Cells("Value").Value = PV
            AddHandler GridEXJunk.CellEdited, AddressOf GridEXJunk_CellEdited
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Only record rows are restyled, and a row whose object matches CurrentObject in any case
    ''' keeps the default style; with an empty CurrentObject every record whose object text is
    ''' non-empty turns pink.
    ''' </summary>
    Private Sub GridEXJunk_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXJunk.FormattingRow
        If e.Row.RowType = RowType.Record Then
            If Not e.Row.Cells("sfdcObject").Text.ToLower.Equals(m_CurrentObject.ToLower) Then
                e.Row.RowStyle = NonCurrentObjectStyle
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the Filter column's drop-down just before it opens, so the match types listed always
    ''' fit the rule type of the current row's field.
    ''' </summary>
    Private Sub GridEXJunk_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXJunk.DropDown
        Dim dMember As String = e.Column.DataMember.ToLower
        Select Case dMember
            Case "filter"
                'figure out what type of rule we need to pull in the drop down
                Dim Field As String = util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("Field"))
                Dim sfdcObject As String = util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("sfdcObject"))
                ' The product of the lengths is zero when either string is empty, for example 0
                ' times 7, so the list is filled only when both object and field are set.
                If Field.Length * sfdcObject.Length > 0 Then
                    fillMatchType(GridEXJunk.CurrentColumn.ValueList, RuleTypeFromField(Field, StartupGlobals.DTGlobalMetaData.MetaDataTable(sfdcObject)))

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handles clicks on the Field and Value cells; other areas of the grid are ignored.
    ''' </summary>
    Private Sub GridEXJunk_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXJunk.MouseDown
        'Change to clb
        If GridEXJunk.HitTest(e.X, e.Y) = GridArea.Cell Then
            Dim col As GridEXColumn = GridEXJunk.ColumnFromPoint(e.X, e.Y)
            Dim RowPos As Integer = GridEXJunk.RowPositionFromPoint(e.X, e.Y)
            Dim PopUpFieldChooserLoc As New Point()
            Dim CellRect As New Rectangle()
            Select Case col.Key.ToLower
                Case "field"
                    Dim fc As New DemandTools.FieldChooser
                    ' The clicked row has to become current before its position is used for the
                    ' cell bounds and before CurrentRow is read below.
                    GridEXJunk.Row = RowPos
                    CellRect = GridEXJunk.GetCellBounds(GridEXJunk.GetRow.Position, col.Position)
                    PopUpFieldChooserLoc = GridEXJunk.PointToScreen(CellRect.Location)
                    ' The chooser needs an object, so clicks on a row without one do nothing.
                    If GridEXJunk.CurrentRow.Cells("sfdcObject").Text.Length > 0 Then

                        fc.ObjectType = GridEXJunk.CurrentRow.Cells("sfdcObject").Text
                        fc.DefaultField = GridEXJunk.CurrentRow.Cells("Field").Text
                        fc.MinimumUI = True
                        fc.NewLocation = PopUpFieldChooserLoc
                        fc.StartUp()
                        fc.Height = 250
                        fc.ShowDialog()
                        ' On a chosen field the old match type no longer applies and is cleared,
                        ' and Value starts with the current date and time for date and dateTime
                        ' fields so it already parses as a date, or empty otherwise.
                        If Not fc.EscapeCancel Then
                            GridEXJunk.CurrentRow.DataRow("field") = fc.SelectedField
                            GridEXJunk.CurrentRow.DataRow("Filter") = ""
                            If fc.SelectedType = salesforce.Sforce.soapType.xsddate Or fc.SelectedType = salesforce.Sforce.soapType.xsddateTime Then
                                GridEXJunk.CurrentRow.DataRow("Value") = Now.ToString
                            Else
                                GridEXJunk.CurrentRow.DataRow("Value") = ""
                            End If

                            ' Commits the row changes across the whole DataSet.
                            GridDataSet.AcceptChanges()
                        End If
                    End If

                ' Nothing is done on click here; the match list is filled by GridEXJunk_DropDown
                ' when the drop-down opens.
                Case "filter"

                Case "value"
                    GridEXJunk.Row = GridEXJunk.RowPositionFromPoint(e.X, e.Y)
                    Dim CurRow As GridEXRow = GridEXJunk.GetRow(GridEXJunk.RowPositionFromPoint(e.X, e.Y))

                    Dim CurDataRowView As DataRowView = CType(CurRow.DataRow, DataRowView)
                    ' Sets the Value column's editor from this row's match type before the cell
                    ' drops down.
                    setCellEditType(CurDataRowView, col)

                    GridEXJunk.CurrentColumn = col
                    Dim sfdcObject As String = util.DbVarAsString(CurRow.DataRow("sfdcObject"))
                    Dim Field As String = util.DbVarAsString(CurRow.DataRow("Field"))
                    Dim bRule As String = RuleTypeFromField(Field, StartupGlobals.DTGlobalMetaData.MetaDataTable(sfdcObject))
                    ' Picklist and boolean rules are edited through the Clb1 checklist placed over
                    ' the cell instead of the grid's own editor.
                    If bRule.ToLower.Equals("picklist") Or bRule.ToLower.Equals("boolean") Then
                        'setup the clb control and fill it with picklist values
                        CellRect = GridEXJunk.GetCellBounds(GridEXJunk.Row, GridEXJunk.CurrentColumn)
                        Clb1.Width = CellRect.Width
                        Clb1.Height = 140
                        Dim nPoint As Point = CellRect.Location
                        ' Flips the list upward when it would reach within 100 pixels of the form
                        ' bottom, for example a cell at Y 500 and 20 high on a 700-high form gives
                        ' 640 > 600, so the list moves to 500 - (140 - 20) = 380.
                        If (nPoint.Y + Clb1.Height) > Me.Height - 100 Then
                            nPoint.Y = nPoint.Y - (Clb1.Height - CellRect.Height)
                        End If
                        ' Cell bounds are relative to the grid, so they go to screen coordinates
                        ' and then back into the form's client coordinates where Clb1 is placed.
                        Clb1.Location = Me.PointToClient(GridEXJunk.PointToScreen(nPoint))
                        Clb1.cVals = STD_Util.fillPickValues(sfdcObject, Field, "")
                        ' Existing Value is passed as the list of already checked items.
                        Clb1.checkedValsCSV = (util.DbVarAsString(CurRow.DataRow("Value")))
                        Clb1.CurrentRow = CurRow
                        Clb1.FilterString = ""
                        Clb1.FillCLB()
                        Clb1.BringToFront()
                        Clb1.Visible = True
                    End If
                    ''Now that we have clicked we need to operate the dropdown
                    GridEXJunk.CurrentCellDroppedDown = True

            End Select

        End If

    End Sub
    ''' <summary>
    ''' Runs when a drop-down closes, clearing dependent cells the old choice made invalid: a new
    ''' object clears Field, Filter and Value, and a match type whose edit type is "none" clears
    ''' Value. Any exception is swallowed, leaving the row as committed.
    ''' </summary>
    Private Sub GridEXJunk_DropDownHide(sender As Object, e As DropDownHideEventArgs) Handles GridEXJunk.DropDownHide
        Dim senderGrid As GridEX = CType(sender, GridEX)
        Dim PrevObject As String = ""
        Try
            ' Read before UpdateData so it still holds the object from before the edit; a failed
            ' read leaves it empty.
            PrevObject = util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("sfdcobject"))
        Catch ex As Exception

        End Try
        ' Pushes the pending drop-down choice into the data row and commits it, so the reads below
        ' see the new value.
        GridEXJunk.UpdateData()
        m_GridDataSet.AcceptChanges()
        Try
            Select Case e.Column.DataMember.ToLower

                Case "sfdcobject"
                    ''Reset Field we changed the table
                    Dim CurVal As String = PrevObject
                    senderGrid.UpdateData()

                    ' Only a real change of object, compared without regard to case, resets the
                    ' row; picking the same object again keeps it.
                    If Not util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("sfdcobject")).ToLower.Equals(CurVal.ToLower) Then
                        ''Reset field, Filter, and criteria
                        GridEXJunk.CurrentRow.DataRow("Field") = ""
                        GridEXJunk.CurrentRow.DataRow("Filter") = ""
                        GridEXJunk.CurrentRow.DataRow("Value") = ""
                        GridEXJunk.UpdateData()


                    End If

                Case "filter"
                    'First determine if the new match type requires the removal of a value in the value field
                    'Determine the column type
                    Dim sfdcObject As String = util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("sfdcObject"))
                    Dim Field As String = util.DbVarAsString(GridEXJunk.CurrentRow.DataRow("Field"))

                    Dim myVal As String = GridEXJunk.CurrentRow.DataRow("Filter")

                    ' A match type whose edit type is "none" takes no operand, so any value left
                    ' over from the previous match type is removed.
                    If getCellEditType(myVal, RuleTypeFromField(Field, StartupGlobals.DTGlobalMetaData.MetaDataTable(sfdcObject))).ToLower.Equals("none") Then
                        GridEXJunk.CurrentRow.DataRow("Value") = ""
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces the list with the Match names of every JunkFilterScoring row of the given rule
    ''' type, ordered by ScoreID, using the name as both text and value.
    ''' </summary>
    Private Sub fillMatchType(ByRef vList As GridEXValueListItemCollection, ByVal type As String)
        vList.Clear()
        For Each aRow As DataRow In StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("Type = '" & type & "'", "ScoreID")
            Dim MyItem As New GridEXValueListItem
            MyItem.Text = aRow("Match")
            MyItem.Value = aRow("Match")
            vList.Add(MyItem)
        Next
    End Sub
    ''' <summary>
    ''' Returns the ScoreID of the first JunkFilterScoring row matching both match and rule type, or
    ''' an empty string when no row matches, because indexing the empty result throws and lands in
    ''' the Catch.
    ''' </summary>
    Private Function getScoreID(ByVal matchValue As String, ByVal FieldType As String) As String
        Try
            Return util.DbVarAsString(StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("Match = '" & matchValue & "' AND Type = '" & FieldType & "'")(0)("ScoreID"))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Maps a field's metadata displayType to the rule type used as the Type key of
    ''' JunkFilterScoring: picklists and multipicklists give "picklist", int, double, currency and
    ''' percent give "Numeric", date and datetime keep their own names, boolean stays "boolean", and
    ''' anything else, including a metadata lookup failure, gives "Text". A field named "record" in
    ''' any case skips the lookup and gives "RECORD".
    ''' </summary>
    Public Function RuleTypeFromField(ByVal fName As String, ByRef metaTable As DataTable) As String
        If fName.ToLower.Equals("record") Then Return "RECORD"
        Try
            Dim fieldType As String = util.getMetaFieldVariableExtended(metaTable, fName, "displayType")
            Dim ReferenceTo As String = util.getMetaFieldVariableExtended(metaTable, fName, "reference")

            Select Case fieldType.ToLower
                Case "multipicklist", "picklist"
                    Return "picklist"
                Case "boolean"
                    Return "boolean"
                Case "int", "double", "currency", "percent"
                    Return "Numeric"
                Case "date"
                    Return "Date"
                Case "datetime"
                    Return "DateTime"
                Case "reference" ''Either User vs RecordType are picklists
                    ' Reference fields to other objects drop out of the Select and reach the
                    ' "Text" return below.
                    If util.InListArray(ReferenceTo, RefObjectsSupported, False) Then
                        Return "picklist"
                    End If
                Case Else

            End Select
            Return "Text"
        Catch ex As Exception
            Return "Text"
        End Try
    End Function

    ''' <summary>
    ''' Chooses the Value column's editor from the edit type of the row's match type, for example a
    ''' "date" entry gives a calendar shown as "MMM dd yyyy" and "none" makes the column read-only.
    ''' Nothing changes unless object, field and filter are all non-empty, since one zero length
    ''' makes the product zero.
    ''' </summary>
    Private Sub setCellEditType(ByRef datRow As DataRowView, ByRef gCol As Janus.Windows.GridEX.GridEXColumn)
        Dim sfdcObject As String = util.DbVarAsString(datRow("sfdcObject"))
        Dim Field As String = util.DbVarAsString(datRow("Field"))
        Dim matchVal As String = util.DbVarAsString(datRow("Filter"))
        If sfdcObject.Length * Field.Length * matchVal.Length <> 0 Then
            Dim type As String = RuleTypeFromField(Field, StartupGlobals.DTGlobalMetaData.MetaDataTable(sfdcObject))
            ' Clears any value list and format left by a previous row before the new edit type is
            ' applied.
            gCol.HasValueList = False
            gCol.FormatString = ""
            gCol.FormatMode = FormatMode.Automatic
            Select Case getCellEditType(matchVal, type).ToLower
                Case "numeric"
                    gCol.EditType = EditType.TextBox
                Case "none"
                    gCol.EditType = EditType.NoEdit
                Case "text"
                    gCol.EditType = EditType.TextBox
                Case "pick"
                    gCol.EditType = EditType.TextBox
                Case "date"
                    gCol.EditType = EditType.CalendarCombo
                    gCol.FormatMode = FormatMode.UseIfAvailable
                    gCol.FormatString = "MMM dd yyyy"
                Case "datetime"
                    gCol.EditType = EditType.CalendarCombo

                Case Else
                    gCol.EditType = EditType.TextBox
            End Select

        End If
    End Sub
    ''' <summary>
    ''' Returns the EditType of the first JunkFilterScoring row for this rule type and match, or
    ''' "Text" when no row matches or the lookup fails.
    ''' </summary>
    Private Function getCellEditType(ByVal matchType As String, ByVal fieldType As String) As String
        Try

            Return StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("Type = '" & fieldType & "' AND Match = '" & matchType & "'")(0)("EditType")
        Catch ex As Exception
            Return "Text"
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds the grid from nothing for the named table: old bindings, layouts and tables are
    ''' cleared, the columns are defined, a layout keyed by the filter name is captured and made
    ''' current, and the grid is bound to that table. The parameter hides the CurrentFilter field,
    ''' which is left as it is.
    ''' </summary>
    Private Sub setupGridExMapping(ByVal CurrentFilter As String)
        'Set up the gridex control based on the current filter
        GridEXJunk.DataBindings.Clear()
        NonCurrentObjectStyle.BackColor = Color.Pink

        GridEXJunk.Layouts.Clear()
        GridEXJunk.Tables.Clear()
        Dim gt As New GridEXTable
        gt.DataMember = CurrentFilter
        gt.Key = CurrentFilter
        ' Column order fixes the indexes used by the add-row code: Active 0, Category 1,
        ' sfdcObject 2, Field 3, Filter 4, Value 5, Score 6.
        Dim gc_active As GridEXColumn = gt.Columns.Add("Active")
        gc_active.DataMember = "Active"
        gc_active.Caption = "Active"
        gc_active.HeaderAlignment = TextAlignment.Center
        gc_active.EditType = EditType.CheckBox


        gc_active.ColumnType = ColumnType.CheckBox
        gc_active.EditType = EditType.CheckBox
        gc_active.Width = 55
        gc_active.AllowSize = False
        gc_active.AllowSort = False
        gc_active.Visible = True

        Dim gc_cat As GridEXColumn = gt.Columns.Add("Category")
        gc_cat.DataMember = "Category"
        gc_cat.Caption = "Category"
        gc_cat.ColumnType = ColumnType.Text
        gc_cat.EditType = EditType.TextBox
        gc_cat.AllowSort = True
        gc_cat.Visible = False
        gc_cat.Width = 75

        Dim gc_Object As GridEXColumn = gt.Columns.Add("sfdcObject")
        gc_Object.DataMember = "sfdcObject"
        gc_Object.Caption = "Object"
        gc_Object.ColumnType = ColumnType.Text
        gc_Object.EditType = EditType.DropDownList
        gc_Object.HasValueList = True
        ' The Object drop-down offers only updateable objects.
        STD_Util.fillValueLists(gc_Object.ValueList, updateableObjects)
        gc_Object.AllowSort = True
        gc_Object.Visible = True
        gc_Object.Width = 75

        Dim gc_Field As GridEXColumn = gt.Columns.Add("Field")
        gc_Field.DataMember = "Field"
        gc_Field.Caption = "Field"
        gc_Field.ColumnType = ColumnType.Text
        ' Field is not typed into; it changes only through the FieldChooser opened in
        ' GridEXJunk_MouseDown.
        gc_Field.EditType = EditType.NoEdit
        gc_Field.AllowSort = True
        gc_Field.Visible = True
        gc_Field.Width = 105

        Dim gc_MatchType As GridEXColumn = gt.Columns.Add("Filter")
        gc_MatchType.DataMember = "Filter"
        gc_MatchType.Caption = "Filter"
        ' Value list starts empty and is refilled for the current row by GridEXJunk_DropDown.
        gc_MatchType.EditType = EditType.DropDownList
        gc_MatchType.HasValueList = True
        gc_MatchType.AllowSort = False
        gc_MatchType.Width = 75

        Dim gc_Value As GridEXColumn = gt.Columns.Add("Value")
        gc_Value.DataMember = "Value"
        gc_Value.Caption = "Value"
        gc_Value.ColumnType = ColumnType.Text
        gc_Value.EditType = EditType.TextBox
        gc_Value.AllowSort = True
        gc_Value.Visible = True
        gc_Value.Width = 125


        Dim gc_Score As GridEXColumn = gt.Columns.Add("Score")
        gc_Score.DataMember = "Score"
        gc_Score.Caption = "Score"
        gc_Score.ColumnType = ColumnType.Text
        gc_Score.EditType = EditType.UpDown
        ' 2 ^ 16 is 65536, so a score ranges from -65536 to 65536; exponentiation binds tighter
        ' than the unary minus.
        gc_Score.UpDownMaximum = 2 ^ 16
        gc_Score.UpDownMinimum = -2 ^ 16
        gc_Score.AllowSort = True
        gc_Score.Visible = True

        gc_Score.Width = 75

        GridEXJunk.RootTable = gt

        Dim NewLayout As GridEXLayout
        ' The layout is captured after RootTable is assigned, so it carries the column definitions
        ' made above.
        NewLayout = GridEXJunk.GetLayout

        NewLayout.Key = CurrentFilter
        NewLayout.DataSource = m_GridDataSet
        NewLayout.DataMember = CurrentFilter

        GridEXJunk.Layouts.Add(NewLayout)
        ' Layouts are looked up by key, which is the filter name assigned above.
        GridEXJunk.CurrentLayout = GridEXJunk.Layouts(CurrentFilter)


        GridEXJunk.RootTable.HeaderLines = 1
        GridEXJunk.RepeatHeaders = InheritableBoolean.False
        GridEXJunk.RowHeaders = InheritableBoolean.True
        GridEXJunk.GroupByBoxVisible = False
        GridEXJunk.ColumnAutoResize = True
        GridEXJunk.AllowDelete = InheritableBoolean.True

        GridEXJunk.SetDataBinding(m_GridDataSet.Tables(CurrentFilter), "")

        GridEXJunk.VisualStyleAreas.ScrollBarsStyle = VisualStyle.Office2003

    End Sub

    ''' <summary>
    ''' Commits edits, stamps a ScoreID on every rule row, and then validates; on the first error
    ''' the message is shown and the dialog stays open, so OK_Pressed stays False.
    ''' </summary>
    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        GridDataSet.AcceptChanges()
        setScoreIDs()
        Dim errorString As String = FilterError()
        If errorString.Length > 0 Then
            MsgBox(errorString, MsgBoxStyle.Information, "Error Saving Filter")
            Exit Sub
        End If
        OK_Pressed = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        OK_Pressed = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any close without a valid OK, including the window's close button, swaps the backup copy
    ''' back in, so GridDataSet then returns the copy.
    ''' </summary>
    Private Sub JunkFilter_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not OK_Pressed Then
            m_GridDataSet = OriginalGridDataSet
        End If
    End Sub

    ''' <summary>
    ''' Switching filters rebuilds the grid and loads the filter's score from its AlvoRix__Meta row;
    ''' single quotes are doubled so the name stays a valid Select literal. A missing meta row
    ''' throws at index 0 and the Catch leaves newFilterCreated unchanged.
    ''' </summary>
    Private Sub UiComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiComboBoxFilter.SelectedIndexChanged
        'Swap the filter we are displaying
        Try
            CurrentFilter = UiComboBoxFilter.Text
            setupGridExMapping(CurrentFilter)
            ''Update scorevalue from the metatdatatable
            ScoreValue = m_GridDataSet.Tables("AlvoRix__Meta").Select("TableName = '" & CurrentFilter.Replace("'", "''") & "'")(0)("ScoreValue")
            newFilterCreated = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a filter as a schema-only clone of the first table, with no rows, plus a meta row
    ''' holding score 0. An empty name, which is what InputBox returns on cancel, does nothing, and
    ''' an existing name is rejected.
    ''' </summary>
    Private Sub UiButtonAddFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddFilter.Click
        m_GridDataSet.AcceptChanges()
        Dim NewFilterName As String = InputBox("New Filter Name:", "New Filter")
        If NewFilterName.Length > 0 Then
            If sfUtility.tabExists(m_GridDataSet, NewFilterName) Then
                MsgBox("That Filter name already exists")
            Else
                Try
                    'First create a copy of the existing table
                    Dim clonedTable As DataTable = m_GridDataSet.Tables(0).Clone
                    clonedTable.TableName = NewFilterName
                    m_GridDataSet.Tables.Add(clonedTable)

                    setupGridExMapping(NewFilterName)
                    UiComboBoxFilter.Text = NewFilterName
                    newFilterCreated = True

                    ''Now add the row to our score table.
                    Dim metaRow As DataRow = m_GridDataSet.Tables("AlvoRix__Meta").NewRow
                    metaRow("TableName") = NewFilterName
                    'Set score value and display
                    metaRow("ScoreValue") = 0
                    ScoreValue = 0
                    m_GridDataSet.Tables("AlvoRix__Meta").Rows.Add(metaRow)
                    ' Refills the pull-down so the new table name is listed.
                    UpdateFilterPullDownList()
                    m_GridDataSet.AcceptChanges()

                Catch ex As Exception
                    MsgBox("Error creating filter")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the current table and its meta row, then reassigns GridDataSet, which retakes the
    ''' backup copy and rebuilds the list and grid under the new name. A filter named "default" in
    ''' any case cannot be renamed, and an empty name is ignored.
    ''' </summary>
    Private Sub UiButtonRenameFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonRenameFilter.Click
        If CurrentFilter.ToLower.Equals("default") Then
            MsgBox("You cannot rename the default filter")
            Exit Sub
        End If
        Dim NewFilterName As String = InputBox("New name for filter: " & CurrentFilter, "Rename filter")
        If NewFilterName.Length > 0 Then
            Try
                ''Rename the table
                m_GridDataSet.Tables(CurrentFilter).TableName = NewFilterName
                ''Rename the entry in the meta data file
                m_GridDataSet.Tables("AlvoRix__Meta").Select("TableName = '" & CurrentFilter.Replace("'", "''") & "'")(0)("TableName") = NewFilterName
                ''Reset the current filter variable under the grid underneath the dropdown list
                CurrentFilter = NewFilterName
                UpdateFilterPullDownList()

                GridDataSet = m_GridDataSet
                newFilterCreated = True
            Catch ex As Exception
                MsgBox("Error renaming table")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected filter table and its meta rows after the user confirms, then shows the
    ''' first remaining filter; the default filter cannot be deleted.
    ''' </summary>
    Private Sub UiButtonDeleteFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDeleteFilter.Click
        ' One table is always AlvoRix__Meta, so a count of 2 means only one filter table is left.
        If GridDataSet.Tables.Count <= 2 Then
            MsgBox("You must maintain at least one filter table")
            Exit Sub
        End If
        If UiComboBoxFilter.Text.ToLower.Equals("default") Then
            MsgBox("You cannot delete the default filter")
            Exit Sub
        End If
        Dim userValue As MsgBoxResult
        userValue = MsgBox("Are you sure you want to delete the filter table: " & UiComboBoxFilter.Text, MsgBoxStyle.YesNo, "Delete Filter")
        If userValue = MsgBoxResult.Yes Then
            Try
                For Each metaRow As DataRow In GridDataSet.Tables("AlvoRix__Meta").Select("TableName = '" & UiComboBoxFilter.Text.Replace("'", "''") & "'")
                    metaRow.Delete()
                Next
                GridDataSet.Tables.Remove(UiComboBoxFilter.Text)
                ' Committing makes the meta row deletions final, removing those rows from the
                ' table.
                GridDataSet.AcceptChanges()
                ' Cleared so UpdateFilterPullDownList selects the first remaining table instead of
                ' the deleted name.
                CurrentFilter = ""
                UpdateFilterPullDownList()
                UiComboBoxFilter.SelectedIndex = 0
                CurrentFilter = UiComboBoxFilter.Text
                setupGridExMapping(CurrentFilter)

            Catch ex As Exception
                MsgBox("Error removing table")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Stamps each rule row in every table except AlvoRix__Meta with the ScoreID for its match type
    ''' and rule type. No match gives an empty ScoreID, and a row that throws, for example on
    ''' missing metadata, gets -1; FilterError reports both.
    ''' </summary>
    Private Sub setScoreIDs()
        For Each dTable As DataTable In GridDataSet.Tables
            If Not dTable.TableName.ToLower.Equals("alvorix__meta") Then
                ''Looping through valid filter tables
                For Each fieldRow As DataRow In dTable.Rows
                    Try
                        ' Rule type is looked up again from metadata for each row, since rows in
                        ' one table can use different objects.
                        fieldRow("ScoreID") = getScoreID(fieldRow("Filter"), RuleTypeFromField(fieldRow("Field"), StartupGlobals.DTGlobalMetaData.MetaDataTable(CStr(fieldRow("sfdcObject")))))

                    Catch ex As Exception
                        ''We are ignoring this row
                        fieldRow("ScoreID") = -1
                    End Try
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the first problem found across all filter tables as a message, or an empty string
    ''' when all rows pass. Rows whose field has no soapType in the metadata of their object are
    ''' skipped and not counted, so the reported row number counts only checked rows, starting again
    ''' at 1 in each table.
    ''' </summary>
    Private Function FilterError() As String
        '''Make sure nothing is blank
        '''Objects, field and filters
        '''check score is not -1
        Dim rowNum As Integer = 1
        For Each dTable As DataTable In GridDataSet.Tables
            If Not dTable.TableName.ToLower.Equals("alvorix__meta") Then
                rowNum = 1
                ''Looping through valid filter tables
                For Each fieldRow As DataRow In dTable.Rows

                    Dim objName As String = util.DbVarAsString(fieldRow("sfdcObject"))
                    Dim fieldName As String = util.DbVarAsString(fieldRow("Field"))
                    Dim value As String = util.DbVarAsString(fieldRow("value"))
                    Dim filter As String = util.DbVarAsString(fieldRow("Filter"))
                    Dim scoreID As String = util.DbVarAsString(fieldRow("ScoreID"))

                    ' An empty soapType, for example from a blank object or field, skips every
                    ' check for this row.
                    Dim aVal As String = util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(objName), fieldName, "soapType")

                    ''Check that thing with field has content
                    If Not aVal.Length.Equals(0) Then

                        If scoreID.Length.Equals(0) Then
                            Return "Row: " & rowNum.ToString & " is invalid in filter table: " & dTable.TableName
                        End If
                        ' A -1 written by setScoreIDs fails here.
                        If CInt(scoreID) < 0 Then
                            Return "Row: " & rowNum.ToString & " is invalid in filter table: " & dTable.TableName
                        End If

                        ' Edit type is read by ScoreID, so it matches the entry setScoreIDs chose
                        ' for this row.
                        Dim cEditType As String = CStr(StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("JunkFilterScoring").Select("ScoreID = '" & scoreID & "'")(0)("EditType"))

                        ''Check object != ""
                        If (objName).Length = 0 Then
                            Return "Blank Salesforce object name in filter table: " & dTable.TableName & " Row: " & rowNum.ToString
                        End If
                        If (fieldName).Length = 0 Then
                            Return "Blank Salesforce field name in filter table: " & dTable.TableName & " Row: " & rowNum.ToString
                        End If
                        If (filter).Length = 0 Then
                            Return "Blank filter name for the field: " & fieldName & " in filter table: " & dTable.TableName & " Row: " & rowNum.ToString
                        End If
                        If CInt(scoreID) < 0 Then
                            Return "Row: " & rowNum.ToString & " is invalid in filter table: " & dTable.TableName
                        End If

                        ''Check value
                        If (Not cEditType.ToLower.Equals("none") And value.Length = 0) Then
                            Return "There is no value for the field: " & fieldName & " in the filter table: " & dTable.TableName & " Row: " & rowNum.ToString()
                        End If
                        rowNum += 1
                    End If
                Next
            End If
        Next
        Return String.Empty
    End Function


    ''' <summary>
    ''' Add a row and the sfdc object and fieldedit box for it to be filled in
    ''' if empty field value given
    ''' </summary>
    ''' <param name="sfdcObject">Salesforce object need to pass in to check field values</param>
    ''' <param name="FieldName">Blank for new or with a value to pass in another filter column to evaluate</param>
    ''' <remarks></remarks>
    Public Sub addRowandSet(ByVal sfdcObject As String, ByVal FieldName As String, ByVal FieldValue As String)
        ''Disable the value selection for the column when it is determined that the row is active
        Me.GridEXJunk.CurrentTable.Columns("Value").EditType = EditType.NoEdit
        ' Clearing the match list makes GridEXJunk_DropDown fill it for the new row when it opens.
        Me.GridEXJunk.CurrentTable.Columns("Filter").ValueList.Clear()

        ''Create a new row in the table and add it to the dataset
        Dim aRow As DataRow = GridDataSet.Tables(UiComboBoxFilter.Text).NewRow
        ' Presets object, field and value from the caller so the user only has to pick the match
        ' type.
        aRow("sfdcObject") = sfdcObject
        aRow("Field") = FieldName
        aRow("Value") = FieldValue

        ' The row goes into the table selected in the combo box.
        GridDataSet.Tables(UiComboBoxFilter.Text).Rows.Add(aRow)


        ' Committing here makes the new row part of the bound data before the grid is moved to it.
        GridDataSet.AcceptChanges()


        ''Point gridex to new row
        GridEXJunk.Row = GridEXJunk.RowCount - 1

        ''Set our new row data to match our parameters
        GridEXJunk.CurrentRow.Cells("sfdcObject").Text = sfdcObject
        ' Writes the same object and field to the grid cells.
        GridEXJunk.CurrentRow.Cells("Field").Text = FieldName

        ''Set the active column to the filter column and turn the filter maker to the next column
        GridEXJunk.Col = 4
        ' Dropping the Filter cell down raises GridEXJunk_DropDown, which fills the match types
        ' for the preset field.
        GridEXJunk.CurrentCellDroppedDown = True
    End Sub

    ''' <summary>
    ''' Adds an empty rule row to the selected filter and opens the object drop-down so the user
    ''' starts there.
    ''' </summary>
    Private Sub UiButtonAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddRow.Click
        ''Disable the value selection for the column when it is determined that the row is active
        Me.GridEXJunk.CurrentTable.Columns("Value").EditType = EditType.NoEdit
        Me.GridEXJunk.CurrentTable.Columns("Filter").ValueList.Clear()

        ''Create a new row in the table and add it to the dataset
        GridDataSet.Tables(UiComboBoxFilter.Text).Rows.Add(GridDataSet.Tables(UiComboBoxFilter.Text).NewRow)

        ''Point gridex to new row
        GridEXJunk.Row = GridEXJunk.RowCount - 1

        ''Set the active column to the salesforce object
        GridEXJunk.Col = 2
        ' Column 2 is sfdcObject, so its drop-down of updateable objects opens.
        GridEXJunk.CurrentCellDroppedDown = True


    End Sub
    ''' <summary>
    ''' Zero in both coordinates means no location was given and the form keeps its default
    ''' position.
    ''' </summary>
    Private m_location As Point
    ''' <summary>
    ''' Centers the form on NewLocation, clamped to non-negative coordinates: (400, 300) with a 600
    ''' by 400 form gives (100, 100), while (100, 100) gives (0, 0). When LaunchAddField is set, a
    ''' prefilled row for CurrentObject is added and its match drop-down opened.
    ''' </summary>
    Private Sub JunkFilter_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not (m_location.X = 0 And m_location.Y = 0) Then
            Dim pt As Point
            pt.X = Math.Max(0, m_location.X - Me.Width / 2)
            pt.Y = Math.Max(0, m_location.Y - Me.Height / 2)
            Me.Location = pt
        End If

        If LaunchAddField.Length > 0 Then
            addRowandSet(m_CurrentObject, LaunchAddField, LaunchAddValue)
        End If
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
    End Sub
    ''' <summary>
    ''' Set by the caller before showing the form; a non-empty field makes JunkFilter_Load add a row
    ''' for it with LaunchAddValue as its value.
    ''' </summary>
    Public LaunchAddField As String = ""
    Public LaunchAddValue As String = ""


    ''' <summary>
    ''' Writes the new score into the AlvoRix__Meta row of CurrentFilter and commits it; with no
    ''' such row nothing changes, and any exception is swallowed.
    ''' </summary>
    Private Sub IntUpDownScoreValue_ValueChanged(sender As Object, e As EventArgs) Handles IntUpDownScoreValue.ValueChanged
        Try

            Dim aList As DataRow() = GridDataSet.Tables("AlvoRix__Meta").Select("TableName = '" & CurrentFilter.Replace("'", "''") & "'")
            If aList.Length > 0 Then
                aList(0)("ScoreValue") = ScoreValue
                GridDataSet.AcceptChanges()
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
