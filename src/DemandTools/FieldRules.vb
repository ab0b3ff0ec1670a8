''' <summary>
''' Lets the user give each updateable field of one object type a merge rule, fill in the rule's
''' value or scoring table in a grid, and save or load the whole setup as a serialized file.
''' startupControl builds the working data set from the global metadata through LoadData and then
''' binds the grid to it through Grid_SetupGrid, so m_ObjectType and the two pre-check arrays must
''' be set before it runs. Grid events act on each row by its RuleId: choosing a rule resets the row
''' and may open a scoring dialog, clicks on the Value or icon columns open pickers, and
''' FormattingRow decides which check boxes appear. Scoring tables made by the MasterRules dialog
''' are kept as extra tables in the same data set, named ScoreTable_n and referenced by each row's
''' ScoreTableName. LoadFieldRule replaces that data set with a deserialized one after reconciling
''' it with current metadata, and SaveFieldRule checks required values before serializing it.
''' </summary>
Public Class FieldRules

#Region "Properties"

    ''' <summary>
    ''' Copies the three style values into the first color scheme of the form's style manager, so
    ''' that scheme must already exist at index 0.
    ''' </summary>
    WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Field names whose MergeData flag starts ticked, read by LoadData and by
    ''' cleanIncommingDataSet for rows added on load; it only affects rows built after it is set, so
    ''' assign it before startupControl.
    ''' </summary>
    WriteOnly Property PreCheckMergeFields() As String()
        Set(ByVal value As String())
            m_PreCheckMergeFields = value
        End Set
    End Property
    ''' <summary>
    ''' Field names whose UpdateIfEmpty flag starts ticked, read by LoadData and
    ''' cleanIncommingDataSet, and read again in DropDownHide when rule 0, 3, 4 or 5 is picked, to
    ''' restore the default tick.
    ''' </summary>
    WriteOnly Property PreCheckUpdateIfEmptyFields() As String()
        Set(ByVal value As String())
            m_PreCheckUpdateIfEmptyFields = value
        End Set
    End Property

    ''' <summary>
    ''' The object type names the field table inside m_MainData, the grid's data member, the
    ''' metadata table LoadData reads and the subfolder SaveFieldRule writes into; LoadFieldRule
    ''' overwrites it with the type stored in the file.
    ''' </summary>
    Public Property STD_ObjectType() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal Value As String)
            m_ObjectType = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True only by the save button after SaveFieldRule succeeds, and set False when a save
    ''' attempt fails.
    ''' </summary>
    ReadOnly Property Success() As Boolean
        Get
            Success = m_Success
        End Get
    End Property
    ''' <summary>
    ''' Reads the edit box each time, so it returns whatever the user typed or what LoadFieldRule
    ''' put there from the file.
    ''' </summary>
    ReadOnly Property RuleName() As String
        Get
            RuleName = EditBoxRuleName.Text()
        End Get
    End Property

#End Region

#Region "Members"

    Private m_ObjectType As String
    ''' <summary>
    ''' Working data set: one table named after the object type with one row per field, plus any
    ''' ScoreTable_n tables made by the scoring dialogs; LoadFieldRule replaces it whole.
    ''' </summary>
    Private m_MainData As DataSet
    ''' <summary>
    ''' Given to the Value cell of scoring rows that already have a score table; startupControl sets
    ''' its text color.
    ''' </summary>
    Private noEditValueStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    ''' <summary>
    ''' Given to UseScoreIcon cells so their icon sits at the near edge; configured in
    ''' startupControl.
    ''' </summary>
    Private imageValueStyle As New Janus.Windows.GridEX.GridEXFormatStyle
    ''' <summary>
    ''' Rule catalogue indexed by RuleId: item(id).Rule gives the display text kept in the Rule
    ''' column, and the default indexer returns the rules allowed for a nullable flag, a mergeable
    ''' flag and a soap type.
    ''' </summary>
    Private MasterFieldRulesData As New FieldRulesData
    ''' <summary>
    ''' Reason for the last failed save, shown by the save button handler; cleared at the start of
    ''' each SaveFieldRule.
    ''' </summary>
    Private m_FieldRuleSaveError As String = ""
    ''' <summary>
    ''' Reason for the last failed load, cleared at the start of LoadFieldRule and set on a missing
    ''' file or an exception.
    ''' </summary>
    Private m_FieldRuleLoadError As String = ""
    Private m_PreCheckMergeFields As String() = Nothing
    Private m_PreCheckUpdateIfEmptyFields As String() = Nothing
    Private m_Success As Boolean = False
    ''' <summary>
    ''' Yellow background put on Value cells whose rule needs a value that is still empty, so the
    ''' user sees what SaveFieldRule would reject.
    ''' </summary>
    Private cellNeedsAttention As New Janus.Windows.GridEX.GridEXFormatStyle

#End Region

