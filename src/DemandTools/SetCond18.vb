' Provides a user control for building "set conditions" on one Salesforce object. Each condition
' names an updateable field of that object and how its new value is obtained: a literal value,
' another field, a formula, a count of child records, or a sum of a child field. The count and sum
' kinds can each be limited by a stored where condition. Conditions are rows in a DataSet table
' named after the object and shown in a GridEX grid. Selecting a grid row loads it back into the
' tab controls, and the add button writes the tab contents back into that row. sc_Object must be
' set and sc_StartUp called first, because the combos, grid and DataSet are built from that
' object's metadata.
Imports salesforce.Sforce
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data
Imports Ionic.Zip
Public Class SetCond18
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Evaluator used to test-run formulas and to supply the function list for the function
    ''' chooser. It is declared WithEvents so its GetVariable event reaches formula_GetVariable,
    ''' which fills in sample values for field references.
    ''' </summary>
    Private WithEvents FormulaCheckEval As New Evaluator

#Region "vsControl"
    ''' <summary>
    ''' Copies the host's style settings into the first color scheme of this control's style
    ''' manager. The property is write-only, so the control never reports its style back.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Resets the control to an empty state without discarding the DataSet object. Its rows are
    ''' cleared, but its tables and columns stay, so the grid binding remains valid. Both
    ''' where-condition caches are emptied so that a condition from the previous field cannot be
    ''' attached to the next one.
    ''' </summary>
    Public Sub ClearSetCond()
        ComboBoxField.Items.Clear()
        ' There may be no DataSet yet if sc_StartUp has not run.
        If Not IsNothing(sc_SetDataSet) Then sc_SetDataSet.Clear()
        ValueSelectorSetValue.ValueText.Text = ""
        ValueSelectorSetValue.ValuePicklist.Nodes.Clear()
        ValueSelectorSetValue.ValueNumber.Text = ""
        EditBoxFormula.Text = ""
        ' Restores the add label; GridEXSetValue_SelectionChanged switches it to the update label.
        UiButtonAddValue.Text = "Add to Set Conditions"
        UiTab1.SelectedTab = UiTab1.TabPages(0)
        UiCheckBoxCountWhere.Checked = False
        UiCheckBoxSumWhere.Checked = False
        SumWhereDataSet = Nothing
        SumWhereExpertMode = False
        SumWhereObject = ""
        SumWhereSOQL = ""
        CountWhereDataSet = Nothing
        CountWhereExpertMode = False
        CountWhereObject = ""
        CountWhereSOQL = ""
    End Sub

    ''' <summary>
    ''' Selects a tab by zero-based index. The handlers below assume the order value, field,
    ''' formula, object count, field sum, at indexes 0 to 4.
    ''' </summary>
    Public Sub setTab(ByVal tNum As Integer)
        UiTab1.SelectedIndex = tNum
    End Sub

