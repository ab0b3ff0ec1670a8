Imports Janus.Windows.GridEX
Imports salesforce
Imports System.ComponentModel

Partial Public Class PowerGrid
	Inherits System.Windows.Forms.UserControl

#Region "Setup Dialog"

	Private Sub GridSetup_BuildColumnsFromLayout()
		'the gridex w/Janus displays the first row as the column headers
		'reset the grid layout and data view
		pGrid.Reset()
		'build the columns from the layout
		Dim gt As Janus.Windows.GridEX.GridEXTable
		Dim gl As Janus.Windows.GridEX.GridEXLayout
		Dim gc As Janus.Windows.GridEX.GridEXColumn


		' An index of -1 sorts the Score column ahead of all others in the "index" ordering
		' below. That makes it the column FrozenColumns = 1 keeps in place whenever it is
		' present.
		For Each dr As DataRow In CurrentLayout.ColumnDataSet.Tables(m_Object).Select("Field = 'pg_score'")
			dr("index") = -1
			dr("width") = 40
		Next


		pGrid.Tables.Clear()
		pGrid.Layouts.Clear()
		gt = New Janus.Windows.GridEX.GridEXTable
		gt.DataMember = m_Object
		gt.Key = "Childtable"
		gt.ColumnHeaders = InheritableBoolean.True

		' Rows with a blank Field are skipped, and columns are added in index order.
		For Each dr As DataRow In CurrentLayout.ColumnDataSet.Tables(m_Object).Select("Field <> ''", "index")
			'make sure the field is still in the metadata table
			If sfUtility.colExists(GRIDdataSet.Tables(m_Object), dr("Field")) Then
				gc = gt.Columns.Add(dr("Field"))
				gc.DataMember = dr("Field")
				If DbVarAsString(dr("Field")).ToLower.Equals("pg_score") Then
					gc.Caption = "Score"
				Else
					gc.Caption = dr("Field")
				End If
				gc.Visible = dr("visible")
				gc.Width = dr("Width")
				gc.AllowSort = False
				If CType(dr("ReadOnly"), Boolean) = True Then
					gc.EditType = EditType.NoEdit
					gc.CellStyle.FontItalic = Janus.Windows.GridEX.TriState.True
					' For read-only fields, type code 0 shows as a checkbox. Any other code,
					' including the fallback 5 for an unknown field, shows as text.
					If GridSetup_GetCellDataTypeFromField(dr("Field")).Equals(0) Then
						gc.ColumnType = ColumnType.CheckBox
					Else
						gc.ColumnType = ColumnType.Text
					End If
				Else
					Select Case dr("SoapType")
						Case Sforce.soapType.xsdboolean
							gc.ColumnType = ColumnType.Text
							gc.EditType = EditType.CheckBox
						Case Sforce.soapType.xsddate
							gc.ColumnType = ColumnType.Text
							gc.EditType = EditType.CalendarCombo
							gc.FormatString = "d"
						Case Sforce.soapType.xsddateTime
							gc.ColumnType = ColumnType.Text
							gc.EditType = EditType.CalendarCombo
						Case Sforce.soapType.tnsID
							gc.ColumnType = ColumnType.Text
							gc.EditType = EditType.TextBox
						Case Sforce.soapType.xsddouble
							' Shows up to 15 decimals with no trailing zeros, so 2.50 displays
							' as 2.5 and 3.0 as 3.
							gc.FormatString = "0.###############"
							gc.EditTarget = EditTarget.InnerControl
						Case Else
							gc.EditType = EditType.TextBox
							If dr("DisplayType").ToString.ToLower.Equals("textarea") Then
								gc.WordWrap = True
								gc.MaxLines = 3
							End If
					End Select
				End If
			End If
		Next dr

		pGrid.RootTable = gt
		gl = pGrid.GetLayout()
		gl.Key = "ChildLayout"
		gl.DataSource = GRIDdataSet
		pGrid.Layouts.Add(gl)
		' This key must match the one given to the layout just added.
		pGrid.CurrentLayout = pGrid.Layouts("ChildLayout")

		GRIDdataView = New DataView(GRIDdataSet.Tables(m_Object))
		'always use the dataview so dv sort and filter can be used
		pGrid.DataSource = GRIDdataView

		pGrid.GroupByBoxVisible = False
		pGrid.AllowDelete = InheritableBoolean.False
		pGrid.AllowRemoveColumns = InheritableBoolean.False
		pGrid.AllowColumnDrag = False
		pGrid.RowHeaderContent = RowHeaderContent.Both
		pGrid.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
		pGrid.RootTable.RowHeaderWidth = 30
		pGrid.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelectionSameTable
		pGrid.HideSelection = HideSelection.Highlight
		pGrid.ImageList = pGridImageList
		pGrid.FrozenColumns = 1

		' Recorded after the rebuild, from the font the grid has now.
		originalGridFontSize = pGrid.Font.SizeInPoints

		FindReplaceGridEx1.ObjectType = m_Object
		FindReplaceGridEx1.GridExToSearch = pGrid
		FindReplaceGridEx1.ParentControl = Me
		pGrid.VisualStyleAreas.ScrollBarsStyle = VisualStyle.Office2010
	End Sub

	Private Function GridSetup_GetCellDataTypeFromField(ByVal fieldName As String) As Integer
		Dim x As Integer
		For x = 0 To getFields.Length - 1
			' The match is case-insensitive and the first hit wins. getTypes must be
			' index-aligned with getFields.
			If fieldName.ToLower.Equals(getFields(x).ToLower) Then
				Return getTypes(x)
			End If
		Next
		'this should never happen!!!
		Return 5
	End Function
	Private Sub GridSetup_UiButtonSaveLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveLayout.Click
		SaveLayout.DefaultExt = "PGLxml"
		SaveLayout.Filter = "Power Grid Layouts|*.PGLxml"
		If SaveLayout.ShowDialog = Windows.Forms.DialogResult.OK Then
			GridSetup_SaveCurrentLayout(SaveLayout.FileName)
		End If
	End Sub

	Private Sub GridSetup_UiButtonLoadLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadLayout.Click
		Dim newLayout As DTdataStore.GridLayout
		LoadLayout.DefaultExt = "PGLxml"
		LoadLayout.Filter = "Power Grid Layouts|*.PGLxml"
		If LoadLayout.ShowDialog = Windows.Forms.DialogResult.OK Then
			newLayout = GridSetup_GetCurrentLayout
			Dim ds As New DTdataStore
			Dim o As Object = Nothing
			ds.DeSerializeFromFile(LoadLayout.FileName, o, newLayout.GetType)
			newLayout = CType(o, DTdataStore.GridLayout)
			' A layout saved for another object is rejected. The object names are compared
			' without regard to case.
			If newLayout.sfdcObject.ToLower.Equals(m_Object.ToLower) Then
				Dim msg As String = ""
				'run thru the fields and make sure they are still valid

				Dim fld As String
				' AlvoRix fields are not checked. pg_score is allowed even though it never
				' appears in getFields.
				For Each dr As DataRow In newLayout.ColumnDataSet.Tables(m_Object).Select("NOT AlvoRixField")
					fld = dr("Field")
					If Not fld.ToLower.Equals("pg_score") And Not InListArray(fld, getFields, False) Then
						msg = msg & "Field " & fld & " does not exist in the loaded data" & vbCrLf
					End If
				Next
				If msg.Length > 0 Then
					If MsgBox(msg & vbCrLf & "Continue?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
						Exit Sub
					End If
				End If
				MsgBox("disable grid events")
				CurrentLayout = newLayout
				GridSetup_SetColumnsFromCurrentLayout()
				' CurrentLayout is re-read after the rebuild, so it comes from
				' GridSetup_GetCurrentLayout rather than from the file as loaded.
				CurrentLayout = GridSetup_GetCurrentLayout
				resetChangedCells()
				resetSelectionSets()
				If Not IsNothing(SortOrder1.sortedFields) Then
					SortOrder1_Sort()
				End If
				MsgBox("enable grid events")
			Else
				MsgBox("This layout is for the incorrect object type")
			End If
		End If
	End Sub

	Private Sub GridSetup_SaveCurrentLayout(ByVal fileName As String)
		Dim currentLayoutLocal As DTdataStore.GridLayout
		currentLayoutLocal = GridSetup_GetCurrentLayout()
		Dim saveFile As New DTdataStore
		If Not saveFile.SerializeToFile(currentLayoutLocal, fileName, currentLayoutLocal.GetType) Then
			MsgBox("Layout cannot be saved", MsgBoxStyle.Information, "Error saving layout")
		End If

	End Sub

	Public Sub GridSetup_SetColumnsFromCurrentLayout()
		'typically only called
		'after a grid has been setup from FieldAnalyze or AutoFind or from loading
		'a new bunch of data into the grid
		'some available fields may not have been used in the existing layout

		'add the new fields to the current layout
		Dim newIndex As Integer
		' New fields are numbered from the count of non-AlvoRix__ rows. For example, 6 rows of
		' which 2 are AlvoRix__ give indexes 4, 5 and so on to the added fields.
		newIndex = CurrentLayout.ColumnDataSet.Tables(m_Object).Select("Field NOT LIKE 'AlvoRix__*'").Length
		'hold on to the row and add it to the dataset  when  index is correct
		Dim dr As DataRow
		Dim newFieldAdded As Boolean
		newFieldAdded = False

		For Each fld As String In getFields
			' Fields already in the layout keep their existing row, index and width.
			If Not sfUtility.fieldExists(CurrentLayout.ColumnDataSet.Tables(m_Object), "Field", fld) Then
				dr = CurrentLayout.ColumnDataSet.Tables(m_Object).NewRow
				dr("Field") = fld
				dr("Index") = newIndex
				dr("Visible") = True
				dr("Width") = defaultWidth
				Dim fldIsUpdateable As Boolean
				fldIsUpdateable = sfUtility.getFieldUpdateable(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), fld)
				' ReadOnly follows the metadata's updateable flag for the field.
				dr("ReadOnly") = Not (fldIsUpdateable)
				dr("AlvoRixField") = False
				CurrentLayout.ColumnDataSet.Tables(m_Object).Rows.Add(dr)
				newIndex = newIndex + 1
				newFieldAdded = True
			End If
		Next

		If newFieldAdded Then
			'Mark for deletion and selection sets have to be the last two rows
			CurrentLayout.ColumnDataSet.Tables(m_Object).Select("Field = 'AlvoRix__MarkForDeletion'")(0).Item("Index") = newIndex
			CurrentLayout.ColumnDataSet.Tables(m_Object).Select("Field = 'AlvoRix__SelectionSet'")(0).Item("Index") = newIndex + 2
			' Committed here so the added rows and new indexes are not left as pending
			' changes.
			CurrentLayout.ColumnDataSet.AcceptChanges()

		End If

		GridSetup_BuildColumnsFromLayout()


		'Selection set names are based on layout not scenario
		StartupGlobals.DTGlobalPrims.SelectionSetName1 = CurrentLayout.SelectionSetName1
		StartupGlobals.DTGlobalPrims.SelectionSetName2 = CurrentLayout.SelectionSetName2
		StartupGlobals.DTGlobalPrims.SelectionSetName3 = CurrentLayout.SelectionSetName3
		StartupGlobals.DTGlobalPrims.SelectionSetName4 = CurrentLayout.SelectionSetName4
		StartupGlobals.DTGlobalPrims.SelectionSetName5 = CurrentLayout.SelectionSetName5

		'update the sort orders if they have changed with the loaded layout
		CurrentSortOrder = CurrentLayout.SortOrder
		CurrentSortAscending = CurrentLayout.CurrentSortAscending
		' ensure sortOder1 has the same sortorder as defined in the layout
		SortOrder1.sortedFields = CurrentSortOrder
		SortOrder1.sortedOrders = CurrentSortAscending
		'sort the sheet
		If Not IsNothing(CurrentSortOrder) Then
			SortSheet(CurrentSortOrder, CurrentSortAscending)
		End If
	End Sub

	Private Sub rebuildFieldSelectDataSet()
		'get a new copy of the columndataset and add an Order column
		'the FieldSelect dataset can be edited in the sql dialog so
		'resort it by index for the next time it is used
		Dim index As Integer
		index = 0
		' Cleared and committed before refilling, so no stale or pending rows remain.
		getFieldDataSet.Tables("FieldSelect").Clear()
		getFieldDataSet.AcceptChanges()
		Dim nr As DataRow
		' Order is renumbered from 0 in Index order, so gaps collapse. Indexes 0, 3 and 7
		' become orders 0, 1 and 2. AlvoRix fields, hidden fields and the score column are
		' left out.
		For Each dr As DataRow In GridSetup_GetCurrentLayout.ColumnDataSet.Tables(m_Object).Select("NOT AlvoRixField AND Visible AND Field <> 'PG_Score'", "Index")
			nr = getFieldDataSet.Tables("FieldSelect").NewRow
			nr("Order") = index
			nr("Field") = dr("Field")
			nr("Label") = getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), dr("Field"), "Label")
			nr("SoapType") = DbVarAsInteger(getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object), dr("Field"), "SoapType"))
			index = index + 1
			getFieldDataSet.Tables("FieldSelect").Rows.Add(nr)
		Next
		getFieldDataSet.AcceptChanges()
	End Sub

	Private Sub Scenario_UiButtonSaveScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSaveScenario.Click
		TogglePowerGridToday(True)
		Dim currentScenarioLocal As New DTdataStore.PowerGRID_Scenario
		Dim currentFileLocal As New DTdataStore
		' Saving needs an object, a where condition and a field set. Each check stops before
		' the dialog opens.
		If m_Object.Length = 0 Then
			MsgBox("No object selected")
			Exit Sub
		End If
		If IsNothing(getWhereDS) Then
			MsgBox("Missing where condition")
			Exit Sub
		End If
		If IsNothing(getFieldDataSet) Then
			MsgBox("Missing fields to show")
			Exit Sub
		End If
		SaveScenario.DefaultExt = "PGxml"
		SaveScenario.Filter = "Power GRID Scenarios|*.PGxml"
		' Cleared so the dialog does not offer the last saved name.
		SaveScenario.FileName = ""
		If SaveScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
			currentScenarioLocal.WhereDataSet = getWhereDS
			currentScenarioLocal.WhereExpertMode = getWhereExpertMode
			currentScenarioLocal.sfdcObject = m_Object
			' Rebuilt first so the saved FieldsToShow follows the current layout's visible
			' field order.
			rebuildFieldSelectDataSet()
			currentScenarioLocal.FieldsToShow = getFieldDataSet
			currentScenarioLocal.Layout = GridSetup_GetCurrentLayout
			If Not currentFileLocal.SerializeToFile(currentScenarioLocal, SaveScenario.FileName, currentScenarioLocal.GetType) Then
				MsgBox("Scenario cannot be saved", MsgBoxStyle.Information, "Error saving scenario")
			Else
				' The scenario file is remembered only when serialization succeeds.
				m_CurrentScenarioFile = SaveScenario.FileName
			End If
		End If
	End Sub

	'this is triggered from Field Analyze and just has one row in the where
	Public Sub Scenario_LoadFromFieldAnalyze(ByVal whereDS As DataSet, ByVal inSfdcObject As String, ByVal inField As String, ByVal inOperator As String, ByVal inValue As String, ByVal inUseText As Boolean)
		TogglePowerGridToday(True)
		' Two elements, Id and the analysed field, are preselected for download.
		Dim fields As String() = New String(1) {}
		fields(0) = "Id"
		fields(1) = inField

		If Me.DataLoaded Then
			Dim updates As cellChangeDictionary = PostData_findChangedData(False)
			' The prompt appears only when there are unsaved edits or deletions, and declining
			' leaves the grid as it is.
			If (updates.changeRowCount + updates.deleteRowCount) > 0 AndAlso MsgBox("There are " & updates.changeRowCount & " modified rows that have not been saved and " & updates.deleteRowCount & " rows marked for deletion.  Continue?", MsgBoxStyle.YesNo, "Unsaved Changes") <> MsgBoxResult.Yes Then
				Exit Sub
			End If
		End If

		Try
			SortOrder1.Reset()
			LoadAdditionalData = False
			Dim dr As DataRow
			'there is only 1 row in this....
			dr = whereDS.Tables(0).NewRow
			dr("Field") = inField
			dr("Operator") = inOperator
			dr("Value") = inValue
			dr("UseText") = inUseText
			dr("GroupOrder") = 1
			whereDS.Tables(0).Rows.Add(dr)
			whereDS.AcceptChanges()

			Dim downloadData As New DownloadData
			SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, downloadData, downloadData.officeFormAdornerDT)
			downloadData.DownloadObject = inSfdcObject
			downloadData.wc3.wc_Object = inSfdcObject
			downloadData.wc3.wc_WhereDataSet = whereDS
			downloadData.wc3.wc_LoadWhere(False)
			'generate a column set to pass to field selection so the order can be saved
			downloadData.FieldSelection1.FieldObject = inSfdcObject

			downloadData.FieldSelection1.SetFieldSelectData(fields)

			downloadData.ShowDialog()

			If downloadData.DownLoadButtonClicked Then
				' SOQL no longer than the six characters of "Select" is treated as having no
				' criteria.
				If downloadData.wc3.wc_SOQL.Length <= Len("Select") Then
					MsgBox("You must select a download criteria")
					Exit Sub
				End If
				If downloadData.FieldSelection1.FieldSelectFields.Length <= 0 Then
					MsgBox("You must select at least one field to download")
					Exit Sub
				End If
				getDataSOQL = downloadData.wc3.wc_SOQL
				' getFields and getTypes are taken from the same field selection in the same
				' order, which keeps them index-aligned for
				' GridSetup_GetCellDataTypeFromField.
				getFields = downloadData.FieldSelection1.FieldSelectFieldsByOrder
				getTypes = downloadData.FieldSelection1.FieldSelectTypesByOrder
				m_Object = downloadData.DownloadObject
				getWhereDS = downloadData.wc3.wc_WhereDataSet
				getWhereExpertMode = downloadData.wc3.wc_ExpertMode
				getFieldDataSet = downloadData.FieldSelection1.FieldSelectDataSet
				pGrid.Enabled = True
				LoadTransforms()
				UiButtonGetMoreData.Visible = False
				UiButtonMoreFields.Visible = False
				UiButtonPostData.Visible = False
				UiButtonPostDataExit.Visible = False
				UiButtonExportData.Visible = False
				CurrentLayout = downloadData.CurrentLayout
				DownLoad_GetData()
				m_CurrentScenarioFile = ""
			End If
			' Runs whether or not the download was confirmed.
			hst_snMain.ShowFormTxt()
		Catch ex As Exception
			MsgBox("Error loading scenario: " & ex.Message)
		End Try
	End Sub
	Public Sub Scenario_LoadFromFieldAnalyzeNumeric(ByVal whereDS As DataSet, ByVal inSfdcObject As String, ByVal whereData() As SendWhereData)
		TogglePowerGridToday(True)
		Dim fields As String() = New String(1) {}
		Dim emptyWhere As Integer = 1

		fields(0) = "Id"
		fields(1) = whereData(0).FieldName

		'If it's set up to load or the grid already has data
		'then ask if the new data is still wanted

		If Me.DataLoaded Then
			Dim updates As cellChangeDictionary = PostData_findChangedData(False)
			If (updates.changeRowCount + updates.deleteRowCount) > 0 AndAlso MsgBox("There are " & updates.changeRowCount & " modified rows that have not been saved and " & updates.deleteRowCount & " rows marked for deletion.  Continue?", MsgBoxStyle.YesNo, "Unsaved Changes") <> MsgBoxResult.Yes Then
				Exit Sub
			End If
		End If

		If Not IsNothing(whereDS) AndAlso whereDS.Tables(0).Select("Field <> ''").Length > 0 Then
			'get the max group order from the existing select ignoring the unfilled line
			emptyWhere = whereDS.Tables(0).Select("Field <> ''", "GroupOrder DESC")(0).Item("GroupOrder") + 1
		End If
		Try
			SortOrder1.Reset()
			LoadAdditionalData = False
			Dim dr As DataRow
			' whereData is read in pairs (x and x + 1), so its length must be even. An odd
			' length throws on the last pair, and the Catch below reports it as a load error.
			For x As Integer = 0 To whereData.Length - 1 Step 2
				dr = whereDS.Tables(0).NewRow
				dr("Field") = whereData(x).FieldName
				dr("Operator") = whereData(x).OperatorText
				dr("Value") = whereData(x).Value
				dr("UseText") = whereData(x).UseText
				dr("GroupOrder") = whereData(x).GroupOrder + emptyWhere
				whereDS.Tables(0).Rows.Add(dr)
				dr = whereDS.Tables(0).NewRow
				dr("Field") = whereData(x + 1).FieldName
				dr("Operator") = whereData(x + 1).OperatorText
				dr("Value") = whereData(x + 1).Value
				dr("UseText") = whereData(x + 1).UseText
				dr("GroupOrder") = whereData(x + 1).GroupOrder + emptyWhere
				whereDS.Tables(0).Rows.Add(dr)
			Next
			whereDS.AcceptChanges()

			Dim downloadData As New DownloadData
			SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, downloadData, downloadData.officeFormAdornerDT)
			downloadData.DownloadObject = inSfdcObject
			downloadData.wc3.wc_Object = inSfdcObject
			downloadData.wc3.wc_WhereDataSet = whereDS
			downloadData.wc3.wc_LoadWhere(True)
			'generate a column set to pass to field selection so the order can be saved
			downloadData.FieldSelection1.FieldObject = inSfdcObject

			downloadData.FieldSelection1.SetFieldSelectData(fields)

			downloadData.ShowDialog()

			If downloadData.DownLoadButtonClicked Then
				If downloadData.wc3.wc_SOQL.Length <= Len("Select") Then
					MsgBox("You must select a download criteria")
					Exit Sub
				End If
				If downloadData.FieldSelection1.FieldSelectFields.Length <= 0 Then
					MsgBox("You must select at least one field to download")
					Exit Sub
				End If
				getDataSOQL = downloadData.wc3.wc_SOQL
				getFields = downloadData.FieldSelection1.FieldSelectFieldsByOrder
				getTypes = downloadData.FieldSelection1.FieldSelectTypesByOrder
				m_Object = downloadData.DownloadObject
				getWhereDS = downloadData.wc3.wc_WhereDataSet
				getWhereExpertMode = downloadData.wc3.wc_ExpertMode
				getFieldDataSet = downloadData.FieldSelection1.FieldSelectDataSet
				pGrid.Enabled = True
				LoadTransforms()
				UiButtonGetMoreData.Visible = False
				UiButtonMoreFields.Visible = False
				UiButtonPostData.Visible = False
				UiButtonPostDataExit.Visible = False
				UiButtonExportData.Visible = False
				CurrentLayout = downloadData.CurrentLayout
				DownLoad_GetData()
				m_CurrentScenarioFile = ""
			End If
			hst_snMain.ShowFormTxt()
		Catch ex As Exception
			MsgBox("Error loading scenario: " & ex.Message)
		End Try
	End Sub
#End Region
End Class
