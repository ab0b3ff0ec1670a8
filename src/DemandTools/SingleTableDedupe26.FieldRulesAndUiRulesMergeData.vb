' Works out merged field values for a dedupe group of one master row and its slave rows, read from
' a local VistaDB table. Each field-rule routine reads one field from the master and the slaves
' and picks a value: the most common, values copied and joined, a score-ranked pick, the largest
' or smallest, the oldest or newest, or the first regex match. It records the result by appending
' the field name to fList and the value to dList at the same position, and logs it to the global
' dump file. The UI-rules routine opens the table itself, finds the rows by Id, fills blank master
' fields from slaves, and combines multi-select, checkbox and long-text fields. The
' circular-dependency check vets slave values that could point back at a row in the group.
#Region " Imports "

Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports salesforce.Sforce
Imports System.Drawing
Imports DataTableExport
Imports FentaLio.ReportUtilities
Imports CsvExportUtilities
Imports AlvoRixDataLoader
Imports EvbeNia
Imports Microsoft.VisualBasic.CompilerServices
Imports Newtonsoft
Imports System.Collections.Generic
Imports VistaDB
Imports VistaDB.DDA
Imports System.Linq
#End Region

Partial Public Class SingleTableDedupe26
	Inherits UserControl

#Region " Class Scope Variables "

#End Region

#Region " Group Processing Functions "

#Region " Field Rules Functions "


#End Region

