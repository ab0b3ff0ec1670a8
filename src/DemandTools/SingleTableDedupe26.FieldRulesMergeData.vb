' Works out which field values the merged master record should get, for one master and its
' duplicate slave records read from the local VistaDB table. It walks the object's field rules in
' order and hands each one to a rule handler. When a handler settles on a value, it adds the field
' name to fList and the value to dList at matching positions, while the blanking rule adds names
' to nList instead. The caller passes these arrays ByRef and reads them after the call, together
' with masterOwnerId. Copy rules are moved to the end so they can see values chosen by earlier
' rules.
Imports salesforce
Imports salesforce.Sforce
Imports salesforce.SforceService
Imports salesforce.Enterprise
Imports DemandTools.FieldRulesUI
Imports System.Web
Imports DemandTools.QueueManagement
Imports VistaDB.DDA
Imports VistaDB


Partial Public Class SingleTableDedupe26
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Fills fList/dList/nList and masterOwnerId for one merge group. masterId and slaves are Id
	''' values in dataTable, and fieldRulesDataSet must hold a table named after the dedupe object.
	''' The arrays are appended to, not cleared, so anything already in them is kept.
	''' </summary>
	Private Sub Merge_GetUpdateMergeDataVistaFieldRules(ByVal masterId As String, ByVal slaves() As String, ByRef fieldRulesDataSet As DataSet, ByVal dataTable As String, ByRef fList() As String, ByRef dList() As String, ByRef nList() As String, ByRef masterOwnerId As String)

		With fieldRulesDataSet
			Dim rule As Integer
			Dim ufd As Boolean
			Dim mfd As Boolean
			Dim ofw As Boolean
			Dim fieldName As String

			' The database is opened ExclusiveReadOnly, and both Using blocks close the table and
			' database even if a handler throws.
			Using vDb As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA.OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.ExclusiveReadOnly, Nothing)
				Using vTable As IVistaDBTable = vDb.OpenTable(dataTable, False, True)
					Dim masterRow As IVistaDBRow
					Dim slaveRows() As IVistaDBRow

					'first let get the main object and slava array
					vTable.Find("Id:'" & masterId & "'", "PK_tempload", False, False)
					' Find positions the table on the matching record, so CurrentRow must be read
					' straight after each Find, before the next one moves the cursor.
					masterRow = vTable.CurrentRow

					' slaveRows is kept in the same order as the slaves array, and
					' FieldRulesUpdateIfEmpty relies on that when it passes both to the circular
					' check.
					ReDim slaveRows(slaves.Count - 1)

					For x As Integer = 0 To slaves.Count - 1
						vTable.Find("Id:'" & slaves(x) & "'", "PK_tempload", False, False)
						slaveRows(x) = vTable.CurrentRow
					Next

					Try	'to keep us from bloing up when teh field does not exist
						' If the object has no OwnerId column, the lookup throws and masterOwnerId
						' falls back to an empty string instead of aborting the merge.
						masterOwnerId = util.DbVarAsString(masterRow.Item("OwnerId").Value)
					Catch ex As Exception
						masterOwnerId = ""
					End Try

					' Work on a copy so that reordering rules and rewriting the "load date/time"
					' value below leave the dataset's own rule table untouched.
					Dim fieldRuleTable As DataTable = .Tables(_dedupeObject).Copy()

					Dim selectedRows() As DataRow = fieldRuleTable.Select("RuleId IN (6,7,10)")		' these rules need all the fields and data values to be written.
					For Each dr As DataRow In selectedRows
						' Adding 10000 pushes the copy rules (6, 7 and 10) after every other rule
						' in the Order sort. For example, a copy rule at Order 2 becomes 10002 and
						' runs after a rule at Order 50, so its source field may already have a
						' pending value in fList/dList.
						dr.Item("Order") = dr.Item("Order") + 10000
					Next

					' Rows with rule 0 and neither UpdateIfEmpty nor MergeData do nothing, so they
					' are filtered out here.
					For Each fieldRow As DataRow In fieldRuleTable.Select("RuleID <> 0 OR UpdateIfEmpty OR MergeData", "Order")
						'loop through the field rules, if the field rule is not 0 than assign it with a specific rule.
						fieldName = CStr(fieldRow("Field"))
						rule = CInt(fieldRow("RuleId"))
						ufd = CBool(fieldRow("UpdateIfEmpty"))
						mfd = CBool(fieldRow("MergeData"))
						ofw = CBool(fieldRow("OverWriteData"))
						Dim fieldSoapType As Sforce.soapType = CType(fieldRow("SoapType"), Sforce.soapType)

						If util.InListArray(fieldName, _mergeData.RetrieveFieldList, False) Then
							' Master and slave values are dumped only for fields in the retrieve
							' list, and this happens before the rule changes anything.
							DTGlobalDumpFile.WriteVistaMasterSlaveValues(.Tables(_dedupeObject), masterRow, slaveRows, fieldName)
						End If

						Select Case rule
							Case 0
								' For rule 0, MergeData takes precedence over UpdateIfEmpty when
								' both are set.
								If mfd Then
									FieldRulesMergeData(masterRow, slaveRows, fieldName, fList, dList)
								ElseIf ufd Then
									FieldRulesUpdateIfEmpty(masterId, slaves, masterRow, slaveRows, fieldName, fList, dList, fieldSoapType)
								End If
							Case 1			'blank
								util.LoadStringArray(fieldName, nList)
								DTGlobalDumpFile.WriteFieldListChange(fieldName, "*NULL*")
							Case 2			'specific Value
								If mfd Then
									FieldRulesMergeData(masterRow, slaveRows, fieldName, fList, dList, CStr(fieldRow("Value")))
								Else
									If (util.DbVarAsString(fieldRow("Value"))).ToLower.Equals("load date/time") Then
										' When soaptype is 6, the local date is written as
										' yyyy-MM-dd. Otherwise a UTC timestamp with a Z suffix is
										' used.
										If fieldRow("soaptype") = 6 Then
											fieldRow("Value") = Now.ToString("yyyy-MM-dd")
										Else
											fieldRow("Value") = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
										End If
									End If
									util.LoadStringArray(fieldName, fList)
									util.LoadStringArray(fieldRow("Value"), dList)
									DTGlobalDumpFile.WriteFieldListChange(fieldName, fieldRow("Value"))
								End If

							Case 3			'Populate with oldest non-Blank value
								' Rules 3 and 4 differ only in the sort direction on CreatedDate.
								' Rule 5 sorts on LastModifiedDate instead.
								FieldRulesDateFind(masterRow, slaveRows, fieldName, "CreatedDate", flist, dlist, True, fieldSoapType)

							Case 4			'Populate with Newest non-Blank Value
								'Populate with Newest non-Blank Value
								FieldRulesDateFind(masterRow, slaveRows, fieldName, "CreatedDate", flist, dlist, False, fieldSoapType)

							Case 5			'Populate with Most Recently Updated non-Blank Value
								FieldRulesDateFind(masterRow, slaveRows, fieldName, "LastModifiedDate", fList, DList, False, fieldSoapType)

							Case 6
								' For copy rules, Value holds the source field name, and its
								' SoapType is looked up from the object metadata so the source
								' value is formatted by its own type.
								FieldRulesFieldCopy(masterRow, slaveRows, fieldName, fieldRow("Value"), fList, dList, ofw, fieldSoapType, CType(util.getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(_dedupeObject), CStr(fieldRow("Value")), "SoapType"), Sforce.soapType))

							Case 7
								FieldRulesFieldCopyMerge(masterRow, slaveRows, fieldName, fieldRow("Value"), fList, dList, ofw, fieldSoapType, CType(util.getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(_dedupeObject), CStr(fieldRow("Value")), "SoapType"), Sforce.soapType))

							Case 8			'Date Custom Scoring
								FieldRulesCustomScoring(mfd, masterRow, slaveRows, fieldName, fList, dList, util.DbVarAsString(fieldRow("ScoreTableName")), fieldSoapType)

							Case 9			'Update if Empty Custom Scoring
								FieldRulesUpdateIfEmptyCustomScoring(masterId, masterRow, slaveRows, fieldName, fList, dList, util.DbVarAsString(fieldRow("ScoreTableName")), fieldSoapType)

							Case 10
								FieldRulesFieldCopyCustomScoring(masterRow, slaveRows, fieldName, fieldRow("Value"), fList, dList, ofw, util.DbVarAsString(fieldRow("ScoreTableName")), fieldSoapType, CType(util.getMetaFieldVariableExtended(DTGlobalMetaData.MetaDataTable(_dedupeObject), CStr(fieldRow("Value")), "SoapType"), Sforce.soapType))

							Case 11			'Sum field
								FieldRulesSumField(masterRow, slaveRows, fieldName, fList, dList, fieldRow("soaptype"))
							Case 12			'Most Common
								FieldRulesMostCommon(masterRow, slaveRows, fieldName, fList, dList, fieldSoapType)

							Case 13, 14		'Largest and Smallest Field Length
								' Rules 13/14 and 15/16 share a handler each. The Boolean passed
								' is True for the lower-numbered rule of the pair.
								FieldRulesLargestSmallest(masterRow, slaveRows, fieldName, fList, dList, rule.Equals(13), fieldSoapType)

							Case 15, 16     'Earliest 'Latest
								FieldRulesOldestNewest(masterRow, slaveRows, fieldName, fList, dList, rule.Equals(15), fieldSoapType)

							Case 17     'average
								FieldRulesAverageField(masterRow, slaveRows, fieldName, fList, dList)
							Case 18
								FieldRulesRegExMatch(masterRow, slaveRows, fieldName, fList, dList, fieldRow("Value"), fieldSoapType)
						End Select
					Next
				End Using
			End Using
		End With

	End Sub
#Region " Vista Merge functions "

	''' <summary>
	''' Combines master and slave values according to the field's metadata type. Types other than
	''' multipicklist, boolean and textarea fall through with nothing recorded. extraValueToAdd
	''' carries a rule-2 fixed value that is merged in like one more slave.
	''' </summary>
	Private Sub FieldRulesMergeData(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, ByRef fList() As String, ByRef dlist() As String, Optional ByVal extraValueToAdd As String = "")
		'get the field type
		'calll the appropriate function.
		Dim dataValue As String
		Select Case util.getMetaFieldType(_metaDataSet, _dedupeObject, fieldName).ToLower
			Case "multipicklist"
				dataValue = util.DbVarAsString(masterRow(fieldName).Value)
				' A trailing ";" separates the master's values from the first slave value appended
				' below.
				If dataValue.Length > 0 Then
					dataValue += ";"
				End If

				For Each sRow As IVistaDBRow In slaveRows
					Dim sValue As String = util.DbVarAsString(sRow(fieldName).Value)
					If sValue.Length > 0 Then
						dataValue += sValue & ";"
					End If
				Next
				'when we have empty strings we get alot of empty colons, lets clean these up.
				If extraValueToAdd.Length > 0 Then
					dataValue += extraValueToAdd + ";"
				End If
				dataValue = sfUtility.cleanMultiSelect(dataValue)
				' The field is recorded only when the cleaned combination differs from the
				' master's current value. For example, master "A", slave "A;B" gives "A;A;B;",
				' which changes the field if it cleans to "A;B".
				If Not util.DbVarAsString(masterRow(fieldName).Value).Equals(dataValue) Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(dataValue, dlist)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, dataValue)
				End If

			Case "boolean"	 '/checkbox field...
				Dim newVal As Boolean

				' If the master is already checked, newVal stays False, so nothing is written and
				' the master keeps True. Otherwise, any checked slave or a True extra value sets
				' it.
				If Not CBool(masterRow(fieldName).Value) Then
					For Each sRow As IVistaDBRow In slaveRows
						newVal = newVal Or CBool(sRow(fieldName).Value)
					Next
					If extraValueToAdd.Length > 0 Then
						newVal = newVal Or CBool(extraValueToAdd)
					End If
				End If

				If newVal Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray("True", dlist)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, "True")
				End If


			Case "textarea"
				Dim isChanged As Boolean = False
				'else if it is a long text area, or multiline... need an append seperator.
				dataValue = util.DbVarAsString(masterRow(fieldName).Value)   ' is there a reason the coput was initialized to the master foreach thru the xRowData 
				'but doesnt check the master first thne after the loop concatenaes the master value into the current ist of slaves ...
				'in conjunction with the DT global "prependlongtext field" to indicate which value (and after, or before, or directly after after, or before.)
				For Each sRow As IVistaDBRow In slaveRows
					' Empty slave values are skipped, so no blank entries are added between
					' separators.
					Dim sValue As String = util.DbVarAsString(sRow(fieldName).Value)
					If sValue.Length > 0 Then
						' With prepending, each later slave goes in front. For master "M" and
						' slaves "S1", "S2", the result is S2, S1, M joined by _mergeTextAreaSep.
						' Without prepending, it is M, S1, S2. The extra value is always appended
						' at the end.
						If DTGlobalPrims.PrePendLongTextFields Then
							dataValue = sValue & _mergeTextAreaSep & dataValue
						Else
							dataValue = dataValue & _mergeTextAreaSep & sValue
						End If
						isChanged = True
					End If
				Next
				If extraValueToAdd.Length > 0 Then
					dataValue += _mergeTextAreaSep & extraValueToAdd
					isChanged = True
				End If

				' Recorded only when at least one slave had a value or an extra value was added.
				If isChanged Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(dataValue, dlist)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, dataValue)
				End If

		End Select


	End Sub

	''' <summary>
	''' Runs only when the master's value is empty. The first slave, in slaveRows order, with a
	''' non-empty value that passes CheckForCurcularDependancy is taken, and Exit Sub stops the
	''' search there.
	''' </summary>
	Private Sub FieldRulesUpdateIfEmpty(ByVal masterId As String, ByVal slaves() As String, ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, ByRef fList() As String, ByRef dList() As String, ByVal sType As soapType)

		If util.DbVarAsString(masterRow(fieldName).Value).Length = 0 Then
			Dim tempVal As String
			For Each sRow As IVistaDBRow In slaveRows
				tempVal = util.DbVarAsString(sRow(fieldName).Value, sType, True)
				If tempVal.Length > 0 Then
					If CheckForCurcularDependancy(tempVal, fieldName, _circularDependancyList, masterId, slaves) Then
						util.LoadStringArray(fieldName, fList)
						util.LoadStringArray(tempVal, dList)
						DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
						Exit Sub
					End If
				End If
			Next

		End If

	End Sub

	''' <summary>
	''' Works like FieldRulesUpdateIfEmpty, but slaves are tried in the order given by the score
	''' column whose name ends in "_NoMaster", instead of their original order.
	''' </summary>
	Private Sub FieldRulesUpdateIfEmptyCustomScoring(ByVal masterId As String, ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, ByRef fList() As String, ByRef dList() As String, ByVal scoreCol As String, ByVal sType As soapType)

		If util.DbVarAsString(masterRow(fieldName).Value).Length = 0 Then
			Dim tempVal As String
			'sort based on the custom scoring.
			Dim fieldArray() As IVistaDBRow = FieldRulesSortVistaRowArray(slaveRows, (scoreCol & "_NoMaster"))
			' The slave Ids are read from the rows themselves for the circular check, since this
			' method is not given the slaves array.
			Dim slaveIds() As String = Array.ConvertAll(Of IVistaDBRow, String)(slaveRows, Function(r) util.DbVarAsString(r("Id").Value))
			For Each sRow As IVistaDBRow In fieldArray
				tempVal = util.DbVarAsString(sRow(fieldName).Value, sType, True)
				If tempVal.Length > 0 Then
					' A value equal to the master's own Id is rejected, so the field is never set
					' to point at the master itself.
					If Not tempVal.Equals(masterId) AndAlso CheckForCurcularDependancy(tempVal, fieldName, _circularDependancyList, masterId, slaveIds) Then
						util.LoadStringArray(fieldName, fList)
						util.LoadStringArray(tempVal, dList)
						DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
						Exit Sub
					End If
				End If
			Next
		End If

	End Sub

	Private Sub FieldRulesDateFind(ByRef masterRow As IVistaDBRow, ByVal slaveRows() As IVistaDBRow, ByVal fieldName As String, ByVal dateField As String, ByRef fList() As String, ByRef dList() As String, ByVal oldest As Boolean, ByVal sType As soapType)

		' In VB this declares slaveRows.Length + 1 elements, leaving index 0 for the master and
		' indexes 1 to n for the slaves.
		Dim fieldRows(slaveRows.Length) As IVistaDBRow
		Dim dateCompare As New VistaRowCompare(dateField, Not (oldest))
		Dim tempVal As String = ""

		fieldRows(0) = masterRow
		For i As Integer = 1 To slaveRows.Length
			fieldRows(i) = slaveRows(i - 1)
		Next
		' After sorting by dateField (the direction depends on oldest), the first row with a
		' non-empty value supplies the result. The value is recorded even if it equals the
		' master's current value.
		Array.Sort(fieldRows, dateCompare)

		For Each row As IVistaDBRow In fieldRows
			tempVal = util.DbVarAsString(row(fieldName).Value, sType, True)
			If tempVal.Length > 0 Then Exit For
		Next

		If tempVal.Length > 0 Then
			util.LoadStringArray(fieldName, fList)
			util.LoadStringArray(tempVal, dList)
			DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
		End If

	End Sub

	''' <summary>
	''' Copies fromField into fieldName, but only when overWrite is set or the target is empty.
	''' </summary>
	Private Sub FieldRulesFieldCopy(ByRef masterRow As IVistaDBRow, ByVal slaverows() As IVistaDBRow, ByVal fieldName As String, ByVal fromField As String, ByRef fList() As String, ByRef dList() As String, ByVal overWrite As Boolean, ByVal sType As salesforce.Sforce.soapType, ByVal fromFieldSoapType As soapType)
		Dim tempVal As String = util.DbVarAsString(masterRow(fieldName).Value, sType, True)
		Dim fromTempVal As String = util.DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True)

		If overWrite Or tempVal.Length = 0 Then
			If util.InListArray(fromField, fList, False) Then
				' If an earlier rule has already chosen a value for the source field, that pending
				' dList entry replaces the master's stored source value as the comparison
				' baseline. This works because fList and dList are kept index-aligned.
				fromTempVal = dList(Array.FindIndex(fList, Function(t) t = fromField))
			End If
			If util.InListArray(fromField, fList, False) Then
				tempVal = util.DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True)
				If tempVal.Length > 0 AndAlso Not tempVal.Equals(fromTempVal) Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(tempVal, dList)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
					Exit Sub
				End If
			End If

			For Each sRow As IVistaDBRow In slaverows
				tempVal = util.DbVarAsString(sRow(fromField).Value, fromFieldSoapType, True)
				' The first slave whose source value is non-empty and differs from the baseline
				' wins. For example, with baseline "A" and slave values "A" then "B", "B" is
				' recorded.
				If tempVal.Length > 0 AndAlso Not tempVal.Equals(fromTempVal) Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(tempVal, dList)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
					Exit Sub
				End If
			Next
		End If

	End Sub

	Private Sub FieldRulesFieldCopyCustomScoring(ByRef masterRow As IVistaDBRow, ByVal slaverows() As IVistaDBRow, ByVal fieldName As String, ByVal fromField As String, ByRef fList() As String, ByRef dList() As String, ByVal overWrite As Boolean, ByVal scoreCol As String, ByVal sType As salesforce.Sforce.soapType, ByVal fromFieldSoapType As soapType)

		Dim tempVal As String = util.DbVarAsString(masterRow(fieldName).Value, sType, True)
		Dim fromTempVal As String = util.DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True)
		' The slaves are sorted by the score column up front, so the loop below tries the
		' highest-priority slaves first. The rest of the logic follows FieldRulesFieldCopy.
		Dim fieldArray() As IVistaDBRow = FieldRulesSortVistaRowArray(slaverows, (scoreCol & "_NoMaster"))

		If overWrite Or tempVal.Length = 0 Then
			If util.InListArray(fromField, fList, False) Then
				fromTempVal = dList(Array.FindIndex(fList, Function(t) t = fromField))
			End If

			If util.InListArray(fromField, fList, False) Then
				tempVal = util.DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True)
				If tempVal.Length > 0 AndAlso Not tempVal.Equals(fromTempVal) Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(tempVal, dList)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
					Exit Sub
				End If
			End If

			For Each sRow As IVistaDBRow In fieldArray
				tempVal = util.DbVarAsString(sRow(fromField).Value, fromFieldSoapType, True)
				If tempVal.Length > 0 And Not tempVal.Equals(fromTempVal) Then
					util.LoadStringArray(fieldName, fList)
					util.LoadStringArray(tempVal, dList)
					DTGlobalDumpFile.WriteFieldListChange(fieldName, tempVal)
					Exit Sub
				End If
			Next
		End If


	End Sub

	''' <summary>
	''' Adds up the master and all slave values. For example, 3 + 4 + 5 gives 12.
	''' </summary>
	Private Sub FieldRulesSumField(ByRef masterRow As IVistaDBRow, ByRef slaverows() As IVistaDBRow, ByVal fieldName As String, ByRef flist() As String, ByRef dList() As String, ByRef soapType As Integer)
		Dim tempLng As Double
		tempLng = util.DbVarAsDouble(masterRow(fieldName).Value)

		For Each sRow As IVistaDBRow In slaverows
			tempLng += util.DbVarAsDouble(sRow(fieldName).Value)
		Next

		' Only xsddouble keeps the fraction. Other types go through CInt, which rounds halves to
		' even, so 2.5 becomes 2 and 3.5 becomes 4.
		If soapType.Equals(Sforce.soapType.xsddouble) Then
			util.LoadStringArray(fieldName, flist)
			util.LoadStringArray(util.DbVarAsString(tempLng), dList)
			DTGlobalDumpFile.WriteFieldListChange(fieldName, tempLng)
		Else
			util.LoadStringArray(fieldName, flist)
			util.LoadStringArray(util.DbVarAsString(CInt(tempLng)), dList)
			DTGlobalDumpFile.WriteFieldListChange(fieldName, CInt(tempLng))
		End If

	End Sub

	''' <summary>
	''' Averages the non-null values of the master and slaves, and records the result only when its
	''' string form differs from the master's current value.
	''' </summary>
	Private Sub FieldRulesAverageField(ByRef masterRow As IVistaDBRow, ByRef slaverows() As IVistaDBRow, ByVal fieldName As String, ByRef flist() As String, ByRef dList() As String)
		'first lets see if the average is the same as the mater value.
		Dim currentAverage As String = util.DbVarAsString(masterRow(fieldName).Value)
		Dim newAverage As String
		Dim valueList() As Double
		Dim count As Integer = 0
		' Null entries are left out rather than counted as zero. For example, master 10 and slaves
		' null and 20 give valueList {10, 20}.
		If Not masterRow(fieldName).IsNull Then
			ReDim valueList(count)
			valueList(count) = masterRow(fieldName).Value
			count += 1
		End If
		For Each slaveRow As IVistaDBRow In slaverows
			If Not slaveRow(fieldName).IsNull Then
				ReDim Preserve valueList(count)
				valueList(count) = slaveRow(fieldName).Value
				count += 1
			End If
		Next

		' When every value is null, count stays 0, valueList is never allocated, and nothing is
		' recorded.
		If count > 0 Then
			'get the average
			newAverage = util.DbVarAsString(util.AverageArray(valueList))
			If Not currentAverage.Equals(newAverage) Then
				util.LoadStringArray(fieldName, flist)
				util.LoadStringArray(util.DbVarAsString(newAverage), dList)
				DTGlobalDumpFile.WriteFieldListChange(fieldName, newAverage)
			End If
		End If

	End Sub


#End Region

End Class
