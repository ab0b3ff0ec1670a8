' Shows several records of one object type side by side, one column per record ID and one row per
' updateable field, so a user can pick the master record and, for each field, which record's value
' to keep. A caller sets the object type, the field metadata table, the ID list and the master ID,
' then calls STD_ShowData; alternatively it sets STD_StorageSet and calls STD_LoadFromStore to
' rebuild the grid from an earlier storage set. After the form closes, the caller reads
' STD_Status, STD_MasterAccount and STD_StorageSet. Every choice is held in the Use_ boolean
' columns of one storage table. The grid formatting, the double-click handler and the
' default-selection routines all read or rewrite those flags. They are keyed by one ordered ID
' list, and STD_ShowData, SetValue and ResetMaster keep the master ID first in that list.
Imports Janus.Windows.GridEX

Public Class STD_UserLevelDedupe
#Region "Custom Getter Setter Properties"
    ''' <summary>
    ''' Starts False; it becomes True only in the OK handler, so a form closed any other way reports
    ''' False.
    ''' </summary>
    Private m_Status As New Boolean

    Public ReadOnly Property STD_Status() As Boolean
        Get
            Return m_Status
        End Get
    End Property

    Private m_MetaTable As DataTable
    Public Property STD_MetaTable() As DataTable
        Get
            Return m_MetaTable
        End Get
        Set(ByVal Value As DataTable)
            m_MetaTable = Value
        End Set
    End Property

    Private m_ObjectType As String
    Public Property STD_ObjectType() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal Value As String)
            m_ObjectType = Value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: after STD_ShowData or ResetMaster the master ID is at index 0, and
    ''' setBooleanMergeValues relies on that as its fallback choice.
    ''' </summary>
    Private m_ObjectIDs() As String
    Public Property STD_ObjectIDs() As String()
        Get
            Return m_ObjectIDs
        End Get
        Set(ByVal Value As String())
            m_ObjectIDs = Value
        End Set
    End Property

    ''' <summary>
    ''' STD_ShowData reads Length on this value, so a caller sets it to an empty string, not
    ''' Nothing, to make the first ID the master.
    ''' </summary>
    Private m_MasterAccount As String
    Public Property STD_MasterAccount() As String
        Get
            Return m_MasterAccount
        End Get
        Set(ByVal Value As String)
            m_MasterAccount = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds one table named after m_ObjectType; setupGrid binds the grid to it and every selection
    ''' change is written straight into it.
    ''' </summary>
    Private StorageSet As DataSet
    Public Property STD_StorageSet() As DataSet
        Get
            Return StorageSet
        End Get
        Set(ByVal Value As DataSet)
            StorageSet = Value
        End Set
    End Property

#End Region
#Region "Public Run Functions"
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of the style manager is changed.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds styles and the grid from whatever StorageSet, m_ObjectIDs and m_ObjectType already
    ''' hold, without fetching data or resetting any Use flags.
    ''' </summary>
    Public Sub STD_LoadFromStore()
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

        BuildGridStyles()
        setupGrid()
    End Sub

    Public Sub STD_ShowData()
        util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

        BuildGridStyles()
        ' Either branch leaves the master as element 0 of m_ObjectIDs before LoadData creates one
        ' column set per ID.
        If m_MasterAccount.Length = 0 Then
            ' Master must be the first sf id of the list.
            m_MasterAccount = m_ObjectIDs(0)
        Else
            ' reorder the id list to force master to the first id
            m_ObjectIDs = ReOrderIdList(m_ObjectIDs, m_MasterAccount)
        End If
        ' The order of steps matters: LoadData creates the storage table that every later step
        ' works on, and setDefaultMerge has to run before setBooleanMergeValues so that boolean
        ' fields get their own default.
        LoadData()
        FillRefFields()
        setupGrid()
        orderData()
        setDefaultMerge()
        setBooleanMergeValues()
    End Sub