#Region "Properties"
    ''' <summary>
    ''' API name of the object whose fields are set. It also names the condition table and the grid
    ''' layout, and most members look the table up by this name.
    ''' </summary>
    Private m_object As String = ""

    Private m_SetDataSet As System.Data.DataSet
    ''' <summary>
    ''' Stores an externally built DataSet and makes sure its first table has the WhereData and
    ''' UseWhereData columns used by the count and sum tabs. Assigning Nothing stores Nothing
    ''' without any check. To keep an assigned DataSet, call sc_StartUp with BuildDataSet False
    ''' afterwards; otherwise sc_StartUp replaces it.
    ''' </summary>
    Public Property sc_SetDataSet() As DataSet
        Get
            Return m_SetDataSet
        End Get
        Set(ByVal Value As DataSet)
            m_SetDataSet = Value
            If Not IsNothing(Value) Then
                ' colExists prevents adding a column that is already present, which
                ' DataColumnCollection.Add would reject with an exception.
                If Not sfUtility.colExists(m_SetDataSet.Tables(0), "WhereData") Then
                    Dim c2 As New System.Data.DataColumn("WhereData", GetType(System.String))
                    Me.m_SetDataSet.Tables(0).Columns.Add(c2)
                End If
                If Not sfUtility.colExists(m_SetDataSet.Tables(0), "UseWhereData") Then
                    Dim c2 As New System.Data.DataColumn("UseWhereData", GetType(System.Boolean))
                    Me.m_SetDataSet.Tables(0).Columns.Add(c2)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Referenced object names for which addSpecialFields adds extra display entries to the field
    ''' combo.
    ''' </summary>
    Dim CustomFields() As String = {"UserRole", "User", "RecordType", "Group"}

    Public Property sc_Object() As String
        Get
            Return m_object
        End Get
        Set(ByVal Value As String)
            m_object = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds every metadata-driven control for m_object and then binds the grid. Pass
    ''' BuildDataSet False to keep a DataSet already assigned through sc_SetDataSet; otherwise a new
    ''' empty one replaces it. Does nothing when no object has been set.
    ''' </summary>
    Public Sub sc_StartUp(Optional ByVal BuildDataSet As Boolean = True)

        If m_object.Length = 0 Then Exit Sub

        Dim wf As WhereField

        Dim dv As New DataView
        Dim dv2 As New DataView

        ' Binding stays suspended while the combos and the DataSet are replaced. It resumes only
        ' after setupGrid has bound the new layout.
        GridEXSetValue.SuspendBinding()
        ComboBoxField.Items.Clear()

        ValueSelectorSetValue.ValueText.Text = ""
        ValueSelectorSetValue.ValuePicklist.Nodes.Clear()
        ValueSelectorSetValue.ValueNumber.Text = ""
        EditBoxFormula.Text = ""

        ' Child relationships of the object feed the object-count combo. Only queryable
        ' relationships with a name are offered, sorted by that name.
        dv = New DataView(DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object))
        dv.RowFilter = "(relationshipName IS NOT NULL) and Queryable"
        dv.Sort = "relationshipName"
        ComboBoxObjectCount.DataSource = dv
        ComboBoxObjectCount.ValueMember = "RelationshipName"
        ComboBoxObjectCount.DisplayMember = "RelationshipName"

        ' A separate DataView feeds the sum combo. Two combos bound to the same view would share
        ' one currency manager, so selecting in one would move the other.
        dv2 = New DataView(DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object))
        dv2.RowFilter = "(relationshipName IS NOT NULL) and Queryable"
        dv2.Sort = "relationshipName"
        ComboBoxSumChildObject.DataSource = dv2
        ComboBoxSumChildObject.ValueMember = "RelationshipName"
        ComboBoxSumChildObject.DisplayMember = "RelationshipName"

        ' Only updateable fields can be targets of a condition, and they are ordered by API name.
        ' Each field becomes a WhereField, followed directly by any extra lookup entries from
        ' addSpecialFields.
        For Each R As DataRow In DTGlobalMetaData.MetaDataTable(m_object).Select("Updateable", "field")
            wf = New WhereField
            wf.Field = R("field")
            wf.Label = R("label")
            wf.FieldType = R("type")
            wf.DisplayValue = R("displayValue")
            wf.ParentObject = util.DbVarAsString(R("reference"))
            wf.Relationship = R("relationship")
            wf.SoapType = R("soapType")
            ' The plain entry's key is the lower-cased API name. The extra entries append a suffix
            ' to it, so every key stays distinct.
            wf.Key = wf.Field.ToLower

            ComboBoxField.Items.Add(wf)
            addSpecialFields(ComboBoxField, R)

        Next

        ComboBoxField.ValueMember = "Field"
        ComboBoxField.DisplayMember = "fieldLabel"

        ' Points the value selector and the field tree at the same object. The tree is shown
        ' without check boxes and without special fields, then rebuilt.
        ValueSelectorSetValue.vs_Object = m_object
        ValueSelectorSetValue.vs_LimitMultiSelect = True
        ValueSelectorSetValue.vs_ShowInactive = False

        FieldTree2.ft_ShowChecks = False
        FieldTree2.ft_UserSpecialFields = False
        FieldTree2.ft_Object = m_object
        FieldTree2.ft_BuildFieldTreeView()

        ' This must run before setupGrid, which binds the layout to whatever m_SetDataSet holds at
        ' that moment.
        If BuildDataSet Then m_SetDataSet = buildSetdSet()

        setTab(0)
        setupGrid()

        GridEXSetValue.ResumeBinding()
    End Sub

    ''' <summary>
    ''' When a child relationship is chosen for a sum, this looks up its child object through the
    ''' relationship name. It then offers only that object's fields with soapType 3 or 4 as the
    ''' summed field. Changing the child also discards any cached sum where condition, which was
    ''' built for the previous child. The new child is recorded so that the where editor opens on
    ''' it. A failed lookup, such as a name with no matching relationship, makes Select(...)(0)
    ''' throw; the empty Catch ends the update silently.
    ''' </summary>
    Private Sub ComboBoxSumChildObject_ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSumChildObject.SelectedIndexChanged
        If ComboBoxSumChildObject.Text.Length = 0 Then Exit Sub
        Dim dv As New DataView
        Dim v As String

        Try
            v = DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object).Select("relationshipName = '" & ComboBoxSumChildObject.Text & "'")(0)("childSObject")
            dv = New DataView(DTGlobalMetaData.MetaDataTable(v))
            dv.RowFilter = "soapType = 3 or soapType = 4"
            dv.Sort = "field"
            ComboBoxSumField.Text = ""
            ComboBoxSumField.DataSource = dv
            ComboBoxSumField.ValueMember = "Field"
            ComboBoxSumField.DisplayMember = "Field"
            SumWhereDataSet = Nothing
            SumWhereExpertMode = False
            SumWhereObject = v

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds up the number of dot-separated segments over the conditions whose Field contains a dot.
    ''' For example, 'Account.Name' and 'Account.Owner.Alias' give 2 + 3 = 5. Plain field names add
    ''' nothing. Any failure, such as having no DataSet yet, returns 0.
    ''' </summary>
    Public ReadOnly Property sc_RelationshipCount() As Integer
        Get

            Try
                Dim rcount As Integer = 0
                Dim fieldName As String
                Dim numspaces As Integer
                For Each r As DataRow In m_SetDataSet.Tables(m_object).Select("Field like '%.%'")
                    fieldName = r("Field")
                    numspaces = fieldName.Split(".").Length
                    rcount += numspaces

                Next
                Return rcount
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property
#End Region

    ''' <summary>
    ''' For a lookup to User, Group, UserRole or RecordType, adds extra combo entries that target
    ''' the same field but carry a display field of the referenced object, with id as the stored
    ''' value. User and Group get an Alias entry and an ActiveName entry, UserRole gets
    ''' RollupDescription, and RecordType gets Name. All the extra entries use field type
    ''' createdref.
    ''' </summary>
    Private Sub addSpecialFields(ByVal baseCombo As ComboBox, ByVal baseRow As DataRow)

        ' Skips fields that have no reference or relationship, or whose referenced object is not
        ' listed in CustomFields.
        If util.DbVarAsString(baseRow("reference")).Length = 0 _
                   Or util.DbVarAsString(baseRow("relationship")).Length = 0 _
                   Or Not util.InListArray(util.DbVarAsString(baseRow("reference")), CustomFields, False) Then Exit Sub

        Dim wf As WhereField
        Dim k As String

        Select Case util.DbVarAsString(baseRow("reference")).ToLower
            Case "user", "group", "userrole"
                ' The Alias entry is added first, so in the combo it sits after the plain entry
                ' and before the Name entry.
                If util.DbVarAsString(baseRow("reference")).ToLower = "user" Or util.DbVarAsString(baseRow("reference")).ToLower = "group" Then
                    wf = New WhereField
                    wf.Field = baseRow("field")
                    wf.Label = baseRow("label") & " Alias"
                    wf.FieldType = "createdref"
                    wf.DisplayValue = baseRow("displayValue")
                    wf.ParentObject = util.DbVarAsString(baseRow("reference"))
                    wf.Relationship = baseRow("relationship")

                    wf.RefTo = wf.ParentObject
                    wf.RefValue = "id"
                    wf.RefDisplay = "Alias"

                    k = wf.Field.ToLower & "_Alias"  'unique key for the alias entry
                    ' For field OwnerId this gives the key 'ownerid_Alias', distinct from the
                    ' plain entry's 'ownerid'.
                    wf.Key = k
                    baseCombo.Items.Add(wf)
                End If

                wf = New WhereField
                wf.Field = baseRow("field")
                wf.Label = baseRow("label") & " Name"
                wf.FieldType = "createdref"
                wf.DisplayValue = baseRow("displayValue")
                wf.ParentObject = util.DbVarAsString(baseRow("reference"))
                wf.Relationship = baseRow("relationship")

                wf.RefTo = wf.ParentObject
                wf.RefValue = "id"
                ' UserRole reaches the Else branch, which sets RollupDescription as its display
                ' field.
                If util.DbVarAsString(baseRow("reference")).ToLower = "user" Or util.DbVarAsString(baseRow("reference")).ToLower = "group" Then
                    wf.RefDisplay = "ActiveName"
                    k = wf.Field.ToLower & "_ActiveName"  'unique key for the name entry
                Else
                    wf.RefDisplay = "RollupDescription"
                    k = wf.Field.ToLower & "_RollupDescription"  'unique key for the name entry
                End If

                wf.Key = k
                baseCombo.Items.Add(wf)
                Exit Sub
            Case "recordtype"
                wf = New WhereField
                wf.Field = baseRow("field")
                wf.Label = baseRow("label") & " Name"
                wf.FieldType = "createdref"
                wf.DisplayValue = baseRow("displayValue")
                wf.ParentObject = util.DbVarAsString(baseRow("reference"))
                wf.Relationship = baseRow("relationship")

                wf.RefTo = wf.ParentObject
                wf.RefValue = "id"
                wf.RefDisplay = "Name"
                k = wf.Field.ToLower & "_RecordType"  'unique key for the record type entry

                wf.Key = k
                baseCombo.Items.Add(wf)
                Exit Sub
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Field-to-soap-type dictionary filled by BuildSetFields. It is Nothing until that method has
    ''' run once.
    ''' </summary>
    Public ReadOnly Property ftDic() As FieldTypeDictionary
        Get
            Return m_ftDic
        End Get
    End Property

    ''' <summary>
    ''' Cached target field names and their soap types, kept parallel by index. m_SetIDX counts the
    ''' filled slots and also serves as the flag that a build has happened.
    ''' </summary>
    Private m_SetFields() As String
    Private m_SetTypes() As Integer
    Private m_SetIDX As Integer = 0
    Private m_ftDic As FieldTypeDictionary = Nothing

    ''' <summary>
    ''' Builds on first read only. Later edits to the conditions are not reflected until
    ''' BuildSetFields is called again. With no conditions, m_SetIDX stays 0, so every read rebuilds
    ''' and returns the single-element array created by ReDim (0).
    ''' </summary>
    Public ReadOnly Property sc_SetFields() As String()
        Get
            If m_SetIDX = 0 Then Me.BuildSetFields()
            Return m_SetFields
        End Get
    End Property

    Public ReadOnly Property sc_SetValues() As Integer()
        Get
            If m_SetIDX = 0 Then Me.BuildSetFields()
            Return m_SetTypes
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the arrays and the dictionary from every row of the condition table, in row order.
    ''' The arrays grow by one slot per row with ReDim Preserve. For three rows they end with length
    ''' 3 and m_SetIDX = 3. Duplicate fields are not filtered here.
    ''' </summary>
    Public Sub BuildSetFields()
        m_SetIDX = 0
        ReDim m_SetFields(m_SetIDX)
        ReDim m_SetTypes(m_SetIDX)
        m_ftDic = New FieldTypeDictionary

        For Each r As DataRow In Me.m_SetDataSet.Tables(m_object).Rows
            ReDim Preserve m_SetFields(m_SetIDX)
            ReDim Preserve m_SetTypes(m_SetIDX)

            m_SetFields(m_SetIDX) = r("Field")
            m_SetTypes(m_SetIDX) = util.getSoapType(DTGlobalMetaData.MetaDataTable(m_object), r("Field"), 5)
            m_ftDic.AddCheck(m_SetFields(m_SetIDX), CType(m_SetTypes(m_SetIDX), salesforce.Sforce.soapType))
            m_SetIDX += 1
        Next

    End Sub

    ''' <summary>
    ''' Cached list of every field the conditions need: the target fields plus the fields read by
    ''' formula and field-type conditions, with parallel soap types. m_ReqIDX counts the entries and
    ''' flags a completed build.
    ''' </summary>
    Private m_ReqFields() As String
    Private m_ReqTypes() As Integer
    Private m_ReqIDX As Integer = 0
    Public ReadOnly Property sc_RequiredFields() As String()
        Get
            If m_ReqIDX = 0 Then Me.BuildRequiredFields()
            Return m_ReqFields
        End Get
    End Property

    Public ReadOnly Property sc_RequiredTypes() As Integer()
        Get
            If m_ReqIDX = 0 Then Me.BuildRequiredFields()
            Return m_ReqTypes
        End Get
    End Property

    ''' <summary>
    ''' Walks the conditions and collects distinct field names. For each row it adds the target
    ''' field, then each field referenced by a formula condition, or the source field of a field
    ''' condition. Duplicate checks compare against the array built so far, so a field used several
    ''' times appears once, at its first position. Example: a formula condition on Amount with
    ''' '{Quantity} * {Price}', followed by a value condition on Price, gives Amount, Quantity,
    ''' Price. Source fields are typed with getSoapTypeExtended, unlike targets.
    ''' </summary>
    Public Sub BuildRequiredFields()
        m_ReqIDX = 0
        ReDim m_ReqFields(m_ReqIDX)
        ReDim m_ReqTypes(m_ReqIDX)
        Dim s() As String
        For Each r As DataRow In Me.m_SetDataSet.Tables(m_object).Rows
            If Not util.InListArray(r("Field"), m_ReqFields) Then
                ReDim Preserve m_ReqFields(m_ReqIDX)
                ReDim Preserve m_ReqTypes(m_ReqIDX)
                m_ReqFields(m_ReqIDX) = r("Field")
                m_ReqTypes(m_ReqIDX) = util.getSoapType(DTGlobalMetaData.MetaDataTable(m_object), r("Field"), 5)
                m_ReqIDX += 1
            End If
            Select Case util.DbVarAsString(r("SetType")).ToLower
                Case "formula"
                    s = util.FieldsFromFormula(r("SetValue"), True)
                    ' A formula with no field references yields Nothing and adds no further
                    ' fields.
                    If IsNothing(s) Then
                        Continue For
                    End If
                    For Each field As String In s
                        If Not util.InListArray(field, m_ReqFields) Then
                            ReDim Preserve m_ReqFields(m_ReqIDX)
                            ReDim Preserve m_ReqTypes(m_ReqIDX)
                            m_ReqFields(m_ReqIDX) = field
                            m_ReqTypes(m_ReqIDX) = util.getSoapTypeExtended(DTGlobalMetaData.MetaDataTable(m_object), field)
                            m_ReqIDX += 1
                        End If
                    Next
                Case "field"
                    If Not util.InListArray(r("SetValue"), m_ReqFields) Then
                        ReDim Preserve m_ReqFields(m_ReqIDX)
                        ReDim Preserve m_ReqTypes(m_ReqIDX)
                        m_ReqFields(m_ReqIDX) = r("SetValue")
                        m_ReqTypes(m_ReqIDX) = util.getSoapTypeExtended(DTGlobalMetaData.MetaDataTable(m_object), r("SetValue"))
                        m_ReqIDX += 1
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Holds the formula under check so that formula_GetVariable, which the evaluator calls during
    ''' Eval, can map identifiers back to field references. It must be set before Eval runs.
    ''' </summary>
    Private GlobalCurrentCheckFormula As String

    ''' <summary>
    ''' Test-evaluates a formula with sample values standing in for its field references, and
    ''' returns "Ok" or a message for the user. A result whose text contains "error" in any case
    ''' counts as a failure, and so does any exception thrown by the evaluator.
    ''' </summary>
    Private Function checkFormulaForErrors(ByVal inFormula As String) As String
        ' Stored before the rewrite below, so the variable handler sees the original braced
        ' references.
        GlobalCurrentCheckFormula = inFormula

        Dim Fields() As String = util.FieldsFromFormula(inFormula, False)
        If Not IsNothing(Fields) Then
            For Each field As String In Fields
                ' Each braced field becomes a parenthesised single identifier with dots replaced.
                ' For example, "{Account.Name}" becomes "(AccountAlvoRix_dotName)". The first and
                ' last characters are the braces inserted by ButtonAddField.
                inFormula = inFormula.Replace(field, "(" & field.Substring(1, field.Length - 2).Replace(".", "AlvoRix_dot") & ")")
            Next
        End If
        Try
            Dim f As String
            ' Eval may raise GetVariable while running, which reads GlobalCurrentCheckFormula.
            f = FormulaCheckEval.Eval(inFormula).ToString
            If f.ToLower.IndexOf("error") >= 0 Then Return "Error in formula"
            Return "Ok"
        Catch ex As Exception
            Return "Error parsing data: " & ex.Message & vbCrLf & vbCrLf & "Check the syntax of the formula and ensure it is correct and all variables have been replaced with field or text values. Also, check any decimal number and ensure they are preceded with a 0. "
        End Try

    End Function

    ''' <summary>
    ''' Matches the evaluator's variable name case-insensitively against each referenced field,
    ''' after applying the same dot replacement used in checkFormulaForErrors. Types not listed
    ''' below get the text sample. If no field matches, value is left as the evaluator passed it.
    ''' </summary>
    Private Sub formula_GetVariable(ByVal name As String, ByRef value As Object) Handles FormulaCheckEval.GetVariable
        ' the formula evaluator encountered a variable in the formula. 
        ' supply a sample value of the field's type here.

        Dim Fields() As String = util.FieldsFromFormula(GlobalCurrentCheckFormula, True)
        If Not IsNothing(Fields) Then
            For Each field As String In Fields
                ' Both sides are rewritten identically, so a reference such as 'Account.Name' and
                ' the identifier produced by the rewrite compare equal.
                If name.ToLower.Equals(field.Replace(".", "AlvoRix_dot").ToLower) Then
                    Select Case util.getSoapTypeExtended(DTGlobalMetaData.MetaDataTable(m_object), field)
                        Case salesforce.Sforce.soapType.xsdboolean
                            value = True
                        Case salesforce.Sforce.soapType.xsddouble
                            value = 123.456
                        Case salesforce.Sforce.soapType.xsdint
                            value = 123
                        Case salesforce.Sforce.soapType.xsdstring
                            value = "123 main st"
                        Case salesforce.Sforce.soapType.xsddate
                            value = Now
                        Case salesforce.Sforce.soapType.xsddateTime
                            value = Now
                        Case Else
                            value = "123 main st"
                    End Select
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reports the result of the same check that UiButtonAddValue_Click runs before saving a
    ''' formula condition.
    ''' </summary>
    Private Sub ButtonCheckFormula_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCheckFormula.Click
        Dim returnMsg As String = checkFormulaForErrors(EditBoxFormula.Text)
        If Not returnMsg.ToLower.Equals("ok") Then
            MsgBox(returnMsg)
        Else
            MsgBox("Formula OK")
        End If
    End Sub

    ''' <summary>
    ''' Creates an empty DataSet with one table named after the object and six columns. They hold
    ''' the target Field, the SetType (Value, Field, Formula, Count or Sum), IsText, SetValue, the
    ''' serialized where condition and its on/off flag. AcceptChanges leaves the new table with no
    ''' pending changes.
    ''' </summary>
    Private Function buildSetdSet() As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim dc As DataColumn

        dt = ds.Tables.Add(m_object)

        dc = New DataColumn("Field", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("SetType", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("IsText", GetType(System.Boolean))
        dt.Columns.Add(dc)
        dc = New DataColumn("SetValue", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("WhereData", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("UseWhereData", GetType(System.Boolean))
        dt.Columns.Add(dc)

        dt.AcceptChanges()
        ds.AcceptChanges()

        Return ds
    End Function

    ''' <summary>
    ''' Rebuilds the grid's table definition and layout from scratch for the current object, and
    ''' binds the layout to m_SetDataSet. Every column is NoEdit, so values change only through the
    ''' tabs and UiButtonAddValue_Click. The layout and the table are both keyed by m_object, so
    ''' CurrentLayout can be picked by that name.
    ''' </summary>
    Private Sub setupGrid()
        GridEXSetValue.Layouts.Clear()
        GridEXSetValue.Tables.Clear()

        Dim gridT As New Janus.Windows.GridEX.GridEXTable
        gridT.DataMember = m_object
        gridT.Key = m_object
        Dim col As Janus.Windows.GridEX.GridEXColumn
        col = gridT.Columns.Add("Field")
        col.DataMember = "Field"
        col.Caption = "Field"
        col.Width = 140
        col.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col.AllowSort = False

        col = gridT.Columns.Add("SetValue")
        col.DataMember = "SetValue"
        col.Caption = "Set Value"
        col.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col.AllowSort = False

        col = gridT.Columns.Add("SetType")
        col.DataMember = "SetType"
        col.Caption = "Set Type"
        col.Width = 100
        col.AllowSize = False
        col.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col.AllowSort = False

        col = gridT.Columns.Add("UseWhereData")
        col.DataMember = "UseWhereData"
        col.Caption = "Limit by condition"
        col.Width = 120
        col.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        col.EditType = Janus.Windows.GridEX.EditType.NoEdit
        col.AllowSort = False
        col.AllowSize = False

        GridEXSetValue.RootTable = gridT
        ' GetLayout is called after RootTable is assigned, so the captured layout includes the
        ' columns defined above.
        Dim gridL As Janus.Windows.GridEX.GridEXLayout = GridEXSetValue.GetLayout
        gridL.Key = m_object
        gridL.DataSource = m_SetDataSet
        gridL.DataMember = m_object
        GridEXSetValue.Layouts.Add(gridL)
        GridEXSetValue.CurrentLayout = GridEXSetValue.Layouts.Item(m_object)
        GridEXSetValue.ColumnAutoResize = True
        GridEXSetValue.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        GridEXSetValue.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXSetValue.GroupByBoxVisible = False
        GridEXSetValue.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXSetValue.SelectionMode = CType(0, Janus.Windows.GridEX.SelectionMode)
        GridEXSetValue.VisualStyleAreas.ScrollBarsStyle = CType(1, Janus.Windows.GridEX.VisualStyle)
    End Sub

    ''' <summary>
    ''' Lets the user pick one of the evaluator's functions and inserts it into the formula. With a
    ''' selection, the selected text is replaced by the function padded with spaces, and the caret
    ''' returns to the selection start. Without a selection, the function goes in at the caret, a
    ''' space is appended to the end of the text, and the caret moves to the end. Example: 'a + b'
    ''' with 'b' selected (start 4, length 1) and ABS chosen becomes 'a +  ABS '.
    ''' </summary>
    Private Sub ButtonHelpFormula_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddFunction.Click

        Dim sc As New StringChooser
        Dim formulaText As String
        Dim selectedIndex As Integer
        Dim selectedLength As Integer

        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, sc, sc.officeFormAdornerMain)
        formulaText = EditBoxFormula.Text
        selectedIndex = EditBoxFormula.SelectionStart
        selectedLength = EditBoxFormula.SelectionLength

        sc.StringList = FormulaCheckEval.getFunctions
        sc.NewLocation = Me.PointToScreen(ButtonAddFunction.Location)
        sc.UseLabel = "Use Function"
        sc.ShowDialog()

        If sc.SelectedString.Length > 0 Then
            If selectedLength > 0 Then
                formulaText = formulaText.Substring(0, selectedIndex) & " " & sc.SelectedString & " " & formulaText.Substring(selectedIndex + selectedLength)
                EditBoxFormula.Text = formulaText
                EditBoxFormula.SelectionStart = selectedIndex
            Else
                formulaText = formulaText.Substring(0, selectedIndex) & sc.SelectedString & formulaText.Substring(selectedIndex) & " "
                EditBoxFormula.Text = formulaText
                EditBoxFormula.SelectionStart = formulaText.Length
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        sc.Dispose()

    End Sub

    ''' <summary>
    ''' Uses the same insertion rules as the function button, but wraps the chosen field in braces.
    ''' util.FieldsFromFormula and checkFormulaForErrors find field references by those braces.
    ''' Example: empty text with the caret at 0 and field Name chosen gives '{Name} '.
    ''' </summary>
    Private Sub ButtonAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddField.Click
        Dim fc As New FieldChooser
        Dim formulaText As String = EditBoxFormula.Text
        Dim selectedIndex As Integer = EditBoxFormula.SelectionStart
        Dim selectedLength As Integer = EditBoxFormula.SelectionLength

        fc.ObjectType = m_object
        fc.StartUp()
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, fc, fc.officeFormAdornerMain)
        fc.ShowDialog()

        If fc.SelectedField.Length > 0 Then
            If selectedLength > 0 Then
                formulaText = formulaText.Substring(0, selectedIndex) & " {" & fc.SelectedField & "} " & formulaText.Substring(selectedIndex + selectedLength)
                EditBoxFormula.Text = formulaText
                EditBoxFormula.SelectionStart = selectedIndex
            Else
                formulaText = formulaText.Substring(0, selectedIndex) & "{" & fc.SelectedField & "}" & formulaText.Substring(selectedIndex) & " "
                EditBoxFormula.Text = formulaText
                EditBoxFormula.SelectionStart = formulaText.Length
            End If
        End If
        fc.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the formula box; saved conditions are untouched.
    ''' </summary>
    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click
        EditBoxFormula.Text = ""
    End Sub

    ''' <summary>
    ''' Writes the current tab's content into the condition row for the field selected in the combo.
    ''' It creates the row when the field has none, or updates the existing row otherwise, so each
    ''' API field has at most one condition. A failed validation shows a message and returns before
    ''' the row is changed or added.
    ''' </summary>
    Private Sub UiButtonAddValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAddValue.Click
        Dim s As String = ""
        Dim addNew As Boolean

        Dim WhereF As WhereField = CType(ComboBoxField.SelectedItem, WhereField)
        If IsNothing(WhereF) Then Exit Sub

        Dim row As DataRow
        ' The lookup is by API field name, not Key, so a lookup's Alias and Name entries find the
        ' same row as its plain entry.
        If m_SetDataSet.Tables(m_object).Select("Field = '" & WhereF.Field & "'").Length > 0 Then
            addNew = False
            row = m_SetDataSet.Tables(m_object).Select("Field = '" & WhereF.Field & "'")(0)
        Else
            addNew = True
            row = m_SetDataSet.Tables(m_object).NewRow
            row("Field") = WhereF.Field
        End If

        ' The branch is chosen by the selected tab's caption, lower-cased. A caption that matches
        ' no case leaves SetType and SetValue unset.
        Select Case CType(UiTab1.SelectedTab, Janus.Windows.UI.Tab.UITabPage).Text.ToString.ToLower
            Case "value"
                row("SetType") = "Value"
                ' vs_Values writes the selector's current value text into s.
                ValueSelectorSetValue.vs_Values(WhereF, s, False, "=", ";")
                row("SetValue") = s
                row("istext") = True
            Case "field"
                row("SetType") = "Field"
                ' Stores the tree's selected field key, which GridEXSetValue_SelectionChanged
                ' later passes back to ft_SelectField.
                row("SetValue") = FieldTree2.ft_WhereField.Key
                row("istext") = False
            Case "formula"

                Dim returnMsg As String = checkFormulaForErrors(EditBoxFormula.Text)
                If Not returnMsg.ToLower.Equals("ok") Then
                    MsgBox(returnMsg)
                    Exit Sub
                End If

                row("SetType") = "Formula"
                row("SetValue") = EditBoxFormula.Text
                row("istext") = False
            Case "object count"
                ' With the where option on, the cached where condition must exist and have at
                ' least one row. It is then wrapped with its mode and child object and serialized
                ' into a base64 string in WhereData. With the option off, any earlier WhereData on
                ' an updated row stays in place, but UseWhereData is saved as False.
                If UiCheckBoxCountWhere.Checked Then
                    If IsNothing(CountWhereDataSet) Then
                        MsgBox("You are selecting to use a where condition but one is not defined")
                        Exit Sub
                    End If
                    If CountWhereDataSet.Tables(0).Rows.Count < 1 Then
                        MsgBox("You are selecting to use a where condition but one is not defined")
                        Exit Sub
                    End If
                    Dim WhereObj As New DTdataStore.WhereConditionData
                    Dim DTds As New DTdataStore
                    Dim sz As String = String.Empty
                    WhereObj.WhereDataSet = CountWhereDataSet
                    WhereObj.WhereExpertMode = CountWhereExpertMode
                    WhereObj.WhereObject = CountWhereObject
                    DTds.SerializeBase64(WhereObj, sz, WhereObj.GetType)
                    row("WhereData") = sz
                End If
                row("SetType") = "Count"
                ' For a count, SetValue holds the child relationship name.
                row("SetValue") = ComboBoxObjectCount.Text
                row("istext") = True
                row("UseWhereData") = UiCheckBoxCountWhere.Checked

            Case "field sum"
                If ComboBoxSumChildObject.Text.Length = 0 Or ComboBoxSumField.Text.Length = 0 Then
                    MsgBox("You must select both a sub object and a summation field")
                    Exit Sub
                End If
                If UiCheckBoxSumWhere.Checked Then
                    If IsNothing(SumWhereDataSet) Then
                        MsgBox("You are selecting to use a where condition but one is not defined")
                        Exit Sub
                    End If
                    If SumWhereDataSet.Tables(0).Rows.Count < 1 Then
                        MsgBox("You are selecting to use a where condition but one is not defined")
                        Exit Sub
                    End If
                    Dim WhereObj As New DTdataStore.WhereConditionData
                    Dim DTds As New DTdataStore
                    Dim sz As String = String.Empty
                    WhereObj.WhereDataSet = SumWhereDataSet
                    WhereObj.WhereExpertMode = SumWhereExpertMode
                    WhereObj.WhereObject = SumWhereObject
                    DTds.SerializeBase64(WhereObj, sz, WhereObj.GetType)
                    row("WhereData") = sz
                End If
                row("SetType") = "Sum"
                ' Relationship and field are packed with a pipe, for example
                ' 'Opportunities|Amount'; GridEXSetValue_SelectionChanged splits them on the same
                ' character.
                row("SetValue") = ComboBoxSumChildObject.Text & "|" & ComboBoxSumField.Text
                row("istext") = True
                row("UseWhereData") = UiCheckBoxSumWhere.Checked

        End Select

        ' A new row is appended and the grid cursor moves to the last grid row. An updated row is
        ' already in the table, so its edits are only committed.
        If addNew Then
            m_SetDataSet.Tables(m_object).Rows.Add(row)
            GridEXSetValue.Row = GridEXSetValue.RowCount - 1
        Else
            m_SetDataSet.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Looks up how a field type is edited in the value selector, using the saved MC_ShowType
    ''' table. When no row matches, indexing the empty Select result throws, and the Catch falls
    ''' back to the 'default' row.
    ''' </summary>
    Private Function getShowRow(ByVal fieldType As String) As DataRow
        Try
            getShowRow = DTGlobalPrims.SavedGlobals.Tables("MC_ShowType").Select("FieldType = '" & fieldType & "'")(0)
        Catch ex As Exception
            getShowRow = DTGlobalPrims.SavedGlobals.Tables("MC_ShowType").Select("FieldType = 'default'")(0)
        End Try
    End Function

    ''' <summary>
    ''' Where condition for the sum tab: its DataSet, mode flag, child object name and generated
    ''' SOQL. These are filled by the where editor or from a saved row, and cleared when the child
    ''' or the target field changes.
    ''' </summary>
    Dim SumWhereDataSet As System.Data.DataSet = Nothing
    Dim SumWhereExpertMode As Boolean = False
    Dim SumWhereObject As String = ""
    Dim SumWhereSOQL As String = ""

    ''' <summary>
    ''' Opens the where editor on the sum child object. An existing condition is reloaded with its
    ''' mode, and a known child with no condition starts blank. Otherwise the child is resolved from
    ''' the selected relationship. On OK the editor's results replace the cache and the where option
    ''' is ticked; on cancel nothing changes.
    ''' </summary>
    Private Sub UiButtonSumEditWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSumEditWhere.Click

        Dim wf As New WhereForm_3
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, wf, wf.officeFormAdornerDT)
        If Not IsNothing(SumWhereDataSet) Then
            wf.wc.wc_Object = SumWhereObject
            wf.wc.wc_WhereDataSet = SumWhereDataSet
            wf.wc.wc_LoadWhere(SumWhereExpertMode)
        ElseIf SumWhereObject.Length > 0 Then
            wf.wc.wc_Object = SumWhereObject
            wf.wc.SetupWhere()
        Else
            wf.wc.wc_Object = DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object).Select("relationshipName = '" & ComboBoxSumChildObject.Text & "'")(0)("childSObject")
            wf.wc.SetupWhere()
        End If
        wf.ShowDialog()

        If Not wf.Cancelled Then
            UiCheckBoxSumWhere.Checked = True
            SumWhereDataSet = wf.wc.wc_WhereDataSet
            SumWhereExpertMode = wf.wc.wc_ExpertMode
            SumWhereObject = wf.wc.wc_Object
            SumWhereSOQL = wf.wc.wc_SOQL
        End If
        ' The editor is disposed after its results have been copied out.
        wf.Dispose()

    End Sub

    ''' <summary>
    ''' Same kind of cache as the sum fields above, for the object-count tab.
    ''' </summary>
    Dim CountWhereDataSet As System.Data.DataSet = Nothing
    Dim CountWhereExpertMode As Boolean = False
    Dim CountWhereObject As String = ""
    Dim CountWhereSOQL As String = ""

    ''' <summary>
    ''' Mirrors UiButtonSumEditWhere_Click for the object-count tab and its relationship combo.
    ''' </summary>
    Private Sub UiButtonCountEditWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCountEditWhere.Click

        Dim wf As New WhereForm_3
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, wf, wf.officeFormAdornerDT)
        If Not IsNothing(CountWhereDataSet) Then
            wf.wc.wc_Object = CountWhereObject
            wf.wc.wc_WhereDataSet = CountWhereDataSet
            wf.wc.wc_LoadWhere(CountWhereExpertMode)
        ElseIf CountWhereObject.Length > 0 Then
            wf.wc.wc_Object = CountWhereObject
            wf.wc.SetupWhere()
        Else
            wf.wc.wc_Object = DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object).Select("relationshipName = '" & ComboBoxObjectCount.Text & "'")(0)("childSObject")
            wf.wc.SetupWhere()
        End If
        wf.ShowDialog()

        If Not wf.Cancelled Then
            UiCheckBoxCountWhere.Checked = True
            CountWhereDataSet = wf.wc.wc_WhereDataSet
            CountWhereExpertMode = wf.wc.wc_ExpertMode
            CountWhereObject = wf.wc.wc_Object
            CountWhereSOQL = wf.wc.wc_SOQL
        End If
        wf.Dispose()

    End Sub

    ''' <summary>
    ''' Choosing a different child relationship discards the cached count where condition and
    ''' records the new child object for the where editor. A failed lookup is ignored.
    ''' </summary>
    Private Sub ComboBoxObjectCount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxObjectCount.SelectedIndexChanged
        Dim v As String

        Try
            v = DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_object).Select("relationshipName = '" & ComboBoxObjectCount.Text & "'")(0)("childSObject")
            CountWhereDataSet = Nothing
            CountWhereExpertMode = False
            CountWhereObject = v

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' When the field already has a condition, the grid moves to that row and its content is loaded
    ''' into the tabs. Otherwise the tabs are reset for a new condition: the value editor is matched
    ''' to the field's type, the first tab is shown, both where caches are cleared, and the count
    ''' and sum-field combos go back to their first item. Any exception ends the reset silently.
    ''' </summary>
    Private Sub ComboBoxField_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxField.SelectedValueChanged
        ' select grid row that corresponds to field selected, if it exists

        Dim shD As DataRow
        Dim WhereF As New WhereField

        Try
            WhereF = CType(ComboBoxField.SelectedItem, WhereField)
            If m_SetDataSet.Tables(0).Select("Field = '" & WhereF.Field & "'").Length > 0 Then
                Dim gridR As Janus.Windows.GridEX.GridEXRow = GridEXSetValue.GetRow(m_SetDataSet.Tables(0).Select("Field = '" & WhereF.Field & "'")(0))
                GridEXSetValue.MoveTo(gridR.Position)
                ' Loads the row into the tabs directly instead of relying on the grid raising its
                ' own event.
                GridEXSetValue_SelectionChanged(Nothing, Nothing)
            Else
                shD = getShowRow(WhereF.FieldType)

                ValueSelectorSetValue.SetValueControl(shD("ShowType"), shD("AllowMulti"), WhereF)
                UiButtonAddValue.Text = "Add to Set Conditions"
                UiTab1.SelectedTab = UiTab1.TabPages(0)

                UiCheckBoxCountWhere.Checked = False
                UiCheckBoxSumWhere.Checked = False

                SumWhereDataSet = Nothing
                SumWhereExpertMode = False
                SumWhereObject = ""
                SumWhereSOQL = ""

                CountWhereDataSet = Nothing
                CountWhereExpertMode = False
                CountWhereObject = ""
                CountWhereSOQL = ""

                EditBoxFormula.Text = ""

                ' Resetting the count combo may run ComboBoxObjectCount_SelectedIndexChanged,
                ' which refills the CountWhereObject cleared above.
                ComboBoxObjectCount.SelectedIndex = 0
                ComboBoxSumField.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first combo entry whose API name matches, case-insensitively. For a lookup field
    ''' that is the plain entry, because its Alias and Name entries are added after it. The
    ''' selection is left unchanged when nothing matches.
    ''' </summary>
    Private Sub setFieldComboBox(ByVal field As String)
        Dim WhereF As WhereField
        For Each WhereF In ComboBoxField.Items
            If WhereF.Field.ToLower.Equals(field.ToLower) Then
                ComboBoxField.SelectedItem = WhereF
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the current grid row back into the editing controls. It selects the row's field in the
    ''' combo, configures the value selector for the field's type, switches to the tab for its
    ''' SetType and restores the saved value, including any stored where condition. The combo's
    ''' change handler is detached meanwhile so that selecting the field does not reset the tabs. It
    ''' is reattached in Finally even when loading fails.
    ''' </summary>
    Private Sub GridEXSetValue_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEXSetValue.SelectionChanged, GridEXSetValue.Click
        Dim shD As DataRow
        Dim WhereF As New WhereField
        Dim s As String
        Dim o As Object = Nothing

        Try

            RemoveHandler ComboBoxField.SelectedValueChanged, AddressOf ComboBoxField_SelectedValueChanged
            setFieldComboBox(GridEXSetValue.GetRow.DataRow("Field"))
            WhereF = CType(ComboBoxField.SelectedItem, WhereField)
            shD = getShowRow(WhereF.FieldType)

            ValueSelectorSetValue.SetValueControl(shD("ShowType"), shD("AllowMulti"), WhereF)

            Select Case GridEXSetValue.GetRow.DataRow("SetType").ToString.ToLower
                Case "value"
                    UiTab1.SelectedTab = UiTab1.TabPages(0)
                    ValueSelectorSetValue.SetValue(GridEXSetValue.GetRow.DataRow("SetValue"))
                Case "field"
                    UiTab1.SelectedTab = UiTab1.TabPages(1)
                    FieldTree2.ft_SelectField(GridEXSetValue.GetRow.DataRow("SetValue"))
                Case "formula"
                    UiTab1.SelectedTab = UiTab1.TabPages(2)
                    EditBoxFormula.Text = GridEXSetValue.GetRow.DataRow("SetValue")
                Case "count"
                    UiTab1.SelectedTab = UiTab1.TabPages(3)
                    ' The text is set before the where data is restored, because changing the
                    ' selection may run ComboBoxObjectCount_SelectedIndexChanged, which clears
                    ' CountWhereDataSet.
                    ComboBoxObjectCount.Text = GridEXSetValue.GetRow.DataRow("SetValue")
                    UiCheckBoxCountWhere.Checked = GridEXSetValue.GetRow.DataRow("UseWhereData")
                    If UiCheckBoxCountWhere.Checked Then
                        Dim WhereObj As New DTdataStore.WhereConditionData
                        Dim DTds As New DTdataStore
                        s = ""
                        s = GridEXSetValue.GetRow.DataRow("WhereData")
                        ' Reverses the SerializeBase64 call in UiButtonAddValue_Click and returns
                        ' the object through o.
                        DTds.DeSerializeBase64(s, o, WhereObj.GetType)
                        WhereObj = o
                        CountWhereDataSet = WhereObj.WhereDataSet
                        CountWhereExpertMode = WhereObj.WhereExpertMode
                        CountWhereObject = WhereObj.WhereObject
                    End If
                Case "sum"
                    UiTab1.SelectedTab = UiTab1.TabPages(4)
                    Dim sumA() As String = util.DbVarAsString(GridEXSetValue.GetRow.DataRow("SetValue")).Split("|")
                    ' The text is set before the where data is restored, because changing the
                    ' child may run the sum child handler, which clears SumWhereDataSet.
                    ComboBoxSumChildObject.Text = sumA(0)
                    ComboBoxSumField.Text = sumA(1)
                    UiCheckBoxSumWhere.Checked = GridEXSetValue.GetRow.DataRow("UseWhereData")
                    If UiCheckBoxSumWhere.Checked Then
                        Dim WhereObj As New DTdataStore.WhereConditionData
                        Dim DTds As New DTdataStore
                        s = ""
                        s = GridEXSetValue.GetRow.DataRow("WhereData")
                        DTds.DeSerializeBase64(s, o, WhereObj.GetType)
                        WhereObj = o
                        SumWhereDataSet = WhereObj.WhereDataSet
                        SumWhereExpertMode = WhereObj.WhereExpertMode
                        SumWhereObject = WhereObj.WhereObject
                    End If

            End Select

            ' This is only a label. UiButtonAddValue_Click decides between adding and updating by
            ' looking the field up again.
            UiButtonAddValue.Text = "Update Set Condition"
        Catch ex As Exception
        Finally
            AddHandler ComboBoxField.SelectedValueChanged, AddressOf ComboBoxField_SelectedValueChanged
        End Try
    End Sub

    ''' <summary>
    ''' The where editor button is enabled only while its option is ticked. Ticking the option from
    ''' code, as the where editor and the grid handler do, enables the button too.
    ''' </summary>
    Private Sub UiCheckBoxCountWhere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxCountWhere.CheckedChanged
        UiButtonCountEditWhere.Enabled = UiCheckBoxCountWhere.Checked
    End Sub

    ''' <summary>
    ''' Same rule for the sum tab's where option and its editor button.
    ''' </summary>
    Private Sub UiCheckBoxSumWhere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxSumWhere.CheckedChanged
        UiButtonSumEditWhere.Enabled = UiCheckBoxSumWhere.Checked
    End Sub

    Private Sub GridEXSetValue_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXSetValue.FormattingRow

    End Sub
End Class
