' Builds and drives a hierarchical Janus GridEX that shows each Lead row from DisplayDataSet, with
' optional AccountRel and ContactRel child tables beneath it. SetupLeadConvertGrid defines fixed
' CRMfusion__ bookkeeping columns and then the fields set by the scenario, registers one layout
' per table, and binds the grid to the Lead table. A right-click builds a context menu whose Copy
' and Update entries lead to CopyCellClick and SalesforceEditClick, and a double-click goes
' straight to SalesforceEditClick. That method writes one field through sForceDT and then reloads
' the record into DisplayDataSet. A change to a child row writes that child's Id into the parent
' Lead's CRMfusion__MatchId, and LoadingRow derives each child's checkbox from that same value, so
' the two handlers keep the selection in step.
Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    'Add Column Definitions to Grid
    Private Sub SetupLeadConvertGrid()

        ' Pending edits are committed before rebinding, and any existing tables and layouts are
        ' cleared so that repeated setup calls do not stack duplicate tables or layouts under the
        ' same keys.
        DisplayDataSet.AcceptChanges()
        gridEXLeadConvert.Tables.Clear()
        gridEXLeadConvert.Layouts.Clear()
        ' Hierarchical mode lets the Account and Contact tables appear as children under each Lead
        ' row.
        gridEXLeadConvert.Hierarchical = True

        Dim dtLead As New Janus.Windows.GridEX.GridEXTable
        ' DataMember must match the DisplayDataSet table name "Lead" that is bound at the end of
        ' setup.
        dtLead.DataMember = "Lead"
        dtLead.Key = "Lead"

        'Add Salesforce Id Column
        Dim colSFId As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion_Id")
        ' This hidden column is bound to "id", which the edit and View-button handlers read from
        ' the row's DataRow.
        colSFId.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colSFId.DataMember = "id"
        colSFId.Caption = "Id"
        colSFId.Visible = False
        colSFId.AllowSize = True
        colSFId.AllowSort = False


        ' Use is the only editable Lead column; editing it raises CellValueChanged, which commits
        ' the value and may refresh the conversion status.
        Dim colUse As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__Use")
        colUse.Caption = "Use"
        colUse.DataMember = "CRMfusion__Use"
        colUse.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        colUse.Selectable = True
        colUse.EditType = Janus.Windows.GridEX.EditType.CheckBox
        colUse.Width = 40

        'Add Salesforce View Button Column
        Dim SfViewBtn2 As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("View")
        ' The View column has no DataMember; a click raises ColumnButtonClick, which opens the
        ' row's id.
        SfViewBtn2.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.PushButton
        SfViewBtn2.Caption = ""
        SfViewBtn2.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
        SfViewBtn2.ButtonImage = _gridImageList.Images(32)
        SfViewBtn2.Width = 27
        SfViewBtn2.AllowSize = False
        SfViewBtn2.AllowSort = False

        Dim colStep As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__Step")
        colStep.Caption = "Step"
        colStep.DataMember = "CRMfusion__Step"
        colStep.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colStep.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colStep.Width = 135

        Dim colMatchedObject As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__MatchedObject")
        colMatchedObject.Caption = "Matched Object"
        colMatchedObject.DataMember = "CRMfusion__MatchedObject"
        colMatchedObject.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colMatchedObject.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colMatchedObject.Width = 135

        Dim colDupeName As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__DupeName")
        colDupeName.Caption = "MatchKey"
        colDupeName.DataMember = "CRMfusion__DupeName"
        colDupeName.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colDupeName.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colDupeName.Visible = False
        colDupeName.Width = 135

        Dim colStepNumber As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__StepNumber")
        colStepNumber.Caption = "Step Number"
        colStepNumber.DataMember = "CRMfusion__StepNumber"
        colStepNumber.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colStepNumber.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colStepNumber.Visible = False

        ' This column stays in the grid although hidden, because LoadingRow reads the parent
        ' Lead's CRMfusion__MatchId grid cell to decide which child row shows as checked.
        Dim colMatchId As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__MatchId")
        colMatchId.Caption = "Match"
        colMatchId.DataMember = "CRMfusion__MatchId"
        colMatchId.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colMatchId.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colMatchId.Visible = False
        colMatchId.Width = 135

        ' The column is hidden, but MouseDown reads CRMfusion__Status from the DataRow to decide
        ' whether to offer "Move to Final Match".
        Dim colStatus As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add("CRMfusion__Status")
        colStatus.Caption = "Current Status"
        colStatus.DataMember = "CRMfusion__Status"
        colStatus.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        colStatus.EditType = Janus.Windows.GridEX.EditType.NoEdit
        colStatus.Visible = False
        colStatus.Width = 135

        'add more columns to the table
        For Each dr As DataRow In _mCurrentScenario.LeadFieldsToShow.Tables(0).Select("Field <> ''", "Order")
            Dim col As Janus.Windows.GridEX.GridEXColumn = dtLead.Columns.Add(dr("Field"))
            col.Caption = dr("Field")

            'Add field to Table
            col.DataMember = dr("Field")
            col.ColumnType = Janus.Windows.GridEX.ColumnType.Text
            col.EditType = Janus.Windows.GridEX.EditType.NoEdit
            col.Width = 120
        Next


        Dim dtAccount As Janus.Windows.GridEX.GridEXTable

        ' The Account child table is built only when DisplayDataSet contains an "Account" table;
        ' the key "AccountRel" is the value the event handlers match in lower case.
        If tabExists(DisplayDataSet, "Account") Then

            dtAccount = New Janus.Windows.GridEX.GridEXTable
            dtAccount.DataMember = "AccountRel"
            dtAccount.Key = "AccountRel"

            Dim colUseCheckBox As Janus.Windows.GridEX.GridEXColumn = dtAccount.Columns.Add("CRMfusion__Select")
            colUseCheckBox.Caption = ""
            colUseCheckBox.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
            colUseCheckBox.Selectable = True
            colUseCheckBox.EditType = Janus.Windows.GridEX.EditType.CheckBox
            colUseCheckBox.Width = 40
            ' A bound two-state checkbox, so the cell holds only True or False; LoadingRow sets it
            ' for each row.
            colUseCheckBox.BoundMode = Janus.Windows.GridEX.ColumnBoundMode.Bound
            colUseCheckBox.CheckBoxTriState = False

            'Add Salesforce View Button Column
            Dim SfViewBtn As Janus.Windows.GridEX.GridEXColumn = dtAccount.Columns.Add("View")
            SfViewBtn.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.PushButton
            SfViewBtn.Caption = ""
            SfViewBtn.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            SfViewBtn.ButtonImage = _gridImageList.Images(32)
            SfViewBtn.Width = 27
            SfViewBtn.AllowSize = False
            SfViewBtn.AllowSort = False

            'add more columns to the table
            For Each dr As DataRow In _mCurrentScenario.AccountFieldsToShow.Tables(0).Select("Field <> ''", "Order")
                Dim col As Janus.Windows.GridEX.GridEXColumn = dtAccount.Columns.Add(dr("Field"))
                col.Caption = dr("Field")
                col.DataMember = dr("Field")
                col.EditType = Janus.Windows.GridEX.EditType.NoEdit
                col.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                col.Width = 120
            Next

            ' Adds a hidden Id column when the scenario did not list one, because LoadingRow and
            ' CellValueChanged read the child's "Id" cell.
            If IsNothing(dtAccount.Columns("Id")) Then
                Dim col2 As Janus.Windows.GridEX.GridEXColumn = dtAccount.Columns.Add("Id")
                col2.Caption = "Id"
                col2.DataMember = "Id"
                col2.Visible = False
            End If

            'set the layout
            gridEXLeadConvert.RootTable = dtAccount
            Dim AccountLayout As Janus.Windows.GridEX.GridEXLayout = gridEXLeadConvert.GetLayout
            AccountLayout.Key = "AccountRel"
            AccountLayout.DataSource = DisplayDataSet
            AccountLayout.DataMember = "AccountRel"
            'Add table layout
            gridEXLeadConvert.Layouts.Add(AccountLayout)

            ' Added as a child of dtLead only after its own layout is captured, so it appears
            ' under Lead rows once dtLead is the root.
            dtLead.ChildTables.Add(dtAccount)
            gridEXLeadConvert.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        End If

        Dim dtContact As Janus.Windows.GridEX.GridEXTable

        If tabExists(DisplayDataSet, "Contact") Then

            dtContact = New Janus.Windows.GridEX.GridEXTable
            dtContact.DataMember = "ContactRel"
            dtContact.Key = "ContactRel"


            Dim colUseCheckBox As Janus.Windows.GridEX.GridEXColumn = dtContact.Columns.Add("CRMfusion__Select")
            colUseCheckBox.Caption = ""
            colUseCheckBox.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
            colUseCheckBox.Selectable = True
            colUseCheckBox.EditType = Janus.Windows.GridEX.EditType.CheckBox
            colUseCheckBox.Width = 40
            colUseCheckBox.BoundMode = Janus.Windows.GridEX.ColumnBoundMode.Bound
            colUseCheckBox.CheckBoxTriState = False

            'Add Salesforce View Button Column
            Dim SfViewBtn As Janus.Windows.GridEX.GridEXColumn = dtContact.Columns.Add("View")
            SfViewBtn.ButtonStyle = Janus.Windows.GridEX.ButtonStyle.PushButton
            SfViewBtn.Caption = ""
            SfViewBtn.ButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
            SfViewBtn.ButtonImage = _gridImageList.Images(32)
            SfViewBtn.Width = 27
            SfViewBtn.AllowSize = False
            SfViewBtn.AllowSort = False

            'add more columns to the table
            For Each dr As DataRow In _mCurrentScenario.ContactFieldsToShow.Tables(0).Select("Field <> ''", "Order")
                Dim col As Janus.Windows.GridEX.GridEXColumn = dtContact.Columns.Add(dr("Field"))
                col.Caption = dr("Field")
                col.DataMember = dr("Field")
                col.EditType = Janus.Windows.GridEX.EditType.NoEdit
                col.ColumnType = Janus.Windows.GridEX.ColumnType.Text
                col.Width = 120
            Next

            If IsNothing(dtContact.Columns("Id")) Then
                Dim col2 As Janus.Windows.GridEX.GridEXColumn = dtContact.Columns.Add("Id")
                col2.Caption = "Id"
                col2.DataMember = "Id"
                col2.Visible = False
            End If

            ' Same pattern as for Account: set the root, capture the layout, bind it to
            ' ContactRel, then attach the table to dtLead.
            gridEXLeadConvert.RootTable = dtContact

            'set the layout
            Dim ContactLayout As Janus.Windows.GridEX.GridEXLayout = gridEXLeadConvert.GetLayout
            ContactLayout.Key = "ContactRel"

            ContactLayout.DataSource = DisplayDataSet
            ContactLayout.DataMember = "ContactRel"
            'Add table layout
            gridEXLeadConvert.Layouts.Add(ContactLayout)

            dtLead.ChildTables.Add(dtContact)


        End If

        ' The Lead table becomes the root last, so the final layout includes any Account and
        ' Contact child tables already attached.
        gridEXLeadConvert.RootTable = dtLead

        'set the layout
        Dim LeadLayout As Janus.Windows.GridEX.GridEXLayout = gridEXLeadConvert.GetLayout
        LeadLayout.Key = "Lead"
        LeadLayout.DataSource = DisplayDataSet
        LeadLayout.DataMember = "Lead"
        gridEXLeadConvert.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.NoSelection

        'Add table layout
        gridEXLeadConvert.Layouts.Add(LeadLayout)

        'Set Current Layout
        gridEXLeadConvert.CurrentLayout = gridEXLeadConvert.Layouts("Lead")
        gridEXLeadConvert.GroupByBoxVisible = True
        ' Binding happens after the Lead layout is made current and before grouping is loaded and
        ' the cursor is placed on the first row.
        gridEXLeadConvert.SetDataBinding(DisplayDataSet.Tables("Lead"), "")
        gridEXLeadConvert.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        LoadGridGrouping()
        gridEXLeadConvert.Row = 0
        'setup find button
        findGridEx1.GridExToSearch = gridEXLeadConvert
        gridEXLeadConvert.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003

    End Sub

    Private ReadOnly Property MassEffectloadingDT As Boolean
        Get
            ' True while either the find-matches timer or the retrieve-fields timer is enabled;
            ' SalesforceEditClick exits early in that case.
            Return tmrFindMatches.Enabled OrElse tmrRetrieveFields.Enabled
        End Get
    End Property

    ''' <summary>
    ''' Works only from the grid's current row and column, never from sender or e, so the
    ''' double-click path can call it with Nothing. It maps the table key to an object, validates
    ''' the field, shows a dialog over the cell, and on confirmation writes the value and reloads
    ''' the record.
    ''' </summary>
    Protected Sub SalesforceEditClick(ByVal sender As Object, ByVal e As System.EventArgs)

        'Get ObjectType, Field, CurrentValue, NewLocation, UpdateMode and ButtonText 
        'Get Point
        Dim p As Point
        Dim r As Rectangle
        Dim objectName As String
        Dim pullFields As String()

        If MassEffectloadingDT Then
            Exit Sub
        End If

        Dim field As String
        Dim tableName As String

        ' Only two-part fields whose prefix is Owner or RecordType can be edited; they are
        ' rewritten to the parent Id field, so "Owner.Name" becomes "OwnerId".
        Dim parentField() As String = {"Owner", "RecordType"}

        Dim msedc As New MassEffectSetConstant()

        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, msedc, msedc.officeFormAdornerDT)


        field = gridEXLeadConvert.CurrentColumn.DataMember
        'Get SalesForce Object Name
        Select Case gridEXLeadConvert.CurrentTable.Key.ToLower
            Case "lead"
                tableName = "Lead"
            Case "contactrel"
                tableName = "Contact"
            Case "accountrel"
                tableName = "Account"
            Case Else
                Exit Sub
        End Select

        ' The number of dot-separated parts picks the path: "Email" (1 part) is checked against
        ' metadata, "Owner.Name" (2 parts) is remapped, and "Account.Owner.Name" (3 parts) is
        ' refused.
        Select Case field.Split(".").Length
            Case 1
                'Make sure field is updateable
                Try
                    ' When no metadata row matches the field, indexing (0) throws, and the catch
                    ' shows the generic refusal instead.
                    If DTGlobalMetaData.MetaDataTable(tableName).Select("Field = '" & field & "'")(0)("Updateable") = False Then
                        MsgBox("This is a Non-Updateable field")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("You can not edit this field")
                    Exit Sub
                End Try
            Case 2
                'Make sure field is updateable
                If InListArray(field.Split(".")(0), parentField, False) Then
                    field = field.Split(".")(0) & "Id"
                Else
                    MsgBox("You can not edit this sub object")
                    Exit Sub
                End If
            Case Else
                MsgBox("You can not edit this fields as it references 2 levels below the current record")
                Exit Sub
        End Select

        ' Cell bounds are converted to screen coordinates so that the dialog opens over the
        ' clicked cell.
        r = gridEXLeadConvert.GetCellBounds(gridEXLeadConvert.GetRow().Position, gridEXLeadConvert.Col)
        p = gridEXLeadConvert.PointToScreen(r.Location)

        objectName = tableName


        'Set Field info
        msedc.ObjectType = objectName
        msedc.Field = field
        ' After a remap, the current value is read from the remapped column, such as OwnerId, in
        ' the bound DataRow.
        msedc.CurrentValue = DbVarAsString(gridEXLeadConvert.GetRow.DataRow.Item(field))
        msedc.NewLocation = p
        msedc.UpdateMode = True
        msedc.ButtonText = "Update Value"
        msedc.FormText = "Salesforce Update"

        msedc.HideLoadDateButton = True


        ' ShowValues runs before the dialog; when it flags NonValidField, no dialog is shown, and
        ' ReturnStatus alone decides whether the write goes ahead.
        msedc.ShowValues()

        'Exit if field is not updateable
        If msedc.NonValidField = False Then
            msedc.ShowDialog(gridEXLeadConvert)
        End If

        'Exit if user clicks the X on the form
        If msedc.ReturnStatus Then


            Dim sfUpdate As New sForceDT
            Dim UpdateFromDb As New sForceDT.RetreiveIntoDataSetX_UpdateTableByID
            ' Each array holds one element: one field, one value and one record Id for a
            ' single-record update.
            Dim updateFields(0) As String
            Dim updateFieldValues(0) As String
            Dim updateIDs(0) As String

            Try
                EnableScreen4UiControl = False ' need to disable refreshing the grid as it will put the old value back in the cell.
                ' The cell is set before the Salesforce call so that the grid shows the new value
                ' at once, while refreshing stays disabled.
                gridEXLeadConvert.CurrentRow.Cells.Item(field).Value = msedc.SetValue
                updateFieldValues(0) = msedc.SetValue
                updateFields(0) = msedc.Field
                updateIDs(0) = gridEXLeadConvert.GetRow.DataRow.Item("id")

                ' An empty value passes the field name only in the last argument, with no field or
                ' value arrays; a non-empty value passes the field and value arrays instead.
                If msedc.SetValue.Length = 0 Then
                    sfUpdate.UpdateObjectsFromIDs(objectName, updateIDs, Nothing, Nothing, updateFields)
                Else
                    sfUpdate.UpdateObjectsFromIDs(objectName, updateIDs, updateFields, updateFieldValues, Nothing)
                End If

                'need to get the updated data back into the local cache
                'Need to reload the lead record at minimum and the related object
                pullFields = getDisplayFieldNames(objectName)
                ' Re-reads the updated record into the DisplayDataSet table named for the object,
                ' pulling every column that is not a CRMfusion__ column.
                UpdateFromDb.IDS_InDataSet = DisplayDataSet
                UpdateFromDb.IDS_inTable = objectName
                UpdateFromDb.IDS_IDlist = updateIDs
                UpdateFromDb.IDS_pullFields = pullFields
                UpdateFromDb.SelectIntoDataSetSerial()


                ' Refreshing is re-enabled on both the success path and the error path.
                EnableScreen4UiControl = True
            Catch ex As Exception
                MsgBox("Error Updating Object")
                EnableScreen4UiControl = True
            End Try
            ' Lets pending window messages, such as repaints, run before returning.
            Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Collects the table's column names that do not start with "crmfusion__" (any case), in column
    ''' order, growing the array one slot at a time. For example, columns id, CRMfusion__Use and
    ''' Name give {"id","Name"}; if every column is a CRMfusion__ column, the array is never
    ''' allocated and Nothing is returned.
    ''' </summary>
    Private Function getDisplayFieldNames(ByVal tableName As String) As String()

        Dim counter As Integer
        Dim fieldArray() As String

        For Each col As DataColumn In DisplayDataSet.Tables(tableName).Columns
            If col.ColumnName.ToLower.StartsWith("crmfusion__") = False Then
                ReDim Preserve fieldArray(counter)
                fieldArray(counter) = col.ColumnName
                counter = counter + 1
            End If
        Next

        Return fieldArray

    End Function

    Private Sub CopyCellClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim field As String
        Dim val As String
        field = gridEXLeadConvert.CurrentColumn.DataMember
        ' Copies the value from the bound DataRow via the column's DataMember, converted by
        ' DbVarAsString, rather than the grid's displayed text.
        val = DbVarAsString(gridEXLeadConvert.GetRow.DataRow.Item(field))
        Clipboard.SetData(DataFormats.Text, val)

    End Sub
    Private Sub gridEXLeadConvert_LoadingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles gridEXLeadConvert.LoadingRow


        Try
            ' For child rows only, the Select box is checked when the row's Id equals the parent's
            ' CRMfusion__MatchId. For example, MatchId "A1" with Account rows "A1" and "B2" checks
            ' only the first. Any exception, such as a missing Id value, is swallowed and leaves
            ' the box as loaded.
            Select Case e.Row.Table.Key.ToLower
                Case "contactrel", "accountrel"
                    e.Row.Cells.Item("CRMfusion__Select").Value = e.Row.Cells.Item("Id").Value.Equals(e.Row.Parent.Cells.Item("CRMfusion__MatchId").Value)

            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub gridEXLeadConvert_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridEXLeadConvert.CellValueChanged
        ' sets the Lead record as an Update (Parentnode if needed as the Acount Contact as a New record
        Select Case e.Column.Table.Key.ToLower
            Case "lead"
                gridEXLeadConvert.UpdateData()
                If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then
                    DisplayConversionStatus()
                End If
                Exit Sub
            Case "contactrel", "accountrel"
                ' Any change on a child row makes that child the parent's match, whichever way the
                ' box went; the refresh then redraws the grid against the new MatchId.
                gridEXLeadConvert.GetRow.Parent.DataRow.Item("CRMfusion__MatchId") = gridEXLeadConvert.GetRow.Cells.Item("Id").Value()
                gridEXLeadConvert.Refresh()
        End Select
    End Sub

    Private Sub gridEXLeadConvert_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridEXLeadConvert.MouseDown

        Dim GridAreaHit As Janus.Windows.GridEX.GridArea = gridEXLeadConvert.HitTest(e.X, e.Y)
        Dim screenColumn As Janus.Windows.GridEX.GridEXColumn

        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Right
                Select Case GridAreaHit
                    Case Janus.Windows.GridEX.GridArea.Cell
                        Dim canEdit As Boolean = False

                        ' The current row and column are first moved to the clicked cell so that
                        ' the menu handlers (Copy, Update) act on that cell.
                        gridEXLeadConvert.Row = gridEXLeadConvert.RowPositionFromPoint(e.X, e.Y)
                        screenColumn = gridEXLeadConvert.ColumnFromPoint(e.X, e.Y)
                        gridEXLeadConvert.CurrentColumn = screenColumn

                        ' The menu is rebuilt on every right-click, so items depend on the clicked
                        ' table, row and column.
                        MasterMenu.MenuItems.Clear()

                        ' "Move to Final Match" is offered only on Lead rows whose status reads
                        ' "not converted", in any case.
                        If gridEXLeadConvert.CurrentTable.Key.ToLower.Equals("lead") _
                                AndAlso gridEXLeadConvert.CurrentRow.DataRow.Item("CRMfusion__Status").ToString.ToLower.Equals("not converted") Then
                            MasterMenu.MenuItems.Add("Move to Final Match", New System.EventHandler(AddressOf MoveToFinalMatch_Click))
                        End If
                        ' Copy and Update are not offered on CRMfusion__ bookkeeping columns or on
                        ' the View button.
                        If (screenColumn.DataMember.ToLower.StartsWith("crmfusion__") Or screenColumn.DataMember.ToLower.Equals("view")) = False Then
                            MasterMenu.MenuItems.Add("Copy", New System.EventHandler(AddressOf CopyCellClick))

                            Dim metaTableKey As String = gridEXLeadConvert.CurrentTable.Key.ToLower
                            ' The grid key is mapped to a metadata table ("accountrel" to Account,
                            ' "contactrel" to Contact, otherwise Lead), and Update is offered only
                            ' when the field's updateable value is "true".
                            If getMetaFieldValue(DTGlobalMetaData.MetaDataTable(If(metaTableKey = "accountrel", "Account", If(metaTableKey = "contactrel", "Contact", "Lead"))), screenColumn.DataMember, "updateable").ToLower.Equals("true") Then
                                MasterMenu.MenuItems.Add("Update Value in Salesforce", New System.EventHandler(AddressOf SalesforceEditClick))
                            End If
                        End If

                        ' The menu is shown only if at least one item was added.
                        If MasterMenu.MenuItems.Count > 0 Then MasterMenu.Show(gridEXLeadConvert, New Point(e.X, e.Y))


                    Case Janus.Windows.GridEX.GridArea.GroupByBoxArea
                        ' The group-by box menu acts on group rows through the check, uncheck,
                        ' expand and collapse handlers.
                        gridEXLeadConvert.Row = gridEXLeadConvert.RowPositionFromPoint(e.X, e.Y)
                        MasterMenu.MenuItems.Clear()
                        MasterMenu.MenuItems.Add("Check Group", New System.EventHandler(AddressOf CheckGroupAll_Click))
                        MasterMenu.MenuItems.Add("UnCheck Group", New System.EventHandler(AddressOf CheckGroupNone_Click))
                        MasterMenu.MenuItems.Add("Expand Group", New System.EventHandler(AddressOf ExpandGroup_Click))
                        MasterMenu.MenuItems.Add("Collapse Group", New System.EventHandler(AddressOf CollapseGroup_Click))

                        MasterMenu.Show(gridEXLeadConvert, New Point(e.X, e.Y))

                End Select

            Case System.Windows.Forms.MouseButtons.Left
                Select Case e.Clicks
                    Case 1
                        Select Case GridAreaHit
                            Case Janus.Windows.GridEX.GridArea.Cell
                                screenColumn = gridEXLeadConvert.ColumnFromPoint(e.X, e.Y)
                                ' Clicking the Use cell while more than one item is selected
                                ' applies the toggle to the whole selection.
                                If screenColumn.Key.ToLower.Equals("crmfusion__use") _
                                  AndAlso gridEXLeadConvert.SelectedItems.Count > 1 Then
                                    Dim selRow As Integer = gridEXLeadConvert.RowPositionFromPoint(e.X, e.Y)
                                    CheckSelectedRows(selRow)
                                End If
                            Case Else
                        End Select

                    Case 2
                        Select Case GridAreaHit
                            Case Janus.Windows.GridEX.GridArea.Cell
                                screenColumn = gridEXLeadConvert.ColumnFromPoint(e.X, e.Y)
                                ' A double-click makes the clicked cell current and then runs the
                                ' edit, which does its own field checks.
                                gridEXLeadConvert.Row = gridEXLeadConvert.RowPositionFromPoint(e.X, e.Y)
                                gridEXLeadConvert.CurrentColumn = gridEXLeadConvert.ColumnFromPoint(e.X, e.Y)
                                SalesforceEditClick(Nothing, Nothing)
                            Case Else
                        End Select

                End Select

        End Select

    End Sub

    Protected Sub CheckSelectedRows(ByVal selRow As Integer)

        Dim currentRow As Janus.Windows.GridEX.GridEXRow
        ' The target value is the opposite of the clicked row's Use value, so a mixed selection
        ' becomes uniform; for example, an unchecked clicked row checks every selected Lead.
        Dim val As Boolean = Not gridEXLeadConvert.GetRow(selRow).Cells("CRMfusion__Use").Value

        For Each currentSelected As Janus.Windows.GridEX.GridEXSelectedItem In gridEXLeadConvert.SelectedItems
            ' Only record rows of the Lead table are changed; group rows and Account or Contact
            ' child rows are skipped.
            If currentSelected.RowType.Equals(Janus.Windows.GridEX.RowType.Record) Then
                currentRow = currentSelected.GetRow
                If currentRow.Table.Key.ToLower.Equals("lead") Then
                    currentRow.BeginEdit()
                    currentRow.Cells("CRMfusion__Use").Value = val
                    currentRow.EndEdit()
                End If
            End If
        Next
        ' The edits are committed to the data set, and the status display follows the same
        ' row-count limit as in CellValueChanged.
        gridEXLeadConvert.UpdateData()
        If DisplayDataSet.Tables("Lead").Rows.Count < autoUpdateDisplayConversionStatus Then
            DisplayConversionStatus()
        End If

    End Sub

    Private Sub gridEXLeadConvert_ColumnButtonClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridEXLeadConvert.ColumnButtonClick
        ' Every View button, in any of the three tables, opens the clicked row's "id"; DataRow
        ' column lookup by name ignores case when it is unambiguous, so "id" also finds an "Id"
        ' column.
        ShowSalesforceData(gridEXLeadConvert.GetRow.DataRow.Item("id"), False)
    End Sub

    Private Sub gridEXLeadConvert_LinkClicked(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gridEXLeadConvert.LinkClicked
        Dim hotLink As String = DbVarAsString(gridEXLeadConvert.CurrentRow.DataRow.Item(e.Column.Key))
        ' Only a value of exactly 18 characters, the length of a case-safe Salesforce record Id,
        ' is opened; other link values are ignored.
        If hotLink.Length = 18 Then
            ShowSalesforceData(hotLink, False)

        End If

    End Sub


End Class