#End Region
#Region "Grid Handling Functions"
#Region "Build Style"
    Dim fsMasterRecord As New GridEXFormatStyle
    Dim fsSlaveRecord As New GridEXFormatStyle
    Dim fsUsedSame As New GridEXFormatStyle
    Dim fsUsedUnique As New GridEXFormatStyle
    Dim fsNotUsedSame As New GridEXFormatStyle
    Dim fsNotUsedUnique As New GridEXFormatStyle

    ''' <summary>
    ''' These styles are shared fields that GridEXMerge_FormattingRow assigns to cells, so they have
    ''' to be configured before the grid is bound and drawn.
    ''' </summary>
    Private Sub BuildGridStyles()
        ' master formatting
        fsMasterRecord.BackColor = Color.Green
        fsMasterRecord.ForeColor = Color.Black
        fsMasterRecord.FontBold = Janus.Windows.GridEX.TriState.True
        fsMasterRecord.ImageHorizontalAlignment = ImageHorizontalAlignment.Far

        fsSlaveRecord.BackColor = Color.White
        fsSlaveRecord.ForeColor = Color.Red

        ' cell reversed formatting
        fsUsedSame.BackColor = Color.LemonChiffon
        fsUsedSame.ForeColor = Color.Black

        fsUsedUnique.BackColor = Color.LemonChiffon
        fsUsedUnique.ForeColor = Color.DarkGreen

        fsNotUsedSame.BackColor = Color.White
        fsNotUsedSame.ForeColor = Color.Green

        fsNotUsedUnique.BackColor = Color.White
        fsNotUsedUnique.ForeColor = Color.Red

    End Sub

