''' <summary>
''' Lets the user pick fields of one object from a checkable field tree, and keeps the picks in a
''' one-table DataSet ("FieldSelect": Field, Label, Order, SoapType) that a grid displays. Checking
''' a tree node adds a row at the end, unchecking it deletes that row, and deleting a grid row
''' unchecks the matching node and renumbers the rest. Callers set FieldObject and ShowRelationships
''' first, then call SetupControl or a SetData method; each passes them to the tree and ends in
''' setupGrid, which binds the grid. Rows are reordered by dragging a Field or Label cell onto
''' another row or by editing Order, and Order is renumbered to a 0-based run after each change. The
''' read-only properties return the selection as arrays, rows or the DataSet, several of them sorted
''' by Order.
''' </summary>
Public Class FieldSelection
    Private m_Object As String
    ''' <summary>
    ''' Holds the single "FieldSelect" table. It is replaced by makeFieldDataSet in SetupControl and
    ''' FieldSelectSetData_fromSTD, and reused in both SetFieldSelectData overloads.
    ''' </summary>
    Private m_FieldDataSet As System.Data.DataSet
    ''' <summary>
    ''' Declared WithEvents so the RowDeleting and RowDeleted handlers below fire. They only fire
    ''' after a setup method assigns this field.
    ''' </summary>
    Private WithEvents FieldTable As System.Data.DataTable
    ''' <summary>
    ''' When True, setupGrid hides the Label column; the Field column always stays visible.
    ''' </summary>
    Private m_HideFieldName As Boolean = False
    ''' <summary>
    ''' Text cursor that follows the mouse while a row is dragged; it is shown and hidden by
    ''' Timer1_Tick.
    ''' </summary>
    Dim popCur As New PopCursor
    Private m_PopFont As New Font("Microsoft Sans Serif", 9, FontStyle.Bold Or FontStyle.Italic)
    ''' <summary>
    ''' Read only by SetupControl and the SetFieldSelectData overloads before they build the tree,
    ''' so a change takes effect only at the next of those calls.
    ''' </summary>
    Private m_ShowRelationships As Boolean = True

    ''' <summary>
    ''' Copies the style, Office scheme and custom color into the first color scheme of the visual
    ''' style manager.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public ReadOnly Property FieldSelectTable() As DataTable
        Get
            Return m_FieldDataSet.Tables("FieldSelect")
        End Get
    End Property

    Public ReadOnly Property FieldSelectDataSet() As DataSet
        Get
            Return m_FieldDataSet
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 instead of throwing when the DataSet has not been created yet.
    ''' </summary>
    Public ReadOnly Property FieldSelectFieldCount() As Integer
        Get
            Try
                Return m_FieldDataSet.Tables("FieldSelect").Rows.Count
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Public Property ShowRelationships() As Boolean
        Get
            Return m_ShowRelationships
        End Get
        Set(ByVal value As Boolean)
            m_ShowRelationships = value
        End Set
    End Property

    Public Property HideFieldName() As Boolean
        Get
            Return m_HideFieldName
        End Get
        Set(ByVal value As Boolean)
            m_HideFieldName = value
        End Set
    End Property

    ''' <summary>
    ''' Lists every selected field whose name contains a dot, meaning a relationship path such as
    ''' "owner.name". Returns Nothing, not an empty array, when there are none.
    ''' </summary>
    Public ReadOnly Property FieldSelectBadBulkFields() As String()
        Get
            Dim stringResult() As String = Nothing, i As Integer = 0
            For Each fRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
                If DbVarAsString(fRow("Field")).Contains(".") Then
                    ReDim Preserve stringResult(i)
                    stringResult(i) = CStr(fRow("Field"))
                    i += 1
                End If
            Next
            Return stringResult
        End Get
    End Property

    ''' <summary>
    ''' False as soon as one selected field contains a dot; this matches FieldSelectBadBulkFields
    ''' returning a non-empty list.
    ''' </summary>
    Public ReadOnly Property FieldSelectOkForBulk() As Boolean
        Get
            For Each fRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
                If DbVarAsString(fRow("Field")).Contains(".") Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Uses the same filter and sort as FieldSelectTypesByOrder, so element i of both arrays refers
    ''' to the same row. Returns Nothing when no row has a non-empty Field.
    ''' </summary>
    Public ReadOnly Property FieldSelectFieldsByOrder() As String()
        Get
            Dim stringResult() As String = Nothing, i As Integer = 0
            For Each fRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Select("Field <> ''", "Order")
                ReDim Preserve stringResult(i)
                stringResult(i) = CStr(fRow("Field"))
                i += 1
            Next
            Return stringResult
        End Get
    End Property

    Public ReadOnly Property FieldSelectTypesByOrder() As Integer()
        Get
            Dim intResult() As Integer = Nothing, i As Integer = 0
            For Each fRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Select("Field <> ''", "Order")
                ReDim Preserve intResult(i)
                intResult(i) = CInt(fRow("SoapType"))
                i += 1
            Next
            Return intResult
        End Get
    End Property

    ''' <summary>
    ''' Rows with a non-empty Field; an empty SortOrder leaves the rows in the table's own order.
    ''' </summary>
    Public ReadOnly Property FieldSelectFieldRows(Optional ByVal SortOrder As String = "") As DataRow()
        Get
            Return m_FieldDataSet.Tables("FieldSelect").Select("Field <> ''", SortOrder)
        End Get
    End Property

    ''' <summary>
    ''' Follows the table's row order, not Order, and matches FieldSelectTypes index for index. With
    ''' zero rows the array is sized to upper bound -1, so an empty array is returned.
    ''' </summary>
    Public ReadOnly Property FieldSelectFields() As String()
        Get
            Dim stringResult() As String = Nothing
            ReDim stringResult(m_FieldDataSet.Tables("FieldSelect").Rows.Count - 1)
            For i As Integer = 0 To UBound(stringResult)
                stringResult(i) = CStr(m_FieldDataSet.Tables("FieldSelect").Rows(i).Item("Field"))
            Next
            Return stringResult
        End Get
    End Property

    Public ReadOnly Property FieldSelectTypes() As Integer()
        Get
            Dim intResult() As Integer = Nothing
            ReDim intResult(m_FieldDataSet.Tables("FieldSelect").Rows.Count - 1)
            For i As Integer = 0 To UBound(intResult)
                intResult(i) = CInt(m_FieldDataSet.Tables("FieldSelect").Rows(i).Item("SoapType"))
            Next
            Return intResult
        End Get
    End Property

    ''' <summary>
    ''' Removes later duplicates of a field name, ignoring case. Rows are read sorted by Field so
    ''' duplicates sit next to each other, and each row is compared with the last one kept. Example:
    ''' "Name", "name", "Phone" keeps "Name" and "Phone".
    ''' </summary>
    Private Sub CleanDuplicateFields(ByVal inDS As System.Data.DataSet, ByVal tableName As String)
        Dim rowCompare As String = "ZZZZZZZ"
        For Each fRow As DataRow In inDS.Tables(tableName).Select("Field <> ''", "Field")
            If fRow("Field").ToString.ToLower.Equals(rowCompare.ToLower) Then
                fRow.Delete()
            Else
                rowCompare = CStr(fRow("Field"))
            End If
        Next
        ' Commits the deletions so the removed rows leave the table before it is read again.
        inDS.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Loads a saved selection: it dedupes the saved table, checks its visible fields in the tree,
    ''' then copies each saved Order onto the matching selected row.
    ''' </summary>
    Public Sub FieldSelectSetData_fromSTD(ByRef stdFieldDataSet As System.Data.DataSet, ByVal stdObject As String, ByVal ScenarioVersion As Double)
        Dim fieldArray() As String = Nothing, i As Integer = 0, stdRow As DataRow
        CleanDuplicateFields(stdFieldDataSet, stdObject)

        ' Starts with a fresh, empty table, so rows only come from FieldTree1_NodeCheck while the
        ' fields are being checked.
        m_FieldDataSet = makeFieldDataSet()
        FieldTree1.ft_ShowChecks = True
        FieldTree1.ft_UserSpecialFields = False
        FieldTree1.ft_Object = m_Object
        For Each stdRow In stdFieldDataSet.Tables(stdObject).Select("ShowField")
            ReDim Preserve fieldArray(i)
            fieldArray(i) = CStr(stdRow("Field"))
            i += 1
        Next
        ' Must run before the tree is checked so that old field names are checked under their
        ' current names.
        repairOldScenarioFields(fieldArray, ScenarioVersion, stdObject)
        FieldTree1.ft_SetCheckFields(fieldArray)
        For Each fieldRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
            ' Matches saved rows by exact field text; a selected row with no saved match keeps the
            ' Order given when its node was checked.
            For Each stdRow In stdFieldDataSet.Tables(stdObject).Select("Field = '" & fieldRow("Field") & "'")
                fieldRow("Order") = stdRow("Order")
            Next
        Next
        FieldTable = m_FieldDataSet.Tables("FieldSelect")
        ' setupGrid renumbers the copied Order values to 0, 1, 2 … keeping their relative order.
        setupGrid()
    End Sub

    ''' <summary>
    ''' For scenarios older than version 1.1 it swaps id field names for relationship name paths,
    ''' e.g. "ownerid" to "owner.name". Version 1.0 is repaired and 1.1 is left alone. "accountid"
    ''' is replaced only when the object is contact.
    ''' </summary>
    Private Sub repairOldScenarioFields(ByRef ShowFields() As String, ByVal ScenarioVersion As Double, ByVal stdObject As String)
        If ScenarioVersion < 1.1 Then
            replaceListArray(ShowFields, "ownerid", "owner.name")
            replaceListArray(ShowFields, "recordtypeid", "recordtype.name")
            replaceListArray(ShowFields, "lastmodifiedbyid", "lastmodifiedby.name")
            replaceListArray(ShowFields, "createdbyid", "createdby.name")
            If stdObject.ToLower.Equals("contact") Then
                replaceListArray(ShowFields, "accountid", "account.name")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one row per selected field to the caller's table and marks each as shown. The target
    ''' table is not cleared first, and SoapType is not copied.
    ''' </summary>
    Public Sub FieldSelectSetData_toSDT(ByRef stdFieldDataSet As System.Data.DataSet, ByVal stdObject As String)
        Dim stdRow As DataRow
        For Each fieldRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
            stdRow = stdFieldDataSet.Tables(stdObject).NewRow
            stdRow("Field") = fieldRow("Field")
            stdRow("Order") = fieldRow("Order")
            stdRow("Label") = fieldRow("Label")
            stdRow("ShowField") = True
            stdFieldDataSet.Tables(stdObject).Rows.Add(stdRow)
        Next
        stdFieldDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree, checks every field listed in newDS, then takes each field's Order from
    ''' newDS by matching field name.
    ''' </summary>
    Public Sub SetFieldSelectData(ByVal newDS As System.Data.DataSet)
        Dim fieldArray() As String, i As Integer = 0
        If IsNothing(m_FieldDataSet) Then
            m_FieldDataSet = makeFieldDataSet()
        End If
        ' Clearing first keeps rows from an earlier load out of the new selection.
        m_FieldDataSet.Tables("FieldSelect").Clear()
        FieldTree1.ft_ShowChecks = True
        FieldTree1.ft_UserSpecialFields = False
        FieldTree1.ft_Object = m_Object
        FieldTree1.ShowRelationships = m_ShowRelationships
        FieldTree1.ft_BuildFieldTreeView()

        ReDim fieldArray(newDS.Tables("FieldSelect").Rows.Count - 1)
        For Each fldRow As DataRow In newDS.Tables("FieldSelect").Rows
            fieldArray(i) = CStr(fldRow("Field"))
            i += 1
        Next
        FieldTree1.ft_SetCheckFields(fieldArray)
        For Each FieldRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
            For Each stdRow As DataRow In newDS.Tables("FieldSelect").Select("Field = '" & FieldRow("Field") & "'")
                FieldRow("Order") = stdRow("Order")
            Next
        Next
        FieldTable = m_FieldDataSet.Tables("FieldSelect")
        setupGrid()
    End Sub

    ''' <summary>
    ''' Renumbers the Order of every row with a non-empty Field to 0, 1, 2 … by current Order.
    ''' Example: 2.5, 1 and 7 become 1, 0 and 2. Grid moves and row positions depend on this run.
    ''' </summary>
    Private Sub preSortOrderGrid()
        Dim sIndex As Integer = 0
        For Each dr As DataRow In m_FieldDataSet.Tables("FieldSelect").Select("Field <> ''", "Order")
            dr("Order") = sIndex
            sIndex += 1
        Next
        m_FieldDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Same as the DataSet overload, but the order comes from the table's row order. The rows are
    ''' numbered 1, 2, 3 … here and then renumbered from 0 by setupGrid.
    ''' </summary>
    Public Sub SetFieldSelectData(ByVal FieldsToShow() As String)
        Dim FieldArray() As String, i As Integer = 0, FieldOrder As Integer = 1
        If IsNothing(m_FieldDataSet) Then
            m_FieldDataSet = makeFieldDataSet()
        End If
        m_FieldDataSet.Tables("FieldSelect").Clear()
        FieldTree1.ft_ShowChecks = True
        FieldTree1.ft_UserSpecialFields = False
        FieldTree1.ft_Object = m_Object
        FieldTree1.ShowRelationships = m_ShowRelationships
        FieldTree1.ft_BuildFieldTreeView()
        ReDim FieldArray(FieldsToShow.Length - 1)
        For Each st As String In FieldsToShow
            FieldArray(i) = st
            i += 1
        Next
        FieldTree1.ft_SetCheckFields(FieldArray)
        For Each FieldRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Rows
            FieldRow("Order") = FieldOrder
            FieldOrder += 1
        Next
        FieldTable = m_FieldDataSet.Tables("FieldSelect")
        setupGrid()
    End Sub

    Public Property FieldObject() As String
        Get
            Return m_Object
        End Get
        Set(ByVal val As String)
            m_Object = val
        End Set
    End Property

    ''' <summary>
    ''' Prepares an empty selection: the tree is built for the current FieldObject and the grid is
    ''' bound to a new empty table.
    ''' </summary>
    Public Sub SetupControl()
        FieldTree1.ft_ShowChecks = True
        FieldTree1.ft_UserSpecialFields = False
        FieldTree1.ft_Object = m_Object
        FieldTree1.ShowRelationships = m_ShowRelationships
        FieldTree1.ft_BuildFieldTreeView()
        m_FieldDataSet = makeFieldDataSet()
        FieldTable = m_FieldDataSet.Tables("FieldSelect")
        setupGrid()
    End Sub

    ''' <summary>
    ''' Sums the dot-separated parts of every relationship field. Example: "owner.name" adds 2 and
    ''' "account.owner.name" adds 3, giving 5. Returns 0 if the table cannot be read.
    ''' </summary>
    Public ReadOnly Property RelationshipCount() As Integer
        Get
            Try
                Dim relStr As String, relCount As Integer = 0
                For Each theRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Select("Field like '%.%'")
                    relStr = CStr(theRow("Field"))
                    relCount += relStr.Split("."c).Length
                Next
                Return relCount
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Empties the data and the tree and clears the object, so SetupControl or a SetData call is
    ''' needed before reuse.
    ''' </summary>
    Public Sub Clear()
        If Not IsNothing(FieldSelectDataSet) Then
            FieldSelectDataSet.Clear()
        End If
        FieldObject = Nothing
        FieldTree1.ft_Object = Nothing
        FieldTree1.ft_Clear(True)
    End Sub

    ''' <summary>
    ''' Skips fields already in the selection; otherwise it asks the tree to set the node, and any
    ''' new row comes through the node-check path.
    ''' </summary>
    Public Sub AddField(ByVal fieldName As String)
        If Not InListArray(fieldName, FieldSelectFields, False) Then
            FieldTree1.SetandExpandNodes(fieldName, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the table in step with the tree. A checked node appends a row whose Order is the
    ''' current row count, placing it last. An unchecked node deletes the row whose Field equals the
    ''' node's key.
    ''' </summary>
    Private Sub FieldTree1_NodeCheck() Handles FieldTree1.NodeCheck
        Dim nd As LidorSystems.IntegralUI.Lists.TreeNode, wf As WhereField, thisRow As DataRow
        nd = FieldTree1.ft_CurrentNode
        wf = FieldTree1.ft_WhereField
        If Not IsNothing(nd) AndAlso Not IsNothing(wf) Then
            If nd.Checked Then
                thisRow = m_FieldDataSet.Tables("FieldSelect").NewRow
                thisRow("Field") = wf.ProperCaseFullFieldName
                thisRow("Label") = wf.relationLabel
                thisRow("Order") = m_FieldDataSet.Tables("FieldSelect").Rows.Count
                thisRow("SoapType") = wf.SoapType
                m_FieldDataSet.Tables("FieldSelect").Rows.Add(thisRow)
                m_FieldDataSet.Tables("FieldSelect").AcceptChanges()
                m_FieldDataSet.AcceptChanges()
            Else
                Try
                    ' If no row matches, indexing the empty result throws, and the empty Catch
                    ' leaves the table unchanged.
                    thisRow = m_FieldDataSet.Tables("FieldSelect").Select("Field = '" & wf.Key & "'")(0)
                    ' Deleting raises RowDeleting and RowDeleted, which uncheck the node by key
                    ' and renumber Order.
                    thisRow.Delete()
                    m_FieldDataSet.Tables("FieldSelect").AcceptChanges()
                    m_FieldDataSet.AcceptChanges()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid layout from scratch each time. Order is renumbered first so the Order sort
    ''' key shows a 0-based run.
    ''' </summary>
    Private Sub setupGrid()
        preSortOrderGrid()
        GridEXFields.ClearStructure()
        GridEXFields.Layouts.Clear()
        Dim baseTable As New Janus.Windows.GridEX.GridEXTable, clmn As Janus.Windows.GridEX.GridEXColumn
        baseTable.DataMember = "FieldSelect"
        baseTable.Key = "FieldSelect"
        'Set up fields-------------------------
        clmn = baseTable.Columns.Add("Field")
        clmn.DataMember = "Field"
        clmn.Caption = "Field"
        clmn.Width = 120
        clmn.AllowSize = True
        clmn.EditType = Janus.Windows.GridEX.EditType.NoEdit
        clmn.AllowSort = False

        clmn = baseTable.Columns.Add("Label")
        clmn.DataMember = "Label"
        clmn.Caption = "Label"
        clmn.Width = 120
        clmn.AllowSize = True
        clmn.EditType = Janus.Windows.GridEX.EditType.NoEdit
        clmn.AllowSort = False
        ' HideFieldName affects only the Label column.
        clmn.Visible = (Not m_HideFieldName)

        clmn = baseTable.Columns.Add("Order")
        clmn.DataMember = "Order"
        clmn.Caption = "Order"
        clmn.Width = 60
        clmn.AllowSize = False
        ' Order is the only editable column; an edit raises CellUpdated, which renumbers the rows.
        clmn.EditType = Janus.Windows.GridEX.EditType.Numeric
        clmn.UpDownIncrement = 1

        ' Sorting by Order makes grid row positions match the Order values, which moveRowBefore
        ' relies on when it selects the moved row.
        baseTable.SortKeys.Add(New Janus.Windows.GridEX.GridEXSortKey(clmn))

        GridEXFields.RootTable = baseTable
        Dim glew As Janus.Windows.GridEX.GridEXLayout = GridEXFields.GetLayout()
        glew.Key = "FieldSelect"
        glew.DataSource = m_FieldDataSet
        glew.DataMember = "FieldSelect"
        GridEXFields.Layouts.Add(glew)
        GridEXFields.CurrentLayout = GridEXFields.Layouts("FieldSelect")
        GridEXFields.ColumnAutoResize = True
        ' New rows come only from tree checks. Grid deletes are allowed and flow back to the tree
        ' through the RowDeleting handler.
        GridEXFields.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXFields.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXFields.GroupByBoxVisible = False
        GridEXFields.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        'set grid-----------------------------------
        GridEXFields.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2010
    End Sub

    ''' <summary>
    ''' Defines the table schema. Order is Double and SoapType is Short, which the array properties
    ''' convert with CInt.
    ''' </summary>
    Private Function makeFieldDataSet() As System.Data.DataSet
        Dim returnDS As New System.Data.DataSet, dt As DataTable, dc As DataColumn
        dt = returnDS.Tables.Add("FieldSelect")

        dc = New DataColumn("Field", GetType(String))
        dt.Columns.Add(dc)

        dc = New DataColumn("Label", GetType(String))
        dt.Columns.Add(dc)

        dc = New DataColumn("Order", GetType(Double))
        dt.Columns.Add(dc)

        dc = New DataColumn("SoapType", GetType(Short))
        dt.Columns.Add(dc)

        dt.AcceptChanges()
        returnDS.AcceptChanges()
        Return returnDS
    End Function

    ''' <summary>
    ''' While the left button stays down, the text cursor is redrawn at the mouse position plus its
    ''' hot spot offset. Once the button is released the timer stops and the cursor hides.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If System.Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
            Dim p As Point, hp As Point
            p = PointToClient(MousePosition)
            hp = popCur.GetPopHotSpot
            popCur.Show(Me, Point.Add(p, hp))
        Else
            Timer1.Stop()
            popCur.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Moves fromField into toField's place and shifts the rows in between by one. Moving up, 0 A,
    ''' 1 B, 2 C, 3 D with D before B gives A 0, D 1, B 2, C 3. Moving down, A before C gives B 0, A
    ''' 1, C 2, with the moved row ending at tOrder-1.
    ''' </summary>
    Private Sub moveRowBefore(ByVal fromField As String, ByVal toField As String)
        Dim ff As String = fromField, tf As String = toField, fOrder As Integer, tOrder As Integer, crtInt As Integer

        fOrder = CInt(m_FieldDataSet.Tables("FieldSelect").Select("Field = '" & ff & "'")(0).Item("Order"))
        tOrder = CInt(m_FieldDataSet.Tables("FieldSelect").Select("Field = '" & tf & "'")(0).Item("Order"))
        For Each legRow As DataRow In m_FieldDataSet.Tables("FieldSelect").Select("Field <> ''", "Order")
            crtInt = CInt(legRow.Item("Order"))
            If fOrder > tOrder Then 'moving UP
                If crtInt >= tOrder And crtInt < fOrder Then 'if crtInt is inbetween fOrder and tOrder
                    crtInt += 1 'moves down one
                ElseIf crtInt = fOrder Then
                    crtInt = tOrder
                End If
            Else 'moving DOWN
                If crtInt > fOrder And crtInt < tOrder Then
                    crtInt -= 1
                ElseIf crtInt = fOrder Then
                    crtInt = tOrder - 1
                End If
            End If
            legRow.Item("Order") = crtInt
        Next
        m_FieldDataSet.AcceptChanges()
        ' Selects the moved row: its new Order equals its grid position because the grid is sorted
        ' by Order.
        GridEXFields.Row = CInt(m_FieldDataSet.Tables("FieldSelect").Select("Field = '" & ff & "'")(0).Item("Order"))
    End Sub

    ''' <summary>
    ''' Commits the edited Order and renumbers it, e.g. 0, 1, 2 with the last row set to 5 stays
    ''' last as 2.
    ''' </summary>
    Private Sub GridEXFields_CellUpdated(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXFields.CellUpdated
        FieldTable.AcceptChanges()
        preSortOrderGrid()
    End Sub

    ''' <summary>
    ''' Highlights the row under the pointer as a drop target, but only for drags carrying a
    ''' DataRowView.
    ''' </summary>
    Private Sub GridEXFields_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridEXFields.DragOver
        Dim gPoint As Point
        If e.Data.GetDataPresent(GetType(DataRowView)) = True Then
            e.Effect = DragDropEffects.Copy
            gPoint = GridEXFields.PointToClient(New Point(e.X, e.Y))
            GridEXFields.Row = GridEXFields.RowPositionFromPoint(gPoint.X, gPoint.Y)
        End If
    End Sub

    ''' <summary>
    ''' Drops only onto a cell. Dropping a row on itself is ignored, so moveRowBefore never sees
    ''' equal fields.
    ''' </summary>
    Private Sub GridEXFields_DragDrop(sender As Object, e As DragEventArgs) Handles GridEXFields.DragDrop
        Dim gPoint As Point, fromField As String, toField As String, toPos As Integer
        If e.Data.GetDataPresent(GetType(DataRowView)) = True Then
            gPoint = GridEXFields.PointToClient(New Point(e.X, e.Y))
            If GridEXFields.HitTest(gPoint.X, gPoint.Y) = Janus.Windows.GridEX.GridArea.Cell Then
                fromField = CStr(e.Data.GetData(GetType(DataRowView))("Field"))
                toPos = GridEXFields.RowPositionFromPoint(gPoint.X, gPoint.Y)
                toField = CStr(GridEXFields.GetRow(toPos).DataRow("Field"))
                If Not fromField.Equals(toField) Then
                    moveRowBefore(fromField, toField)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag from the Field or Label column only; index 2, Order, is left alone so it can
    ''' be edited. The text cursor and timer start before DoDragDrop so the field name follows the
    ''' mouse.
    ''' </summary>
    Private Sub GridEXFields_MouseDown(sender As Object, e As MouseEventArgs) Handles GridEXFields.MouseDown
        Dim gPoint As Point, colPos As Janus.Windows.GridEX.GridEXColumn
        If e.Button = Windows.Forms.MouseButtons.Left Then
            gPoint = New Point(e.X, e.Y)
            If GridEXFields.HitTest(gPoint.X, gPoint.Y) = Janus.Windows.GridEX.GridArea.Cell Then
                colPos = GridEXFields.ColumnFromPoint(gPoint.X, gPoint.Y)
                If colPos.Index < 2 Then
                    With popCur
                        .popType = PopCursor.epopType.Text
                        .Font = m_PopFont
                        .Opacity = 0.8
                        .popText = CStr(GridEXFields.GetRow(GridEXFields.RowPositionFromPoint(gPoint.X, gPoint.Y)).DataRow("Field"))
                        .PopIt()
                    End With
                    Timer1.Start()
                    GridEXFields.DoDragDrop(GridEXFields.GetRow(GridEXFields.RowPositionFromPoint(gPoint.X, gPoint.Y)).DataRow, DragDropEffects.Copy)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecks the whole tree, then empties the table so no selected rows remain.
    ''' </summary>
    Private Sub UiButtonClear_Click(sender As Object, e As EventArgs) Handles UiButtonClear.Click
        FieldTree1.ft_UncheckAll()
        If m_FieldDataSet IsNot Nothing Then m_FieldDataSet.Tables("FieldSelect").Rows.Clear()
    End Sub

    ''' <summary>
    ''' Commits the delete and closes the gap in Order, e.g. deleting order 1 of 0, 1, 2 leaves 0,
    ''' 1.
    ''' </summary>
    Private Sub FieldTable_RowDeleted(sender As Object, e As DataRowChangeEventArgs) Handles FieldTable.RowDeleted
        FieldTable.AcceptChanges()
        preSortOrderGrid()
    End Sub

    ''' <summary>
    ''' Unchecks the tree node whose key is the lower-cased field name of the row being deleted.
    ''' </summary>
    Private Sub FieldTable_RowDeleting(sender As Object, e As DataRowChangeEventArgs) Handles FieldTable.RowDeleting
        FieldTree1.ft_UnCheckByKey(e.Row.Item("field").ToString.ToLower)
    End Sub

    Private Sub FieldTree1_Load(sender As Object, e As EventArgs) Handles FieldTree1.Load

    End Sub

    Private Sub GridEXFields_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXFields.FormattingRow

    End Sub

    ''' <summary>
    ''' Checks the first level of the tree; each check goes through FieldTree1_NodeCheck, which adds
    ''' the rows.
    ''' </summary>
    Private Sub uIButtonCheckAll_Click(sender As Object, e As EventArgs) Handles uIButtonCheckAll.Click
        FieldTree1.ft_CheckAllFirstLevel()
    End Sub

End Class
