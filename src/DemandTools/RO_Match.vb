' Edits one ownership-reassignment match step: a grid of field/constraint/value conditions grouped
' by an Or group number, plus a choice between a single new owner (user or queue) and a set of
' distributed owners. Setting ROObject must come first, because it loads the object's metadata,
' rebuilds the empty condition table, refills the owner list and rebinds the grid. Grid events
' then fill each row's Type, sfdcFieldType, SelectLimit and EditType from the metadata and the
' shared RO_Match lookup table. MatchStore packs this state into a store object or restores it,
' and IsValid checks it before use.
Imports System.Web.Services.Protocols
Imports Janus.Windows.EditControls
Imports Janus.Windows.GridEX
Imports Janus.Windows.UI.Tab

Public Class RO_Match

    Dim m_ROObject As String
    Dim m_MatchNumber As Integer = 0
    ''' <summary>
    ''' Comma-separated name fragments that limit which users and queues FillUserFields lists; empty
    ''' means no limit.
    ''' </summary>
    Dim m_UserFieldLimits As String = ""
    Dim m_ReturnError As String = ""
    Dim MatchDataSet As DataSet
    Dim MetaDataTable As DataTable
    ''' <summary>
    ''' Referenced objects whose reference fields are treated as picklists by RuleTypeFromField.
    ''' </summary>
    Dim RefObjectsSupported() As String = {"User", "RecordType"}

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of the visual style manager is updated.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until the distributed owners dialog is confirmed, which IsValid uses to tell
    ''' that distribution is not set up.
    ''' </summary>
    Dim DistributedOwnerData As DataSet = Nothing
    Dim DistributeEvenly As Boolean = True

    Dim _mftsPrimary As FieldChooser = Nothing
    Private ReadOnly Property ftsPrimary() As FieldChooser
        Get
            ' Built on first access and kept, so m_ROObject must already be set when this is first
            ' read.
            If IsNothing(_mftsPrimary) Then
                _mftsPrimary = New FieldChooser
                _mftsPrimary.ObjectType = m_ROObject
                _mftsPrimary.ShowRelationships = False
                _mftsPrimary.ShowEncryptedFields = DTGlobalUserVars.ViewEncryptedData
                _mftsPrimary.MinimumUI = True
                _mftsPrimary.StartUp()
            End If
            Return _mftsPrimary
        End Get
    End Property

    Public Property MatchStore As DTdataStore.RO_MatchStore
        Get
            ' A new store object is built on every read, so changes to the returned object do not
            ' flow back into this control.
            Dim RO_MatchStore As New DTdataStore.RO_MatchStore
            RO_MatchStore.DistributedOwnersDataSet = Me.DistributedOwnerData
            RO_MatchStore.MatchDataSet = Me.MatchDataSet
            RO_MatchStore.RO_Object = Me.ROObject
            RO_MatchStore.UseReassignOwner = Me.UiRadioButtonSingleOwner.Checked
            RO_MatchStore.UseDistributedOwners = Me.UiRadioButtonDistributedOwner.Checked
            RO_MatchStore.UseDistributeEvenly = Me.DistributeEvenly
            RO_MatchStore.StepName = Me.MatchName

            RO_MatchStore.MatchDataSet = Me.MatchDataSet
            ' "Select Owner" is the text FillUserFields puts in the combo, so matching it
            ' case-insensitively means no owner was picked.
            If Me.UiComboBoxUser.Text.ToLower.Equals("select owner") Then
                RO_MatchStore.SelectedOwnerID = Nothing
            Else
                RO_MatchStore.SelectedOwnerID = Me.UiComboBoxUser.SelectedValue.Field
            End If

            Return RO_MatchStore
        End Get
        Set(ByVal store As DTdataStore.RO_MatchStore)
            Me.DistributedOwnerData = store.DistributedOwnersDataSet
            ' Runs first because the ROObject setter rebuilds MatchDataSet and the owner list; the
            ' saved conditions and selected owner are applied only after that.
            Me.ROObject = store.RO_Object
            Me.UiRadioButtonSingleOwner.Checked = store.UseReassignOwner
            Me.UiRadioButtonDistributedOwner.Checked = store.UseDistributedOwners
            Me.DistributeEvenly = store.UseDistributeEvenly
            Me.MatchName = store.StepName

            Dim SelectedIndex = -1

            ' If several items share the stored owner ID, the last one wins; if none does,
            ' SelectedIndex stays -1 and the combo keeps its prompt text.
            For i As Integer = 0 To Me.UiComboBoxUser.Items.Count - 1
                If Me.UiComboBoxUser.Items.Item(i).Value.Field = store.SelectedOwnerID Then
                    SelectedIndex = i
                End If
            Next

            If SelectedIndex >= 0 Then
                Me.UiComboBoxUser.SelectedIndex = SelectedIndex
                ' Radio states are set again because changing the combo's index fires
                ' SelectedIndexChanged, which forces the single-owner radio on.
                Me.UiRadioButtonSingleOwner.Checked = store.UseReassignOwner
                Me.UiRadioButtonDistributedOwner.Checked = store.UseDistributedOwners
            End If


            ' Replaces the freshly built empty table with the saved conditions and rebinds the
            ' grid to them, keyed by the object name.
            Me.MatchDataSet = store.MatchDataSet
            Me.GridEXRO.SetDataBinding(Me.MatchDataSet, Me.ROObject)
        End Set
    End Property

    Public Property ReturnError() As String
        Get
            Return m_ReturnError
        End Get
        Set(ByVal value As String)
            m_ReturnError = value
        End Set
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get

            ' Clears the previous message so ReturnError only describes the latest check; checks
            ' run in order and stop at the first failure.
            m_ReturnError = ""

            If Me.MatchDataSet.Tables(Me.ROObject).Rows.Count = 0 Then
                m_ReturnError = "No match conditions found"
                IsValid = False
                Exit Property
            End If

            For Each row As DataRow In Me.MatchDataSet.Tables(Me.ROObject).Rows

                ' A row needs both a chosen field and a constraint; Value may stay empty, so
                ' constraints with no value pass.
                If DbVarAsString(row.Item("Field")).Length = 0 Or DbVarAsString(row.Item("Match")).Length = 0 Then
                    m_ReturnError = "Missing field or match condition"
                    IsValid = False
                    Exit Property
                End If

            Next

            ' With the distributed-owner radio selected, only the presence of DistributedOwnerData
            ' is checked, not its contents.
            If Me.UiRadioButtonSingleOwner.Checked = True AndAlso Me.UiComboBoxUser.Text.ToLower.Equals("select owner") Then
                m_ReturnError = "Missing Owner assignment"
                IsValid = False
                Exit Property
            ElseIf Me.UiRadioButtonDistributedOwner.Checked = True AndAlso IsNothing(Me.DistributedOwnerData) Then
                m_ReturnError = "Distributed Ownership not setup"
                IsValid = False
                Exit Property
            Else
                IsValid = True
            End If

        End Get
    End Property

    Public Property ROObject() As String
        Get
            Return m_ROObject
        End Get
        Set(ByVal ROName As String)
            ' The field is set before FillUserFields, which filters queues by ROObject, and before
            ' the metadata and grid are rebuilt for the new name.
            m_ROObject = ROName
            FillUserFields()
            Me.MetaDataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(ROName)
            Me.MatchDataSet = buildMatchDataSet(ROName)
            setupGrid()
        End Set
    End Property

    Public Property MatchNumber() As Integer
        Get
            Return m_MatchNumber
        End Get
        Set(ByVal MatchNumber As Integer)
            m_MatchNumber = MatchNumber
        End Set
    End Property

    Public Property MatchName() As String
        Get
            Return Me.EditBoxName.Text
        End Get
        Set(ByVal MatchName As String)
            Me.EditBoxName.Text = MatchName
        End Set
    End Property

    Public Property UserFieldLimits() As String
        Get
            Return m_UserFieldLimits
        End Get
        Set(ByVal LimitCSV As String)
            ' Setting the limits reloads the owner combo at once, which also resets its text to
            ' the "Select Owner" prompt.
            m_UserFieldLimits = LimitCSV
            FillUserFields()
        End Set
    End Property

#Region " Support Functions "

    ''' <summary>
    ''' The table is named after the object so that MatchDataSet.Tables(ROObject) and the grid's
    ''' DataMember find it.
    ''' </summary>
    Private Function buildMatchDataSet(ByVal TableName As String) As DataSet
        Dim MatchDataSet As New DataSet()
        Dim MatchDataTable As DataTable = MatchDataSet.Tables.Add(TableName)

        ' New rows default to Type "Text" and OrGroup 1 until a field is chosen or the Add button
        ' sets a group.
        MatchDataTable.Columns.Add("Type", GetType(String)).DefaultValue = "Text"
        MatchDataTable.Columns.Add(New DataColumn("Field", GetType(String)))
        MatchDataTable.Columns.Add(New DataColumn("sfdcFieldType", GetType(String)))
        MatchDataTable.Columns.Add(New DataColumn("Match", GetType(String)))
        MatchDataTable.Columns.Add(New DataColumn("Value", GetType(String)))
        MatchDataTable.Columns.Add(New DataColumn("SelectLimit", GetType(String)))
        MatchDataTable.Columns.Add(New DataColumn("FilterCondition", GetType(String)))
        MatchDataTable.Columns.Add("OrGroup", GetType(Long)).DefaultValue = 1
        MatchDataTable.Columns.Add(New DataColumn("EditType", GetType(String)))

        ' Accepting changes leaves the new schema in an unchanged state before any condition rows
        ' are added.
        MatchDataTable.AcceptChanges()
        MatchDataSet.AcceptChanges()

        Return MatchDataSet

    End Function

    Private Sub setupGrid()
        ' Extra entry passed to fillValueLists with the object's metadata when filling the Field
        ' drop-down; RuleTypeFromField gives a field named "owner" the rule type OWNER.
        Dim TableOWNER() As String = {"OWNER"}

        ' Old layouts and tables are removed because this runs again whenever ROObject changes.
        GridEXRO.Layouts.Clear()
        GridEXRO.Tables.Clear()

        Dim GridEXTable1 As Janus.Windows.GridEX.GridEXTable = New Janus.Windows.GridEX.GridEXTable()
        GridEXTable1.DataMember = ROObject
        GridEXTable1.Key = ROObject
        ' add columns for the Match table
        Dim Column0 As Janus.Windows.GridEX.GridEXColumn
        Column0 = GridEXTable1.Columns.Add("Field")
        Column0.DataMember = "Field"
        Column0.Caption = "Field"
        Column0.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column0.EditType = Janus.Windows.GridEX.EditType.DropDownList
        Column0.HasValueList = True
        fillValueLists(Column0.ValueList, Me.MetaDataTable, TableOWNER)

        Dim Column1 As Janus.Windows.GridEX.GridEXColumn
        ' The Match column is index 1 among the grid columns, the index GridEXRO_DropDown selects
        ' before refilling its list.
        Column1 = GridEXTable1.Columns.Add("Match")
        Column1.DataMember = "Match"
        Column1.Caption = "Constraint"
        Column1.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column1.EditType = Janus.Windows.GridEX.EditType.DropDownList
        Column1.Width = 50
        Column1.HasValueList = True
        Dim Column2 As Janus.Windows.GridEX.GridEXColumn
        Column2 = GridEXTable1.Columns.Add("Value")
        Column2.DataMember = "Value"
        Column2.Caption = "Value"
        Column2.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Dim Column3 As Janus.Windows.GridEX.GridEXColumn
        ' Or Group takes whole numbers from -100 to 100 and the grid groups rows by it;
        ' maxGroupNumber ignores negative groups.
        Column3 = GridEXTable1.Columns.Add("OrGroup")
        Column3.DataMember = "OrGroup"
        Column3.Caption = "Or Group"
        Column3.EditType = CType(10, Janus.Windows.GridEX.EditType)
        Column3.UpDownMaximum = 100
        Column3.UpDownMinimum = -100
        Column3.Width = 20
        Column3.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        GridEXTable1.Groups.Add(Column3)

        GridEXRO.RootTable = GridEXTable1

        ' Create a layout for the GridEX control.
        ' Apply some settings to the GridEX UI.
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = GridEXRO.GetLayout
        ' The layout is added under the key "Match" and made current so the grid shows
        ' MatchDataSet's table for ROObject.
        GridEXLayout1.Key = "Match"
        GridEXLayout1.DataSource = Me.MatchDataSet
        GridEXLayout1.DataMember = ROObject
        GridEXRO.Layouts.Add(GridEXLayout1)
        GridEXRO.CurrentLayout = GridEXRO.Layouts("Match")
        GridEXRO.ColumnAutoResize = True
        GridEXRO.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXRO.AutomaticSort = False
        GridEXRO.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXRO.GroupByBoxVisible = False
        GridEXRO.VisualStyleAreas.ScrollBarsStyle = CType(1, Janus.Windows.GridEX.VisualStyle)

    End Sub

    ''' <summary>
    ''' Refills the given value list with every Match value whose Type equals the row's rule type in
    ''' the shared RO_Match table; the list is cleared first so values from another type never
    ''' remain.
    ''' </summary>
    Private Sub fillMatchType(ByRef vList As GridEXValueListItemCollection, ByVal type As String)

        vList.Clear()
        Dim matchTable As DataTable = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("RO_Match")
        Dim matchRows() As DataRow = matchTable.Select("Type = '" + type + "'")

        Dim row As DataRow
        Dim newValueListItem As GridEXValueListItem
        For Each row In matchRows
            newValueListItem = New Janus.Windows.GridEX.GridEXValueListItem
            newValueListItem.Text = row.Item("Match")
            newValueListItem.Value = row.Item("Match")
            vList.Add(newValueListItem)
        Next
    End Sub

    ''' <summary>
    ''' After a constraint is picked, copies its SelectLimit from the RO_Match row with the same
    ''' Type and Match into the current condition row.
    ''' </summary>
    Private Sub GridEXRO_CellUpdated(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXRO.CellUpdated
        ' get matchtype
        If e.Column.Key.ToLower = "match" Then
            Try
                Dim fType As String = Me.GridEXRO.CurrentRow.DataRow.Item("Type")
                Dim match As String = Me.GridEXRO.CurrentRow.Cells("Match").Value
                Dim matchTable As DataTable = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("RO_Match")
                Dim matchRow() As DataRow = matchTable.Select("Type = '" + fType + "' AND Match = '" + match + "'")
                ' If no lookup row matches, indexing the empty array throws, the exception is
                ' swallowed and SelectLimit keeps its old value.
                Dim selectLimit As String = matchRow(0).Item("SelectLimit")
                Me.GridEXRO.CurrentRow.DataRow.Item("SelectLimit") = selectLimit
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Match drop-down's list is rebuilt every time it opens, because each row can have a
    ''' different Type.
    ''' </summary>
    Private Sub GridEXRO_DropDown(ByVal sender As Object, ByVal e As ColumnActionEventArgs) Handles GridEXRO.DropDown
        Dim userGridView As GridEX = DirectCast(sender, GridEX)
        Select Case e.Column.DataMember.ToLower
            Case "match"
                GridEXRO.Col = 1
                fillMatchType(GridEXRO.CurrentColumn.ValueList, userGridView.CurrentRow.DataRow.Item("Type"))
        End Select
    End Sub

    Private Sub GridEXRO_DropDownHide(ByVal sender As Object, ByVal e As DropDownHideEventArgs) Handles GridEXRO.DropDownHide
        Try
            Dim userGridView As GridEX = DirectCast(sender, GridEX)
            ' Commits the value just chosen in the drop-down to the data row so the code below
            ' reads the new Field or Match.
            userGridView.UpdateData()

            Select Case e.Column.DataMember.ToLower
                Case "field"
                    ' A new field changes the rule type, so the old constraint and value are
                    ' cleared; for example a date field gives Type "Date" and the old text
                    ' constraint no longer applies.
                    userGridView.CurrentRow.DataRow.Item("Type") = RuleTypeFromField(DbVarAsString(userGridView.CurrentRow.DataRow.Item("Field")), Me.MetaDataTable)
                    userGridView.CurrentRow.DataRow.Item("sfdcFieldType") = Me.MetaDataTable.Select("field = '" + DbVarAsString(userGridView.CurrentRow.DataRow.Item("Field")) + "'")(0).Item("displayType")
                    userGridView.CurrentRow.DataRow.Item("match") = ""
                    userGridView.CurrentRow.DataRow.Item("Value") = ""

                Case "match"
                    ' Not applies to the whole comparison here, so the step stops when either Type
                    ' or Match is empty, as then the product of their lengths is 0.
                    If Not DbVarAsString(userGridView.CurrentRow.DataRow.Item("Type")).Length * DbVarAsString(userGridView.CurrentRow.DataRow.Item("Match")).Length > 0 Then Exit Try
                    Dim matchRow As DataRow = getMatchRow(userGridView.CurrentRow.DataRow.Item("Type"), userGridView.CurrentRow.DataRow.Item("Match"))
                    ' EditType decides later, in SetcellEditType, how the Value cell is edited for
                    ' this constraint.
                    userGridView.CurrentRow.DataRow.Item("EditType") = matchRow.Item("EditType")

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first RO_Match lookup row for the type and constraint, or Nothing when none
    ''' matches or the lookup fails.
    ''' </summary>
    Private Function getMatchRow(ByVal Type As String, ByVal Match As String) As DataRow
        Dim matchRows() As DataRow
        Try
            Dim matchTable As DataTable = StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("RO_Match")
            matchRows = matchTable.Select("Type = '" + Type + "' AND Match = '" + Match + "'")
            getMatchRow = matchRows(0)
        Catch ex As Exception
            getMatchRow = Nothing
        End Try
    End Function

    Private Sub GridEXRO_EndCustomEdit(ByVal sender As Object, ByVal e As EndCustomEditEventArgs) Handles GridEXRO.EndCustomEdit
        ' The custom-edit result is the comma-separated list of values checked in the Clb1 popup.
        e.Value = Me.Clb1.checkedValsCSV
    End Sub

    ''' <summary>
    ''' Runs on the grid's mouse-up; a single left click on a Value cell sets that cell's editor
    ''' from its row's EditType.
    ''' </summary>
    Private Sub GridEXRO_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXRO.MouseUp
        Dim CA As GridArea = Me.GridEXRO.HitTest(e.X, e.Y)
        Dim GC As GridEXColumn
        Dim GR As GridEXRow
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                Select Case e.Clicks
                    Case 1

                        If CA = CType(9, GridArea) Then
                            Dim cellEditType As String = ""
                            ' The popup below is placed over the clicked cell.
                            GC = Me.GridEXRO.ColumnFromPoint(e.X, e.Y)

                            ' Only the Value column gets per-row editing; the current row is moved
                            ' to the clicked row first so cell bounds and CurrentRow refer to it.
                            If GC.Key.ToLower.Equals("value") Then
                                Me.GridEXRO.Row = Me.GridEXRO.RowPositionFromPoint(e.X, e.Y)
                                GR = Me.GridEXRO.GetRow(Me.GridEXRO.RowPositionFromPoint(e.X, e.Y))
                                SetcellEditType(GR.DataRow, GC, cellEditType)
                                Me.GridEXRO.CurrentColumn = GC
                                ' Pick types open the Clb1 check-list popup sized to the cell
                                ' width, 140 pixels high, and placed over the cell in this
                                ' control's coordinates; other types just drop down the cell's own
                                ' editor.
                                If cellEditType.ToLower.Equals("pick") Or cellEditType.ToLower.Equals("pickone") Then
                                    Dim cRect As Rectangle = Me.GridEXRO.GetCellBounds(Me.GridEXRO.Row, GC)
                                    Clb1.Width = cRect.Width
                                    Clb1.Height = 140
                                    Clb1.Location = Me.PointToClient(Me.GridEXRO.PointToScreen(cRect.Location))
                                    ' The popup offers the picklist values of the row's field and
                                    ' pre-checks the values already stored in Value.
                                    Clb1.cVals = fillPickValues(Me.MetaDataTable, GR.DataRow.Item("Field"))
                                    Clb1.checkedValsCSV = DbVarAsString(GR.DataRow.Item("Value"))
                                    Clb1.CurrentRow = GR
                                    Clb1.FilterString = ""
                                    Clb1.FillCLB()
                                    ' "pickone" limits the popup to one checked value; "pick"
                                    ' allows several.
                                    If cellEditType.ToLower.Equals("pickone") Then
                                        Clb1.SingleSelect = True
                                    Else
                                        Clb1.SingleSelect = False
                                    End If

                                    Clb1.BringToFront()
                                    Clb1.Visible = True

                                Else
                                    Me.GridEXRO.CurrentCellDroppedDown = True
                                End If

                            End If

                        End If

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The Value column is shared by all rows, so its value list, multi-value mode and format are
    ''' reset before each row's EditType is applied; the edit type is also returned through
    ''' cellEditType.
    ''' </summary>
    Private Sub SetcellEditType(ByRef datRow As DataRowView, ByRef gCol As GridEXColumn, ByRef cellEditType As String)
        cellEditType = DbVarAsString(datRow.Item("EditType"))
        gCol.HasValueList = False
        gCol.MultipleValues = False
        gCol.FormatString = ""
        gCol.FormatMode = FormatMode.Automatic

        Select Case cellEditType.ToLower
            Case "numeric"
                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
            Case "none"
                gCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
            Case "text"
                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
            Case "pick"
                ' Pick cells are not typed into; the value list is filled, and the check-list
                ' popup opened on click does the choosing.
                gCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
                fillPickValueLists(gCol.ValueList, Me.MetaDataTable, datRow.Item("field"))
            Case "date"
                gCol.EditType = Janus.Windows.GridEX.EditType.CalendarDropDown
                gCol.FormatMode = FormatMode.UseIFormattable
                ' Only "date" gets this display format, so a value shows as e.g. "Mar 05 2024";
                ' "datetime" keeps automatic formatting.
                gCol.FormatString = "MMM dd yyyy"
            Case "datetime"
                gCol.EditType = Janus.Windows.GridEX.EditType.CalendarDropDown
            Case Else
                gCol.EditType = Janus.Windows.GridEX.EditType.TextBox
        End Select
    End Sub

    ''' <summary>
    ''' Maps a field's metadata display type to the rule type stored in the Type column, which
    ''' selects the constraints offered for that row.
    ''' </summary>
    Private Function RuleTypeFromField(ByVal fName As String, ByRef metaTable As DataTable) As String
        If fName.ToLower.Equals("owner") Then
            Return "OWNER"
        Else
            Try
                ' A field missing from the metadata makes Select return an empty array, the index
                ' throws, and the catch returns "Text".
                Dim fieldType As String = metaTable.Select("field = '" + fName + "'")(0).Item("displayType")
                Dim fieldReference As String = DbVarAsString(metaTable.Select("field = '" + fName + "'")(0).Item("reference"))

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
                    Case "reference"
                        ' A reference field becomes a picklist only when it points at an object
                        ' listed in RefObjectsSupported, e.g. User; references to other objects
                        ' fall back to Text.
                        If InListArray(fieldReference, RefObjectsSupported, False) Then
                            Return "picklist"
                        Else
                            Return "Text"
                        End If
                    Case Else
                        Return "Text"
                End Select

            Catch ex As Exception
                Return "Text"
            End Try

        End If
    End Function

    ''' <summary>
    ''' Adds an empty condition in the highest existing Or group, then moves to the new last row's
    ''' Field column and opens its drop-down so a field can be picked at once.
    ''' </summary>
    Private Sub UiButtonAddMatchCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddMatchCondition.Click
        Dim newRow As DataRow = MatchDataSet.Tables(ROObject).NewRow
        newRow.Item("OrGroup") = maxGroupNumber()
        MatchDataSet.Tables(ROObject).Rows.Add(newRow)
        Me.GridEXRO.Focus()
        Me.GridEXRO.Col = 0
        Me.GridEXRO.Row = Me.GridEXRO.RowCount - 1
        Me.GridEXRO.CurrentCellDroppedDown = True
    End Sub

    ''' <summary>
    ''' Highest Or group among rows with OrGroup of zero or more; e.g. groups 1, 3 and -2 give 3.
    ''' </summary>
    Private Function maxGroupNumber() As Integer
        Try
            ' On an empty table Compute returns DBNull, the conversion to Integer throws, and the
            ' catch gives 1.
            maxGroupNumber = MatchDataSet.Tables(ROObject).Compute("Max(OrGroup)", "OrGroup >= 0")
        Catch ex As Exception
            maxGroupNumber = 1
        End Try
    End Function

    Private Sub EditBoxName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditBoxName.TextChanged
        Try
            ' Keeps the parent tab's caption equal to the match name; if the parent is not a
            ' UITabPage the cast fails and nothing changes.
            CType(Me.Parent, UITabPage).Text = Me.MatchName
        Catch
        End Try
    End Sub

    Private Sub FillUserFields()
        ' Rebuilt from scratch each time, and the prompt text is restored, so any earlier owner
        ' choice is dropped.
        UiComboBoxUser.Items.Clear()
        UiComboBoxUser.DisplayMember = "Label"
        UiComboBoxUser.DataMember = "Field"
        UiComboBoxUser.Text = "Select Owner"

        ' With limits set, a user or queue is listed only when one of the comma-separated
        ' fragments appears in its name.
        If m_UserFieldLimits.Length > 0 Then
            Dim userLimits As String() = m_UserFieldLimits.Split(",")

            ' Filter "IsActive" keeps only rows where that column is true, sorted by last name;
            ' users show as "Last, First".
            Dim rows() As DataRow = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")

            For Each row As DataRow In rows
                If inListWildCards(userLimits, row.Item("Name")) Then
                    Dim userObject As New clbObject(row.Item("id"), row.Item("LastName") & ", " & row.Item("FirstName"), "")
                    UiComboBoxUser.Items.Add(userObject)
                End If
            Next
            ' Only queues whose Object equals ROObject are listed, sorted by name and shown with a
            ' "QUEUE: " prefix.
            rows = StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & ROObject & "'", "QueueName")
            For Each row As DataRow In rows
                If inListWildCards(userLimits, row.Item("QueueName")) Then
                    Dim userObject As New clbObject(row.Item("id"), "QUEUE: " & row.Item("QueueName"), "")
                    UiComboBoxUser.Items.Add(userObject)
                End If
            Next

        Else
            Dim rows() As DataRow = StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("IsActive", "LastName")

            For Each row As DataRow In rows
                Dim userObject As New clbObject(row.Item("id"), row.Item("LastName") & ", " & row.Item("FirstName"), "")
                UiComboBoxUser.Items.Add(userObject)
            Next

            rows = StartupGlobals.DTGlobalMetaData.QueueMetaData.Tables("Queue").Select("Object = '" & ROObject & "'", "QueueName")
            For Each row As DataRow In rows
                Dim userObject As New clbObject(row.Item("id"), "QUEUE: " & row.Item("QueueName"), "")
                UiComboBoxUser.Items.Add(userObject)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Case-insensitive substring test, not a true wildcard: fragment "smi" matches "Smith" and
    ''' "Goldsmith".
    ''' </summary>
    Private Function inListWildCards(ByRef checkList() As String, ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then
            inListWildCards = False
        Else
            For Each listItem As String In checkList
                ' An empty fragment, as from a trailing comma in "smi,", has IndexOf 0 and so
                ' matches every name.
                If testVal.ToLower.IndexOf(listItem.ToLower) >= 0 Then
                    inListWildCards = True
                    Exit Function
                End If
            Next
            inListWildCards = False
        End If
    End Function

    Private Sub UiButtonFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonFilter.Click
        ' Cancelling the input box returns an empty string, which clears the limits and lists all
        ' users and queues again.
        Me.UserFieldLimits = InputBox("Filter conditions separated by commas", "Select filter", Me.UserFieldLimits)
    End Sub

    Private Sub UiButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonDelete.Click
        Dim currentTabPage As UITabPage = CType(Me.Parent, UITabPage)
        Dim currentTabControl As UITab = currentTabPage.TabControl
        ' The match-tab count is kept on the current ReassignOwnerCtl and is decremented after
        ' this tab's page is removed.
        Dim currentRO As ReassignOwnerCtl = CType(StartupGlobals.DTGlobalPrims.CurrentUserControl, ReassignOwnerCtl)

        currentTabControl.TabPages.RemoveAt(currentTabPage.Index)
        ReSetTabOrderNames(currentTabControl)
        currentRO.CurrentMatchTabCount -= 1
    End Sub

    ''' <summary>
    ''' Renumbers every tab page except the last from 1 and realigns captions and keys; e.g. the
    ''' page at index 0 gets MatchNumber 1 and key "Match0".
    ''' </summary>
    Private Sub ReSetTabOrderNames(ByRef TabObj As UITab)
        Dim cTab As Integer = 0
        Dim cMatch As RO_Match

        For cTab = 0 To TabObj.TabPages.Count - 2
            cMatch = CType(TabObj.TabPages(cTab).Controls(0), RO_Match)
            cMatch.MatchNumber = cTab + 1
            TabObj.TabPages(cTab).Text = cMatch.MatchName
            TabObj.TabPages(cTab).Key = "Match" & cTab
        Next

    End Sub

    Private Sub UiButtonMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonMoveUp.Click
        Dim currentTabPage As UITabPage = CType(Me.Parent, UITabPage)
        Dim currentTabControl As UITab = currentTabPage.TabControl

        ' Moves this tab one place left, then renumbers the tabs and keeps it selected.
        moveTab(currentTabControl, currentTabPage.Index, -1)
        ReSetTabOrderNames(currentTabControl)
        currentTabControl.SelectedTab = currentTabPage
    End Sub

    Private Sub UiButtonMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonMoveDown.Click
        Dim currentTabPage As UITabPage = CType(Me.Parent, UITabPage)
        Dim currentTabControl As UITab = currentTabPage.TabControl

        ' Moves this tab one place right, then renumbers the tabs and keeps it selected.
        moveTab(currentTabControl, currentTabPage.Index, 1)
        ReSetTabOrderNames(currentTabControl)
        currentTabControl.SelectedTab = currentTabPage
    End Sub

    Public Sub moveTab(ByRef TabObj As UITab, ByVal TabIndex As Integer, Optional ByVal Amount As Integer = 1)

        Dim newIndex As Integer = TabIndex + Amount

        ' The last tab page is never a valid target, so a match tab cannot move past it; e.g. with
        ' 4 pages, index 2 cannot move down because 3 is not below 3.
        If newIndex < 0 Or newIndex >= TabObj.TabPages.Count - 1 Then
            MsgBox("Invalid tab location")
            Exit Sub
        End If

        Dim currentTabPage As UITabPage = TabObj.TabPages(TabIndex)
        ' The page is removed and reinserted, so newIndex counts positions after the removal.
        TabObj.TabPages.RemoveAt(TabIndex)
        TabObj.TabPages.Insert(newIndex, currentTabPage)

    End Sub

    Private Sub GridEXRO_UpdatingCell(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.UpdatingCellEventArgs) Handles GridEXRO.UpdatingCell
        Dim s As String = String.Empty
        Dim i As Integer

        ' When the Value column is a multi-value drop-down, the chosen values arrive as an array
        ' and are stored as one comma-separated string.
        If e.Column.Key.ToLower.Equals("value") And e.Column.EditType = Janus.Windows.GridEX.EditType.DropDownList Then
            For i = 0 To UBound(e.Value)
                s &= e.Value(i).ToString & ","
            Next

            resetCol(e.Column)
            ' The trailing comma is trimmed off, so values A and B become "A,B,", then "A,B".
            Me.GridEXRO.CurrentRow.DataRow.Item("Value") = s.Trim(",")
        End If
    End Sub

    ''' <summary>
    ''' Makes the column a plain read-only text column again; SetcellEditType sets it up anew on the
    ''' next click.
    ''' </summary>
    Public Sub resetCol(ByRef roCol As GridEXColumn)
        roCol.HasValueList = False
        roCol.MultipleValues = False
        roCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        roCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
    End Sub

#End Region

    Private Sub UiButtonSelectOwners_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectOwners.Click
        Dim newWin As New DistributedOwners
        SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, newWin, newWin.officeFormAdornerDT)
        ' Selecting owners always switches this step to distributed mode, even if the dialog is
        ' later cancelled.
        Me.UiRadioButtonDistributedOwner.Checked = True
        If Not IsNothing(Me.DistributedOwnerData) Then
            ' Existing owner data is loaded into the dialog so earlier choices can be edited
            ' rather than re-entered.
            newWin.OwnerDataSet = Me.DistributedOwnerData
        End If
        newWin.UiRadioButtonDistributeEvenly.Checked = Me.DistributeEvenly
        newWin.UiRadioButtonCustomDistribution.Checked = Not Me.DistributeEvenly

        newWin.ShowDialog()
        ' Owner data and the even/custom choice are copied back only when the dialog was not
        ' cancelled.
        If newWin.Cancelled = False Then
            Me.DistributedOwnerData = newWin.OwnerDataSet
            Me.DistributeEvenly = newWin.UiRadioButtonDistributeEvenly.Checked
        End If
        newWin.Dispose()
    End Sub

    Private Sub UiComboBoxUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiComboBoxUser.SelectedIndexChanged
        ' Picking a user or queue implies single-owner reassignment, so that radio is switched on.
        Me.UiRadioButtonSingleOwner.Checked = True
    End Sub

    Private Sub UiButtonClearMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearMapping.Click
        Me.MatchDataSet.Tables(Me.ROObject).Rows.Clear()
        ' Accepting changes after clearing leaves the emptied condition table in an unchanged
        ' state.
        Me.MatchDataSet.AcceptChanges()
    End Sub
End Class