#End Region 'Build Style
    ''' <summary>
    ''' Moves master to index 0 and keeps the remaining IDs in their original order, e.g.
    ''' {"a","b","c"} with master "b" gives {"b","a","c"}. The output has the same length as the
    ''' input, so master is expected to appear exactly once in idList.
    ''' </summary>
    Private Function ReOrderIdList(idList() As String, master As String) As String()
        Dim x, f As Integer
        Dim nuArr() As String
        x = 1
        ReDim nuArr(UBound(idList))
        nuArr(0) = master
        For f = 0 To idList.Length - 1
            If Not idList(f).Equals(master) Then
                nuArr(x) = idList(f)
                x += 1
            End If
        Next
        Return nuArr
    End Function

    ''' <summary>
    ''' Creates fixed columns for field metadata and the per-row flags, then three columns per ID.
    ''' For example, IDs {"x","y"} add Record_x, Reference_x, Use_x, Record_y, Reference_y and
    ''' Use_y.
    ''' </summary>
    Private Function buildStorageDataSet(tabName As String, objectIDs() As String) As DataSet
        Dim i As String
        Dim retSet As New DataSet
        Dim dTab As DataTable = retSet.Tables.Add(tabName)
        dTab.Columns.Add("Field", GetType(System.String))
        dTab.Columns.Add("Label", GetType(System.String))
        dTab.Columns.Add("Order", GetType(System.Int64))
        dTab.Columns.Add("Merge", GetType(System.Boolean))
        dTab.Columns.Add("AllSame", GetType(System.Boolean))
        For Each i In objectIDs
            dTab.Columns.Add("Record_" & i, GetType(System.String))
            dTab.Columns.Add("Reference_" & i, GetType(System.String))
            dTab.Columns.Add("Use_" & i, GetType(System.Boolean))
        Next
        dTab.AcceptChanges()
        retSet.AcceptChanges()
        Return retSet
    End Function

    Private Sub GridEXMerge_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles GridEXMerge.FormattingRow
        Try
            ' Colours each record cell from the Use flags. On the master row, the chosen record is
            ' shown in green and bold and the others in red. On field rows, a used value gets
            ' fsUsedSame. An unused value that equals the master row's chosen value gets
            ' fsNotUsedSame, and any other value gets fsNotUsedUnique. Any exception stops the
            ' loop and leaves the styles assigned so far.
            If e.Row.RowType = RowType.Record Then

                Dim mVal As String = ""

                If e.Row.Cells("field").Value = "_Master" Then ' do the master row
                    Dim mId As String
                    For Each mId In m_ObjectIDs
                        If e.Row.Cells("Use_" & mId).Value = True Then
                            e.Row.Cells("Record_" & mId).FormatStyle = fsMasterRecord
                        Else
                            e.Row.Cells("Record_" & mId).FormatStyle = fsSlaveRecord
                        End If
                    Next
                Else
                    Dim recList As DataRowView = e.Row.DataRow
                    mVal = getMasterValue(recList)
                    Dim fId As String
                    For Each fId In m_ObjectIDs
                        If e.Row.Cells("Use_" & fId).Value = True Then
                            e.Row.Cells("Record_" & fId).FormatStyle = fsUsedSame
                        Else
                            If e.Row.Cells("Record_" & fId).Value.Equals(mVal) Then
                                e.Row.Cells("Record_" & fId).FormatStyle = fsNotUsedSame
                            Else
                                e.Row.Cells("Record_" & fId).FormatStyle = fsNotUsedUnique
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the Record_ value of the first ID, in m_ObjectIDs order, whose Use_ flag is true. It
    ''' returns "" when no flag is set or when reading the row throws.
    ''' </summary>
    Private Function getMasterValue(ByRef dRow As DataRowView) As String
        Dim retString As String
        Dim mRow As String
        Try
            For Each mRow In m_ObjectIDs
                If dRow.Item("Use_" & mRow) = True Then
                    retString = dRow.Item("Record_" & mRow)
                    Return retString
                End If
            Next
            retString = ""
        Catch ex As Exception
            retString = ""
        End Try
        Return retString
    End Function

    ''' <summary>
    ''' Only a left double-click on a Record_ cell changes a selection; the hidden Use_ columns and
    ''' the Label column are ignored.
    ''' </summary>
    Private Sub GridEXMerge_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXMerge.MouseDown
        Dim HTI As Janus.Windows.GridEX.GridArea
        HTI = GridEXMerge.HitTest(e.X, e.Y)
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left
                Select Case e.Clicks
                    Case 2 'double click
                        If HTI = Janus.Windows.GridEX.GridArea.Cell Then
                            Dim col As GridEXColumn = GridEXMerge.ColumnFromPoint(e.X, e.Y)
                            ' only edit the record columns
                            If col.Key.ToLower.StartsWith("record_") Then
                                SetValue(GridEXMerge.RowPositionFromPoint(e.X, e.Y), col)
                            End If
                        End If
                End Select
        End Select
    End Sub

    Private Sub SetValue(gridRow As Integer, gridCol As Janus.Windows.GridEX.GridEXColumn)
        Dim dRow As System.Data.DataRow
        Dim fId As String
        Dim rName As String
        Dim i As String
        Dim masterID As String = ""
        Try
            GridEXMerge.Row = gridRow
            ' Finds the storage row by its Field name, not by grid position, because the grid's
            ' sort order differs from the table's row order. Single quotes are doubled so the name
            ' is valid inside the Select filter.
            dRow = StorageSet.Tables(m_ObjectType).Select("Field = '" & CStr(GridEXMerge.GetRow.Cells("Field").Value).Replace("'", "''") & "'")(0)
            ' The record ID is the text after the first underscore, so "Record_abc" gives "abc".
            rName = gridCol.Key.Substring(gridCol.Key.IndexOf("_") + 1)
            ' Fields that can merge let any number of records be chosen, so a click toggles just
            ' that record. Every other field is exclusive: the clicked record is set and all
            ' others are cleared.
            If dRow.Item("Merge") Then
                dRow.Item("Use_" & rName) = Not dRow.Item("Use_" & rName) ' toggle the current value
            Else
                ' set all values to false and then set the correct value
                For Each fId In m_ObjectIDs
                    i = fId
                    If i.Equals(rName) Then
                        ' this is the record to set
                        dRow.Item("Use_" & i) = True
                        ' On the master row the visible text is rewritten as well, because
                        ' getMasterID finds the master by reading that text.
                        If dRow.Item("field") = "_Master" Then
                            dRow.Item("Record_" & i) = " Master "
                            masterID = i
                        End If
                    Else
                        dRow.Item("Use_" & i) = False
                        If dRow.Item("field") = "_Master" Then
                            dRow.Item("Record_" & i) = " Not Master "
                        End If
                    End If

                Next
            End If
            GridEXMerge.Col = gridCol.Index
            GridEXMerge.Update()
            ' masterID is only set when the master row was clicked. Changing the master then
            ' resets every field selection, because the defaults depend on which ID is first.
            If masterID.Length > 0 Then
                ' we need to reorder the idlist 
                STD_MasterAccount = masterID
                ResetMaster()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves the new master to the front, clears every Use flag including the master row's, and
    ''' then reapplies the defaults. The master row gets its flag back in setDefaultMerge, because
    ''' its Record text is non-empty and the new master is now the first ID.
    ''' </summary>
    Sub ResetMaster()
        m_ObjectIDs = ReOrderIdList(m_ObjectIDs, STD_MasterAccount)
        For Each dRow As DataRow In StorageSet.Tables(m_ObjectType).Rows
            For Each fId As String In m_ObjectIDs
                dRow.Item("Use_" & fId) = False
            Next
        Next
        StorageSet.AcceptChanges()
        setDefaultMerge()
        setBooleanMergeValues()
    End Sub

    ''' <summary>
    ''' Compares each element with the one before it, so the result is true only when all elements
    ''' are identical. An array with one element or none returns True, because the loop does not
    ''' run.
    ''' </summary>
    Public Function equalString(checkArr() As String) As Boolean
        Dim x As Integer
        For x = 1 To UBound(checkArr)
            If Not checkArr(x - 1).Equals(checkArr(x)) Then
                equalString = False
                Exit Function
            End If
        Next
        equalString = True
    End Function

    Private Sub orderData()
        Dim cRecord As DataRow
        Dim x, lastCol, count As Integer
        Dim itemArr() As String
        Dim dataFound As Boolean
        ' Starts at row 1 because LoadData adds the _Master row first, and that row keeps Order 0
        ' so it sorts to the top.
        For count = 1 To StorageSet.Tables(m_ObjectType).Rows.Count - 1
            cRecord = StorageSet.Tables(m_ObjectType).Rows(count)
            lastCol = 10
            dataFound = False
            ReDim itemArr(UBound(m_ObjectIDs))
            For x = 0 To UBound(m_ObjectIDs)
                itemArr(x) = util.DbVarAsString(cRecord("Record_" & m_ObjectIDs(x)))
                If itemArr(x).Length > 0 Then
                    dataFound = True
                End If
            Next
            If Not dataFound Then
                lastCol += 10
            End If
            ' Resulting sort keys: values that differ get 10, identical non-empty values get 20,
            ' and rows where every record is empty get 30. For example, "A","B" gives 10, "A","A"
            ' gives 20, and "","" gives 20+10=30. This overwrites the sequential order that
            ' LoadData assigned.
            If equalString(itemArr) Then
                cRecord("Order") = lastCol + 10
            Else
                cRecord("Order") = lastCol ' <-- this must allways be 10 or 20.
            End If

        Next

    End Sub

    ''' <summary>
    ''' For each row, marks the first ID (the master first) that has a non-empty value. On Merge
    ''' rows it marks every ID with a value instead. For example, values "", "B", "C" mark only the
    ''' second ID on a normal row, but the second and third on a Merge row. A row where every value
    ''' is empty gets no flag.
    ''' </summary>
    Private Sub setDefaultMerge()

        For Each cRecord As DataRow In StorageSet.Tables(m_ObjectType).Rows
            For x As Integer = 0 To UBound(m_ObjectIDs)
                If util.DbVarAsString(cRecord("Record_" & m_ObjectIDs(x))).Length > 0 Then
                    cRecord("Use_" & m_ObjectIDs(x)) = True
                    If Not cRecord("Merge") Then
                        ' not multi for, no need to keep checking values
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub setBooleanMergeValues()
        Dim fldType As String
        Dim x As Integer
        Dim nuVal As String
        Dim retVal As Boolean = False

        For Each cRecord As DataRow In StorageSet.Tables(m_ObjectType).Rows
            retVal = False
            ' Rows whose Field starts with an underscore, such as _Master, are skipped; only
            ' fields typed boolean in the metadata are changed.
            If Not cRecord("Field").ToString.StartsWith("_") Then
                fldType = util.getMetaFieldType(m_MetaTable, cRecord("Field"))
                If fldType.ToLower.Equals("boolean") Then
                    For x = 0 To UBound(m_ObjectIDs)
                        cRecord("Use_" & m_ObjectIDs(x)) = False
                        nuVal = util.DbVarAsString(cRecord("Record_" & m_ObjectIDs(x)))
                        ' The first record holding a true value wins. For example,
                        ' "false","true","true" marks only the second ID. If no record is true,
                        ' the fallback marks index 0, which is the master.
                        If (nuVal.Length > 0) AndAlso (CBool(nuVal)) Then
                            cRecord("Use_" & m_ObjectIDs(x)) = True
                            retVal = True
                            Exit For
                        End If
                    Next
                    If Not retVal Then
                        cRecord("Use_" & m_ObjectIDs(0)) = True
                    End If
                End If
            End If
        Next
    End Sub