#Region "Methods"

    ''' <summary>
    ''' Order matters: styles first, then LoadData fills m_MainData, then Grid_SetupGrid binds
    ''' m_MainData.Tables(m_ObjectType), which would not exist if the binding ran first.
    ''' </summary>
    Sub startupControl()

        noEditValueStyle.ForeColor = Color.MediumVioletRed
        imageValueStyle.ImageHorizontalAlignment = Janus.Windows.GridEX.ImageHorizontalAlignment.Near
        cellNeedsAttention.BackColor = Color.Yellow
        LoadData()
        Grid_SetupGrid()

    End Sub

    ''' <summary>
    ''' Builds an empty data set holding one table named tabName; LoadData and cleanIncommingDataSet
    ''' fill rows of this schema, and the Show columns hold whether a row may display the matching
    ''' check box.
    ''' </summary>
    Private Function buildStorageDataSet(ByVal tabName As String) As DataSet
        Dim tempDS1 As New DataSet
        Dim tempDT1 As DataTable = tempDS1.Tables.Add(tabName)
        tempDT1.Columns.Add("Field", GetType(String))
        tempDT1.Columns.Add("Value", GetType(String))
        tempDT1.Columns.Add("SoapType", GetType(Long))
        tempDT1.Columns.Add("nullable", GetType(Boolean))
        tempDT1.Columns.Add("Order", GetType(Long))
        tempDT1.Columns.Add("Rule", GetType(String))
        tempDT1.Columns.Add("RuleId", GetType(Long))
        tempDT1.Columns.Add("UpdateIfEmpty", GetType(Boolean))
        tempDT1.Columns.Add("ShowUpdateIfEmpty", GetType(Boolean)) 'used to show the check box
        tempDT1.Columns.Add("MergeData", GetType(Boolean))
        tempDT1.Columns.Add("ShowMergeData", GetType(Boolean))     'used to show the check box
        tempDT1.Columns.Add("OverWriteData", GetType(Boolean))
        tempDT1.Columns.Add("ScoreTableName", GetType(String))
        tempDT1.Columns.Add("ScoreDelta", GetType(Long))
        tempDT1.Columns.Add("ScoreIcon", GetType(Long))     'used to put icon on grid
        tempDT1.AcceptChanges()
        tempDS1.AcceptChanges()
        Return tempDS1

    End Function

    ''' <summary>
    ''' Fills one row per metadata field that passes the filter, giving each the default rule and
    ''' the pre-check flags.
    ''' </summary>
    Private Sub LoadData()
        'This function will read through the meta data and insert items into the grid that can be updated

        Dim counter As Integer = 0
        Dim tempDT1 As DataTable
        Dim tempDR1 As DataRow
        Dim soapType As String
        Dim filerLimit As String = "Updateable"
        Call util.setHelpIconVisibility(Me, StartupGlobals.DTGlobalPrims.ShowHelpIcons)

        ' The filter text goes to DataTable.Select; without permission to view encrypted data,
        ' fields of type encryptedstring are left out as well as non-updateable ones.
        If Not StartupGlobals.DTGlobalUserVars.ViewEncryptedData Then filerLimit = "Updateable AND type <> 'encryptedstring'"

        ' Rebuilds the data set from scratch, so any rules already entered are discarded each time
        ' this runs.
        m_MainData = buildStorageDataSet(m_ObjectType)

        tempDT1 = m_MainData.Tables(m_ObjectType)
        ' Select sorted by "field" returns rows alphabetically, so Order numbers follow that
        ' order: the first field alphabetically gets 0, the next 1, and so on.
        For Each tempDR2 As DataRow In StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType).Select(filerLimit, "field")
            tempDR1 = tempDT1.NewRow
            tempDR1("Field") = tempDR2("Field")
            tempDR1("Value") = ""
            tempDR1("SoapType") = tempDR2("SoapType")
            tempDR1("nullable") = tempDR2("nullable")
            tempDR1("Order") = counter
            ' Every row starts on catalogue entry 0, which DropDownHide labels "No Change", with
            ' RuleId 0 to match.
            tempDR1("Rule") = MasterFieldRulesData.item(0).Rule
            tempDR1("RuleId") = 0
            ' A field is pre-ticked only if its name is in the matching pre-check array.
            tempDR1("UpdateIfEmpty") = util.InListArray(tempDR2("Field"), m_PreCheckUpdateIfEmptyFields)
            tempDR1("MergeData") = util.InListArray(tempDR2("Field"), m_PreCheckMergeFields)
            tempDR1("OverWriteData") = False
            tempDR1("ScoreTableName") = ""
            ' ScoreDelta stays -1 until a scoring dialog returns a value for the row.
            tempDR1("ScoreDelta") = -1

            ' Despite its name, soapType here holds the field's lower-cased display type, which
            ' decides the merge check box below.
            soapType = tempDR2("displaytype").ToString.ToLower
            ' The Combine check box is offered only for textarea, multipicklist or boolean display
            ' types and never when the name contains "street"; a textarea field named Description
            ' gets True, while a textarea named BillingStreet gets False.
            If Not tempDR2("Field").ToString.ToLower.Contains("street") And (soapType.Equals("textarea") Or soapType.Equals("multipicklist") Or soapType.Equals("boolean")) Then
                tempDR1("ShowMergeData") = True    'used to show the check box
            Else
                tempDR1("ShowMergeData") = False
            End If

            ' Update if Empty is offered for every field except recordtypeid.
            If Not tempDR2("Field").ToString.ToLower.Equals("recordtypeid") Then
                tempDR1("ShowUpdateIfEmpty") = True    'used to show the check box
            Else
                tempDR1("ShowUpdateIfEmpty") = False
            End If
            tempDT1.Rows.Add(tempDR1)
            counter = counter + 1
        Next

    End Sub

    ''' <summary>
    ''' Builds the grid's root table and layout in code; clearing tables and layouts first keeps
    ''' repeated calls from stacking duplicates. Hidden columns are kept so handlers can read
    ''' soapType, Order, RuleId, ScoreTableName, the Show flags and ScoreDelta through
    ''' CurrentRow.Cells.
    ''' </summary>
    Private Sub Grid_SetupGrid()

        GridEXFieldRules.Tables.Clear()
        GridEXFieldRules.Layouts.Clear()

        Dim FieldRulesTable As New Janus.Windows.GridEX.GridEXTable
        Dim FieldRulesLayout1 As Janus.Windows.GridEX.GridEXLayout
        FieldRulesTable.DataMember = m_ObjectType
        FieldRulesTable.Key = "FieldRules"
        FieldRulesTable.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.True

        ' Field names are shown read-only; MouseDown reads this column to find the row's field.
        Dim Column_Field As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("Field")
        Column_Field.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_Field.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_Field.Key = "Field"
        Column_Field.DataMember = "Field"
        Column_Field.Width = 150
        Column_Field.AllowSize = True
        Column_Field.Visible = True
        Column_Field.AllowSort = True

        ' Hidden; read by MouseDown and ReplicateRuleClick as Cells("soapType") to limit
        ' compatible source fields.
        Dim ColumnNoDisplay As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("soapType")
        ColumnNoDisplay.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        ColumnNoDisplay.Key = "soapType"
        ColumnNoDisplay.DataMember = "soapType"
        ColumnNoDisplay.Visible = False
        ColumnNoDisplay.AllowSort = True

        ' Hidden Order column serves only as the first sort key.
        Dim Column_Order As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("Order")
        Column_Order.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_Order.Key = "Order"
        Column_Order.DataMember = "Order"
        Column_Order.Visible = False
        Column_Order.AllowSort = True

        ' Drop-down whose value list is refilled per row in the DropDown handler; item values are
        ' rule ids, so after a pick the cell holds an id until DropDownHide swaps it for the rule
        ' text.
        Dim Column_Rule As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("Rule")
        Column_Rule.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_Rule.EditType = Janus.Windows.GridEX.EditType.DropDownList
        Column_Rule.EditButtonDisplayMode = Janus.Windows.GridEX.CellButtonDisplayMode.MouseOver
        Column_Rule.HasValueList = True
        Column_Rule.Key = "Rule"
        Column_Rule.DataMember = "Rule"
        Column_Rule.Width = 125
        Column_Rule.AllowSize = True
        Column_Rule.Visible = True
        Column_Rule.AllowSort = True

        ' Hidden id that FormattingRow, MouseDown, ReplicateRuleClick and SaveFieldRule all branch
        ' on.
        Dim Column_RuleId As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("RuleId")
        Column_RuleId.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_RuleId.Key = "RuleId"
        Column_RuleId.DataMember = "RuleId"
        Column_RuleId.Visible = False
        Column_RuleId.AllowSort = True

        ' Value cannot be typed into; it is only set through the dialogs MouseDown opens for rules
        ' 2, 18, 6, 7 and 10.
        Dim Column_Value As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("Value")
        Column_Value.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_Value.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_Value.Key = "Value"
        Column_Value.DataMember = "Value"
        Column_Value.Width = 120
        Column_Value.AllowSize = True
        Column_Value.Visible = True
        Column_Value.AllowSort = True

        ' Hidden link from a row to its scoring table in m_MainData.
        Dim Column_ScoreTableName As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("ScoreTableName")
        Column_ScoreTableName.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        Column_ScoreTableName.Key = "ScoreTableName"
        Column_ScoreTableName.DataMember = "ScoreTableName"
        Column_ScoreTableName.Width = 120
        Column_ScoreTableName.AllowSize = False
        Column_ScoreTableName.Visible = False
        Column_ScoreTableName.AllowSort = True

        ' Check columns start as non-editable image columns; FormattingRow turns single cells into
        ' editable check boxes only when the row's rule allows it.
        Dim Column_UpdateIfEmpty As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("UpdateIfEmpty")
        Column_UpdateIfEmpty.Caption = "Update if Empty"
        Column_UpdateIfEmpty.ColumnType = Janus.Windows.GridEX.ColumnType.Image
        Column_UpdateIfEmpty.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_UpdateIfEmpty.Key = "UpdateIfEmpty"
        Column_UpdateIfEmpty.DataMember = "UpdateIfEmpty"
        Column_UpdateIfEmpty.HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Column_UpdateIfEmpty.Width = 70
        Column_UpdateIfEmpty.AllowSize = False
        Column_UpdateIfEmpty.Visible = True
        Column_UpdateIfEmpty.AllowSort = False

        ' Hidden flag that FormattingRow reads to decide whether UpdateIfEmpty may show.
        Dim Column_ShowUpdateIfEmpty As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("ShowUpdateIfEmpty")
        Column_ShowUpdateIfEmpty.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        Column_ShowUpdateIfEmpty.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_ShowUpdateIfEmpty.Key = "ShowUpdateIfEmpty"
        Column_ShowUpdateIfEmpty.DataMember = "ShowUpdateIfEmpty"
        Column_ShowUpdateIfEmpty.Width = 70
        Column_ShowUpdateIfEmpty.Visible = False
        Column_ShowUpdateIfEmpty.AllowSort = False

        ' Same pattern as UpdateIfEmpty; rule 7 forces it on in DropDownHide.
        Dim Column_MergeData As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("MergeData")
        Column_MergeData.Caption = "Combine Field Values"
        Column_MergeData.ColumnType = Janus.Windows.GridEX.ColumnType.Image
        Column_MergeData.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_MergeData.Key = "MergeData"
        Column_MergeData.DataMember = "MergeData"
        Column_MergeData.HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Column_MergeData.Width = 70
        Column_MergeData.AllowSize = False
        Column_MergeData.Visible = True
        Column_MergeData.AllowSort = False

        ' Hidden flag from LoadData that FormattingRow and the Rule drop-down filter read.
        Dim Column_MergeShowData As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("ShowMergeData")
        Column_MergeShowData.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        Column_MergeShowData.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_MergeShowData.Key = "ShowMergeData"
        Column_MergeShowData.DataMember = "ShowMergeData"
        Column_MergeShowData.Width = 70
        Column_MergeShowData.Visible = False
        Column_MergeShowData.AllowSort = False

        ' Enabled per row by FormattingRow for rules 6, 7 and 10.
        Dim Column_OverWriteData As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("OverWriteData")
        Column_OverWriteData.Caption = "Overwrite Data"
        Column_OverWriteData.ColumnType = Janus.Windows.GridEX.ColumnType.Image
        Column_OverWriteData.EditType = Janus.Windows.GridEX.EditType.NoEdit
        Column_OverWriteData.Key = "OverWriteData"
        Column_OverWriteData.DataMember = "OverWriteData"
        Column_OverWriteData.HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Column_OverWriteData.Width = 70
        Column_OverWriteData.AllowSize = False
        Column_OverWriteData.Visible = True
        Column_OverWriteData.AllowSort = False

        ' Has no DataMember, so it is unbound; FormattingRow sets its image index per row (0 with
        ' no table, 1 with one) and MouseDown ignores clicks when the index is negative.
        Dim ColumnNonBinIcon As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("UseScoreIcon")
        ColumnNonBinIcon.ColumnType = Janus.Windows.GridEX.ColumnType.Image
        ColumnNonBinIcon.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        ColumnNonBinIcon.EditType = Janus.Windows.GridEX.EditType.NoEdit
        ColumnNonBinIcon.Caption = "Scoring Details"
        ColumnNonBinIcon.HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
        ColumnNonBinIcon.Width = 70
        ColumnNonBinIcon.AllowSize = False
        ColumnNonBinIcon.AllowSort = False

        ' Hidden; holds the delta returned by the scoring dialog and passed back to it when
        ' editing.
        Dim ColumnNoDisplayInt As Janus.Windows.GridEX.GridEXColumn = FieldRulesTable.Columns.Add("ScoreDelta")
        ColumnNoDisplayInt.ColumnType = Janus.Windows.GridEX.ColumnType.Text
        ColumnNoDisplayInt.Key = "ScoreDelta"
        ColumnNoDisplayInt.DataMember = "ScoreDelta"
        ColumnNoDisplayInt.Visible = False
        ColumnNoDisplayInt.AllowSort = False

        ' Sorting by Order then Field keeps rows alphabetical, since Order follows alphabetical
        ' position after LoadData or cleanIncommingDataSet.
        FieldRulesTable.SortKeys.Clear()
        FieldRulesTable.SortKeys.Add(New Janus.Windows.GridEX.GridEXSortKey(FieldRulesTable.Columns("Order")))
        FieldRulesTable.SortKeys.Add(New Janus.Windows.GridEX.GridEXSortKey(FieldRulesTable.Columns("Field")))
        GridEXFieldRules.RootTable = FieldRulesTable

        ' The layout is captured from the configuration just built and keyed "FieldRules", so
        ' LoadFieldRule can later swap its data source through CurrentLayout.
        FieldRulesLayout1 = GridEXFieldRules.GetLayout()
        FieldRulesLayout1.Key = "FieldRules"
        FieldRulesLayout1.DataSource = m_MainData
        FieldRulesLayout1.DataMember = m_ObjectType
        GridEXFieldRules.Layouts.Add(FieldRulesLayout1)
        GridEXFieldRules.CurrentLayout = GridEXFieldRules.Layouts("FieldRules")
        GridEXFieldRules.SetDataBinding(m_MainData.Tables(m_ObjectType), "")

        GridEXFieldRules.ColumnAutoResize = True
        GridEXFieldRules.GroupByBoxVisible = False
        ' Two header lines let captions such as "Combine Field Values" wrap inside 70-pixel
        ' columns.
        GridEXFieldRules.RootTable.HeaderLines = 2
        GridEXFieldRules.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.SingleCell
        GridEXFieldRules.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Standard

    End Sub

    ''' <summary>
    ''' Returns the first unused ScoreTable_n name from 1 up: with ScoreTable_1 and ScoreTable_2
    ''' present it returns ScoreTable_3, and with only ScoreTable_2 it returns ScoreTable_1. A name
    ''' is taken only once its table is added, so two calls before that return the same name.
    ''' </summary>
    Private Function getNextScoringTableName() As String
        Dim counter As Integer = 1

        While sfUtility.tabExists(m_MainData, "ScoreTable_" & counter.ToString)
            counter = counter + 1
        End While

        Return "ScoreTable_" & counter.ToString

    End Function

    ''' <summary>
    ''' Pushes a MergeData tick into the data row at once, so FormattingRow sees it right away; for
    ''' rule 0 it hides Update if Empty while Combine is ticked.
    ''' </summary>
    Private Sub GridEXFieldRules_CellValueChanged(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXFieldRules.CellValueChanged
        If e.Column.DataMember.ToLower.Equals("mergedata") Then
            GridEXFieldRules.UpdateData()
        End If
    End Sub


    ''' <summary>
    ''' Opens the scoring dialog to create a table for the current row, but only when the row has
    ''' none yet; editing an existing table goes through the icon click in MouseDown.
    ''' </summary>
    Private Sub GridEXFieldRules_ColumnButtonClick(sender As [Object], e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXFieldRules.ColumnButtonClick

        Dim scoreTableName As String = GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value.ToString

        If scoreTableName.Length > 0 Then Exit Sub

        scoreTableName = getNextScoringTableName()

        Dim tempForm As New MasterRules
        Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tempForm, tempForm.officeFormAdornerDT)
        tempForm.mr_ObjectType = m_ObjectType
        tempForm.mr_RuleName = scoreTableName
        'reload active field rules
        tempForm.FieldRulesOn = True
        tempForm.mr_Initialize()
        tempForm.ShowDialog()

        'See if valid
        If tempForm.mr_isValid Then
            ' The dialog's table is copied and renamed to the reserved name before it joins the
            ' data set; the row then records the delta and name, UpdateData commits them, and
            ' AcceptChanges marks the data set unchanged.
            Dim NewTable As DataTable = tempForm.MasterRulesTable.Copy
            NewTable.TableName = scoreTableName
            m_MainData.Tables.Add(NewTable)
            GridEXFieldRules.CurrentRow.Cells("ScoreDelta").Value = tempForm.ScoreDelta
            GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value = scoreTableName
            GridEXFieldRules.UpdateData()
            m_MainData.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Before the Rule list opens, refills it with only the rules allowed for this row's nullable,
    ''' ShowMergeData and SoapType values, so each field sees its own list.
    ''' </summary>
    Private Sub GridEXFieldRules_DropDown(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXFieldRules.DropDown
        Dim GRIDEX_Working As Janus.Windows.GridEX.GridEX = sender
        Select Case e.Column.Key.ToLower
            Case "rule"
                UpdateRuleValueList(GRIDEX_Working.CurrentColumn.ValueList, GRIDEX_Working.CurrentRow.DataRow("nullable"), GRIDEX_Working.CurrentRow.DataRow("ShowMergeData"), GRIDEX_Working.CurrentRow.DataRow("SoapType"))
        End Select

    End Sub

    ''' <summary>
    ''' When the user picked an item, the cell holds that item's value, a rule id. The row's
    ''' dependent columns are reset and the chosen rule's defaults applied; picking 7 clears Value,
    ''' unticks everything, then ticks MergeData and sets Rule to item(7).Rule.
    ''' </summary>
    Private Sub GridEXFieldRules_DropDownHide(sender As Object, e As Janus.Windows.GridEX.DropDownHideEventArgs) Handles GridEXFieldRules.DropDownHide
        Dim newRuleId As Integer
        If e.ValueSelected Then
            newRuleId = GridEXFieldRules.GetValue(e.Column.Key)
            ' Clearing ScoreTableName drops the row's link to its old scoring table; the table
            ' itself stays in m_MainData.
            GridEXFieldRules.SetValue("Value", "")
            GridEXFieldRules.SetValue("ScoreTableName", "")
            GridEXFieldRules.SetValue("UpdateIfEmpty", False)
            GridEXFieldRules.SetValue("MergeData", False)
            GridEXFieldRules.SetValue("OverWriteData", False)
            GridEXFieldRules.SetValue("RuleId", newRuleId)
            ' Rules 0, 3, 4 and 5 restore the pre-checked UpdateIfEmpty, 7 forces MergeData, and
            ' 8, 9 and 10 open the scoring dialog at once.
            Select Case newRuleId
                Case 0 '"No Change"
                    GridEXFieldRules.SetValue("UpdateIfEmpty", util.InListArray(GridEXFieldRules.CurrentRow.DataRow("field"), m_PreCheckUpdateIfEmptyFields))
                Case 1 '"Use Field"
                Case 2 '"Constant"
                Case 3 '"Use Highest Value"
                    GridEXFieldRules.SetValue("UpdateIfEmpty", util.InListArray(GridEXFieldRules.CurrentRow.DataRow("field"), m_PreCheckUpdateIfEmptyFields))
                Case 4 '"Use Lowest Value"
                    GridEXFieldRules.SetValue("UpdateIfEmpty", util.InListArray(GridEXFieldRules.CurrentRow.DataRow("field"), m_PreCheckUpdateIfEmptyFields))
                Case 5 '"Use Most Recent"
                    GridEXFieldRules.SetValue("UpdateIfEmpty", util.InListArray(GridEXFieldRules.CurrentRow.DataRow("field"), m_PreCheckUpdateIfEmptyFields))
                Case 6 '"Field Copy"
                Case 7 '"Concatenate"
                    GridEXFieldRules.SetValue("MergeData", True)
                Case 8 '"Custom Scoring"
                    showRulesDialog()
                Case 9 '"Non Blank Field Value"
                    showRulesDialog()
                Case 10 '"Field Copy into Empty Field"
                    showRulesDialog()
                Case 11 '"Highest Value"
                Case 12 '"Lowest Value"
            End Select
            ' Commits the values above before the cell's id is replaced by text; RuleId keeps the
            ' id.
            GridEXFieldRules.UpdateData()
            ' Puts the rule's display text back in the cell in place of the numeric id the
            ' drop-down left there.
            GridEXFieldRules.SetValue("Rule", MasterFieldRulesData.item(newRuleId).Rule)

            'make sure data row updated
            GridEXFieldRules.CurrentRow.DataRow("Rule") = MasterFieldRulesData.item(newRuleId).Rule

        End If
    End Sub

    ''' <summary>
    ''' Always reserves a new name and opens an empty scoring dialog for the current row. If the
    ''' dialog is not valid, the row keeps its rule with an empty ScoreTableName, so FormattingRow
    ''' shows icon 0 and SaveFieldRule rejects rules 8 and 10.
    ''' </summary>
    Private Sub showRulesDialog()
        Dim scoreTableName As String = getNextScoringTableName()

        Dim tempForm As New MasterRules
        Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tempForm, tempForm.officeFormAdornerDT)
        tempForm.mr_ObjectType = m_ObjectType
        tempForm.mr_RuleName = scoreTableName
        'reload active field rules
        tempForm.FieldRulesOn = True
        tempForm.mr_Initialize()
        tempForm.ShowDialog()

        'See if valid
        If tempForm.mr_isValid Then
            Dim NewTable As DataTable = tempForm.MasterRulesTable.Copy
            NewTable.TableName = scoreTableName
            m_MainData.Tables.Add(NewTable)
            GridEXFieldRules.CurrentRow.Cells("ScoreDelta").Value = tempForm.ScoreDelta
            GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value = scoreTableName
            GridEXFieldRules.UpdateData()
            m_MainData.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Handles single left clicks and right clicks on cells only: a left click on Value opens the
    ''' picker for the row's rule, a left click on the icon opens the scoring dialog, and a right
    ''' click on Field offers Replicate Rule.
    ''' </summary>
    Private Sub GridEXFieldRules_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridEXFieldRules.MouseDown

        Dim hitTest As Janus.Windows.GridEX.GridArea
        Dim columnHit As Janus.Windows.GridEX.GridEXColumn

        hitTest = GridEXFieldRules.HitTest(e.X, e.Y)
        columnHit = GridEXFieldRules.ColumnFromPoint(e.X, e.Y)

        If hitTest <> Janus.Windows.GridEX.GridArea.Cell Then Exit Sub

        Select Case e.Button
            Case MouseButtons.Left

                ' Double clicks and beyond are ignored, so each dialog opens once per click.
                If e.Clicks <> 1 Then Exit Sub

                Select Case columnHit.Key.ToLower
                    Case "value"

                        Dim ruleId As Integer = CType(GridEXFieldRules.CurrentRow.DataRow("RuleId"), Integer)
                        Dim fieldName As String = CType(GridEXFieldRules.CurrentRow.Cells("Field").Value, String)
                        Dim fieldSoapType As Integer = CType(GridEXFieldRules.CurrentRow.Cells("soapType").Value, Integer)

                        ' Rules 2 and 18 take a typed constant through MassEffectSetConstant; for
                        ' 18 the dialog also ignores the field length limit.
                        Select Case ruleId
                            Case 2, 18
                                'need a mass field code icon
                                Dim tempForm As New MassEffectSetConstant
                                Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tempForm, tempForm.officeFormAdornerDT)

                                ' The dialog is placed at the screen position of the clicked
                                ' cell's top-left corner.
                                Dim rect As Rectangle = GridEXFieldRules.GetCellBounds(GridEXFieldRules.GetRow.Position, columnHit.Position)
                                Dim pt As Point = Me.GridEXFieldRules.PointToScreen(rect.Location)

                                If ruleId.Equals(18) Then tempForm.IgnoreFieldLength = True
                                tempForm.MinimumUI = True
                                tempForm.ObjectType = m_ObjectType
                                tempForm.Field = fieldName
                                tempForm.CurrentValue = GridEXFieldRules.CurrentRow.Cells("Value").Value
                                tempForm.NewLocation = pt
                                tempForm.ButtonText = "Set"
                                tempForm.HideLoadDateButton = False
                                tempForm.LoadDateString = "Load Date/Time"
                                tempForm.ShowValues()
                                tempForm.ShowDialog(GridEXFieldRules)
                                ' The value is written and committed only when the dialog reports
                                ' success; cancelling leaves the old value.
                                If tempForm.ReturnStatus Then
                                    GridEXFieldRules.CurrentRow.Cells("Value").Value = tempForm.SetValue
                                    GridEXFieldRules.UpdateData()
                                End If
                                tempForm = Nothing
                            ' These rule ids have no value to pick, so the click does nothing.
                            Case 1, 4, 5, 13, 14, 15, 16, 17
                                'ignore these values
                            Case 6, 7, 10
                                ' Rules 6, 7 and 10 pick a source field; the row's own field is
                                ' hidden and the list is limited to soap types compatible with it.
                                Dim tempForm As New FieldChooser
                                Dim permittedFields As String() = {fieldName}
                                Dim rect As Rectangle = GridEXFieldRules.GetCellBounds(GridEXFieldRules.GetRow.Position, columnHit.Position)
                                Dim pt As Point = Me.GridEXFieldRules.PointToScreen(rect.Location)
                                tempForm.NewLocation = pt
                                tempForm.ObjectType = m_ObjectType
                                tempForm.MinimumUI = True
                                tempForm.ft_Updateable = False
                                tempForm.ShowRelationships = False
                                ' Example: for a double field the chooser shows double and int
                                ' fields, per SoapTypeUniqueMapping.
                                tempForm.LimitSoapTypes = SoapTypeUniqueMapping(CType(fieldSoapType, salesforce.Sforce.soapType))
                                tempForm.HideFields = permittedFields
                                tempForm.ShowEncryptedFields = StartupGlobals.DTGlobalUserVars.ViewEncryptedData
                                tempForm.StartUp()
                                tempForm.Height = 250
                                tempForm.ShowDialog()
                                ' Escape leaves the value unchanged.
                                If tempForm.EscapeCancel Then Exit Sub
                                GridEXFieldRules.CurrentRow.Cells("Value").Value = tempForm.SelectedField
                                GridEXFieldRules.UpdateData()

                        End Select

                    ' A negative image index means FormattingRow gave no icon because the rule is
                    ' not a scoring rule, so the click is ignored.
                    Case "usescoreicon"
                        If GridEXFieldRules.CurrentRow.Cells("UseScoreIcon").ImageIndex < 0 Then Exit Sub
                        Dim scoreTableName As String = GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value.ToString
                        ' An existing table is edited from a copy; a row without one gets a fresh
                        ' table, as in showRulesDialog.
                        If scoreTableName.Length > 0 Then
                            Dim tempForm As New MasterRules
                            Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tempForm, tempForm.officeFormAdornerDT)
                            tempForm.mr_ObjectType = m_ObjectType
                            tempForm.mr_RuleName = scoreTableName
                            tempForm.FieldRulesOn = True
                            tempForm.mr_Initialize()
                            ' Passing a copy means a cancelled dialog leaves the stored table
                            ' untouched.
                            tempForm.LoadFromFieldRule(m_MainData.Tables(scoreTableName).Copy, Me.GridEXFieldRules.CurrentRow.Cells("ScoreDelta").Value)
                            tempForm.ShowDialog()
                            If tempForm.mr_isValid Then
                                Dim NewTable As DataTable = tempForm.MasterRulesTable.Copy
                                NewTable.TableName = scoreTableName
                                ' The old table is removed before the new one is added under the
                                ' same name, because names within a data set must be unique.
                                m_MainData.Tables.Remove(scoreTableName)
                                m_MainData.AcceptChanges()
                                m_MainData.Tables.Add(NewTable)
                                GridEXFieldRules.CurrentRow.Cells("ScoreDelta").Value = tempForm.ScoreDelta
                                GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value = scoreTableName
                                m_MainData.AcceptChanges()
                            End If
                        Else
                            'This is a new one
                            scoreTableName = getNextScoringTableName()

                            Dim tempForm As New MasterRules
                            Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tempForm, tempForm.officeFormAdornerDT)
                            tempForm.mr_ObjectType = m_ObjectType
                            tempForm.mr_RuleName = scoreTableName
                            'reload active field rules
                            tempForm.FieldRulesOn = True
                            tempForm.mr_Initialize()
                            tempForm.ShowDialog()

                            'See if valid
                            If tempForm.mr_isValid Then
                                Dim NewTable As DataTable = tempForm.MasterRulesTable.Copy
                                NewTable.TableName = scoreTableName
                                m_MainData.Tables.Add(NewTable)
                                GridEXFieldRules.CurrentRow.Cells("ScoreDelta").Value = tempForm.ScoreDelta
                                GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value = scoreTableName
                                GridEXFieldRules.UpdateData()
                                m_MainData.AcceptChanges()
                            End If
                        End If
                End Select

            ' Right click on a Field cell offers Replicate Rule, except when the row uses rule 2,
            ' 6, 7 or 10.
            Case MouseButtons.Right

                Select Case columnHit.Key.ToLower
                    Case "field"
                        If Array.IndexOf(New Integer() {2, 6, 7, 10}, CType(GridEXFieldRules.CurrentRow.DataRow("RuleId"), Integer)) < 0 Then
                            Dim menu1 As New MenuItem
                            menu1.Checked = True
                            menu1.Text = "Field Name"

                            ' Moves the current row to the row under the pointer, since
                            ' ReplicateRuleClick reads CurrentRow.
                            GridEXFieldRules.Row = GridEXFieldRules.RowPositionFromPoint(e.X, e.Y)

                            MasterMenu.MenuItems.Clear()
                            MasterMenu.MenuItems.Add("Replicate Rule", AddressOf ReplicateRuleClick)
                            MasterMenu.Show(Me.GridEXFieldRules, New Point(e.X, e.Y))
                        End If

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Copies the current row's Rule, Value, RuleId, ScoreTableName and UpdateIfEmpty onto every
    ''' field the user checks, skipping the source field; MergeData and OverWriteData are not
    ''' copied. With the rule on Phone and Fax and Phone checked, only the Fax row changes.
    ''' </summary>
    Protected Sub ReplicateRuleClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim tmpForm As New FieldChooser
        Dim fname As String
        Dim SelectedField As String
        Dim ApplyIfNull As Boolean = False
        Dim tmpRule As String
        Dim tmpSoapType As Integer
        Dim tmpValue As String
        Dim tmpId As Integer

        tmpRule = GridEXFieldRules.CurrentRow.Cells("Rule").Value.ToString
        ApplyIfNull = CType(GridEXFieldRules.CurrentRow.Cells("UpdateIfEmpty").Value, Boolean)
        SelectedField = CType(GridEXFieldRules.CurrentRow.Cells("Field").Value, String)
        tmpSoapType = CType(GridEXFieldRules.CurrentRow.Cells("soapType").Value, Integer)
        tmpValue = CType(GridEXFieldRules.CurrentRow.Cells("Value").Value, String)

        'get location of the mouse
        Dim columnHit As Janus.Windows.GridEX.GridEXColumn = GridEXFieldRules.CurrentTable.Columns("Field")

        Dim rect As Rectangle = GridEXFieldRules.GetCellBounds(GridEXFieldRules.GetRow.Position, columnHit.Position)
        Dim pt As Point = Me.GridEXFieldRules.PointToScreen(rect.Location)

        tmpForm.NewLocation = pt
        tmpForm.ObjectType = m_ObjectType
        Call util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, tmpForm, tmpForm.officeFormAdornerMain)
        ' The chooser is limited by the source rule's id: rule 1 turns on the nullable filter, and
        ' any soap type limit from the catalogue is passed on.
        tmpId = GridEXFieldRules.CurrentRow.Cells("RuleId").Value
        'disallow copy of non_nullable when ap rules
        If tmpId.Equals(1) Then tmpForm.ft_Nullable = True
        If Not IsNothing(MasterFieldRulesData.item(tmpId).LimitSoapTypes) Then
            tmpForm.LimitSoapTypes = MasterFieldRulesData.item(tmpId).LimitSoapTypes
        End If
        tmpForm.ft_Updateable = True
        tmpForm.ShowCheckAll = True
        tmpForm.ShowRelationships = False
        tmpForm.ShowChecks = True
        ' The source field is pre-checked so the user sees it, but the loop below skips it.
        tmpForm.DefaultField = SelectedField     'Check the currently selected field
        tmpForm.Height = 250
        tmpForm.StartUp()
        tmpForm.ShowDialog()

        If tmpForm.EscapeCancel Then Exit Sub

        ' Nothing here means no field was checked, so nothing is copied.
        If IsNothing(tmpForm.FieldTreeSelect.ft_CheckedFields) Then
            MsgBox("No fields selected")
        Else
            'Load selected Fields for replication
            Dim SelectedRowItem As DataRow()
            For Each fname In tmpForm.FieldTreeSelect.ft_CheckedFields
                ' Names are compared case-insensitively to skip the source row.
                If Not fname.ToLower.Equals(SelectedField.ToLower) Then
                    ' Rows are matched by exact field name; checked names with no row are skipped.
                    SelectedRowItem = m_MainData.Tables(m_ObjectType).Select("Field = '" & fname & "'")
                    If SelectedRowItem.Length > 0 Then
                        SelectedRowItem(0)("Rule") = tmpRule
                        SelectedRowItem(0)("Value") = tmpValue
                        SelectedRowItem(0)("RuleId") = tmpId
                        ' Copied rows share the same score table name, so several fields can point
                        ' at one scoring table.
                        SelectedRowItem(0)("ScoreTableName") = GridEXFieldRules.CurrentRow.Cells("ScoreTableName").Value
                        SelectedRowItem(0)("UpdateIfEmpty") = ApplyIfNull

                    End If
                End If
            Next

            Me.GridEXFieldRules.Update()
        End If

    End Sub

    ''' <summary>
    ''' Returns the soap types a source field may have for a target of inType: always inType itself,
    ''' plus ID for string, date for dateTime and int for double, added through util.LoadSoapArray.
    ''' </summary>
    Private Function SoapTypeUniqueMapping(ByVal inType As salesforce.Sforce.soapType) As salesforce.Sforce.soapType()

        Dim returnValue As salesforce.Sforce.soapType()

        util.LoadSoapArray(inType, returnValue)

        Select Case inType
            Case salesforce.Sforce.soapType.xsdstring
                util.LoadSoapArray(salesforce.Sforce.soapType.tnsID, returnValue)
            Case salesforce.Sforce.soapType.xsddateTime
                util.LoadSoapArray(salesforce.Sforce.soapType.xsddate, returnValue)
            Case salesforce.Sforce.soapType.xsddouble
                util.LoadSoapArray(salesforce.Sforce.soapType.xsdint, returnValue)
        End Select

        Return returnValue

    End Function

    ''' <summary>
    ''' Runs for each record row, and by RuleId turns the check cells the rule allows into editable
    ''' check boxes and highlights a missing value; rule ids not listed get no change.
    ''' </summary>
    Private Sub GridEXFieldRules_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXFieldRules.FormattingRow
        If e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then

            Select Case CInt(e.Row.DataRow("RuleId"))

                Case 0 '"No Change"
                    ' For rule 0, mergeable fields show Combine and show Update if Empty only
                    ' while Combine is unticked; other fields show Update if Empty when allowed. A
                    ' textarea row with MergeData ticked shows only Combine.
                    If (e.Row.Cells("ShowMergeData").Value = True) Then
                        setCheckDisplayOn(e.Row, "MergeData")
                        If e.Row.Cells("MergeData").Value = False Then setCheckDisplayOn(e.Row, "UpdateIfEmpty")
                    ElseIf (e.Row.Cells("ShowUpdateIfEmpty").Value = True) Then
                        setCheckDisplayOn(e.Row, "UpdateIfEmpty")
                    End If

                Case 1

                ' A constant may still combine values; an empty Value turns yellow because
                ' SaveFieldRule requires one.
                Case 2 '"Constant"
                    If (e.Row.Cells("ShowMergeData").Value = True) Then setCheckDisplayOn(e.Row, "MergeData")
                    If e.Row.Cells("value").Value.ToString.Length.Equals(0) Then
                        e.Row.Cells("value").FormatStyle = Me.cellNeedsAttention
                    End If

                Case 3, 4

                Case 5    '"Use Most Recent"

                ' Field copy offers Overwrite Data and flags an empty source field.
                Case 6    '"Field Copy"
                    setCheckDisplayOn(e.Row, "OverWriteData")
                    If e.Row.Cells("value").Value.ToString.Length.Equals(0) Then
                        e.Row.Cells("value").FormatStyle = Me.cellNeedsAttention
                    End If

                Case 7    '"Concatenate"
                    setCheckDisplayOn(e.Row, "OverWriteData")
                    ' Combine is shown ticked but disabled for concatenate, since DropDownHide
                    ' forced MergeData on.
                    If (e.Row.Cells("ShowMergeData").Value = True) Then setCheckDisplayOnDisabled(e.Row, "MergeData")
                    If e.Row.Cells("value").Value.ToString.Length.Equals(0) Then
                        e.Row.Cells("value").FormatStyle = Me.cellNeedsAttention
                    End If

                ' With a table the icon is image 1 with the table name as tooltip and the Value
                ' cell is recolored; without one it is image 0, inviting the user to create one.
                Case 8    '"Custom Scoring"
                    If e.Row.Cells("ScoreTableName").Value.ToString.Length > 0 Then
                        e.Row.Cells("UseScoreIcon").ImageIndex = 1
                        e.Row.Cells("UseScoreIcon").ToolTipText = CType(e.Row.Cells("ScoreTableName").Value, String)
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle
                        e.Row.Cells("Value").FormatStyle = Me.noEditValueStyle
                    Else
                        e.Row.Cells("UseScoreIcon").ImageIndex = 0
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle
                    End If

                Case 9    '"Non Blank Field Value"
                    If e.Row.Cells("ScoreTableName").Value.ToString.Length > 0 Then
                        e.Row.Cells("UseScoreIcon").ImageIndex = 1
                        e.Row.Cells("UseScoreIcon").ToolTipText = CType(e.Row.Cells("ScoreTableName").Value, String)
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle
                        e.Row.Cells("Value").FormatStyle = Me.noEditValueStyle
                    Else
                        e.Row.Cells("UseScoreIcon").ImageIndex = 0
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle

                    End If
                ' Rule 10 needs both a source field and a scoring table, so both Overwrite and the
                ' icon show and an empty Value is flagged.
                Case 10   '"Field Copy into Empty Field"
                    setCheckDisplayOn(e.Row, "OverWriteData")
                    If e.Row.Cells("ScoreTableName").Value.ToString.Length > 0 Then
                        e.Row.Cells("UseScoreIcon").ImageIndex = 1
                        e.Row.Cells("UseScoreIcon").ToolTipText = CType(e.Row.Cells("ScoreTableName").Value, String)
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle
                        If e.Row.Cells("value").Value.ToString.Length.Equals(0) Then
                            e.Row.Cells("value").FormatStyle = Me.cellNeedsAttention
                        End If
                    Else
                        e.Row.Cells("UseScoreIcon").ImageIndex = 0
                        e.Row.Cells("UseScoreIcon").FormatStyle = Me.imageValueStyle
                    End If
                ' Rule 18 takes a constant like rule 2, so an empty value is flagged.
                Case 18
                    If e.Row.Cells("value").Value.ToString.Length.Equals(0) Then
                        e.Row.Cells("value").FormatStyle = Me.cellNeedsAttention
                    End If


            End Select

        End If
    End Sub

    ''' <summary>
    ''' Overrides the column's image and no-edit settings for one cell, turning it into an enabled,
    ''' editable check box.
    ''' </summary>
    Private Sub setCheckDisplayOn(ByRef gridRow As Janus.Windows.GridEX.GridEXRow, ByVal fieldName As String)
        gridRow.Cells.Item(fieldName).CellDisplayType = Janus.Windows.GridEX.ColumnType.CheckBox
        gridRow.Cells.Item(fieldName).EditType = Janus.Windows.GridEX.EditType.CheckBox
        gridRow.Cells.Item(fieldName).Enabled = True

    End Sub
    ''' <summary>
    ''' Same as setCheckDisplayOn but leaves the cell disabled, so its tick shows and cannot be
    ''' changed.
    ''' </summary>
    Private Sub setCheckDisplayOnDisabled(ByRef gridRow As Janus.Windows.GridEX.GridEXRow, ByVal fieldName As String)
        gridRow.Cells.Item(fieldName).CellDisplayType = Janus.Windows.GridEX.ColumnType.CheckBox
        gridRow.Cells.Item(fieldName).EditType = Janus.Windows.GridEX.EditType.CheckBox
        gridRow.Cells.Item(fieldName).Enabled = False

    End Sub

    ''' <summary>
    ''' Fills the given list with the catalogue's rules for the row's flags: each item shows the
    ''' rule text and stores its Id, which DropDownHide reads back.
    ''' </summary>
    Private Sub UpdateRuleValueList(ByRef vList As Janus.Windows.GridEX.GridEXValueListItemCollection, ByVal nullable As Boolean, ByVal mergeAble As Boolean, ByVal soapLimit As Integer)
        'This routine controls the rules that can be used for a given value
        Dim fldRules As singleFieldRule() = CType(MasterFieldRulesData(nullable, mergeAble, soapLimit), singleFieldRule())

        ' The list belongs to the column and is shared by all rows, so it is emptied before
        ' refilling.
        vList.Clear()

        Dim V As Janus.Windows.GridEX.GridEXValueListItem

        For Each X As singleFieldRule In fldRules
            V = New Janus.Windows.GridEX.GridEXValueListItem
            V.Text = X.Rule
            V.Value = X.Id
            vList.Add(V)
        Next

    End Sub

    ''' <summary>
    ''' Collects the field names a scoring table refers to from its field and FieldLimit columns,
    ''' skipping "record", empty names, calc_ names and the {FIELD} placeholder. Rows (Email, empty)
    ''' and (calc_1, Phone) give {Email, Phone}; duplicates are kept, and Nothing is returned when
    ''' none are found.
    ''' </summary>
    Private Function getFieldList(ByVal scoreTable As DataTable) As String()
        'gets fields listed in the data scorecard
        Dim tmpFieldName As String
        Dim cnt As Integer = 0
        Dim fieldList As String() = Nothing


        For Each row As DataRow In scoreTable.Rows
            tmpFieldName = util.DbVarAsString(row("field"))
            If Not tmpFieldName.ToLower.Equals("record") Then
                If tmpFieldName.Length > 0 Then
                    If Not tmpFieldName.ToLower.StartsWith("calc_") Then
                        ReDim Preserve fieldList(cnt)
                        fieldList(cnt) = tmpFieldName
                        cnt = cnt + 1
                    End If
                End If
            End If
            tmpFieldName = util.DbVarAsString(row("FieldLimit"))
            If tmpFieldName.Length > 0 Then
                If Not tmpFieldName.Equals("{FIELD}") Then
                    ReDim Preserve fieldList(cnt)
                    fieldList(cnt) = tmpFieldName
                    cnt = cnt + 1
                End If
            End If

        Next

        Return fieldList

    End Function

    ''' <summary>
    ''' Reconciles a loaded field table with live metadata: LoadTableMetaCompare finds missing and
    ''' extra fields, this method builds the warning text, deletes rows for fields gone from
    ''' metadata, adds default rows for new fields, then renumbers Order and refreshes Rule text. A
    ''' comparer error is copied into ErrorMsg but work continues; False comes only from an
    ''' exception.
    ''' </summary>
    Private Function cleanIncommingDataSet(ByRef inMeta As DataTable, ByRef inData As DataTable, ByRef ErrorMsg As String, ByRef warningMsg As String) As Boolean
        'Purpose : Cleans the inputted field rule data set so it can be compared to the live meta 
        'returns the data table from meta data + extra

        Dim rowCnt As Integer = 0

        Dim warningMsgBuilder As New Text.StringBuilder

        Try

            Dim loadTableMetaCompare As New LoadTableMetaCompare(inMeta, inData) 'Used to audit the table

            If loadTableMetaCompare.isError Then ErrorMsg = loadTableMetaCompare.ErrorMsg

            'first, determine the fields in the meta data that are updatable
            If Not IsNothing(loadTableMetaCompare.FieldsNotInData) Then
                warningMsgBuilder.Append("The following fields do not exist in the input scenario and have been added with default properties: ")
                For Each X As IsFieldCurrent In loadTableMetaCompare.FieldsNotInData
                    warningMsgBuilder.Append(X.fieldName)
                    warningMsgBuilder.Append(", ")
                Next
                ' Removes the trailing ", " left by the loop.
                warningMsgBuilder.Length = warningMsgBuilder.Length - 2
            End If

            If Not IsNothing(loadTableMetaCompare.FieldsNotInMeta) Then
                ' Separates the two warning groups with a blank line when both are present.
                If warningMsgBuilder.Length > 0 Then
                    warningMsgBuilder.AppendLine()
                    warningMsgBuilder.AppendLine()
                End If

                warningMsgBuilder.AppendLine("The following fields do not exist in the meta data and have been removed from the grid: ")
                For Each X As String In loadTableMetaCompare.FieldsNotInMeta
                    warningMsgBuilder.Append(X)
                    warningMsgBuilder.Append(", ")
                Next
                warningMsgBuilder.Length = warningMsgBuilder.Length - 2
            End If


            'lastly, check the scoretables to see if there are any fields in them that do not exist anymore and warn user
            For Each scoreTable As DataTable In m_MainData.Tables
                If scoreTable.TableName.ToLower.StartsWith("scoretable_") Then
                    If inData.Select("ScoreTableName = '" & scoreTable.TableName & "'").Length > 0 Then
                        'need to clean the score table fields
                        'loop through score card to determine what fields it contains
                        Dim scoreTableFields() As String = getFieldList(scoreTable)

                        ' getFieldList can return Nothing, which is replaced by an empty array so
                        ' the loop just does nothing.
                        For Each Fld As String In If(scoreTableFields, New String() {})
                            If util.getMetaFieldVariableExtended2(inMeta, Fld, "field").Equals("") Then
                                warningMsgBuilder.Append("The field " & Fld & " used in the custom scoring rule " & scoreTable.TableName & " for the fields: ")
                                For Each R As DataRow In inData.Select("ScoreTableName = '" & scoreTable.TableName & "'")
                                    warningMsgBuilder.Append(R("Field"))
                                    warningMsgBuilder.Append(",")
                                Next
                                ' Removes the trailing comma after the list of fields that use the
                                ' table.
                                warningMsgBuilder.Length = warningMsgBuilder.Length - 1
                                warningMsgBuilder.Append(" does not exist in Salesforce")
                            End If
                        Next

                    End If
                End If
            Next
            warningMsg = warningMsgBuilder.ToString

            If Not IsNothing(loadTableMetaCompare.FieldsNotInMeta) Then
                For Each X As String In loadTableMetaCompare.FieldsNotInMeta
                    'find the row and remove it
                    inData.Select("Field = '" & X & "'")(0).Delete()
                    inData.AcceptChanges()
                Next
            End If

            If Not IsNothing(loadTableMetaCompare.FieldsNotInData) Then
                For Each X As IsFieldCurrent In loadTableMetaCompare.FieldsNotInData
                    'need to load these as rows into the data set
                    Dim newR As DataRow

                    newR = inData.NewRow()
                    newR("Field") = X.fieldName
                    newR("Value") = ""
                    newR("SoapType") = X.SoapType
                    newR("nullable") = X.nullable
                    ' New rows get Order 0 for now; the renumbering loop below gives them their
                    ' real position.
                    newR("Order") = 0
                    newR("Rule") = MasterFieldRulesData.item(0).Rule
                    newR("RuleId") = 0
                    newR("UpdateIfEmpty") = util.InListArray(X.fieldName, m_PreCheckUpdateIfEmptyFields)
                    newR("MergeData") = util.InListArray(X.fieldName, m_PreCheckMergeFields)
                    newR("OverWriteData") = False
                    newR("ScoreTableName") = ""
                    newR("ScoreDelta") = -1
                    newR("ShowUpdateIfEmpty") = X.showUpdateIfEmpty
                    newR("ShowMergeData") = X.showMergeData
                    inData.Rows.Add(newR)
                Next
            End If

            ' Rows are renumbered alphabetically from 0, leaving out rows with an empty field
            ' name, and each Rule text is refreshed from the catalogue by RuleId.
            inData.AcceptChanges()
            'organize rows in data
            For Each dRow2 As DataRow In inData.Select("Field <> ''", "Field")
                dRow2("Order") = rowCnt
                dRow2("Rule") = MasterFieldRulesData.item(CInt(dRow2("RuleId"))).Rule
                rowCnt = rowCnt + 1
            Next
            inData.AcceptChanges()

        Catch ex As Exception
            ErrorMsg = ex.Message
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Checks the file exists, deserializes it, adopts its object type, data set and rule name,
    ''' reconciles them with metadata, then rebinds the grid's current layout. The grid must already
    ''' be set up through startupControl, because CurrentLayout is used here.
    ''' </summary>
    Public Function LoadFieldRule(ByVal FileName As String) As Boolean

        Dim tmpDataStore As New DTdataStore
        Dim tmpMasterRuleStore As New DTdataStore.MasterFieldRules
        Dim tmpObj As Object = Nothing
        Dim errorMsg As String = ""
        Dim warningMsg As String = ""

        Try

            m_FieldRuleLoadError = ""

            ' Dir returns an empty string when no file matches the name.
            If Dir(FileName) = "" Then
                m_FieldRuleLoadError = "File does not exist"
                Return False
            End If

            tmpDataStore.DeSerializeFromFile(FileName, tmpObj, tmpMasterRuleStore.GetType)

            tmpMasterRuleStore = CType(tmpObj, DTdataStore.MasterFieldRules)
            m_ObjectType = tmpMasterRuleStore.ObjectType
            m_MainData = tmpMasterRuleStore.FieldRuleDataSet
            EditBoxRuleName.Text = tmpMasterRuleStore.RuleName
            ' First, we verify the meta data
            If Not cleanIncommingDataSet(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType), m_MainData.Tables(m_ObjectType), errorMsg, warningMsg) Then
                MsgBox(errorMsg)
                Return False
            End If
            If warningMsg.Length > 0 Then
                MsgBox(warningMsg)
            End If

            ' Points the existing layout at the new data set; Refetch reloads rows from it and
            ' Refresh repaints.
            GridEXFieldRules.CurrentLayout.DataSource = m_MainData
            GridEXFieldRules.CurrentLayout.DataMember = m_ObjectType

            GridEXFieldRules.Refetch()

            GridEXFieldRules.Refresh()

        Catch ex As Exception
            m_FieldRuleLoadError = ex.Message
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Commits grid edits, then checks each rule's required input: 2 and 18 need a value, 6, 7 and
    ''' 10 need a source field, and 8 and 10 need a scoring table. The first failure is stored in
    ''' m_FieldRuleSaveError and returns False; otherwise the whole data set, score tables included,
    ''' is serialized.
    ''' </summary>
    Public Function SaveFieldRule() As Boolean

        Dim tmpFilename As String
        Dim tmpDataStore As New DTdataStore
        Dim tmpMasterRuleStore As New DTdataStore.MasterFieldRules

        m_FieldRuleSaveError = ""

        GridEXFieldRules.UpdateData()

        ' Tables(0) is taken as the field table; buildStorageDataSet creates it first and score
        ' tables are added after it.
        For Each F As DataRow In m_MainData.Tables(0).Select("RuleId IN (2,18)")
            If util.DbVarAsString(F("value"), F("SoapType")).length = 0 Then
                m_FieldRuleSaveError = "The field " & F("Field") & " is using the constant rule but no value has been set."
                Return False
            End If
        Next

        For Each F As DataRow In m_MainData.Tables(0).Select("RuleId IN (6,7,10)")
            If util.DbVarAsString(F("value"), F("SoapType")).length = 0 Then
                m_FieldRuleSaveError = "The field " & F("Field") & " is using the fieldcopy rule but no value has been set."
                Return False
            End If
        Next

        For Each F As DataRow In m_MainData.Tables(0).Select("RuleId IN (8,10)")
            If util.DbVarAsString(F("scoretablename"), F("SoapType")).length = 0 Then
                m_FieldRuleSaveError = "The field " & F("Field") & " is using custom scoring but no scoring table has been provided."
                Return False
            End If
        Next

        ' The file path is the object type's rules folder plus the rule name plus .frXML, so the
        ' name must form a valid file name.
        tmpFilename = StartupGlobals.DTGlobalFiles.baseDirMasterRulesSubDir(m_ObjectType) & EditBoxRuleName.Text & ".frXML"

        If Not util.isValidFileName(tmpFilename) Then
            m_FieldRuleSaveError = tmpFilename & " is an invalid file name"
            Return False
        End If

        If Not util.isWriteDirectory(System.IO.Path.GetDirectoryName(tmpFilename)) Then
            m_FieldRuleSaveError = tmpFilename & " is an invalid file name"
            Return False
        End If

        ' An existing file is overwritten only if the user confirms; cancelling records the reason
        ' and returns False.
        If Dir(tmpFilename) <> "" Then If MsgBox("That Rule Exists.  Overwrite?", MsgBoxStyle.OkCancel, "Overwrite Rule") <> MsgBoxResult.Ok Then m_FieldRuleSaveError = "User decided not to overwrite existing rule" : Return False

        tmpMasterRuleStore.ObjectType = m_ObjectType
        tmpMasterRuleStore.RuleName = EditBoxRuleName.Text
        tmpMasterRuleStore.FieldRuleDataSet = m_MainData

        ' Any serializer failure is reported with one fixed message.
        If Not tmpDataStore.SerializeToFile(tmpMasterRuleStore, tmpFilename, tmpMasterRuleStore.GetType) Then
            m_FieldRuleSaveError = "Rule cannot be saved"
            Return False
        Else
            Return True
        End If


    End Function

#End Region

#Region "Control Methods"

    Private Sub UiButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty rule name is rejected before SaveFieldRule; a successful save closes the form, and
    ''' a failed one shows the reason and keeps the form open.
    ''' </summary>
    Private Sub UiButtonSaveRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveRule.Click


        If EditBoxRuleName.Text.Length.Equals(0) Then
            MsgBox("Please provide a rule name")
            Exit Sub
        End If

        If Not SaveFieldRule() Then
            m_Success = False
            MsgBox("Rule not saved: " & m_FieldRuleSaveError)
        Else
            m_Success = True
            Me.Close()
        End If

    End Sub

#End Region


End Class
