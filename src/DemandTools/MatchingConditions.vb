' A user control for editing a list of match conditions in a GridEX grid bound to a single-table
' DataSet. Each row holds a field to match, a match category and type, the blank, fuzzy, transpose
' and alpha-clean flags, an optional score and a secondary field. SetupControl has to run after
' the name and option properties are set, because it builds the table columns, the dropdown lists
' and the grid layout from them. Assigning MappingDataSet afterwards binds saved rows instead.
' Clicks on field cells open FieldChooser dialogs that are built on first use, and dropdown events
' rewrite the mapping type text and reset the flags.
Imports Janus.Windows.GridEX
Imports Janus.Windows.EditControls
Imports System.ComponentModel
Imports DemandTools.DTGlobals
Imports System.Text.RegularExpressions

Public Class MatchingConditions
    ''' <summary>
    ''' Raised from the grid's RecordUpdated handler, so it fires after each committed row edit,
    ''' including score changes that a host may total with ScoreSumTotals.
    ''' </summary>
    Public Event ScoreChanged()

    Private _mftsPrimary As FieldChooser = Nothing
    ''' <summary>
    ''' The chooser is built and started only on first access, with the current object, relationship
    ''' and encryption settings, and is then reused for every click. The SfdcObject setter and Reset
    ''' set the backing field to Nothing, so the next access rebuilds it for the new object.
    ''' </summary>
    Private ReadOnly Property ftsPrimary() As FieldChooser
        Get
            If IsNothing(_mftsPrimary) Then
                _mftsPrimary = New FieldChooser
                _mftsPrimary.ObjectType = m_sfdcObject
                _mftsPrimary.ShowRelationships = m_ShowRelationships
                _mftsPrimary.ShowEncryptedFields = DTGlobalUserVars.ViewEncryptedData
                _mftsPrimary.MinimumUI = True
                _mftsPrimary.StartUp()
            End If
            Return _mftsPrimary
        End Get
    End Property

    Private _mftsSecondary As FieldChooser = Nothing
    ''' <summary>
    ''' Same as the primary chooser except that its top entry is "[None]", which the MouseDown
    ''' handler turns into an empty SecondaryMatchField.
    ''' </summary>
    Private ReadOnly Property ftsSecondary() As FieldChooser
        Get
            If IsNothing(_mftsSecondary) Then
                _mftsSecondary = New FieldChooser
                _mftsSecondary.ObjectType = m_sfdcObject
                _mftsSecondary.ShowRelationships = m_ShowRelationships
                _mftsSecondary.ShowEncryptedFields = DTGlobalUserVars.ViewEncryptedData
                ' Gives the user a way to pick no field at all for the secondary match.
                _mftsSecondary.TopLevelField = "[None]"
                _mftsSecondary.MinimumUI = True
                _mftsSecondary.StartUp()
            End If
            Return _mftsSecondary
        End Get
    End Property

    Private _mftsToObject As FieldChooser = Nothing
    ''' <summary>
    ''' Lists fields of FromObject instead of SfdcObject; it serves the from-object column and the
    ''' new-row popup when ShowFromObjectField is on. Its cache is cleared only by the SfdcObject
    ''' setter and Reset, not by the FromObject setter.
    ''' </summary>
    Private ReadOnly Property ftsToObject() As FieldChooser
        Get
            If IsNothing(_mftsToObject) Then
                _mftsToObject = New FieldChooser
                _mftsToObject.ObjectType = Me.FromObject
                _mftsToObject.ShowRelationships = m_ShowRelationships
                _mftsToObject.ShowEncryptedFields = DTGlobalUserVars.ViewEncryptedData
                _mftsToObject.MinimumUI = True
                _mftsToObject.StartUp()
            End If
            Return _mftsToObject
        End Get
    End Property

    ''' <summary>
    ''' Name of the object whose fields are matched; field lookups use it, and MatchDataTableName
    ''' falls back to it.
    ''' </summary>
    Dim m_sfdcObject As String = ""
    ''' <summary>
    ''' Built by SetupControl through buildMappingDataSet or replaced through the MappingDataSet
    ''' setter; Reset sets it to Nothing.
    ''' </summary>
    Dim m_MappingDataSet As System.Data.DataSet = Nothing

    Dim m_ShowMatchBlank As Boolean = True
    Dim m_ShowFromField As Boolean = False
    ''' <summary>
    ''' Items for the FromField dropdown; setting it through FromFieldImportColumnList also turns
    ''' ShowFromField on.
    ''' </summary>
    Dim m_FromFieldImportColumnList As String() = Nothing

    Dim m_ShowFromObjectField As Boolean = False
    ''' <summary>
    ''' Name of the column that holds the from-object field; it is used both as a DataColumn name
    ''' and as a grid column key.
    ''' </summary>
    Dim m_FromObjectField As String = String.Empty

    Dim m_FromObject As String = "Lead"
    Dim m_FromObjectFieldCaption As String = "Lead Field"

    ''' <summary>
    ''' These names become both DataColumn names and grid column keys, so they must be set before
    ''' SetupControl builds the table.
    ''' </summary>
    Dim m_MatchBlankName As String = "BlankMatch"
    Dim m_MatchFieldName As String = "MatchField"
    Dim m_MatchFieldNameCaption As String = "Field to Match"

    ''' <summary>
    ''' Filled by SetupControl from the match types table and used as the category and mapping type
    ''' dropdown lists.
    ''' </summary>
    Dim CategoryList() As String
    Dim AllMatchList() As String

    ''' <summary>
    ''' Column index that the DropDown handler makes current before it refills the mapping type
    ''' value list.
    ''' </summary>
    Dim MappingTypeColumn As Integer = 5

    Dim m_ShowRelationships As Boolean = True

    ''' <summary>
    ''' Column whose chooser opens for a newly added row when the FromField column is hidden: the
    ''' from-object column if it is shown, otherwise the match field.
    ''' </summary>
    Private ReadOnly Property NewRowColumnPopUp() As String
        Get
            If Me.ShowFromObjectField = True Then
                Return FromObjectField
            Else
                Return MatchFieldName
            End If
        End Get

    End Property
    Property ShowRelationships() As Boolean
        Get
            Return m_ShowRelationships
        End Get
        Set(ByVal value As Boolean)
            m_ShowRelationships = value
        End Set
    End Property

    ''' <summary>
    ''' An empty stored name falls back to the object name, so with no name set and SfdcObject
    ''' "Contact" the table is called "Contact".
    ''' </summary>
    Property MatchDataTableName() As String
        Get
            If m_MatchDataTableName.Length > 0 Then
                Return m_MatchDataTableName
            Else
                Return m_sfdcObject
            End If
        End Get
        Set(ByVal value As String)
            m_MatchDataTableName = value
        End Set
    End Property
    Private m_MatchDataTableName As String = String.Empty

    Property MatchFieldNameCaption() As String
        Get
            Return m_MatchFieldNameCaption
        End Get
        Set(ByVal value As String)
            m_MatchFieldNameCaption = value
        End Set
    End Property

    Property FromObjectFieldCaption() As String
        Get
            Return m_FromObjectFieldCaption
        End Get
        Set(ByVal value As String)
            m_FromObjectFieldCaption = value
        End Set
    End Property

    Property ShowFromObjectField() As Boolean
        Get
            Return m_ShowFromObjectField
        End Get
        Set(ByVal value As Boolean)
            m_ShowFromObjectField = value
        End Set
    End Property

    Property FromObject() As String
        Get
            Return m_FromObject
        End Get
        Set(ByVal value As String)
            m_FromObject = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this also turns ShowFromObjectField on, even for an empty string. It has to happen
    ''' before SetupControl, which adds the column only when the flag is on.
    ''' </summary>
    Property FromObjectField() As String
        Get
            Return m_FromObjectField
        End Get
        Set(ByVal value As String)
            m_FromObjectField = value
            m_ShowFromObjectField = True
        End Set
    End Property

    Property MatchFieldName() As String
        Get
            Return m_MatchFieldName
        End Get
        Set(ByVal value As String)
            m_MatchFieldName = value
        End Set
    End Property

    Property MatchBlankName() As String
        Get
            Return m_MatchBlankName
        End Get
        Set(ByVal value As String)
            m_MatchBlankName = value
        End Set
    End Property

    ''' <summary>
    ''' The DataSet is built first because the grid layout binds to it, and both lists are built
    ''' before the grid because its value lists are filled from them.
    ''' </summary>
    Sub SetupControl()
        buildMappingDataSet(m_MappingDataSet, Me.MatchDataTableName)
        CategoryList = BuildCategoryList()
        AllMatchList = BuildAllMatchList()
        setupGridExMapping()
    End Sub

    Property SfdcObject() As String
        Get
            Return m_sfdcObject
        End Get
        Set(ByVal value As String)
            ' All three choosers are dropped so that each one is rebuilt for the new object the
            ' next time it is used.
            m_sfdcObject = value
            _mftsPrimary = Nothing
            _mftsSecondary = Nothing
            _mftsToObject = Nothing
        End Set
    End Property

    Property MappingDataSet() As DataSet
        Get
            Return m_MappingDataSet
        End Get
        Set(ByVal value As DataSet)
            ' A Nothing value is ignored and the current DataSet stays bound. Otherwise rows whose
            ' match field no longer resolves are removed before the grid is rebound to the new
            ' data.
            If Not IsNothing(value) Then
                m_MappingDataSet = value
                CleanBadFieldData(m_MappingDataSet, Me.MatchDataTableName, m_MatchFieldName)
                GridEXMapping.SetDataBinding(MappingDataSet, Me.MatchDataTableName)
            End If
        End Set
    End Property

    Property ShowFromField() As Boolean
        Get
            Return m_ShowFromField
        End Get
        Set(ByVal value As Boolean)
            m_ShowFromField = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; assigning the list also shows the FromField column, which setupGridExMapping
    ''' fills from it.
    ''' </summary>
    WriteOnly Property FromFieldImportColumnList() As String()
        Set(ByVal value As String())
            m_FromFieldImportColumnList = value
            m_ShowFromField = True
        End Set
    End Property

    Property ShowMatchBlank() As Boolean
        Get
            Return m_ShowMatchBlank
        End Get
        Set(ByVal value As Boolean)
            m_ShowMatchBlank = value
        End Set
    End Property

    ''' <summary>
    ''' Commits any pending cell edit into its DataRow first, then accepts all changes so every row
    ''' is left Unchanged.
    ''' </summary>
    Sub UpdateData()
        GridEXMapping.UpdateData()
        Me.MappingDataSet.AcceptChanges()
    End Sub

    ReadOnly Property MatchingConditionsErrorArrayList() As System.Collections.ArrayList
        Get
            Dim retVal As New System.Collections.ArrayList
            Dim counter As Integer = 1
            For Each mappingRow As DataRow In MappingDataSet.Tables(Me.MatchDataTableName).Rows
                If util.DbVarAsString(mappingRow(m_MatchFieldName)).Length = 0 Then
                    retVal.Add("Error on line " & counter.ToString & ". No " & m_sfdcObject & " field data")
                ElseIf sfUtility.findFieldType(Me.SfdcObject, util.DbVarAsString(mappingRow(m_MatchFieldName)).Split("."c)) = -1 Then
                    retVal.Add("Error on line " & counter.ToString & ". Field " & util.DbVarAsString(mappingRow(m_MatchFieldName)) & " does not exist")
                End If

                If util.DbVarAsString(mappingRow("MappingType")).Length = 0 Then
                    retVal.Add("Error on line " & counter.ToString & ". No mapping data")
                End If

                ' The from-object column is checked against FromObject only when ShowFromObjectField
                ' is set.
                If Me.ShowFromObjectField = True Then
                    If util.DbVarAsString(mappingRow(FromObjectField)).Length = 0 Then
                        retVal.Add("Error on line " & counter.ToString & ". No " & m_FromObject & " field data")
                    ElseIf sfUtility.findFieldType(m_FromObject, util.DbVarAsString(mappingRow(FromObjectField)).Split("."c)) = -1 Then
                        retVal.Add("Error on line " & counter.ToString & ". Field " & util.DbVarAsString(mappingRow(FromObjectField)) & " does not exist")
                    End If
                End If

                counter += 1
            Next
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Prepares a loaded table for scoring by adding MatchScore (default 1) and SecondaryMatchField
    ''' if they are missing, then setting any DBNull score to 1. The table is looked up under
    ''' SfdcObject.
    ''' </summary>
    Sub EnsureScoresExist()
        If Not sfUtility.colExists(MappingDataSet.Tables(Me.SfdcObject), "MatchScore") Then
            Dim column As DataColumn = New DataColumn("MatchScore", GetType(Int32))
            column.DefaultValue = 1
            MappingDataSet.Tables(Me.SfdcObject).Columns.Add(column)
        End If

        If Not sfUtility.colExists(MappingDataSet.Tables(Me.SfdcObject), "SecondaryMatchField") Then
            Dim column As DataColumn = New DataColumn("SecondaryMatchField", GetType(System.String))
            MappingDataSet.Tables(Me.SfdcObject).Columns.Add(column)
        End If

        For Each mappingRow As DataRow In MappingDataSet.Tables(Me.SfdcObject).Rows
            ' Rows whose score is still DBNull get 1, the same value as the column default.
            If IsDBNull(mappingRow("MatchScore")) Then
                mappingRow("MatchScore") = 1
            End If
        Next

        ' Accepting here keeps these fill-ins from showing up as pending user edits.
        MappingDataSet.AcceptChanges()
    End Sub

    Private m_ShowScoreColumn As Boolean = False
    ''' <summary>
    ''' The setter shows or hides both the score and the secondary field columns together. Errors
    ''' are swallowed, for example when the grid has no such columns yet; setupGridExMapping also
    ''' reads the flag when it builds the columns.
    ''' </summary>
    Property ShowScoreColumn() As Boolean
        Get
            Return m_ShowScoreColumn
        End Get
        Set(ByVal value As Boolean)
            m_ShowScoreColumn = value
            Try
                If Not IsNothing(GridEXMapping.CurrentTable) Then
                    GridEXMapping.CurrentTable.Columns("MatchScore").Visible = m_ShowScoreColumn
                    GridEXMapping.CurrentTable.Columns("SecondaryMatchField").Visible = m_ShowScoreColumn
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Sums MatchScore over the first table and counts negative values as 0, so scores 3, -2 and 5
    ''' total 8.
    ''' </summary>
    ReadOnly Property ScoreSumTotals() As Integer
        Get
            Dim retVal As Integer = 0
            For Each mappingRow As DataRow In m_MappingDataSet.Tables(0).Rows
                retVal += Math.Max(mappingRow("MatchScore"), 0)
            Next
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Renumbers mergeID from 0 in ascending order of the current values for rows with a non-empty
    ''' MatchField, so 4, 7 and 9 become 0, 1 and 2. Rows whose MatchField is empty or null are not
    ''' selected and keep their old values. The first AcceptChanges removes deleted rows before the
    ''' select, and the last one leaves the new numbers unpending.
    ''' </summary>
    Sub ReCalcMergeId()
        Dim stack As Integer = 0
        m_MappingDataSet.AcceptChanges()
        For Each R As DataRow In m_MappingDataSet.Tables(m_sfdcObject).Select("MatchField <> ''", "MergeID ASC")
            R("MergeID") = stack
            stack += 1
        Next
        m_MappingDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Adds the RegEx and match-blank columns if the table lacks them, accepting after each
    ''' addition. It then deletes every row whose field in fieldString does not resolve on
    ''' m_sfdcObject.
    ''' </summary>
    Sub CleanBadFieldData(ByRef dSet As DataSet, ByVal tabName As String, ByVal fieldString As String)
        Dim iRow As DataRow
        Dim killList As New List(Of DataRow)
        If Not sfUtility.colExists(dSet.Tables(tabName), "RegEx") Then
            Dim column As DataColumn = New DataColumn("RegEx", GetType(String))
            column.DefaultValue = ""
            dSet.Tables(tabName).Columns.Add(column)
            dSet.AcceptChanges()
        End If

        If Not sfUtility.colExists(dSet.Tables(tabName), m_MatchBlankName) Then
            Dim column As DataColumn = New DataColumn(m_MatchBlankName, GetType(Boolean))
            column.DefaultValue = False
            dSet.Tables(tabName).Columns.Add(column)
            dSet.AcceptChanges()
        End If

        ' Rows are collected first and deleted afterwards so that the Rows collection is not
        ' altered while it is being enumerated.
        For Each iRow In dSet.Tables(tabName).Rows
            If sfUtility.findFieldType(m_sfdcObject, util.DbVarAsString(iRow(fieldString)).Split("."c)) < 0 Then
                killList.Add(iRow)
            End If
        Next
        If killList.Count > 0 Then
            For Each iToDelete As DataRow In killList
                iToDelete.Delete()
            Next
        End If
        ' Accepting removes the deleted rows from the table, so the grid rebound afterwards no
        ' longer shows them.
        dSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Empties the first table, accepts so no deleted rows linger, and redraws the grid.
    ''' </summary>
    Sub ClearMatchConditionDataSet()
        Me.m_MappingDataSet.Tables(0).Clear()
        Me.m_MappingDataSet.AcceptChanges()
        GridEXMapping.Refresh()
    End Sub

    ''' <summary>
    ''' Restores every setting field to its declared start value and drops the DataSet and all
    ''' choosers; ShowRelationships and the grid binding are left as they are. The DataSet is
    ''' Nothing afterwards, so SetupControl or the MappingDataSet setter has to run before anything
    ''' reads it.
    ''' </summary>
    Sub Reset()
        m_sfdcObject = ""
        m_MappingDataSet = Nothing
        m_ShowMatchBlank = True
        m_sfdcObject = ""
        m_ShowFromField = False
        m_FromFieldImportColumnList = Nothing
        _mftsPrimary = Nothing
        _mftsSecondary = Nothing
        _mftsToObject = Nothing
        m_ShowFromObjectField = False
        m_FromObjectField = String.Empty

        m_FromObject = "Lead"
        m_FromObjectFieldCaption = "Lead Field"

        m_MatchBlankName = "BlankMatch"
        m_MatchFieldName = "MatchField"
        m_MatchFieldNameCaption = "Field to Match"
        m_MatchDataTableName = String.Empty
        m_ShowScoreColumn = False

    End Sub

    ''' <summary>
    ''' Replaces the caller's DataSet through ByRef with a new set holding one empty table named
    ''' TableName. The columns use the configured match and blank names. Defaults are "Exact" for
    ''' the mapping type, "All" for the category, False for each flag, 5 for FirstLetters, empty
    ''' text for RegEx and FromField, and 1 for MatchScore.
    ''' </summary>
    Private Sub buildMappingDataSet(ByRef dSet As DataSet, ByVal TableName As String)
        Dim dCol As DataColumn

        dSet = New DataSet

        Dim dTab As DataTable = dSet.Tables.Add(TableName)

        dCol = New DataColumn(m_MatchFieldName, GetType(System.String))

        dTab.Columns.Add(dCol)

        dCol = New DataColumn("MappingType", GetType(System.String))
        dCol.DefaultValue = "Exact"
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("Category", GetType(System.String))
        dCol.DefaultValue = "All"
        dTab.Columns.Add(dCol)

        dCol = New DataColumn(m_MatchBlankName, GetType(System.Boolean))
        dCol.DefaultValue = False
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("Fuzzy", GetType(System.Boolean))
        dCol.DefaultValue = False
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("Transpose", GetType(System.Boolean))
        dCol.DefaultValue = False
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("AlphaClean", GetType(System.Boolean))
        dCol.DefaultValue = False
        dTab.Columns.Add(dCol)

        ' FirstLetters keeps the number chosen for "First N letters" or "First N words" types; the
        ' DropDownHide handler writes it.
        dCol = New DataColumn("FirstLetters", GetType(System.Int64))
        dCol.DefaultValue = 5
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("RegEx", GetType(System.String))
        dCol.DefaultValue = ""
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("FromID", GetType(System.Int64))
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("mergeID", GetType(System.Int64))
        ' AutoIncrement gives each new row the next number, from the default seed 0 and step 1;
        ' ReCalcMergeId later closes the gaps that deletions leave.
        dCol.AutoIncrement = True
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("FromField", GetType(System.String))
        dCol.DefaultValue = ""
        dTab.Columns.Add(dCol)

        ' The from-object column exists only when that option is on, and its name comes from
        ' FromObjectField.
        If ShowFromObjectField = True Then
            dCol = New DataColumn(FromObjectField, GetType(System.String))
            dCol.DefaultValue = ""
            dTab.Columns.Add(dCol)
        End If

        dCol = New DataColumn("MatchScore", GetType(Int32))
        dCol.DefaultValue = 1
        dTab.Columns.Add(dCol)

        dCol = New DataColumn("SecondaryMatchField", GetType(System.String))
        dCol.DefaultValue = ""
        dTab.Columns.Add(dCol)

        dTab.AcceptChanges()
        dSet.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Returns "All" followed by the distinct non-empty categories of the match types table in
    ''' sorted order. Each row is compared case-insensitively with the last kept value, so equal
    ''' names next to each other in the sorted result collapse to the first; for example, "Name",
    ''' "name" and "Phone" give All, Name, Phone.
    ''' </summary>
    Private Function BuildCategoryList() As String()
        Dim retVal(0) As String
        retVal(0) = "All"
        Dim lastMatchCatagory As String = "ZZZ"
        Dim datR As DataRow
        For Each datR In DTGlobalFentaLio.DedupeMatchTypesTable.Select("Category <> ''", "Category")
            If Not CStr(datR("Category")).ToLower.Equals(lastMatchCatagory.ToLower) Then
                ' The array grows by one slot for each new category, after the "All" entry that
                ' sits at index 0.
                ReDim Preserve retVal(UBound(retVal) + 1)
                retVal(UBound(retVal)) = CStr(datR("Category"))
                lastMatchCatagory = CStr(datR("Category"))
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Returns the distinct non-empty match types in sorted order, compared case-insensitively with
    ''' the last kept value as in BuildCategoryList but with no "All" entry. It returns Nothing when
    ''' the table has no match types.
    ''' </summary>
    Private Function BuildAllMatchList() As String()
        Dim retVal() As String = Nothing
        Dim k As Integer = 0
        Dim lastMatchCatagory As String = "ZZZZ"
        Dim dR As DataRow
        For Each dR In DTGlobalFentaLio.DedupeMatchTypesTable.Select("MatchType <> ''", "MatchType")
            If Not CStr(dR("MatchType")).ToLower.Equals(lastMatchCatagory.ToLower) Then
                ReDim Preserve retVal(k)
                retVal(k) = CStr(dR("MatchType"))
                lastMatchCatagory = CStr(dR("MatchType"))
                k += 1
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Tells whether the stored mapping type allows the flag named by AugmentType. It reads that
    ''' boolean column from the match types row. The stored text is first brought back to the list
    ''' template: a number between spaces becomes XX, so "First 7 letters" looks up "First XX
    ''' letters". A regular expression type is cut at its colon, so "Regular Expression: ^a" looks
    ''' up "Regular Expression". Any failure, such as no matching row, a null value or a missing
    ''' colon that makes Substring throw, returns False.
    ''' </summary>
    Private Function IsMatchAugment(ByVal MatchType As String, ByVal AugmentType As String) As Boolean
        Try
            Dim match As String = Regex.Replace(MatchType, "(?<= )\d+(?= )", "XX")

            If match.ToLower.StartsWith("regular expression") Then
                match = match.Substring(0, match.IndexOf(":"))
            End If

            Return CBool(DTGlobalFentaLio.DedupeMatchTypesTable.Select("MatchType = '" & match & "'", "MatchType")(0)(AugmentType))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid from scratch. It clears the bindings, layouts and tables, adds one column
    ''' per DataSet column with keys taken from the configured names and visibility from the Show
    ''' flags, then fills the dropdown lists. Finally it stores the layout under "Mapping" and binds
    ''' the grid to the table. Sorting is turned off on each column.
    ''' </summary>
    Private Sub setupGridExMapping()
        GridEXMapping.DataBindings.Clear()

        Dim BlankCol As GridEXColumn
        Dim MatchCol As GridEXColumn
        Dim CategoryCol As GridEXColumn
        Dim MappingTypeCol As GridEXColumn
        Dim FuzzyCol As GridEXColumn
        Dim TransposeCol As GridEXColumn
        Dim AlphaCleanCol As GridEXColumn
        Dim FromFieldCol As GridEXColumn
        Dim FromObjectFieldCol As GridEXColumn

        Dim ColWidth As Integer = 75
        Const ColSortable As Boolean = False
        Const ColSizable As Boolean = False

        Dim valueListColl As GridEXValueListItemCollection
        ' The red style is applied by the FormattingRow handler to zero scores.
        _ZeroScoreStyle.BackColor = Color.Red
        GridEXMapping.Layouts.Clear()
        GridEXMapping.Tables.Clear()

        Dim Mapping_Tab As New GridEXTable
        Mapping_Tab.DataMember = "Mapping"
        Mapping_Tab.Key = "Mapping"

        BlankCol = Mapping_Tab.Columns.Add("BlankMatch")
        BlankCol.DataMember = m_MatchBlankName
        BlankCol.Caption = "Match Blank Values"
        BlankCol.EditType = EditType.CheckBox
        BlankCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        BlankCol.EditType = Janus.Windows.GridEX.EditType.CheckBox
        BlankCol.Width = ColWidth
        BlankCol.AllowSize = ColSizable
        BlankCol.AllowSort = ColSortable
        BlankCol.Visible = Me.ShowMatchBlank

        FromFieldCol = Mapping_Tab.Columns.Add("FromField")
        FromFieldCol.DataMember = "FromField"
        FromFieldCol.Caption = "Input Column"
        FromFieldCol.EditType = EditType.DropDownList
        FromFieldCol.EditButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
        FromFieldCol.HasValueList = True
        FromFieldCol.AllowSort = ColSortable
        FromFieldCol.Visible = ShowFromField

        ' The import column list is loaded only when the FromField column is shown.
        If ShowFromField Then
            STD_Util.fillValueLists(FromFieldCol.ValueList, m_FromFieldImportColumnList)
        End If

        ' The from-object column is always added to the grid table, keyed by FromObjectField, and
        ' is only hidden when the option is off.
        FromObjectFieldCol = Mapping_Tab.Columns.Add(FromObjectField)
        FromObjectFieldCol.DataMember = FromObjectField
        FromObjectFieldCol.Caption = FromObjectFieldCaption
        FromObjectFieldCol.EditType = EditType.EditBox
        FromObjectFieldCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        FromObjectFieldCol.AllowSort = ColSortable
        FromObjectFieldCol.Visible = ShowFromObjectField


        MatchCol = Mapping_Tab.Columns.Add(m_MatchFieldName)
        MatchCol.DataMember = MatchFieldName
        MatchCol.Caption = MatchFieldNameCaption
        MatchCol.EditType = EditType.EditBox
        MatchCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        MatchCol.AllowSort = ColSortable

        CategoryCol = Mapping_Tab.Columns.Add("Category")
        CategoryCol.DataMember = "Category"
        CategoryCol.Caption = "Match Category"
        CategoryCol.EditType = EditType.DropDownList
        CategoryCol.EditButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
        CategoryCol.HasValueList = True
        CategoryCol.AllowSort = ColSortable

        ' The category dropdown holds the full list, including "All".
        valueListColl = CategoryCol.ValueList
        STD_Util.fillValueLists(valueListColl, CategoryList)

        MappingTypeCol = Mapping_Tab.Columns.Add("MappingType")
        MappingTypeCol.DataMember = "MappingType"
        MappingTypeCol.Caption = "Mapping Type"
        MappingTypeCol.EditType = EditType.DropDownList
        MappingTypeCol.EditButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.Always
        MappingTypeCol.HasValueList = True
        MappingTypeCol.AllowSort = ColSortable

        ' The mapping type list starts with every type; the DropDown handler narrows it to the
        ' row's category each time it opens.
        valueListColl = MappingTypeCol.ValueList
        STD_Util.fillValueLists(valueListColl, AllMatchList)

        FuzzyCol = Mapping_Tab.Columns.Add("Fuzzy")
        FuzzyCol.DataMember = "Fuzzy"
        FuzzyCol.Caption = "Fuzzy"
        FuzzyCol.EditType = EditType.CheckBox
        FuzzyCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        FuzzyCol.Width = ColWidth
        FuzzyCol.AllowSize = ColSizable
        FuzzyCol.AllowSort = ColSortable

        TransposeCol = Mapping_Tab.Columns.Add("Transpose")
        TransposeCol.DataMember = "Transpose"
        TransposeCol.Caption = "Transpose"
        TransposeCol.EditType = EditType.CheckBox
        TransposeCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        TransposeCol.Width = ColWidth
        TransposeCol.AllowSize = ColSizable
        TransposeCol.AllowSort = ColSortable

        AlphaCleanCol = Mapping_Tab.Columns.Add("AlphaClean")
        AlphaCleanCol.DataMember = "AlphaClean"
        AlphaCleanCol.Caption = "AlphaClean"
        AlphaCleanCol.EditType = EditType.CheckBox
        AlphaCleanCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        AlphaCleanCol.Width = ColWidth
        AlphaCleanCol.AllowSize = ColSizable
        AlphaCleanCol.AllowSort = ColSortable

        Dim MatchScoreCol As GridEXColumn = Mapping_Tab.Columns.Add("MatchScore")
        MatchScoreCol.DataMember = "MatchScore"
        MatchScoreCol.Caption = "Match Score"
        MatchScoreCol.EditType = EditType.NumericEdit
        ' The spinner keeps scores between 0 and 100.
        MatchScoreCol.UpDownMaximum = 100
        MatchScoreCol.UpDownMinimum = 0
        MatchScoreCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        MatchScoreCol.Width = ColWidth
        MatchScoreCol.AllowSize = ColSizable
        MatchScoreCol.AllowSort = ColSortable
        MatchScoreCol.Visible = Me.ShowScoreColumn

        Dim SecondMatchFieldCol As GridEXColumn = Mapping_Tab.Columns.Add("SecondaryMatchField")
        SecondMatchFieldCol.DataMember = "SecondaryMatchField"
        SecondMatchFieldCol.Caption = "Match To Field"
        SecondMatchFieldCol.EditType = EditType.EditBox
        SecondMatchFieldCol.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        SecondMatchFieldCol.AllowSort = ColSortable
        SecondMatchFieldCol.Visible = Me.ShowScoreColumn

        ' The root table is assigned before GetLayout so the saved layout includes these columns.
        GridEXMapping.RootTable = Mapping_Tab

        Dim Mapping_Layout As GridEXLayout
        Mapping_Layout = GridEXMapping.GetLayout
        Mapping_Layout.Key = "Mapping"
        Mapping_Layout.DataSource = Me.MappingDataSet
        Mapping_Layout.DataMember = Me.MatchDataTableName
        GridEXMapping.Layouts.Add(Mapping_Layout)
        GridEXMapping.CurrentLayout = GridEXMapping.Layouts("Mapping")
        GridEXMapping.RootTable.HeaderLines = 2
        GridEXMapping.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXMapping.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXMapping.GroupByBoxVisible = False
        GridEXMapping.ColumnAutoResize = True
        GridEXMapping.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        ' The grid is bound to the table itself, so the data member is empty.
        GridEXMapping.SetDataBinding(MappingDataSet.Tables(Me.MatchDataTableName), "")

        GridEXMapping.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.VS2005

    End Sub

    ''' <summary>
    ''' Refills vList for a category. "All" in any letter case gives every match type from
    ''' AllMatchList. Any other value gives the types whose Category equals it, sorted by type, and
    ''' an unknown category leaves the list empty.
    ''' </summary>
    Private Sub updateValueListFromCategory(ByRef vList As GridEXValueListItemCollection, ByVal Category As String)
        Dim datR As DataRow
        Dim vItem As GridEXValueListItem
        vList.Clear()

        If Category.ToLower.Equals("all") Then
            STD_Util.fillValueLists(vList, AllMatchList)
            Exit Sub
        End If

        For Each datR In DTGlobalFentaLio.DedupeMatchTypesTable.Select("Category = '" & Category & "'", "MatchType")
            vItem = New GridEXValueListItem
            vItem.Text = CStr(datR("MatchType"))
            vItem.Value = datR("MatchType")
            vList.Add(vItem)
        Next
    End Sub

    ''' <summary>
    ''' Shared style for zero scores; its red back color is set in setupGridExMapping.
    ''' </summary>
    Dim _ZeroScoreStyle As New GridEXFormatStyle
    ''' <summary>
    ''' Only data rows are styled, and only while scores are shown. A score equal to the boxed
    ''' integer 0 turns red, which marks conditions that add nothing to ScoreSumTotals.
    ''' </summary>
    Private Sub GridEXMapping_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXMapping.FormattingRow
        If e.Row.RowType = RowType.Record Then
            If Me.ShowScoreColumn AndAlso e.Row.Cells("MatchScore").Value.Equals(0) Then
                e.Row.Cells("MatchScore").FormatStyle = _ZeroScoreStyle
            End If
        End If
    End Sub

    Private Sub GridEXMapping_RecordUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEXMapping.RecordUpdated
        RaiseEvent ScoreChanged()
    End Sub

    ''' <summary>
    ''' Accepting after a grid delete removes the rows from the table instead of leaving them in the
    ''' Deleted state.
    ''' </summary>
    Private Sub GridEXMapping_RecordsDeleted(ByVal sender As Object, ByVal e As EventArgs) Handles GridEXMapping.RecordsDeleted
        MappingDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' A click on a match field, from-object field or secondary field cell opens the matching
    ''' chooser at the cell's screen position, 250 pixels tall and at least as wide as the cell,
    ''' with the current value preselected. If the user confirms, the chosen field is written into
    ''' the row, changes are accepted and the grid is refreshed.
    ''' </summary>
    Private Sub GridEXMapping_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridEXMapping.MouseDown
        Dim dCol As GridEXColumn
        Dim pPoint As New Point
        Dim cRect As New Rectangle

        If GridEXMapping.HitTest(e.X, e.Y) = GridArea.Cell Then
            dCol = GridEXMapping.ColumnFromPoint(e.X, e.Y)

            ' Column keys are compared in lower case with the configured names, so the match field
            ' and from-object cases follow whatever names were set.
            Select Case dCol.Key.ToLower
                Case m_MatchFieldName.ToLower
                    Dim CurrentOrgFieldBinding As String = util.DbVarAsString(GridEXMapping.CurrentRow.DataRow(m_MatchFieldName))
                    cRect = GridEXMapping.GetCellBounds(GridEXMapping.GetRow.Position, dCol.Position)
                    pPoint = GridEXMapping.PointToScreen(cRect.Location)
                    ' When the dialog would run past the bottom of the primary screen's working
                    ' area, it is moved up so its bottom lines up with the cell's bottom. For a
                    ' cell at y 900 and 20 pixels tall on a 1040-pixel-high area, 1150 exceeds
                    ' 1040 and y becomes 670.
                    If pPoint.Y + 250 > Screen.PrimaryScreen.WorkingArea.Height Then
                        pPoint.Y = pPoint.Y - 250 + cRect.Height
                    End If

                    ftsPrimary.NewLocation = pPoint
                    ftsPrimary.ResetTreeLimit()
                    If Not CurrentOrgFieldBinding.Length.Equals(0) Then
                        ftsPrimary.SetCurrentNodeByKey(CurrentOrgFieldBinding)
                    End If
                    ftsPrimary.Height = 250
                    ftsPrimary.Width = Math.Max(ftsPrimary.Width, cRect.Width)
                    ftsPrimary.ShowDialog()
                    If ftsPrimary.EscapeCancel = False Then
                        ' For an encrypted field only a Yes answer writes it; No and Cancel leave
                        ' the cell as it was.
                        If ftsPrimary.SelectedDisplayType.ToLower.Equals("encryptedstring") Then
                            If MsgBox("This field is an Encrypted String." & vbCrLf & vbCrLf & _
                                   "If you do not have 'View Encrypted Data' setup in your profile under 'General User Permissions' the field will create false matches" & vbCrLf & vbCrLf & "Add Field?", MsgBoxStyle.YesNoCancel) = vbYes Then
                                GridEXMapping.CurrentRow.DataRow(m_MatchFieldName) = ftsPrimary.SelectedField
                                MappingDataSet.AcceptChanges()
                                GridEXMapping.UpdateData()
                            End If
                        Else
                            GridEXMapping.CurrentRow.DataRow(m_MatchFieldName) = ftsPrimary.SelectedField
                            MappingDataSet.AcceptChanges()
                            GridEXMapping.UpdateData()
                        End If
                    End If
                Case FromObjectField.ToLower
                    Dim CurrentOrgFieldBinding As String = util.DbVarAsString(GridEXMapping.CurrentRow.DataRow(FromObjectField))
                    cRect = GridEXMapping.GetCellBounds(GridEXMapping.GetRow.Position, dCol.Position)
                    pPoint = GridEXMapping.PointToScreen(cRect.Location)
                    If pPoint.Y + 250 > Screen.PrimaryScreen.WorkingArea.Height Then
                        pPoint.Y = pPoint.Y - 250 + cRect.Height
                    End If
                    ftsToObject.NewLocation = pPoint
                    ftsToObject.ResetTreeLimit()
                    If Not CurrentOrgFieldBinding.Length.Equals(0) Then
                        ftsToObject.SetCurrentNodeByKey(CurrentOrgFieldBinding)
                    End If
                    ftsToObject.Height = 250
                    ftsToObject.Width = Math.Max(ftsToObject.Width, cRect.Width)
                    ftsToObject.ShowDialog()
                    If ftsToObject.EscapeCancel = False Then
                        GridEXMapping.CurrentRow.DataRow(FromObjectField) = ftsToObject.SelectedField
                        MappingDataSet.AcceptChanges()
                        GridEXMapping.UpdateData()
                    End If
                Case "secondarymatchfield"
                    Dim CurrentOrgFieldBinding As String = util.DbVarAsString(GridEXMapping.CurrentRow.DataRow("SecondaryMatchField"))
                    cRect = GridEXMapping.GetCellBounds(GridEXMapping.GetRow.Position, dCol.Position)
                    pPoint = GridEXMapping.PointToScreen(cRect.Location)
                    If pPoint.Y + 250 > Screen.PrimaryScreen.WorkingArea.Height Then
                        pPoint.Y = pPoint.Y - 250 + cRect.Height
                    End If
                    ftsSecondary.NewLocation = pPoint
                    ftsSecondary.ResetTreeLimit()
                    If Not CurrentOrgFieldBinding.Length.Equals(0) Then
                        ftsSecondary.SetCurrentNodeByKey(CurrentOrgFieldBinding)
                    End If
                    ftsSecondary.Height = 250
                    ftsSecondary.Width = Math.Max(ftsSecondary.Width, cRect.Width)
                    ftsSecondary.ShowDialog()

                    If ftsSecondary.EscapeCancel = False Then
                        ' The "[None]" entry clears the secondary field instead of storing that
                        ' text.
                        If ftsSecondary.SelectedField.ToLower.Equals("[none]") Then
                            GridEXMapping.CurrentRow.DataRow("SecondaryMatchField") = ""
                        Else
                            GridEXMapping.CurrentRow.DataRow("SecondaryMatchField") = ftsSecondary.SelectedField
                        End If
                        MappingDataSet.AcceptChanges()
                        GridEXMapping.UpdateData()
                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Acts only when a value was picked, and commits the grid first so the DataRow holds the new
    ''' mapping type. A "First N letters" or "First N words" type prompts for a number (5 or 3 to
    ''' start), stores it in FirstLetters and writes it into the type text. Choosing "First XX
    ''' letters" and entering 4, for example, gives "First 4 letters".
    ''' </summary>
    Private Sub GridEXMapping_DropDownHide(ByVal sender As Object, ByVal e As DropDownHideEventArgs) Handles GridEXMapping.DropDownHide
        If e.ValueSelected Then
            Dim iGrid As GridEX = CType(sender, GridEX)
            iGrid.UpdateData()

            Select Case e.Column.DataMember.ToLower
                Case "mappingtype"
                    'Trap for Regular Expression type option here
                    If util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.StartsWith("first ") And util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.EndsWith(" letters") Then
                        Dim mgn As New Dedupe_GetNumber
                        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, mgn, mgn.officeFormAdornerDT)
                        mgn.Value = 5
                        mgn.Label = "Select number of starting letters"
                        mgn.ShowDialog()
                        iGrid.GetRow.DataRow("FirstLetters") = mgn.Value
                        iGrid.GetRow.DataRow("MappingType") = "First " & mgn.Value & " letters"
                    ElseIf util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.StartsWith("first ") And util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.EndsWith(" words") Then
                        Dim mgn As New Dedupe_GetNumber
                        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, mgn, mgn.officeFormAdornerDT)
                        mgn.Title = "First XX Words"
                        mgn.Value = 3
                        mgn.Label = "Select number of starting words"
                        mgn.ShowDialog()
                        iGrid.GetRow.DataRow("FirstLetters") = mgn.Value
                        iGrid.GetRow.DataRow("MappingType") = "First " & mgn.Value & " words"
                    ElseIf util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.StartsWith("regular expression") Then
                        Dim mgn As New Dedupe_GetNumber
                        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, mgn, mgn.officeFormAdornerDT)
                        mgn.useText = True
                        mgn.Title = "Regular Expression Match"
                        mgn.Value = 3
                        mgn.Label = "Input Regular Expression"
                        mgn.RegExText = util.DbVarAsString(iGrid.GetRow.DataRow("RegEx"))
                        mgn.ShowDialog()
                        iGrid.GetRow.DataRow("RegEx") = mgn.RegExText
                        iGrid.GetRow.DataRow("MappingType") = util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")) & ": " & mgn.RegExText

                        ' The Y/N variant shows its warning only after the pattern has been
                        ' stored.
                        If util.DbVarAsString(iGrid.GetRow.DataRow("MappingType")).ToLower.StartsWith("regular expression y/n") Then
                            MsgBox("This mapping type returns a yes/no response and will group results by the return value whether it is true or false. Please review results carefully before merging.", MsgBoxStyle.Information, "Regular Expression Y/N Warning")
                        End If

                    End If

                    ' Each new mapping type choice clears all three flags, since the new type may
                    ' not allow them; EditingCell then gates any change through IsMatchAugment.
                    iGrid.GetRow.DataRow("Fuzzy") = False
                    iGrid.GetRow.DataRow("Transpose") = False
                    iGrid.GetRow.DataRow("AlphaClean") = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Before the mapping type list opens, it is refilled with the types of the row's category. The
    ''' grid's current row index is used as the table row index.
    ''' </summary>
    Private Sub GridEXMapping_DropDown(ByVal sender As Object, ByVal e As ColumnActionEventArgs) Handles GridEXMapping.DropDown
        Dim iGrid As GridEX = CType(sender, GridEX)
        Select Case e.Column.DataMember.ToLower
            Case "mappingtype"
                iGrid.Col = MappingTypeColumn
                updateValueListFromCategory(iGrid.CurrentColumn.ValueList, CStr(MappingDataSet.Tables(Me.MatchDataTableName).Rows(iGrid.Row)("Category")))
        End Select
    End Sub

    ''' <summary>
    ''' The three flag checkboxes can be edited only when the row's mapping type allows that flag.
    ''' The column's data member is also the column name read from the match types table, so any
    ''' other type cancels the edit.
    ''' </summary>
    Private Sub GridEXMapping_EditingCell(ByVal sender As Object, ByVal e As EditingCellEventArgs) Handles GridEXMapping.EditingCell
        Dim iGrid As GridEX = CType(sender, GridEX)
        Select Case e.Column.DataMember.ToLower
            Case "fuzzy", "transpose", "alphaclean"
                e.Cancel = (Not IsMatchAugment(CStr(iGrid.GetRow.DataRow("MappingType")), e.Column.DataMember))
        End Select
    End Sub

    ''' <summary>
    ''' Appends a row with the column defaults, moves to the last grid row and opens an editor for
    ''' it. That editor is the FromField dropdown when that column is shown, otherwise the field
    ''' chooser for NewRowColumnPopUp, which removes the row again if the user cancels.
    ''' </summary>
    Private Sub ButtonAddMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMapping.Click
        Me.MappingDataSet.Tables(Me.MatchDataTableName).Rows.Add(Me.MappingDataSet.Tables(Me.MatchDataTableName).NewRow)
        GridEXMapping.Focus()
        GridEXMapping.Update()
        GridEXMapping.Col = 1
        If (GridEXMapping.RowCount > 0) Then
            GridEXMapping.Row = GridEXMapping.RowCount - 1
            If Me.ShowFromField Then
                GridFieldDropDown(GridEXMapping.RootTable.Columns("FromField"), True, True)
            Else
                GridFieldDropDown(GridEXMapping.RootTable.Columns(NewRowColumnPopUp), False, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rows.Clear removes the rows outright instead of marking them deleted.
    ''' </summary>
    Private Sub UiButtonClearMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonClearMapping.Click
        MappingDataSet.Tables(Me.MatchDataTableName).Rows.Clear()
    End Sub

    ''' <summary>
    ''' With RegularDropDown set, this just opens the grid's own dropdown in the current cell.
    ''' Otherwise it shows the from-object or primary chooser at the cell, with no preselection and
    ''' no upward shift. A confirmed choice is written into SelectCol's data member. Cancelling, or
    ''' declining an encrypted field, removes the last table row when removeRowOnEscape is set.
    ''' </summary>
    Private Sub GridFieldDropDown(ByRef SelectCol As Janus.Windows.GridEX.GridEXColumn, Optional ByVal RegularDropDown As Boolean = False, Optional ByVal removeRowOnEscape As Boolean = False)
        If RegularDropDown Then
            GridEXMapping.CurrentCellDroppedDown = True
            Exit Sub
        End If

        Dim cRect As New Rectangle
        Dim pPoint As Point
        Dim dTree As FieldChooser

        cRect = GridEXMapping.GetCellBounds(GridEXMapping.GetRow.Position, SelectCol.Position)
        pPoint = GridEXMapping.PointToScreen(cRect.Location)

        If Me.ShowFromObjectField Then
            dTree = ftsToObject
        Else
            dTree = ftsPrimary
        End If

        dTree.NewLocation = pPoint
        dTree.ResetTreeLimit()
        dTree.Height = 250
        dTree.Width = Math.Max(dTree.Width, cRect.Width)
        dTree.ShowDialog()

        If dTree.EscapeCancel Then
            If removeRowOnEscape Then
                ' The last row by table position is the one ButtonAddMapping just appended.
                ' Accepting removes it for good, and Refetch reloads the grid without it.
                MappingDataSet.Tables(Me.MatchDataTableName).Rows.Item(MappingDataSet.Tables(Me.MatchDataTableName).Rows.Count - 1).Delete()
                MappingDataSet.AcceptChanges()
                GridEXMapping.Refetch()
            End If
            Exit Sub
        End If

        If dTree.SelectedDisplayType.ToLower.Equals("encryptedstring") Then
            ' Because Not applies to the comparison, any answer other than Yes discards the
            ' choice.
            If Not MsgBox("This field is an Encrypted String." & vbCrLf & vbCrLf & _
                   "If you do not have 'View Encrypted Data' setup in your profile under 'General User Permissions' the field will create false matches" & vbCrLf & vbCrLf & "Add Field?", MsgBoxStyle.YesNoCancel) = vbYes Then
                If removeRowOnEscape Then
                    MappingDataSet.Tables(Me.MatchDataTableName).Rows.Item(MappingDataSet.Tables(Me.MatchDataTableName).Rows.Count - 1).Delete()
                    MappingDataSet.AcceptChanges()
                    GridEXMapping.Refetch()
                End If
                Exit Sub
            End If
        End If

        GridEXMapping.CurrentRow.DataRow(SelectCol.DataMember) = dTree.SelectedField
        MappingDataSet.AcceptChanges()
        GridEXMapping.UpdateData()
    End Sub

    ''' <summary>
    ''' Write-only; copies the visual style, Office color scheme and custom color into the first
    ''' color scheme of the control's style manager.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As VisualStyleInformation
        Set(ByVal value As VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

End Class