#Region " Merge Data Functions "

    ''' <summary>
    ''' Picks the value that occurs most often across the master and the slaves, and records it only
    ''' when the master's value is not one of the values tied for the top count. For example, master
    ''' "A" with slaves "B", "B", "A" gives A:2 and B:2, so "A" is kept and nothing is recorded.
    ''' </summary>
    Private Sub FieldRulesMostCommon(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, _
                    ByRef fList() As String, ByRef dList() As String, ByVal sType As soapType)

        Dim masterValue As String
        Dim valueList As ArrayList = New ArrayList
        Dim valueString As String = ""
        Dim currentValue As String = ""
        Dim mostCommonValue As String() = Nothing
        Dim mostCommonCount As Integer = 0

        'check if the field type is a multi-select
        If util.getMetaFieldType(_metaDataSet, _dedupeObject, fieldName).ToLower.Equals("multipicklist") Then
            ' For multi-select fields, each ";"-separated item is counted on its own, so "x;y"
            ' adds one vote to x and one to y. The winner is still a single item, not a combined
            ' list.
            valueString = ";"
        End If
        'load the first value from the master
        masterValue = DbVarAsString(masterRow(fieldName).Value, sType, True, "")
        ' An empty master value adds nothing to the tally, so it can never be among the winners.
        AddStringToArrayList(valueList, masterValue, valueString)
        'loop through the slave rows and add the values to the array. if a multi-select then also break out the multi-select values
        For Each dRow In slaveRows
            currentValue = DbVarAsString(dRow(fieldName).Value, sType, True, "")
            AddStringToArrayList(valueList, currentValue, valueString)
        Next
        If valueList.Count > 0 Then
            ' Group By yields each distinct value once, with its number of occurrences.
            Dim query = From n In CType(valueList.ToArray(GetType(String)), String()) _
                        Group By n Into Group _
                        Select commonValue = n, count = Group.Count

            ' order the results in descending order to find the set of most common values
            ' the first element holds the highest count, which may be shared by several values
            Dim overallResults = From result In query _
                                 Order By result.count Descending

            ' The first entry after the descending sort holds the top count. The loop below
            ' collects every value that shares it and stops at the first lower count.
            Dim maxCount = overallResults(0).count

            For i = 0 To overallResults.Count - 1
                If overallResults(i).count >= maxCount Then
                    ReDim Preserve mostCommonValue(mostCommonCount)
                    mostCommonValue(mostCommonCount) = overallResults(i).commonValue
                    mostCommonCount += 1
                Else
                    'no need to look at less common values
                    Exit For
                End If
            Next

            ' When there is a tie, the first collected value is the one written, and only if the
            ' master holds none of the tied values.
            If Not util.InListArray(masterValue, mostCommonValue, False) Then
                util.LoadStringArray(fieldName, fList)
                util.LoadStringArray(mostCommonValue(0), dList)
                DTGlobalDumpFile.WriteFieldListChange(fieldName, mostCommonValue(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends strVal to the list, or splits it on the first character of parseChar and appends
    ''' each piece. Pieces between two adjacent separators are added as empty strings. An empty
    ''' strVal adds nothing.
    ''' </summary>
    Private Sub AddStringToArrayList(ByRef aList As ArrayList, ByVal strVal As String, Optional ByVal parseChar As String = "")
        Dim parsedValues() As String
        Dim parsedValue As String

        If strVal.Length > 0 Then
            If parseChar.Length > 0 Then
                parsedValues = strVal.Split(CChar(parseChar))
                For Each parsedValue In parsedValues
                    aList.Add(parsedValue)
                Next
            Else
                aList.Add(strVal)
            End If
        End If
    End Sub

	''' <summary>
	''' Builds a combined value for fieldName from the fromField values of the master and the
	''' slaves, joined with _mergeTextAreaSep. Unless overWrite is set, the master's own fieldName
	''' value comes first.
	''' </summary>
	Private Sub FieldRulesFieldCopyMerge(ByRef masterRow As IVistaDBRow, ByRef slaverows() As IVistaDBRow, _
				ByVal fieldName As String, ByVal fromField As String, ByRef fList() As String, ByRef dList() As String, _
				ByVal overWrite As Boolean, ByVal sType As soapType, ByVal fromFieldSoapType As soapType)

		Dim masterValue As String
		Dim slaveValue As String
		Dim valueList() As String = Nothing
		Dim valueCount As Integer = 0

		'load the first value from the master
		masterValue = DbVarAsString(masterRow(fieldName).Value, sType, True, "")
		' The copy-from value starts as the master's fromField value.
		slaveValue = DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True, "")
		'check if the copyFromField has been changed as well. if it has then test for a change and use the change value as the slave value
		If InListArray(fromField, fList, False) Then
			' If an earlier rule already queued a change for fromField, that pending value is used
			' instead, looked up by the matching index in dList.
			slaveValue = dList(Array.FindIndex(fList, Function(c) c.Equals(fromField)))
		End If

		'put the master into the valueList array if the master is not overwriting everything else
		If Not overWrite Then
			If masterValue.Length > 0 Then
				ReDim Preserve valueList(valueCount)
				valueList(valueCount) = masterValue
				valueCount += 1
			End If
		End If
		'put the slave value into the array, checking first if the value isn't empty, isn't in the array already or matches the master
		'first add in the slave value regardless
		If InListArray(fromField, fList, False) Then
			' When fromField has a pending change, the master's original fromField value is still
			' offered to the list, because it differs from the pending value.
			Dim tempSlaveValue As String = DbVarAsString(masterRow(fromField).Value, fromFieldSoapType, True, "")
			If Not (tempSlaveValue.Length = 0) Then
				If Not tempSlaveValue.ToLower.Equals(slaveValue.ToLower) Then
					If Not InListArray(tempSlaveValue, valueList, False) Then
						ReDim Preserve valueList(valueCount)
						valueList(valueCount) = tempSlaveValue
						valueCount += 1
					End If
				End If
			End If
		End If
		For Each dRow In slaverows
			Dim tempSlaveValue As String = DbVarAsString(dRow(fromField).Value, fromFieldSoapType, True, "")
			If Not (tempSlaveValue.Length = 0) Then
				' Values equal to the copy-from value, ignoring case, are left out, along with
				' empty values and repeats.
				If Not tempSlaveValue.ToLower.Equals(slaveValue.ToLower) Then
					If Not InListArray(tempSlaveValue, valueList, False) Then
						ReDim Preserve valueList(valueCount)
						valueList(valueCount) = tempSlaveValue
						valueCount += 1
					End If
				End If
			End If
		Next
		' Any non-empty list is recorded, even one holding only the master's unchanged value.
		If valueCount > 0 Then
			slaveValue = strArray2CSV(valueList, _mergeTextAreaSep, "", "", "")
			util.LoadStringArray(fieldName, fList)
			util.LoadStringArray(slaveValue, dList)
			DTGlobalDumpFile.WriteFieldListChange(fieldName, slaveValue)
		End If
	End Sub

	''' <summary>
	''' Re-ranks the group by scoreCol and takes fieldName from the top-ranked row. It falls back to
	''' the original master's value, then to the first slave value that passes the
	''' circular-dependency check. When mergeData is set, the reordered rows go to
	''' FieldRulesMergeData instead.
	''' </summary>
	Private Sub FieldRulesCustomScoring(ByVal mergeData As Boolean, ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, _
	ByVal fieldName As String, ByRef fList() As String, ByRef dList() As String, ByVal scoreCol As String, ByVal sType As soapType)

		Dim newMasterRow As IVistaDBRow
		Dim newSlaveRows() As IVistaDBRow
		Dim newValue As String
		Dim oldSlaveIds(slaveRows.Length - 1) As String
		Dim newSlaveValue As String
		Dim masterId As String


		'get the new master and slave rows based upon the scoring column values
		FieldRulesGetNewMasterSlaveRowsByScoreColumn(masterRow, slaveRows, newMasterRow, newSlaveRows, scoreCol)
		masterId = CStr(newMasterRow("Id").Value)
		For i = 0 To slaveRows.Length - 1
			' Despite the variable name, these are the Ids of the reordered slaves. The dependency
			' check below tests values against them together with the new master's Id.
			oldSlaveIds(i) = CStr(newSlaveRows(i)("Id").Value)
		Next

		'get the new master value based upon the new rows
		'if the new master has no value then take the first value from a slave
		newValue = util.DbVarAsString(newMasterRow(fieldName).Value)
		If newValue.Length = 0 Then
			If util.DbVarAsString(masterRow(fieldName).Value, sType, True, "").Length > 0 Then
				newValue = util.DbVarAsString(masterRow(fieldName).Value, sType, True, "")
			Else
				For Each newSlaveRow In newSlaveRows
					newSlaveValue = util.DbVarAsString(newSlaveRow(fieldName).Value, sType, True, "")
					If newSlaveValue.Length > 0 Then
						If CheckForCurcularDependancy(newSlaveValue, fieldName, _circularDependancyList, masterId, oldSlaveIds) Then
							newValue = newSlaveValue
							Exit For
						End If
					End If
				Next
			End If
		End If

		If mergeData Then
			FieldRulesMergeData(newMasterRow, newSlaveRows, fieldName, fList, dList, "")
		Else
			'test for any change from the current master value to the new one, if so, log it
			If Not newValue.Equals(util.DbVarAsString(masterRow(fieldName).Value)) Then
				util.LoadStringArray(fieldName, fList)
				util.LoadStringArray(newValue, dList)
				DTGlobalDumpFile.WriteFieldListChange(fieldName, newValue)
			End If
		End If
	End Sub

	''' <summary>
	''' Takes the numeric maximum or minimum over all non-null values of the master and the slaves.
	''' anyValue records whether compValue has been seeded yet. Any result is recorded, even one
	''' equal to the master's value.
	''' </summary>
	Private Sub FieldRulesLargestSmallest(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, _
						ByRef fList() As String, ByRef dList() As String, ByVal useLargest As Boolean, ByRef soapType As Integer)

		Dim compValue As Double
		Dim anyValue As Boolean = False

		If Not masterRow(fieldName).IsNull Then
			compValue = DbVarAsDouble(masterRow(fieldName).Value)
			anyValue = True
		End If
		For Each dRow In slaveRows
			If Not dRow(fieldName).IsNull Then
				If useLargest Then
					If anyValue Then
						compValue = Math.Max(compValue, DbVarAsDouble(dRow(fieldName).Value))
					Else
						compValue = DbVarAsDouble(dRow(fieldName).Value)
						anyValue = True
					End If
				Else
					If anyValue Then
						compValue = Math.Min(compValue, DbVarAsDouble(dRow(fieldName).Value))
					Else
						compValue = DbVarAsDouble(dRow(fieldName).Value)
						anyValue = True
					End If
				End If
			End If
		Next
		If anyValue Then
			Dim outString As String
			' Only double fields keep the fraction. Other types go through CInt, which rounds
			' halves to even (2.5 becomes 2, 3.5 becomes 4) and throws OverflowException outside
			' the Int32 range.
			If soapType.Equals(CInt(Global.salesforce.Sforce.soapType.xsddouble)) Then
				util.LoadStringArray(fieldName, fList)
				outString = DbVarAsString(compValue)
				util.LoadStringArray(outString, dList)
				DTGlobalDumpFile.WriteFieldListChange(fieldName, compValue)
			Else
				util.LoadStringArray(fieldName, fList)
				outString = util.DbVarAsString(CInt(compValue))
				util.LoadStringArray(outString, dList)
				DTGlobalDumpFile.WriteFieldListChange(fieldName, CInt(compValue))
			End If
		End If

	End Sub

	''' <summary>
	''' Collects the master date and the non-null slave dates and sorts them in ascending order. The
	''' first element is the oldest and the last is the newest. The result is recorded only when its
	''' formatted string differs from the master's.
	''' </summary>
	Private Sub FieldRulesOldestNewest(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, _
							ByRef fList() As String, ByRef dList() As String, ByVal useOldest As Boolean, ByVal sType As soapType)

		Dim masterValue As String = util.DbVarAsString(masterRow(fieldName).Value, sType, True, "")

		Dim newValue As String
		Dim compDates() As Date = Nothing
		Dim valueCount As Integer = 0
		' The master is tested by its formatted string, while the slaves are tested with IsNull.
		If masterValue.Length > 0 Then
			ReDim compDates(valueCount)
			compDates(valueCount) = CType(masterRow(fieldName).Value, Date)
			valueCount += 1
		End If
		For Each dRow In slaveRows
			If Not dRow(fieldName).IsNull Then
				ReDim Preserve compDates(valueCount)
				compDates(valueCount) = CDate(dRow(fieldName).Value)
				valueCount += 1
			End If
		Next
		If valueCount > 0 Then
			Array.Sort(compDates)
			If useOldest Then
				newValue = util.DbVarAsString(compDates(0), sType, True, "")
			Else
				newValue = util.DbVarAsString(compDates(UBound(compDates)), sType, True, "")
			End If

			If Not newValue.Equals(masterValue) Then
				util.LoadStringArray(fieldName, fList)
				util.LoadStringArray(newValue, dList)
				DTGlobalDumpFile.WriteFieldListChange(fieldName, newValue)
			End If
		End If
	End Sub

	''' <summary>
	''' Keeps the master value if it is non-empty and matches regExVal. Otherwise it takes the first
	''' slave, in array order, whose value matches. Any exception, including an invalid pattern, is
	''' swallowed and nothing is recorded.
	''' </summary>
	Private Sub FieldRulesRegExMatch(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, ByVal fieldName As String, _
							ByRef fList() As String, ByRef dList() As String, ByVal regExVal As String, ByVal sType As soapType)

		Try
			Dim myRegex As Regex = New Regex(regExVal)

			If DbVarAsString(masterRow(fieldName).Value, sType, True, "").Length.Equals(0) OrElse Not myRegex.IsMatch(DbVarAsString(masterRow(fieldName).Value, sType, True, "")) Then
				For Each dRow In slaveRows
					If Not dRow(fieldName).IsNull Then
						If myRegex.IsMatch(DbVarAsString(dRow(fieldName).Value, sType, True, "")) Then
							util.LoadStringArray(fieldName, fList)
							' The raw slave value is stored, not its formatted string.
							util.LoadStringArray(dRow(fieldName).Value, dList)
							DTGlobalDumpFile.WriteFieldListChange(fieldName, CStr(dRow(fieldName).Value))
							Exit For
						End If
					End If
				Next
			End If
		Catch ex As Exception
		End Try
	End Sub

