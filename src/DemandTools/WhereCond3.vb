' Lets a user build a SOQL WHERE filter for one Salesforce object and turns it into query text. A
' field tree, an operator combo box and ValueSelector1 feed addCondition, which stores each
' condition as a row in the "WhereCond" table of m_whereDataSet; that table is shown in
' GridEXConditions. getSOQL reads the rows back, ANDs conditions that share a GroupOrder and ORs
' the groups, with parseFieldOpValue turning each row into one SOQL predicate. m_Object must be
' set before SetupWhere or wc_LoadWhere, because the tree, the value selector and every metadata
' lookup read it. Clicking a grid row loads that condition back into the editors so it can be
' replaced.
Imports salesforce.Sforce
Imports System.Linq


Public Class WhereCond3

#Region "Events"
	''' <summary>
	''' Copies the style, Office scheme and custom colour into the first colour scheme of the style
	''' manager only.
	''' </summary>
	Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
		Set(ByVal Value As DTGlobals.VisualStyleInformation)
			Me.VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = CType(Value.VisualStyle, Janus.Windows.Common.VisualStyle)
			Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = CType(Value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
			Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = Value.OfficeCustomColor
		End Set
	End Property

  ''' <summary>
  ''' Starts a fresh filter. It builds a new empty dataset, so any existing conditions are dropped,
  ''' then binds the grid and builds its columns.
  ''' </summary>
  Public Sub SetupWhere()
    ValueSelector1.vs_Object = m_Object
    fieldTreeWhere.ft_ShowChecks = False
    fieldTreeWhere.ft_UserSpecialFields = True
    fieldTreeWhere.ft_Filterable = True
    fieldTreeWhere.ft_Object = m_Object
    fieldTreeWhere.ShowRelationships = m_whereShowRelatedFields
    fieldTreeWhere.ShowScrollBarsAlways = True
    fieldTreeWhere.ft_BuildFieldTreeView()
    CbCompare.Items.Clear()
    CbCompare.Text = ""
    ValueSelector1.ClearValueControl()
    m_whereDataSet = makeWhereDataSet()
    GridEXConditions.DataSource = m_whereDataSet
    GridEXConditions.DataMember = "WhereCond"
    setupGrid()
  End Sub
  Public Function ReturnEmails() As List(Of String)
    Return fieldTreeWhere.getEmailList("email")
  End Function
  ''' <summary>
  ''' Merges the names returned for the string and picklist types into one list, sorted for display.
  ''' </summary>
  Public Function ReturnTextFields() As List(Of String)
    Dim txtFlds As List(Of String) = fieldTreeWhere.getEmailList("string")
    txtFlds.AddRange(fieldTreeWhere.getEmailList("picklist"))
    txtFlds.Sort()
    Return txtFlds
  End Function
  ''' <summary>
  ''' Same merge and sort as ReturnTextFields, over the date and datetime types.
  ''' </summary>
  Public Function ReturnDateFields() As List(Of String)
    Dim txtFlds As List(Of String) = fieldTreeWhere.getEmailList("date")
    txtFlds.AddRange(fieldTreeWhere.getEmailList("datetime"))
    txtFlds.Sort()
    Return txtFlds
  End Function

	''' <summary>
	''' Reopens conditions already held in m_whereDataSet, for example one assigned through
	''' wc_WhereDataSet, instead of creating a new dataset as SetupWhere does.
	''' </summary>
	Public Sub wc_LoadWhere(Optional setExpertMode As Boolean = False)

    ValueSelector1.vs_Object = m_Object
    fieldTreeWhere.ft_ShowChecks = False
    fieldTreeWhere.ft_UserSpecialFields = True
    fieldTreeWhere.ft_Filterable = True
    fieldTreeWhere.ft_Object = m_Object
    fieldTreeWhere.ShowRelationships = m_whereShowRelatedFields
    fieldTreeWhere.ft_BuildFieldTreeView()

		CbCompare.Items.Clear()
		CbCompare.Text = ""
		ValueSelector1.ClearValueControl()

		setupGrid()
    ' Ticking the check box can fire its CheckedChanged handler, which runs ExpertMode; the
    ' explicit call after SetDataBinding applies the GroupOrder grouping again once the grid is
    ' bound.
    If setExpertMode Then
      wc_ExpertMode = True
    End If
    GridEXConditions.SetDataBinding(m_whereDataSet, "WhereCond")
    If setExpertMode Then
      ExpertMode(True)
    End If

  End Sub

  ''' <summary>
  ''' wc_ClearWhere blanks m_Object, so the object name and the related-fields flag are saved first
  ''' and put back before SetupWhere rebuilds the tree and dataset.
  ''' </summary>
  Public Sub wc_ResetWhere()
    Dim objectName As String = m_Object
    Dim whereShowRelations As Boolean = m_whereShowRelatedFields
    wc_ClearWhere()
    m_Object = objectName
    m_whereShowRelatedFields = whereShowRelations
    SetupWhere()
  End Sub

  ''' <summary>
  ''' Full reset: removes the conditions and also detaches the field tree from the object.
  ''' wc_ClearWhereData below keeps the object and the tree.
  ''' </summary>
  Public Sub wc_ClearWhere()

    If Not IsNothing(m_whereDataSet) Then
      m_whereDataSet.Clear()
    End If
    m_Object = ""
    wc_ExpertMode = False
    UiButtonUpdateCondition.Visible = False
    CbCompare.Text = ""
    ValueSelector1.ClearValueControl()
    fieldTreeWhere.ft_Object = Nothing
    fieldTreeWhere.ft_Clear(True)
  End Sub

    Public Sub wc_ClearWhereData()

        If Not IsNothing(m_whereDataSet) Then
            m_whereDataSet.Clear()
        End If
        wc_ExpertMode = False
        UiButtonUpdateCondition.Visible = False
        CbCompare.Text = ""
        ValueSelector1.ClearValueControl()
    End Sub

    Public Property wc_ShowRelatedFields As Boolean
		Get
			Return m_whereShowRelatedFields
		End Get
		Set(value As Boolean)
			m_whereShowRelatedFields = value
		End Set
	End Property


	Public Property wc_Object() As String
		Get
			Return m_Object
		End Get
		Set(ByVal Value As String)
			m_Object = Value
		End Set
	End Property

	Public Property wc_WhereDataSet() As DataSet
		Get
			Return m_whereDataSet
		End Get
		Set(ByVal Value As DataSet)
			m_whereDataSet = Value
		End Set
	End Property

	''' <summary>
	''' Backed by the check box, not a field, so setting it goes through the CheckedChanged handler
	''' and can regroup the grid or reset every GroupOrder to 1.
	''' </summary>
	Public Property wc_ExpertMode() As Boolean
		Get
			Return UiCheckBoxExpertMode.Checked
		End Get
		Set(ByVal Value As Boolean)
			UiCheckBoxExpertMode.Checked = Value
		End Set
	End Property

	''' <summary>
	''' A field containing "." is a relationship path such as Account.Name. Any such row makes the
	''' filter unfit for bulk use.
	''' </summary>
	Public ReadOnly Property wc_OkForBulk As Boolean
		Get
			For Each row As DataRow In m_whereDataSet.Tables("WhereCond").Rows
				If DbVarAsString(row.Item("Field")).Contains(".") Then Return False
			Next
			Return True
		End Get
	End Property

  ''' <summary>
  ''' Collects the dotted field names. When none exist the array is never allocated and Nothing is
  ''' returned, not an empty array.
  ''' </summary>
  Public ReadOnly Property wc_BadBulkFields As String()
    Get
      Dim badBulk() As String = Nothing
      Dim whereCounter As Integer = 0
      For Each row As DataRow In m_whereDataSet.Tables("WhereCond").Rows
        If DbVarAsString(row.Item("Field")).Contains(".") Then
          ReDim Preserve badBulk(whereCounter)
          badBulk(whereCounter) = row.Item("Field")
          whereCounter += 1
        End If
      Next
      Return badBulk
    End Get
  End Property

	''' <summary>
	''' Adds a condition from code rather than from the editors. AcceptChanges commits the row at
	''' once, and Refetch makes the grid show it.
	''' </summary>
	Public Sub AddToWhere(whereField As String, whereOperator As String, whereValue As String, Optional whereUseText As Boolean = False, Optional whereGroupOrder As Integer = 1)
		Dim drow As DataRow = m_whereDataSet.Tables("WhereCond").NewRow
		drow("Field") = whereField
		drow("Operator") = whereOperator
		drow("Value") = whereValue
		drow("UseText") = whereUseText
		drow("GroupOrder") = whereGroupOrder
		m_whereDataSet.Tables("WhereCond").Rows.Add(drow)
		m_whereDataSet.AcceptChanges()
		GridEXConditions.Refetch()
	End Sub

	Public ReadOnly Property wc_SOQL() As String
		Get
			Return getSOQL()
		End Get
	End Property

	''' <summary>
	''' Default indexed property. Each field is prefixed with the given link name, so "Account"
	''' turns Name into Account.Name.
	''' </summary>
	Default Public ReadOnly Property wc_SOQL_ParentField(ParentLinkField As String) As String
		Get
			Return getSOQL(ParentLinkField)
		End Get
	End Property

	''' <summary>
	''' Rows are read in GroupOrder order. Consecutive rows with the same value are joined with AND,
	''' and each group is wrapped in parentheses and joined with OR. For example, A and B in group 1
	''' and C in group 2 give "((A AND B) OR (C))".
	''' </summary>
	Private Function getSOQL(Optional IncludeParentFieldName As String = "") As String
		Dim sb As New Text.StringBuilder
		Dim oneRow As DataRow
		Dim grouporder As Integer
		' Starting value for the group being collected. The first row opens a new group unless its
		' GroupOrder equals 99999.
		Dim controlGroup As Integer = 99999
		Dim AndStr As String = ""
		Dim GroupAddArray() As String = Nothing
		Dim GroupAddCounter As Integer = 0
		Try
			For Each oneRow In m_whereDataSet.Tables("WhereCond").Select("Field <> ''", "GroupOrder ASC")
				grouporder = oneRow.Item("grouporder")
				If grouporder.Equals(controlGroup) Then
					AndStr += parseFieldOpValue(oneRow.Item("field"), oneRow.Item("Operator"), oneRow.Item("Value"), oneRow.Item("UseText"), IncludeParentFieldName)
					AndStr += " AND "
				Else
					If AndStr.Length > 0 Then
						' Removes the trailing " AND " (five characters) before the finished group
						' is stored.
						AndStr = AndStr.Substring(0, AndStr.Length - 5)
						ReDim Preserve GroupAddArray(GroupAddCounter)
						GroupAddArray(GroupAddCounter) = AndStr
						GroupAddCounter += 1
					End If

					AndStr = parseFieldOpValue(oneRow.Item("field"), oneRow.Item("Operator"), oneRow.Item("Value"), oneRow.Item("UseText"), IncludeParentFieldName)
					AndStr += " AND "
					controlGroup = grouporder
				End If
			Next
			' The loop only stores a group when the next one starts, so the last open group is
			' stored here.
			If AndStr.Length > 0 Then
				AndStr = AndStr.Substring(0, AndStr.Length - 5)
				ReDim Preserve GroupAddArray(GroupAddCounter)
				GroupAddArray(GroupAddCounter) = AndStr
				GroupAddCounter += 1
			End If
			' With no usable rows GroupAddArray stays Nothing, so this loop throws, and the Catch
			' returns an empty string instead of "()".
			For Each AndStr In GroupAddArray
				sb.Append("(")
				sb.Append(AndStr)
				sb.Append(") OR ")
			Next
			' Drops the last "OR " and leaves a trailing space before the closing parenthesis.
			sb.Length -= 4
		Catch ex As Exception
			Return ""
		End Try
		Return "(" & sb.ToString & ")"
	End Function

	Public ReadOnly Property wc_RElationshipCount As Integer
		Get
			Try
				Return m_whereDataSet.Tables("WhereCond").Select("field like '%.%'").Length
			Catch ex As Exception
				Return 0
			End Try
		End Get
	End Property

	''' <summary>
	''' Turns one row into a parenthesised predicate. Friendly operators become like with %
	''' wildcards, and negated ones get NOT and join multiple values with AND instead of OR. For
	''' example, "contains" with "a|b" and text on gives "((Name like '%a%') OR (Name like '%b%'))".
	''' </summary>
	Private Function parseFieldOpValue(strField As String, strOp As String, strValue As String, boolUseText As Boolean, Optional ParentLinkField As String = "") As String
		Dim wherestring As String = ""
		Dim wildcardBefore As String = ""
		Dim wildcardAfter As String = ""
		Dim valueArray As String()
		Dim useOR As String = "OR"

		Dim useIncludes As Boolean = False
		Dim useNot As Boolean = False
		Dim useMulti As Boolean = False

		If ParentLinkField.Length > 0 Then strField = ParentLinkField & "." & strField

		Select Case strOp.ToLower
			Case "starts with"
				wildcardAfter = "%"
				strOp = "like"
			Case "ends with"
				wildcardBefore = "%"
				strOp = "like"
			Case "contains"
				wildcardBefore = "%"
				wildcardAfter = "%"
				strOp = "like"
			Case "not contains"
        wildcardBefore = "%"
        wildcardAfter = "%"
        strOp = "like"
        useNot = True
				useOR = "AND"
      Case "not starts with"
				wildcardAfter = "%"
        strOp = "like"
        useNot = True
				useOR = "AND"
			Case "not ends with"
        wildcardBefore = "%"
        strOp = "like"
        useNot = True
				useOR = "AND"
      Case "!="
        ' For a multipicklist field, several values are later written as one semicolon-joined
        ' literal, not as separate predicates. The field name looked up is the one after any
        ' parent prefix has been added.
        Dim thisfield As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)
        If getMetaFieldVariableExtended(thisfield, strField, "displaytype").ToLower.Equals("multipicklist") Then useMulti = True
        useOR = "AND"
      Case "="
        Dim thisfield As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)
        If getMetaFieldVariableExtended(thisfield, strField, "displaytype").ToLower.Equals("multipicklist") Then useMulti = True
        ' The pseudo-values "empty date" and "not empty date" become comparisons with null, the
        ' second one negated.
        Select Case strValue.ToLower
          Case "empty date"
            strValue = "null"
          Case "not empty date"
            useNot = True
            strValue = "null"
        End Select
      Case "equals null"
        strOp = "="
        strValue = "null"
      Case "not null"
        strOp = "="
        strValue = "null"
        useNot = True
      Case "like"
        strOp = "like"
      Case "not like"
        strOp = "like"
        useNot = True
        useOR = "AND"
    End Select

    ' An empty value is written as null only for non-text values. An empty text value stays as ''.
    If strValue.Length = 0 And Not boolUseText Then strValue = "null"

		' Operators containing includes or excludes are not in the Select Case, so they pass
		' through unchanged and their value is wrapped in parentheses. For example: (Tags includes
		' ('a')). Excludes joins several values with AND.
		If strOp.ToLower.IndexOf("includes") >= 0 Then useIncludes = True
		If strOp.ToLower.IndexOf("excludes") >= 0 Then
			useIncludes = True
			useOR = "AND"
		End If

		' Backslashes are escaped before quotes. In the other order, the backslash added in front
		' of each quote would be doubled again.
		strValue = strValue.Replace("\", "\\").Replace("'", "\'")
		' "|" separates several values. This is the same separator addCondition passes to
		' vs_Values and checkValidIDField splits on.
		valueArray = strValue.Split("|")
    If valueArray.Length = 1 Then
      wherestring = "("
      If useNot Then wherestring += "NOT "
      wherestring += strField & " " & strOp & " "
      If useIncludes Then wherestring += "("
      If boolUseText Then wherestring += "'"
      wherestring += wildcardBefore & strValue & wildcardAfter
      If boolUseText Then wherestring += "'"
      If useIncludes Then wherestring += ")"
      wherestring += ")"
    ElseIf useMulti Then
      wherestring = "(" & strField & " " & strOp & " "
      If boolUseText Then wherestring += "'"
      For Each val As String In valueArray
        wherestring += val & ";"
      Next
      wherestring = wherestring.TrimEnd(";")
      If boolUseText Then wherestring += "'"
      wherestring += ")"
    Else
      wherestring = "("
      For Each val As String In valueArray
        wherestring += "("
        If useNot Then wherestring += "NOT "
        wherestring += strField & " " & strOp & " "
        If useIncludes Then wherestring += "("
        If boolUseText Then wherestring += "'"
        wherestring += wildcardBefore & val & wildcardAfter
        If boolUseText Then wherestring += "'"
        If useIncludes Then wherestring += ")"
        wherestring += ") " & useOR & " "
      Next
      ' Removes the trailing " OR " or " AND ", which is the joiner's length plus its two spaces.
      wherestring = wherestring.Substring(0, wherestring.Length - useOR.Length - 2)
      wherestring += ")"
    End If

    Return wherestring
  End Function

  ''' <summary>
  ''' Selecting a tree node refills the operator list for that field and resets the compare text.
  ''' </summary>
  Private Sub FieldTreeWhere_NodeMouseClick() Handles fieldTreeWhere.NodeMouseClick
    If Not IsNothing(fieldTreeWhere.ft_WhereField) Then
      CbCompare.Items.Clear()
      CbCompare.Text = ""
      SetOperator(fieldTreeWhere.ft_WhereField)
      UiButtonUpdateCondition.Visible = showUpdateButton()
    End If
  End Sub

  ''' <summary>
  ''' The field type picks a row in MC_ShowType. Its LookupOp column names the global table that
  ''' lists the operators, and ShowType and AllowMulti decide the kind of value control. The first
  ''' operator is preselected.
  ''' </summary>
  Private Sub SetOperator(wd As WhereField)
    Dim row As DataRow = getShowRow(wd.FieldType)
    Dim operatorType As String = row.Item("LookupOp")
    For Each oprow As DataRow In StartupGlobals.DTGlobalPrims.SavedGlobals.Tables(operatorType).Rows
      CbCompare.Items.Add(oprow.Item("Operator"))
    Next
    CbCompare.SelectedIndex = 0
    ValueSelector1.SetValueControl(row.Item("ShowType"), row.Item("AllowMulti"), wd)
  End Sub

  ''' <summary>
  ''' If no row matches the type, Select returns an empty array and indexing it throws. The Catch
  ''' then falls back to the 'default' row.
  ''' </summary>
  Private Function getShowRow(FieldType As String) As DataRow
    Try
      Return StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("MC_ShowType").Select("FieldType = '" & FieldType & "'")(0)
    Catch ex As Exception
      Return StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("MC_ShowType").Select("FieldType = 'default'")(0)
    End Try
  End Function

	''' <summary>
	''' A left click on a condition loads it back into the tree, the operator box and the value
	''' selector, so UiButtonUpdateCondition can replace it. CurrentColumn is cleared because
	''' showUpdateButton requires no current column.
	''' </summary>
	Private Sub GridEXConditions_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridEXConditions.MouseDown
		Dim area As Janus.Windows.GridEX.GridArea = GridEXConditions.HitTest(e.X, e.Y)
		If (area = Janus.Windows.GridEX.GridArea.Cell Or area = Janus.Windows.GridEX.GridArea.RecordPreview) And e.Button = System.Windows.Forms.MouseButtons.Left Then
			GridEXConditions.Row = GridEXConditions.RowPositionFromPoint(e.X, e.Y)
			If GridEXConditions.Row < 0 Then Exit Sub
			GridEXConditions.CurrentColumn = Nothing
			Dim wherefield As String = GridEXConditions.CurrentRow.DataRow.Item("Field")
			Dim wherecompare As String = GridEXConditions.CurrentRow.DataRow.Item("Operator")
			Dim wherevalue As String = GridEXConditions.CurrentRow.DataRow.Item("Value")
			Dim whereusetext As String = GridEXConditions.CurrentRow.DataRow.Item("UseText")
			Dim wheregroupporder As String = GridEXConditions.CurrentRow.DataRow.Item("GroupOrder")

			Dim thisOperatorRow As DataRow

			Dim meta As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)

			' The field is missing from the object's metadata, so every row using that field name
			' is deleted and the edit is abandoned.
			If getMetaFieldVariableExtended(meta, wherefield, "type").Length = 0 Then
				MsgBox("Can not find the field: " & wherefield & ".  This field will now be removed")
				Dim rdel As DataRow()
				rdel = m_whereDataSet.Tables("WhereCond").Select("Field = '" & wherefield & "'")
				For rcnt As Integer = 0 To rdel.Length - 1
					rdel(rcnt).Delete()
				Next
				m_whereDataSet.AcceptChanges()
				Exit Sub
			End If

			' User, UserRole and RecordType references appear in the tree as special nodes with
			' these suffixes. The suffix is added so ft_SelectField finds that node, and
			' removeActiveName strips it again when comparing.
			Select Case DbVarAsString(findRecursiveFieldData(m_Object, wherefield, "reference")).ToLower
				Case "user" : wherefield &= "_ActiveName"
				Case "userrole" : wherefield &= "_RollupDescription"
				Case "recordtype" : wherefield &= "_RecordType"
			End Select
			fieldTreeWhere.LimitString = ""
			fieldTreeWhere.ft_SelectField(wherefield)

			If IsNothing(fieldTreeWhere.ft_WhereField) Then Exit Sub
			CbCompare.Items.Clear()
			SetOperator(fieldTreeWhere.ft_WhereField)
			Select Case CType(fieldTreeWhere.ft_WhereField.SoapType, soapType)
				Case soapType.xsddate, soapType.xsddateTime
					' For date fields, a value that IsStringDateLiteral accepts is placed in the
					' operator box itself. Other values are loaded into the value selector with
					' the stored operator.
					If IsStringDateLiteral(wherevalue) Then
						CbCompare.Text = wherevalue
					Else
						CbCompare.Text = wherecompare
						thisOperatorRow = getShowRow(fieldTreeWhere.ft_WhereField.FieldType)
						ValueSelector1.SetValueControl(thisOperatorRow.Item("ShowType"), thisOperatorRow.Item("AllowMulti"), fieldTreeWhere.ft_WhereField)
						ValueSelector1.SetWhereValue(wherevalue)
					End If
				Case Else
					CbCompare.Text = wherecompare
					thisOperatorRow = getShowRow(fieldTreeWhere.ft_WhereField.FieldType)
					ValueSelector1.SetValueControl(thisOperatorRow.Item("ShowType"), thisOperatorRow.Item("AllowMulti"), fieldTreeWhere.ft_WhereField)
					ValueSelector1.SetWhereValue(wherevalue)
			End Select
		End If
		UiButtonUpdateCondition.Visible = showUpdateButton()
	End Sub

	''' <summary>
	''' Replaces the current condition by adding a new one with the same GroupOrder and then
	''' deleting the old row. The old row is captured first because addCondition moves the grid to
	''' the new row.
	''' </summary>
	Private Sub UiButtonUpdateCondition_Click(sender As Object, e As EventArgs) Handles UiButtonUpdateCondition.Click
		Dim wheregroupporder As Integer
		Try
			If IsNothing(fieldTreeWhere.ft_CurrentNode) Then
				UiButtonUpdateCondition.Visible = False
				MsgBox("Field not selected")
				Exit Sub
			End If

			wheregroupporder = GridEXConditions.CurrentRow.DataRow.Item("GroupOrder")
			Dim oldRow As Object = GridEXConditions.CurrentRow.DataRow
			Dim rowCount As Integer = m_whereDataSet.Tables("WhereCond").Rows.Count
			addCondition(wheregroupporder)
			' addCondition can return without adding, for example with no operator or an invalid
			' ID. Comparing row counts keeps the old row in that case.
			If m_whereDataSet.Tables("WhereCond").Rows.Count > rowCount Then oldRow.Delete()
			m_whereDataSet.AcceptChanges()
		Catch ex As Exception
			UiButtonUpdateCondition.Visible = False
		End Try
	End Sub

  ''' <summary>
  ''' The update button shows only when exactly one record row is selected with no current column,
  ''' and its field equals the tree field with any special suffix removed. Any exception, such as no
  ''' current row or no tree field, hides it.
  ''' </summary>
  Private Function showUpdateButton() As Boolean
    Try
      If IsNothing(GridEXConditions.CurrentColumn) Then
        Dim selItms As Janus.Windows.GridEX.GridEXSelectedItemCollection = GridEXConditions.SelectedItems()
        If selItms.Count = 1 AndAlso selItms.Item(0).RowType = Janus.Windows.GridEX.RowType.Record Then
          If DbVarAsString(GridEXConditions.CurrentRow.DataRow.Item("Field")).ToLower.Equals(removeActiveName(fieldTreeWhere.ft_WhereField.Key.ToLower)) Then Return True
        End If
      End If
    Catch ex As Exception
      Return False
    End Try
    Return False
  End Function

  Private Function removeActiveName(inSTR As String) As String
    If inSTR.ToLower.EndsWith("_activename") Then
      Return inSTR.Substring(0, inSTR.Length - "_activename".Length)
    ElseIf inSTR.ToLower.EndsWith("_recordtype") Then
      Return inSTR.Substring(0, inSTR.Length - "_recordtype".Length)
    ElseIf inSTR.ToLower.EndsWith("_rollupdescription") Then
      Return inSTR.Substring(0, inSTR.Length - "_rollupdescription".Length)
    Else
      Return inSTR
    End If
  End Function

  Private Sub BtnAddCond_Click(sender As Object, e As EventArgs) Handles BtnAddCond.Click
    addCondition()
  End Sub

  ''' <summary>
  ''' Builds a row from the tree field, the operator text and ValueSelector1. GroupOrder defaults to
  ''' 1, and UiButtonUpdateCondition_Click passes the replaced row's group.
  ''' </summary>
  Private Sub addCondition(Optional GroupOrder As Integer = 1)
    Dim selectedField As String = ""
    Dim selectedCompare As String = ""
    Dim selectedValue As String = ""
    Dim blnUseText As Boolean = False
    Dim thiswherefield As WhereField

    Dim thisnode As LidorSystems.IntegralUI.Lists.TreeNode = fieldTreeWhere.ft_CurrentNode
    If IsNothing(thisnode) Then Exit Sub
    If IsNothing(thisnode) Then Exit Sub

    If CbCompare.Text.Length.Equals(0) Then Exit Sub
    thiswherefield = fieldTreeWhere.ft_WhereField
    If IsNothing(thiswherefield) Then Exit Sub

    selectedField = thiswherefield.Key
    selectedCompare = CbCompare.Text

    ' Special tree nodes carry a suffix after the last underscore, which is cut off so the row
    ' stores the real field. For example, OwnerId_ActiveName becomes OwnerId.
    If selectedField.ToLower.EndsWith("_alias") Or _
        selectedField.ToLower.EndsWith("_recordtype") Or _
        selectedField.ToLower.EndsWith("_userrole") Or _
        selectedField.ToLower.EndsWith("_rollupdescription") Or _
        selectedField.ToLower.EndsWith("_activename") Then selectedField = selectedField.Substring(0, selectedField.LastIndexOf("_"))
    ' The value, the text flag and the operator are read through vs_Values with "|" as the
    ' separator for several values.
    ValueSelector1.vs_Values(thiswherefield, selectedValue, blnUseText, selectedCompare, "|")
    If checkValidIDField(selectedField, selectedValue) Then
	Dim drow As DataRow = m_whereDataSet.Tables("WhereCond").NewRow
	drow("Field") = selectedField
	drow("Operator") = selectedCompare
	drow("Value") = selectedValue
	drow("UseText") = blnUseText
	drow("GroupOrder") = GroupOrder
	m_whereDataSet.Tables("WhereCond").Rows.Add(drow)
	' Moves the grid to the new row, so a following update or delete acts on it.
	GridEXConditions.Row = GridEXConditions.GetRow(drow).Position
    Else
      MsgBox("Invalid ID value.  The ID value must be a valid 15 or 18 character Salesforce ID Field")
    End If
    GridEXConditions.ColumnAutoResize = False
    UiButtonUpdateCondition.Visible = showUpdateButton()
  End Sub

  ''' <summary>
  ''' Only fields whose metadata Type is reference or id are checked. Each "|" piece must be 0, 15
  ''' or 18 characters long, so "001|abc" fails because "abc" has 3.
  ''' </summary>
  Private Function checkValidIDField(fieldName As String, fieldValue As String) As Boolean
    Dim meta As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)
    Dim wheretype As String = getMetaFieldVariableExtended(meta, fieldName, "Type")
    If Not wheretype.ToLower.Equals("reference") And Not wheretype.ToLower.Equals("id") Then Return True
    Dim valueArray As String() = fieldValue.Split("|")
    For Each val As String In valueArray
      If val.Length <> 15 And val.Length <> 18 And val.Length <> 0 Then Return False
    Next
    Return True
  End Function

  ''' <summary>
  ''' AcceptChanges and Refetch first make the grid reflect committed data. Turning expert mode on
  ''' shows GroupOrder and groups rows by it; turning it off sets every GroupOrder to 1, so getSOQL
  ''' then produces a single AND group.
  ''' </summary>
  Private Sub ExpertMode(ExpertOn As Boolean)
    m_whereDataSet.AcceptChanges()
    GridEXConditions.Refetch()

    Dim thiscol As Janus.Windows.GridEX.GridEXColumn
    Dim thisT As Janus.Windows.GridEX.GridEXTable = GridEXConditions.RootTable
    thiscol = thisT.Columns.Item("GroupOrder")
    If ExpertOn Then
      thiscol.Visible = True
      thiscol.AllowSize = False
      thiscol.AllowSort = False
      thiscol.Width = 90
      thisT.Groups.Clear()
      thisT.Groups.Add(New Janus.Windows.GridEX.GridEXGroup(thiscol))
      ' Auto-resize is switched on only long enough for one layout pass (Refresh plus DoEvents)
      ' and then off, so later column widths are not recalculated.
      GridEXConditions.ColumnAutoResize = True
      GridEXConditions.Refresh()
      Application.DoEvents()
      GridEXConditions.ColumnAutoResize = False
    Else
      For Each wr As DataRow In m_whereDataSet.Tables("WhereCond").Rows
        wr.Item("GroupOrder") = 1
      Next
      m_whereDataSet.AcceptChanges()
      thiscol.Visible = False
      thisT.Groups.Clear()
      GridEXConditions.ColumnAutoResize = True
      GridEXConditions.Refresh()
      Application.DoEvents()
      GridEXConditions.ColumnAutoResize = False
    End If
  End Sub

#End Region

#Region "Private Methods"

  ''' <summary>
  ''' Builds the grid columns by code. Only GroupOrder is editable (numeric) and it starts hidden.
  ''' AllowAddNew is off, so rows come only from addCondition and AddToWhere, while users may delete
  ''' rows.
  ''' </summary>
  Private Sub setupGrid()

    ' Create a table style.
    Dim ts1 As New Janus.Windows.GridEX.GridEXTable
    ts1.DataMember = "WhereCond"
    ts1.Key = "WhereCond"

    ' Create a text box column.
    Dim FieldName As Janus.Windows.GridEX.GridEXColumn = ts1.Columns.Add("Field")
    FieldName.DataMember = "Field"
    FieldName.Caption = "Field"
    FieldName.Width = 120
    FieldName.AllowSize = True
    FieldName.EditType = Janus.Windows.GridEX.EditType.NoEdit
    FieldName.AllowSort = False

    Dim compColumn As Janus.Windows.GridEX.GridEXColumn = ts1.Columns.Add("Operator")
    compColumn.DataMember = "Operator"
    compColumn.Caption = "Compare"
    compColumn.Width = 80
    compColumn.AllowSize = False
    compColumn.EditType = Janus.Windows.GridEX.EditType.NoEdit
    compColumn.AllowSort = False

    Dim valColumn As Janus.Windows.GridEX.GridEXColumn = ts1.Columns.Add("Value")
    valColumn.DataMember = "Value"
    valColumn.Caption = "Value"
    valColumn.EditType = Janus.Windows.GridEX.EditType.NoEdit
    valColumn.AllowSort = False

    Dim GroupOrderCol As Janus.Windows.GridEX.GridEXColumn = ts1.Columns.Add("GroupOrder")
    GroupOrderCol.DataMember = "GroupOrder"
    GroupOrderCol.Caption = "OR Group"
    GroupOrderCol.EditType = Janus.Windows.GridEX.EditType.Numeric
    GroupOrderCol.Width = 90
    GroupOrderCol.AllowSize = False
    GroupOrderCol.Visible = False
    GroupOrderCol.AllowSort = False

    GridEXConditions.RootTable = ts1

    Dim gelayout1 As Janus.Windows.GridEX.GridEXLayout = GridEXConditions.GetLayout()
    gelayout1.Key = "WhereCond"
    gelayout1.DataSource = m_whereDataSet
    gelayout1.DataMember = "WhereCond"
    GridEXConditions.Layouts.Add(gelayout1)
    GridEXConditions.CurrentLayout = GridEXConditions.Layouts("WhereCond")

    GridEXConditions.ColumnAutoResize = True
    GridEXConditions.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
    GridEXConditions.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
    GridEXConditions.GroupByBoxVisible = False
    GridEXConditions.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
    GridEXConditions.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003

  End Sub

  ''' <summary>
  ''' Schema relied on by every column name used in this class. getSOQL reads "grouporder" and
  ''' "field" in lower case, which DataRow lookup accepts when no exact-case column exists.
  ''' </summary>
  Private Function makeWhereDataSet() As DataSet
    Dim daR As New DataSet
    Dim FieldTable As DataTable = daR.Tables.Add("WhereCond")
    Dim FieldColumn As New DataColumn("Field", GetType(String))
    FieldTable.Columns.Add(FieldColumn)
    FieldColumn = New DataColumn("Operator", GetType(String))
    FieldTable.Columns.Add(FieldColumn)
    FieldColumn = New DataColumn("Value", GetType(String))
    FieldTable.Columns.Add(FieldColumn)
    FieldColumn = New DataColumn("UseText", GetType(Boolean))
    FieldTable.Columns.Add(FieldColumn)
    FieldColumn = New DataColumn("GroupOrder", GetType(Integer))
    FieldTable.Columns.Add(FieldColumn)
    FieldTable.AcceptChanges()
    daR.AcceptChanges()
    Return daR
  End Function

#End Region

#Region "Member Variables"
  Private m_Object As String
  Private m_whereDataSet As DataSet
  ''' <summary>
  ''' Defaults to True, so relationship fields appear in the tree unless a caller turns them off.
  ''' </summary>
  Private m_whereShowRelatedFields As Boolean = True
#End Region

#Region "Form Routines"
  Private Sub UiCheckBoxExpertMode_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxExpertMode.CheckedChanged
    ExpertMode(UiCheckBoxExpertMode.Checked)
  End Sub

  ''' <summary>
  ''' The grid is hidden while the control is disabled. On enable, the tree's layout is refreshed as
  ''' the grid reappears.
  ''' </summary>
  Private Sub WhereCond3_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
    If Me.Enabled Then
			GridEXConditions.Visible = True
			fieldTreeWhere.TreeViewField.UpdateLayout()
    Else
      GridEXConditions.Visible = False
    End If
  End Sub

  Private Sub GridEXConditions_RecordAdded(sender As Object, e As EventArgs) Handles GridEXConditions.RecordAdded
    m_whereDataSet.AcceptChanges()
  End Sub

  ''' <summary>
  ''' AcceptChanges removes deleted rows from Rows for good. Reading Item on a row still marked
  ''' Deleted throws, which would break wc_OkForBulk and getSOQL.
  ''' </summary>
  Private Sub GridEXConditions_RecordsDeleted(sender As Object, e As EventArgs) Handles GridEXConditions.RecordsDeleted
    m_whereDataSet.AcceptChanges()
    UiButtonUpdateCondition.Visible = showUpdateButton()
  End Sub

  Private Sub GridEXConditions_RegionChanged(sender As Object, e As EventArgs) Handles GridEXConditions.RegionChanged
    m_whereDataSet.AcceptChanges()
  End Sub

  Private Sub ValueSelector1_Load(sender As Object, e As EventArgs) Handles ValueSelector1.Load

  End Sub

  ''' <summary>
  ''' Handles the relative date entries. Values of 10 characters or fewer are ignored. For longer
  ''' ones the first two characters are kept as a prefix, and a "last_n_days:xxx" or
  ''' "next_n_days:xxx" template asks for a day count, 7 by default. For example, "ab
  ''' last_n_days:xxx" with input -3 becomes "ab LAST_N_DAYS:3".
  ''' </summary>
  Private Sub CbCompare_SelectedValueChanged(sender As Object, e As EventArgs) Handles CbCompare.SelectedValueChanged
    Dim dateNum As Integer = 7
    Dim dateModifier As String = ""
    Dim wcv As String = DbVarAsString(CbCompare.SelectedValue).ToLower
    Dim wcDateFormat As String = ""
    If wcv.Length <= 10 Then Exit Sub
    wcDateFormat = wcv.Substring(0, 2)
    Select Case wcv.Substring(2).Trim
      Case "last_n_days:xxx"
        dateNum = DbVarAsInteger(InputBoxDT("Number of previous days:", "Select Previous Days", dateNum.ToString))
        dateModifier = "LAST_N_DAYS:"
      Case "next_n_days:xxx"
        dateNum = DbVarAsInteger(InputBoxDT("Number of next days:", "Select Next Days", dateNum.ToString))
        dateModifier = "NEXT_N_DAYS:"
      Case Else
        Exit Sub
    End Select
    If dateModifier.Length <= 0 Then Exit Sub
    dateNum = DbVarAsInteger(dateNum)
    ' Math.Abs makes the count positive, so a negative entry cannot flip the direction the
    ' template sets.
    dateNum = Math.Abs(dateNum)
    CbCompare.SelectedValue = wcDateFormat.Trim & " " & dateModifier & dateNum.ToString
  End Sub
#End Region

End Class