#Region "Load Data"
    Private Sub LoadData()
        Dim ri, nuRow As DataRow
        Dim fieldCnt As Integer = 10
        ' this will manage the field list
        Dim sfData As New sForceDT
        Dim srcSet As New DataSet
        Dim bldList As String
        ' The id field is kept at index 0 so the fetch returns each record's ID, but the storage
        ' loop below skips it and it never becomes a grid row.
        Dim fldList() As String = {"id"} ' id is first row
        Dim typeList() As Integer = {0} ' the type of row
        Dim ti As Integer = 1
        Dim fr As DataRow
        ' Only fields whose metadata row passes the "updateable" filter are loaded. typeList stays
        ' parallel to fldList, index for index.
        For Each fr In m_MetaTable.Select("updateable")
            ReDim Preserve fldList(ti)
            ReDim Preserve typeList(ti)
            fldList(ti) = fr("field")
            typeList(ti) = fr("soapType")
            ti += 1
        Next
        srcSet = sfUtility.BuildDumpDataSet("tempload", m_ObjectType, fldList, typeList)

        bldList = util.strArray2CSV(fldList, ",", "", "", "")
        ' The fetch fills srcSet with one row per ID in m_ObjectIDs.
        sfData.RetreiveIntoDataSet(srcSet, bldList, m_ObjectType, m_ObjectIDs, "")
        StorageSet = buildStorageDataSet(m_ObjectType, m_ObjectIDs)

        With StorageSet.Tables(m_ObjectType)
            ' The _Master row is added first, so it is row 0; orderData and getMasterID depend on
            ' that. Its Record text " Master " or " Not Master " is what getMasterID later reads
            ' back.
            nuRow = .NewRow
            nuRow("field") = "_Master"
            nuRow("label") = "Master Record"
            nuRow("Order") = 0
            nuRow("Merge") = False
            For Each n As String In m_ObjectIDs
                If n.Equals(m_MasterAccount) Then
                    nuRow("Record_" & n) = " Master "
                    nuRow("Use_" & n) = True
                Else
                    nuRow("Record_" & n) = " Not Master "
                    nuRow("Use_" & n) = False
                End If
            Next
            .Rows.Add(nuRow)


            ' load the storage table
            For Each ciElem As String In fldList
                If Not ciElem.ToLower.Equals("id") Then

                    nuRow = .NewRow
                    nuRow("Field") = ciElem
                    nuRow("Label") = util.getMetaFieldValue(m_MetaTable, ciElem, "label")
                    ' Fields shown as a multi-select picklist or a text area are marked as
                    ' mergeable, so several records' values can be chosen for them, unless the
                    ' field name contains "street".
                    If util.inList(util.getMetaFieldValue(m_MetaTable, ciElem, "displayType"), "multipicklist,textarea") And ciElem.ToLower.IndexOf("street") < 0 Then
                        nuRow("Merge") = True
                    Else
                        nuRow("Merge") = False
                    End If
                    nuRow("Order") = fieldCnt
                    fieldCnt += 1

                    ' load the reference field values
                    For Each ri In srcSet.Tables(m_ObjectType).Rows
                        ' Columns are found through the id value of each fetched row, so those ids
                        ' have to match the strings in m_ObjectIDs that buildStorageDataSet used.
                        ' The Reference_ copy keeps the raw value after FillRefFields replaces the
                        ' Record_ display value.
                        nuRow("Record_" & ri("id")) = ri(ciElem) ' this is all it needs.
                        nuRow("Reference_" & ri("id")) = ri(ciElem)
                        nuRow("Use_" & ri("id")) = False ' clear the initial value
                    Next
                    .Rows.Add(nuRow)

                End If

            Next

            .AcceptChanges()
        End With
        StorageSet.AcceptChanges()
    End Sub