#End Region

#Region " Functions Used By Merge Data "

	''' <summary>
	''' Puts the master at index 0, followed by the slaves, sorts them with VistaRowCompare on
	''' scoreCol, and makes the first sorted row the new master. The rest become the new slaves in
	''' sorted order. Array.Sort does not keep the original order of rows with equal keys.
	''' </summary>
	Private Sub FieldRulesGetNewMasterSlaveRowsByScoreColumn(ByRef masterRow As IVistaDBRow, ByRef slaveRows() As IVistaDBRow, _
	ByRef newMasterRow As IVistaDBRow, ByRef newSlaveRows() As IVistaDBRow, ByVal scoreCol As String)


		Dim tempRowArray() As IVistaDBRow
		Dim rowComparer As VistaRowCompare

		'load up a temp array with the master and slave rows
		ReDim tempRowArray(slaveRows.Length)
		'set the comparer
		rowComparer = New VistaRowCompare(scoreCol, True)
		'put the master into the array
		tempRowArray(0) = masterRow
		For i = 1 To slaveRows.Length
			tempRowArray(i) = slaveRows(i - 1)
		Next
		'sort the array based upon the comparer
		Array.Sort(tempRowArray, rowComparer)
		'get the new master
		newMasterRow = tempRowArray(0)
		'now loop through the array again and remove the new master leaving us with the slave rows in score order which are returned by reference
		ReDim newSlaveRows(slaveRows.Length - 1)
		' tempRowArray has one more slot than slaveRows, so this fills newSlaveRows exactly.
		For i = 1 To tempRowArray.Length - 1
			newSlaveRows(i - 1) = tempRowArray(i)
		Next

		DTGlobalDumpFile.WriteVistaMasterSlaveReorderValues(newMasterRow, newSlaveRows, scoreCol)
	End Sub

	''' <summary>
	''' Sorts a copy of the slave array by scoreCol and returns it. The caller's array keeps its
	''' order, although both arrays refer to the same row objects.
	''' </summary>
	Private Function FieldRulesSortVistaRowArray(ByRef slaveRows() As IVistaDBRow, ByVal scoreCol As String) As IVistaDBRow()

		Dim tempRowArray(slaveRows.Length - 1) As IVistaDBRow
		Dim newRowArray() As IVistaDBRow
		Dim rowComparer As VistaRowCompare

		'load up a temp array with the slave rows
		'set the comparer
		rowComparer = New VistaRowCompare(scoreCol, True)
		System.Array.Copy(slaveRows, tempRowArray, tempRowArray.Length)

		'sort the array based upon the comparer
		Array.Sort(tempRowArray, rowComparer)

		newRowArray = tempRowArray

		Return newRowArray
	End Function


#End Region

	''' <summary>
	''' Opens the VistaDB table, loads the master and slave rows by Id, and fills flist and dlist
	''' from the UI rules. Fields in updateList get the first usable slave value when the master's
	''' value is blank. Fields in mergeList are combined by field type. The master's OwnerId is
	''' returned through masterOwnerId.
	''' </summary>
	Private Sub Merge_GetUpdateMergeDataVistaUIRules(ByVal masterId As String, ByVal slaves() As String, _
			ByVal updateList() As String, ByVal mergeList() As String, _
			ByVal dataTable As String, ByRef flist() As String, ByRef dlist() As String, ByRef masterOwnerId As String)

		Dim masterRow As IVistaDBRow
		Dim slaveRows() As IVistaDBRow
		Dim strUpdateList As String
		Dim strMasterDefault As String
		Dim strMasterSlave As String
			Dim updateTypeList() As Integer
			' cnt starts at zero, so the first entry added resizes flist and dlist to one element
			' and overwrites whatever they held. If nothing is added, the arrays are left as they
			' were.
			Dim cnt As Integer = 0
			Dim sRow As IVistaDBRow
		Dim mergeValue As String
		Dim fieldType As String
		Dim foundValue As Boolean
		Dim slaveValue As String
		Dim dMetaDataTable As DataTable = DTGlobalMetaData.MetaDataTable(_dedupeObject)

		' updateTypeList is parallel to updateList, and index x below uses the same position in
		' both.
		updateTypeList = sfUtility.buildTypeList(dMetaDataTable, updateList)

		Dim database = VistaDBEngine.Connections.OpenDDA.OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

		Using (database)
			Dim vistaTable = database.OpenTable(dataTable, True, True)
			Using vistaTable

				' Find positions the table on the matching row through the PK_tempload index, and
				' CurrentRow is then read from that position.
				vistaTable.Find("Id:'" & masterId & "'", "PK_tempload", False, False)
				masterRow = vistaTable.CurrentRow

				ReDim slaveRows(slaves.Count - 1)
				For i = 0 To slaves.Count - 1
					vistaTable.Find("Id:'" & slaves(i) & "'", "PK_tempload", False, False)
					slaveRows(i) = vistaTable.CurrentRow
				Next

				Try
					' A missing or null OwnerId column yields an empty owner Id instead of an
					' error.
					masterOwnerId = CStr(masterRow("OwnerId").Value)
				Catch
					masterOwnerId = ""
				End Try

				If Not IsNothing(updateList) Then
					For x = 0 To updateList.Length - 1
						strUpdateList = CStr(updateList(x))
						Try
							If DbVarAsString(masterRow(strUpdateList).Value).Length = 0 Then
								For Each sRow In slaveRows
									mergeValue = DbVarAsString(sRow(strUpdateList).Value, updateTypeList(x), True, "")
									If mergeValue.Length > 0 Then
										' The field takes the first non-empty slave value, in
										' slaves order, that the dependency check accepts. An
										' exception while handling one field skips only that
										' field.
										If CheckForCurcularDependancy(mergeValue, strUpdateList, _circularDependancyList, masterId, slaves) Then
											ReDim Preserve flist(cnt)
											ReDim Preserve dlist(cnt)
											flist(cnt) = strUpdateList
											dlist(cnt) = mergeValue
											cnt += 1
											Exit For
										End If
									End If
								Next
							End If
						Catch
						End Try
					Next
				End If

				If Not IsNothing(mergeList) Then
					For Each strUpdateList In mergeList
						fieldType = util.getMetaFieldType(_metaDataSet, _dedupeObject, strUpdateList).ToLower
						Select Case fieldType
							Case "multipicklist"
								' The master's value followed by every non-empty slave value, each
								' ending in ";", is passed to cleanMultiSelect. The result is
								' recorded only if it differs from the master's value.
								strMasterDefault = DbVarAsString(masterRow(strUpdateList).Value)
								If strMasterDefault.Length > 0 Then
									strMasterDefault = strMasterDefault & ";"
								End If
								For Each sRow In slaveRows
									strMasterSlave = DbVarAsString(sRow(strUpdateList).Value)
									If strMasterSlave.Length > 0 Then
										strMasterDefault = strMasterDefault & strMasterSlave & ";"
									End If
								Next
								strMasterDefault = sfUtility.cleanMultiSelect(strMasterDefault)
								If Not DbVarAsString(masterRow(strUpdateList).Value).Equals(strMasterDefault) Then
									ReDim Preserve flist(cnt)
									ReDim Preserve dlist(cnt)
									flist(cnt) = strUpdateList
									dlist(cnt) = strMasterDefault
									cnt += 1
								End If
							Case "boolean"
								' A true master value is left alone. A false one becomes True if
								' any slave is true.
								If Not CBool(masterRow(strUpdateList).Value) Then
									foundValue = False
									For Each sRow In slaveRows
										foundValue = foundValue Or CBool(sRow(strUpdateList).Value)
									Next
									If foundValue Then
										ReDim Preserve flist(cnt)
										ReDim Preserve dlist(cnt)
										flist(cnt) = strUpdateList
										dlist(cnt) = True
										cnt += 1
									End If
								End If
							' Appends each non-empty slave value after the master, or puts it in
							' front when PrePendLongTextFields is set. With master M and slaves S1
							' and S2, prepending gives S2, S1, M, joined by the separator. An
							' empty master still gets a separator next to it.
							Case "textarea"
								foundValue = False
								strMasterDefault = DbVarAsString(masterRow(strUpdateList).Value)
								For Each sRow In slaveRows
									slaveValue = DbVarAsString(sRow(strUpdateList).Value)
									If slaveValue.Length > 0 Then
										If DTGlobalPrims.PrePendLongTextFields Then
											strMasterDefault = slaveValue & _mergeTextAreaSep & strMasterDefault
										Else
											strMasterDefault = strMasterDefault & _mergeTextAreaSep & slaveValue
										End If
										foundValue = True
									End If
								Next
								If foundValue Then
									ReDim Preserve flist(cnt)
									ReDim Preserve dlist(cnt)
									flist(cnt) = strUpdateList
									dlist(cnt) = strMasterDefault
									cnt += 1
								End If
						End Select
					Next
				End If
			End Using
		End Using
	End Sub

	''' <summary>
	''' Returns True when the value may be used. Fields not in dependancyList always pass. Listed
	''' fields pass only if the value is neither the master Id (ignoring case) nor in slaves. Any
	''' exception counts as a pass.
	''' </summary>
	Private Shared Function CheckForCurcularDependancy(ByVal fieldValue As String, ByVal fieldName As String, ByVal dependancyList() As String, _
								ByVal masterId As String, ByVal slaves() As String) As Boolean

		Try
			If util.InListArray(fieldName, dependancyList, False) Then
				If Not fieldValue.ToLower.Equals(masterId.ToLower) Then
					If Not util.InListArray(fieldValue, slaves, False) Then
						Return True
					Else
						Return False
					End If
				Else
					Return False
				End If
			Else
				Return True
			End If
		Catch ex As Exception
			Return True
		End Try

	End Function

	''' <summary>
	''' Removes from updateList every field that also appears in mergeList, so the fill-blank step
	''' and the combine step never both handle one field. If nothing is left, or updateList is
	''' Nothing and the loop throws, updateList becomes Nothing.
	''' </summary>
	Private Shared Sub FixUpdateList(ByRef updateList() As String, ByRef mergeList() As String)
		Dim newArray() As String = Nothing
		Dim arraySize As Integer = 0

		Try
			For Each s As String In updateList
				If Not InListArray(s, mergeList, False) Then
					ReDim Preserve newArray(arraySize)
					newArray(arraySize) = s
					arraySize += 1
				End If
			Next
		Catch ex As Exception
			newArray = Nothing
		End Try
		updateList = newArray
	End Sub

#End Region


End Class