#End Region 'Load Data


    ''' <summary>
    ''' For fields whose metadata "reference" target is User, RecordType, Group or Campaign,
    ''' replaces the shown Record_ value with the result of getLinkedValue. An empty result keeps
    ''' the raw value, and Reference_ is never changed.
    ''' </summary>
    Private Sub FillRefFields()
        Dim nuVal As String
        Dim nonRefList() As String = {"User", "RecordType", "Group", "Campaign"}
        For Each cRecord As DataRow In StorageSet.Tables(m_ObjectType).Rows
            If util.InListArray(util.getMetaFieldValue(m_MetaTable, cRecord("Field"), "reference"), nonRefList, False) Then
                For Each n As String In m_ObjectIDs
                    nuVal = sfUtility.getLinkedValue(util.DbVarAsString(cRecord("Record_" & n)))
                    If nuVal.Length > 0 Then cRecord("Record_" & n) = nuVal
                Next
            End If
        Next
    End Sub

#Region "Set up Grid"

    Private Sub setupGrid()
        Dim retTable As GridEXTable
        Dim nuLayout As GridEXLayout
        Dim nuCol As GridEXColumn

        ' Clearing the tables and layouts first lets this run again, for example from
        ' STD_LoadFromStore, without adding duplicate tables or layouts.
        GridEXMerge.Tables.Clear()
        GridEXMerge.Layouts.Clear()

        retTable = New GridEXTable
        retTable.DataMember = m_ObjectType
        ' The key "Merge" is how UiButtonOriginalOrder_Click finds this table again.
        retTable.Key = "Merge"
        retTable.ColumnHeaders = InheritableBoolean.True

        'build the table columns
        With retTable
            nuCol = .Columns.Add("Field")
            nuCol.ColumnType = ColumnType.Text
            nuCol.Key = "Field"
            nuCol.DataMember = "Field"
            nuCol.Visible = False
            nuCol.AllowSort = False

            nuCol = .Columns.Add("Label")
            nuCol.ColumnType = ColumnType.Text
            nuCol.Key = "Label"
            nuCol.DataMember = "Label"
            nuCol.Caption = "Field Name"
            nuCol.Visible = True
            nuCol.AllowSort = True
            nuCol.EditType = EditType.NoEdit

            nuCol = .Columns.Add("Order")
            nuCol.ColumnType = ColumnType.Text
            nuCol.Key = "Order"
            nuCol.DataMember = "Order"
            nuCol.Visible = False
            nuCol.AllowSort = True
        End With

        'load the table columns with the data columns both IDs

        For Each i As String In m_ObjectIDs
            With retTable
                nuCol = .Columns.Add("Record_" & i)
                nuCol.ColumnType = ColumnType.Text
                nuCol.EditType = EditType.NoEdit
                nuCol.Key = "Record_" & i
                nuCol.DataMember = "Record_" & i
                nuCol.Visible = True
                nuCol.AllowSort = False

                nuCol = .Columns.Add("Use_" & i)
                nuCol.ColumnType = ColumnType.CheckBox
                nuCol.Key = "Use_" & i
                nuCol.DataMember = "Use_" & i
                nuCol.Visible = False
                nuCol.AllowSort = False
            End With
        Next


        retTable.SortKeys.Clear()
        ' Sorting by Order puts the master row first, then fields whose values differ, then
        ' identical ones, then empty ones; Label orders fields inside each group.
        retTable.SortKeys.Add(New GridEXSortKey(retTable.Columns("Order")))
        retTable.SortKeys.Add(New GridEXSortKey(retTable.Columns("Label")))

        ' now that everything is set up we can load the table to the grid
        GridEXMerge.RootTable = retTable

        nuLayout = GridEXMerge.GetLayout
        nuLayout.Key = "Merge"
        nuLayout.DataSource = StorageSet
        nuLayout.DataMember = m_ObjectType
        GridEXMerge.Layouts.Add(nuLayout)
        GridEXMerge.CurrentLayout = GridEXMerge.Layouts("Merge")
        GridEXMerge.SetDataBinding(StorageSet.Tables(m_ObjectType), "")

        GridEXMerge.ColumnAutoResize = True
        GridEXMerge.GroupByBoxVisible = False
        GridEXMerge.CellSelectionMode = CellSelectionMode.SingleCell
        GridEXMerge.VisualStyleAreas.ScrollBarsStyle = CType(1, VisualStyle)

    End Sub

#End Region 'Set up Grid
#End Region 'Handling Functions
#Region "Button and Form Functions"
    ''' <summary>
    ''' Puts back the default Order-then-Label sort after the user has sorted by clicking the Field
    ''' Name header.
    ''' </summary>
    Private Sub UiButtonOriginalOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOriginalOrder.Click
        Dim retTable As GridEXTable

        retTable = GridEXMerge.Tables("Merge")

        retTable.SortKeys.Clear()
        retTable.SortKeys.Add(New GridEXSortKey(retTable.Columns("Order")))
        retTable.SortKeys.Add(New GridEXSortKey(retTable.Columns("Label")))
    End Sub

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        ' The master is read back from the master row's text rather than kept from
        ' STD_MasterAccount, so whatever that row shows is what the caller gets.
        m_MasterAccount = getMasterID()
        m_Status = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_Status = False
        Me.Close()
    End Sub

    Private Function getMasterID() As String
        Dim fId As String
        Try
            ' Returns the ID whose master-row text, trimmed and lower-cased, is exactly "master";
            ' " Not Master " fails this test. It returns "" when no ID matches or the lookup
            ' throws.
            Dim masterRow As DataRow = StorageSet.Tables(m_ObjectType).Select("field = '_Master'")(0)
            For Each fId In m_ObjectIDs
                If util.DbVarAsString(masterRow("Record_" & fId)).ToLower.Trim.Equals("master") Then
                    Return fId
                End If
            Next
        Catch ex As Exception

        End Try
        Return ""
    End Function

    Private Sub STD_UserLevelDedupe_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub HelpIcon1_Load(sender As Object, e As EventArgs) Handles HelpIcon1.Load

    End Sub

#End Region 'Button and Form Functions
End Class
