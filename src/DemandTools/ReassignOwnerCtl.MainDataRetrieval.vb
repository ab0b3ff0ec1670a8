' Validates a reassign-owner scenario, loads the target object's records into MainDataSet and
' prepares them for owner matching. Records come by one of two paths: RetrieveMainData reads
' record IDs from the imported key file and starts an ID-based retrieval, while getMainData builds
' a SOQL query from the selected fields and where conditions. Each path starts a fetch and enables
' a timer whose tick handler polls progress, handles cancellation and, once done, calls
' receivedMainData. That method adds zip-range columns, normalizes multi-select values, runs owner
' matching and marks the usable rows. multiSelectFields and multiSelectFieldIDX are filled before
' the fetch and read after it.
#If Not Framework = "2" Then
Imports System.Text
Partial Public Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Checks the scenario in a fixed order and stops at the first problem. It writes the reason
    ''' into inStore.ErrorMessage and returns False, so callers can show that text. The message is
    ''' cleared first, so a True result always leaves it empty.
    ''' </summary>
    Private Function checkScenario(ByRef inStore As DTdataStore.RO_Store) As Boolean

        Dim mystep As DTdataStore.RO_MatchStore

        inStore.ErrorMessage = ""


        If IsNothing(inStore.sfdcObject) Then
            inStore.ErrorMessage = "No salesforce object provided"
            Return False
        End If

        ' The key file is only needed when the scenario is not driven by where conditions. Dir
        ' finding no matching file counts as missing.
        If Not inStore.TabUseWhere AndAlso ("" = Dir(inStore.KeysDataFile)) Then
            inStore.ErrorMessage = "The file " & inStore.KeysDataFile & " can not be found"
            Return False
        End If


        ' A missing where DataSet and an empty first table get the same message, so either fails
        ' in the same way.
        If Not inStore.WhereUseAll Then
            If IsNothing(inStore.WhereDataSet) Then
                inStore.ErrorMessage = "You are using where conditions but have not provided any conditions"
                Return False
            Else
                If inStore.WhereDataSet.Tables(0).Rows.Count <= 0 Then
                    inStore.ErrorMessage = "You are using where conditions but have not provided any conditions"
                    Return False
                End If
            End If
        End If

        If IsNothing(inStore.FieldsToShow) Then
            inStore.ErrorMessage = "You have not selected any fields to show in the output"
            Return False
        Else
            If inStore.FieldsToShow.Tables(0).Rows.Count <= 0 Then
                inStore.ErrorMessage = "You have not selected any fields to show in the output"
                Return False
            End If
        End If

        ' A subject of only spaces fails, because it is trimmed before its length is tested.
        If inStore.CreateTasksForEachChange AndAlso (1 > DbVarAsString(inStore.TaskSubject).Trim.Length) Then
            inStore.ErrorMessage = "You have not provided a task subject"
            Return False
        End If

        If inStore.MatchingStepCount > 0 Then
            ' The first invalid match step stops the check, and its own ReturnError is put into
            ' the message.
            For Each mystep In inStore.MatchingSteps
                If Not mystep.isValid Then
                    inStore.ErrorMessage = "The Match Condition: " & mystep.StepName & " is invalid" & vbCrLf & vbCrLf & "Error message: " & mystep.ReturnError
                    Return False
                End If
            Next
        End If

        If inStore.FinalStep.UseDistributedOwners Then
            If IsNothing(inStore.FinalStep.DistributedOwnersDataSet) Then
                inStore.ErrorMessage = "You have selected to use distributed owners in the Final Condition but have not provided any owners"
                Return False
            Else
                If inStore.FinalStep.DistributedOwnersDataSet.Tables(0).Rows.Count <= 0 Then
                    inStore.ErrorMessage = "You have selected to use distributed owners in the Final Condition but have not provided any owners"
                    Return False
                End If
            End If
        End If


        ' As with the task subject, an owner ID of only spaces counts as not provided.
        If inStore.FinalStep.UseReassignOwner AndAlso (1 > DbVarAsString(inStore.FinalStep.SelectedOwnerID).Trim.Length) Then
            inStore.ErrorMessage = "You have selected to use a Final Condition owner but have not provided one"
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' ID-driven load used when the scenario reads keys from a file. It builds the field list,
    ''' collects valid unique IDs from the imported data and starts a retrieval of up to 1000
    ''' records per batch. It then shows the status panel and enables dupeTimerRetrieve to poll for
    ''' completion.
    ''' </summary>
    Private Sub RetrieveMainData()

        Dim mainFields() As String = Nothing
        Dim mainFieldTypes() As Integer = Nothing
        Dim myStep As DTdataStore.RO_MatchStore
        Dim IdList() As String

        DisableNextPrev()

        DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Reassign Owners", _
                                                             "Reassign Owners Started", _
                                                             RoObject, "", "", "", "", "", ""))


        ' The user's selected fields come first, and their types stay index-aligned with
        ' mainFields. Every later addition grows both arrays together.
        mainFields = strArrayMerge(mainFields, Me.FieldSelectionRO.FieldSelectFields)
        mainFieldTypes = intArrayMerge(mainFieldTypes, Me.FieldSelectionRO.FieldSelectTypes)

        'let's add in the fields used in matching
        Dim tField As String
        If CurrentScenerio.MatchingStepCount > 0 Then
            For Each myStep In CurrentScenerio.MatchingSteps
                For Each orow As DataRow In myStep.MatchDataSet.Tables(0).Rows
                    tField = CStr(orow.Item("Field"))
                    ' A match field named "owner" in any letter case is fetched as OwnerID.
                    If tField.ToLower.Equals("owner") Then
                        tField = "OwnerID"
                    End If
                    If Not InListArray(tField, mainFields, False) Then
                        ReDim Preserve mainFields(UBound(mainFields) + 1)
                        ReDim Preserve mainFieldTypes(UBound(mainFieldTypes) + 1)

                        mainFields(UBound(mainFields)) = tField
                        ' The type is looked up in the metadata table, with 5 as the fallback. 5
                        ' is the same type code used below for Id and OwnerId.
                        mainFieldTypes(UBound(mainFieldTypes)) = getTypeFromField(MetaDataTable, tField, 5)
                    End If
                Next

            Next
        End If

        ' Id and OwnerId are always fetched, even if not selected, because rows are keyed by Id
        ' and reassignment works on the owner.
        If Not InListArray("Id", mainFields, False) Then
            ReDim Preserve mainFields(UBound(mainFields) + 1)
            ReDim Preserve mainFieldTypes(UBound(mainFieldTypes) + 1)

            mainFields(UBound(mainFields)) = "Id"
            mainFieldTypes(UBound(mainFieldTypes)) = 5
        End If

        If Not InListArray("OwnerId", mainFields, False) Then
            ReDim Preserve mainFields(UBound(mainFields) + 1)
            ReDim Preserve mainFieldTypes(UBound(mainFieldTypes) + 1)

            mainFields(UBound(mainFields)) = "OwnerId"
            mainFieldTypes(UBound(mainFieldTypes)) = 5
        End If

        ' Multi-select fields must be known before the fetch so receivedMainData can normalize
        ' their values afterwards.
        setMultiSelectFields(mainFields)

        MainDataSet = sfUtility.BuildDumpDataSet("Main", RoObject, mainFields, mainFieldTypes)

        'Retrieve main object data============================================================================

        Dim tempList As New ArrayList
        Dim tID As String
        ' Rows with an empty key are excluded, and the rest are read in key order.
        For Each orow As DataRow In DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Select("[" & CurrentScenerio.KeysIDField & "] <> ''", "[" & CurrentScenerio.KeysIDField & "]")
            tID = DbVarAsString(orow.Item(CurrentScenerio.KeysIDField)).Trim
            ' Only 15- or 18-character values are accepted. Both forms are cut to their first 15
            ' characters, so the two lengths of the same ID become one key. A key must also start
            ' with the object's key prefix, so IDs of other objects are dropped. The Contains
            ' check removes duplicates.
            If tID.Length = 15 Or tID.Length = 18 Then
                tID = tID.Substring(0, 15)
                If tID.StartsWith(DescribeObjectResults.keyPrefix) Then
                    If Not tempList.Contains(tID) Then
                        tempList.Add(tID)
                    End If

                End If
            End If
        Next

        IdList = tempList.ToArray(GetType(String))

        ' Every rejected row is counted in one log entry. For example, 120 input rows that yield
        ' 100 unique valid IDs log 20 ignored rows and raise the error count once.
        If DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Rows.Count <> IdList.Length Then
            Dim xcount As Integer
            xcount = DataFileLoader20081.DataImportDataSet.Tables(DataFileLoader20081.DataImportTable).Rows.Count - IdList.Length
            Dim anEntry As New DTGlobals.LogFileEntry
            anEntry.Action = "Reassign Ownership"
            anEntry.DemandToolsComponent = "Reassign Ownership"
            anEntry.ErrorMessage = "There were " & CStr(xcount) & " rows in the input data source that were ignored because they were not valid ID's or they were duplicate ID's"
            DTGlobalLogFile.IncrementErrorCount()
            DTGlobalLogFile.WriteLog(anEntry)
        End If


        getRecsRet = New sForceDT.RetreiveIntoDataSetX
        getRecsRet.IDS_RetrieveMax = 1000
        getRecsRet.IDS_inTable = Me.RoObject
        getRecsRet.IDS_InDataSet = MainDataSet
        getRecsRet.IDS_pullFields = mainFields
        getRecsRet.IDS_IDlist = IdList
        getRecsRet.IDS_startTime = Now

        ' The fetch fills MainDataSet. Its progress and IDS_Done flag are read later by
        ' dupeTimerRetrieve_Tick, which must be enabled after this call.
        getRecsRet.SelectIntoDataSet()

        StatusCtl.Stat_Status = "Downloading " & Me.RoObject & " records"
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_ShowStatus()
        Me.dupeTimerRetrieve.Enabled = True

    End Sub

    ''' <summary>
    ''' Query-driven load. The field list is built exactly as in RetrieveMainData, and then a SOQL
    ''' statement replaces the ID list. The fetch runs in batches of 1000, and dupeTimer polls it.
    ''' </summary>
    Private Sub getMainData()

        Dim MainFields() As String = Nothing
        Dim MainFieldTypes() As Integer = Nothing

        Dim myStep As DTdataStore.RO_MatchStore

        Dim sqlBuf As New StringBuilder

        DisableNextPrev()


        MainFields = strArrayMerge(MainFields, FieldSelectionRO.FieldSelectFields)
        MainFieldTypes = intArrayMerge(MainFieldTypes, FieldSelectionRO.FieldSelectTypes)

        'let's add in the fields used in matching
        Dim tField As String
        If CurrentScenerio.MatchingStepCount > 0 Then
            For Each myStep In CurrentScenerio.MatchingSteps
                For Each orow As DataRow In myStep.MatchDataSet.Tables(0).Rows
                    tField = CStr(orow.Item("Field"))
                    If tField.ToLower.Equals("owner") Then
                        tField = "OwnerID"
                    End If
                    If Not InListArray(tField, MainFields, False) Then
                        ReDim Preserve MainFields(UBound(MainFields) + 1)
                        ReDim Preserve MainFieldTypes(UBound(MainFieldTypes) + 1)

                        MainFields(UBound(MainFields)) = tField
                        MainFieldTypes(UBound(MainFieldTypes)) = getTypeFromField(MetaDataTable, tField, 5)
                    End If
                Next

            Next
        End If

        If Not InListArray("Id", MainFields, False) Then
            ReDim Preserve MainFields(UBound(MainFields) + 1)
            ReDim Preserve MainFieldTypes(UBound(MainFieldTypes) + 1)

            MainFields(UBound(MainFields)) = "Id"
            MainFieldTypes(UBound(MainFieldTypes)) = 5
        End If


        If Not InListArray("OwnerId", MainFields, False) Then
            ReDim Preserve MainFields(UBound(MainFields) + 1)
            ReDim Preserve MainFieldTypes(UBound(MainFieldTypes) + 1)

            MainFields(UBound(MainFields)) = "OwnerId"
            MainFieldTypes(UBound(MainFieldTypes)) = 5
        End If

        setMultiSelectFields(MainFields)

        MainDataSet = sfUtility.BuildDumpDataSet("Main", RoObject, MainFields, MainFieldTypes)

        'Retrieve main object data============================================================================
        sqlBuf.Length = 0

        ' Each field is written with a trailing comma, and the last comma is cut off below. For
        ' fields Id and OwnerId on Account this gives "SELECT Id,OwnerId FROM Account".
        sqlBuf.Append("SELECT ")
        For Each tField In MainFields
            sqlBuf.Append(tField)
            sqlBuf.Append(",")

        Next
        sqlBuf.Length -= 1
        sqlBuf.Append(" FROM ")
        sqlBuf.Append(RoObject)

        If RadioButtonLeadUseConditions.Checked Then
            sqlBuf.Append(" WHERE ")
            sqlBuf.Append(WhereCond31.wc_SOQL)
        End If

        ' Lead queries always exclude converted leads. The clause is joined with AND when a WHERE
        ' already exists and opens one otherwise. For example: "SELECT Id,OwnerId FROM Lead WHERE
        ' (Isconverted = false)".
        If RoObject.ToLower.Equals("lead") Then
            If RadioButtonLeadUseConditions.Checked Then
                sqlBuf.Append(" AND (Isconverted = false)")
            Else
                sqlBuf.Append(" WHERE (Isconverted = false)")

            End If
        End If

        getRecs = New sForceDT.SelectIntoDataSetX
        getRecs.BatchSize = 1000
        getRecs.BatchSizeSpecified = True
        getRecs.IDS_inTable = RoObject
        getRecs.IDS_InDataSet = MainDataSet
        getRecs.IDS_pullFields = MainFields
        getRecs.IDS_SqlString = sqlBuf.ToString
        getRecs.IDS_startTime = Now
        getRecs.SelectIntoDataSet()

        StatusCtl.Stat_Status = "Processing " & RoObject & " records"
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_ShowStatus()
        Me.dupeTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the list of fields whose metadata displayType is multipicklist. multiSelectFieldIDX
    ''' ends as their count and is used as the test for whether any exist. A field missing from the
    ''' metadata makes the row lookup throw, and the empty Catch then just skips that field.
    ''' </summary>
    Private Sub setMultiSelectFields(ByVal flist() As String)

        multiSelectFields = Nothing
        multiSelectFieldIDX = 0

        Dim sf As String
        For Each sf In flist
            Try
                If DbVarAsString(MetaDataTable.Select("Field = '" & sf & "'")(0)("displayType")).ToLower.Equals("multipicklist") Then
                    ReDim Preserve multiSelectFields(multiSelectFieldIDX)
                    multiSelectFields(multiSelectFieldIDX) = sf
                    multiSelectFieldIDX += 1
                End If
            Catch mye As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Polls the SOQL fetch: it copies the total and current counts to the status control and shows
    ''' elapsed time as HH:MM:SS.
    ''' </summary>
    Private Sub dupeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dupeTimer.Tick
        Dim elapsedTime As TimeSpan = DateTime.Now.Subtract(getRecs.IDS_startTime)
        StatusCtl.Stat_max = getRecs.IDS_totalCount
        StatusCtl.Stat_currentValue = getRecs.IDS_curCount
        StatusCtl.Stat_totalTime = elapsedTime.Hours.ToString("00") & ":" & elapsedTime.Minutes.ToString("00") & ":" & elapsedTime.Seconds.ToString("00")

        ' On cancel the timer is stopped, the navigation buttons come back and the wizard returns
        ' to page 1. The cancel flag is reset so the next run starts clean.
        If StatusCtl.IsCancelled Then
            Me.dupeTimer.Enabled = False
            Me.EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            Me.CurrentPage = 1
            Me.nextPrevAsync(0)
            StatusCtl.IsCancelled = False
        Else
            ' The timer is disabled before receivedMainData runs, so a later tick cannot start the
            ' post-processing a second time.
            If getRecs.IDS_Done Then
                Me.dupeTimer.Enabled = False
                StatusCtl.Stat_HideStatus()
                receivedMainData()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same polling as dupeTimer_Tick, but it watches the ID-based retrieval started by
    ''' RetrieveMainData. Both paths end in the same receivedMainData.
    ''' </summary>
    Private Sub dupeTimerRetrieve_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dupeTimerRetrieve.Tick
        Dim elapsedTime As TimeSpan = DateTime.Now.Subtract(getRecsRet.IDS_startTime)
        StatusCtl.Stat_max = getRecsRet.IDS_totalCount
        StatusCtl.Stat_currentValue = getRecsRet.IDS_curCount
        StatusCtl.Stat_totalTime = elapsedTime.Hours.ToString("00") & ":" & elapsedTime.Minutes.ToString("00") & ":" & elapsedTime.Seconds.ToString("00")

        If StatusCtl.IsCancelled Then
            Me.dupeTimerRetrieve.Enabled = False
            Me.EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            Me.CurrentPage = 1
            Me.nextPrevAsync(0)
            StatusCtl.IsCancelled = False
        Else
            If getRecsRet.IDS_Done Then
                Me.dupeTimerRetrieve.Enabled = False
                StatusCtl.Stat_HideStatus()
                receivedMainData()
            End If
        End If

    End Sub

    Public Sub DisableNextPrev()
        Me.UiButtonPrev.Enabled = False
        Me.UiButtonNext.Enabled = False

    End Sub

    Public Sub EnableNextPrev()
        Me.UiButtonPrev.Enabled = True
        Me.UiButtonNext.Enabled = True

    End Sub

    ''' <summary>
    ''' Turns each filter row into a condition string in its FilterCondition column. #FIELD# in the
    ''' SelectLimit template is replaced by the field name and #VALUE# by the value. Any exception
    ''' while handling a row stores "Error" for that row instead of stopping the loop.
    ''' </summary>
    Private Sub addFilterConditions(ByRef fTab As DataTable)

        Dim thisSelLimit As String
        Dim thisCond As String
        Dim thisValue As String
        Dim thisType As String
        Dim defaultCond As String = "OR"

        For Each frow As DataRow In fTab.Rows
            Try
                thisSelLimit = DbVarAsString(frow.Item("SelectLimit"))
                thisType = DbVarAsString(frow.Item("sfdcFieldType"))
                thisValue = DbVarAsString(frow.Item("Value"))
                thisCond = ""

                ' Quotes are escaped before the value is put into a template, so a value such as
                ' O'Neil does not end the string literal early.
                If thisValue.IndexOf("'") >= 0 Then
                    thisValue = escapeSingleQuotes(thisValue, False)
                End If

                ' Zip ranges compare against the derived integer column rather than the raw field.
                ' Multi-select fields use their own builder, except for populated and
                ' not-populated checks, which fall through to the plain template path.
                If thisSelLimit.ToLower.Equals("ziprange") Then
                    thisCond = buildZipRange(thisValue.Trim, CStr(frow.Item("Field")))
                ElseIf thisType.ToLower.Equals("multipicklist") And thisSelLimit.ToLower.IndexOf("populated") < 0 Then
                    thisCond = buildMultiSelectFilter(thisValue.Trim, CStr(frow.Item("match")), CStr(frow.Item("Field")))
                Else
                    If thisSelLimit.ToLower.IndexOf("#value#") >= 0 Then
                        ' For an IN template the pipe-separated values become a quoted list. For
                        ' example, "#FIELD# IN (#VALUE#)" with field State and value "CA|NY" gives
                        ' "State IN ('CA','NY')". The check is case-sensitive and needs " IN "
                        ' after the first character.
                        If thisSelLimit.IndexOf(" IN ") > 0 Then
                            Dim newVal As String = ""
                            For Each mtemp As String In thisValue.Split(CChar("|"))
                                newVal &= "'" & mtemp & "',"
                            Next
                            newVal = newVal.Substring(0, newVal.Length - 1)
                            thisCond &= thisSelLimit.Replace("#FIELD#", CStr(frow.Item("Field"))).Replace("#VALUE#", newVal)
                        Else
                            ' Negated LIKE alternatives are joined with AND so that every value is
                            ' excluded. All other templates join with OR, so any value matches.
                            If thisSelLimit.ToLower.IndexOf("not like") > 0 Then
                                defaultCond = " AND "
                            Else
                                defaultCond = " OR "
                            End If
                            ' A pipe-separated list takes priority, and a comma-separated list is
                            ' used only when there is no pipe. For example, "#FIELD# = '#VALUE#'"
                            ' with "CA|NY" gives "(State = 'CA') OR (State = 'NY')". The trailing
                            ' joiner is then removed by its own length.
                            If thisValue.IndexOf("|") > 0 Then
                                For Each mtemp As String In thisValue.Split(CChar("|"))
                                    thisCond &= "(" & thisSelLimit.Replace("#FIELD#", CStr(frow.Item("Field"))).Replace("#VALUE#", mtemp) & ")" & defaultCond
                                Next
                                thisCond = thisCond.Substring(0, thisCond.Length - defaultCond.Length)

                            ElseIf thisValue.IndexOf(",") > 0 Then
                                For Each mtemp As String In thisValue.Split(CChar(","))
                                    thisCond &= "(" & thisSelLimit.Replace("#FIELD#", CStr(frow.Item("Field"))).Replace("#VALUE#", mtemp) & ")" & defaultCond
                                Next
                                thisCond = thisCond.Substring(0, thisCond.Length - defaultCond.Length)

                            Else
                                thisCond = thisSelLimit.Replace("#FIELD#", CStr(frow.Item("Field")))
                                thisCond = thisCond.Replace("#VALUE#", thisValue)
                            End If
                        End If
                    Else
                        ' Templates without #VALUE#, such as null checks, only need the field
                        ' name.
                        thisCond = thisSelLimit.Replace("#FIELD#", CStr(frow.Item("Field")))
                    End If
                End If

                frow.Item("FilterCondition") = thisCond

            Catch mye As Exception
                frow.Item("FilterCondition") = "Error"
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Builds a filter for multi-select values stored in the form fixMultiSelectFields leaves them:
    ''' sorted and wrapped as ";A;B;". LIKE patterns search for ";value;", so only whole items match
    ''' and not parts of other items. Equals sorts the chosen values the same way, so "B|A" gives
    ''' "(Field = ';A;B;')".
    ''' </summary>
    Private Function buildMultiSelectFilter(ByVal curValue As String, ByVal MatchType As String, ByVal curField As String) As String
        Dim fBuf As New System.Text.StringBuilder
        Dim nextVal As String
        Dim tempString As String

        Select Case MatchType.ToLower
            Case "contains"
                For Each nextVal In curValue.Split(CChar("|"))
                    fBuf.Append("(" & curField & " LIKE '*;" & nextVal & ";*') AND ")
                Next

            Case "does not contain"
                For Each nextVal In curValue.Split(CChar("|"))
                    fBuf.Append("(" & curField & " NOT LIKE '*;" & nextVal & ";*') OR ")
                Next

            Case "equals"
                Dim valArr() As String
                valArr = curValue.Split(CChar("|"))
                Array.Sort(valArr)

                fBuf.Append("(" & curField & " = ';")
                For Each nextVal In valArr
                    fBuf.Append(nextVal & ";")
                Next
                ' These four trailing spaces stand in for the joiner the other cases leave. The
                ' same final cut of four characters then works for every case.
                fBuf.Append("')    ")


            Case "does not equal"
                Dim valArr() As String
                valArr = curValue.Split(CChar("|"))
                Array.Sort(valArr)

                fBuf.Append("(" & curField & " <> ';")
                For Each nextVal In valArr
                    fBuf.Append(nextVal & ";")
                Next
                fBuf.Append("')    ")

            Case "is not populated"
                fBuf.Append("(" & curField & " is null) AND ")
            Case "is populated"
                fBuf.Append("(" & curField & " <> '') AND ")
        End Select

        ' The last four characters, "AND ", " OR " or the padding spaces, are removed, and the
        ' result is wrapped in parentheses.
        tempString = fBuf.ToString.Substring(0, fBuf.Length - 4).Trim

        Return "(" & tempString & ")"

    End Function

    ''' <summary>
    ''' Adds the integer column AlvoRix__Zip5__&lt;field&gt; once. Calling it again for the same
    ''' field does nothing.
    ''' </summary>
    Private Sub addZipRangeColumn(ByVal orgField As String)

        Dim MyTable As DataTable

        MyTable = Me.MainDataSet.Tables(Me.RoObject)

        If Not colExists(MyTable, "AlvoRix__Zip5__" & orgField) Then
            Dim newCol As New DataColumn("AlvoRix__Zip5__" & orgField, GetType(Integer))
            Me.MainDataSet.Tables(Me.RoObject).Columns.Add(newCol)
        End If
    End Sub

    ''' <summary>
    ''' Fills the integer zip column from the text zip field. Values that do not parse to an
    ''' accepted number are left empty.
    ''' </summary>
    Private Sub populateZipRangeColumn(ByVal inZipField As String)

        Dim thisRow As DataRow
        Dim thisZip As String
        Dim outZip As String

        outZip = "AlvoRix__Zip5__" & inZipField

        For Each thisRow In Me.MainDataSet.Tables(Me.RoObject).Rows
            thisZip = DbVarAsString(thisRow.Item(inZipField)).Trim
            ' Four- or five-character zips above 100 are stored as numbers. A longer value is cut
            ' at its first hyphen, for example "12345-6789" gives 12345. That prefix is kept only
            ' when it is between 101 and 99998.
            Select Case thisZip.Length
                Case 4, 5
                    If MakeIntInt(thisZip) > 100 Then
                        thisRow.Item(outZip) = MakeIntInt(thisZip)
                    End If
                Case Is > 5
                    If thisZip.IndexOf("-") > 0 Then
                        Dim tnum As Integer
                        tnum = MakeIntInt(thisZip.Substring(0, thisZip.IndexOf("-")))
                        If tnum > 100 And tnum < 99999 Then
                            thisRow.Item(outZip) = tnum
                        End If
                    End If
            End Select


        Next


    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of zips and ranges into conditions on the AlvoRix__Zip5__
    ''' column. For example, "10000-19999,30301" on field Zip gives "(AlvoRix__Zip5__Zip &gt;= 10000
    ''' AND AlvoRix__Zip5__Zip &lt;= 19999) OR (AlvoRix__Zip5__Zip = 30301) ". A range that splits
    ''' into other than two parts is left out.
    ''' </summary>
    Private Function buildZipRange(ByVal zValue As String, ByVal baseFieldName As String) As String


        Dim zBuf As New System.Text.StringBuilder

        Dim zField As String
        zField = "AlvoRix__Zip5__" & baseFieldName

        For Each n As String In zValue.Split(CChar(","))
            If n.IndexOf("-") >= 0 Then
                Dim zList() As String
                zList = n.Split(CChar("-"))
                If zList.Length = 2 Then
                    zBuf.Append("(")
                    zBuf.Append(zField)
                    zBuf.Append(" >= ")
                    zBuf.Append(zList(0).Trim)
                    zBuf.Append(" AND ")
                    zBuf.Append(zField)
                    zBuf.Append(" <= ")
                    zBuf.Append(zList(1).Trim)
                    zBuf.Append(") OR ")
                End If
            Else
                zBuf.Append("(")
                zBuf.Append(zField)
                zBuf.Append(" = ")
                zBuf.Append(n.Trim)
                zBuf.Append(") OR ")
            End If

        Next

        ' Cutting three characters removes the trailing "OR " but keeps the space before it.
        zBuf.Length -= 3

        Return zBuf.ToString

    End Function

    ''' <summary>
    ''' Runs after either fetch completes. The order matters. Filter conditions refer to the zip
    ''' columns and the ";"-wrapped multi-select format, so both are prepared before FindNewOwners
    ''' and ProcessFinalMatch. Valid rows are flagged only after matching has set the new owner.
    ''' </summary>
    Private Sub receivedMainData()

        ' Only the file-driven path can compare input rows with fetched rows. The difference, such
        ' as 50 input rows with 47 fetched, is logged as 3 unmatched rows.
        If Not CurrentScenerio.TabUseWhere Then
            If Me.DataFileLoader20081.DataImportDataSet.Tables(Me.DataFileLoader20081.DataImportTable).Rows.Count <> Me.MainDataSet.Tables(Me.RoObject).Rows.Count Then
                Dim xcount As Integer
                xcount = Me.DataFileLoader20081.DataImportDataSet.Tables(Me.DataFileLoader20081.DataImportTable).Rows.Count - Me.MainDataSet.Tables(Me.RoObject).Rows.Count
                Dim anEntry As New DTGlobals.LogFileEntry
                anEntry.Action = "Reassign Ownership"
                anEntry.DemandToolsComponent = "Reassign Ownership"
                anEntry.ErrorMessage = "Reassign Ownership Input Data file has " & CStr(xcount) & " rows that could not be matched to a Salesforce object"
                DTGlobalLogFile.IncrementErrorCount()
                DTGlobalLogFile.WriteLog(anEntry)
            End If
        End If

        Me.AddNewOwnerField()

        'Let's add the zipRange columns here
        If Not IsNothing(CurrentScenerio.ZipRangeColumns) Then
            Dim mytext As String
            For Each mytext In Me.CurrentScenerio.ZipRangeColumns

                Me.addZipRangeColumn(mytext)
                Me.populateZipRangeColumn(mytext)
            Next
        End If

        If Me.multiSelectFieldIDX > 0 Then
            Me.fixMultiSelectFields(Me.multiSelectFields)
        End If

        FindNewOwners()

        Me.ProcessFinalMatch()

        Me.checkValidRows()

        ' Sub-objects are only fetched when there are records. Otherwise the grid is set up at
        ' once.
        If Me.MainDataSet.Tables(Me.RoObject).Rows.Count > 0 Then
            getSubObjects()
        Else
            DoneReceivedMainData()
        End If

    End Sub

    ''' <summary>
    ''' Final step of loading: it shows the grid and re-enables navigation. In batch mode it raises
    ''' BatchDataLoaded so the batch runner can go on.
    ''' </summary>
    Private Sub DoneReceivedMainData()
        setupGrid()

        Me.EnableNextPrev()


        If Me.BatchMode Then
            RaiseEvent BatchDataLoaded()
        End If

    End Sub

    ''' <summary>
    ''' Rewrites each multi-select value into sorted, ";"-wrapped form. For example, "B;A" becomes
    ''' ";A;B;". Empty values are left unchanged.
    ''' </summary>
    Private Sub fixMultiSelectFields(ByVal flist() As String)

        Dim vList As String
        Dim slist() As String

        Dim sf As String

        For Each sf In flist

            For Each myrow As DataRow In Me.MainDataSet.Tables(Me.RoObject).Rows
                vList = DbVarAsString(myrow.Item(sf))
                If vList.Length > 0 Then
                    slist = vList.Split(CChar(";"))
                    System.Array.Sort(slist)
                    myrow.Item(sf) = ";" & strArray2CSV(slist, ";", "", "", "") & ";"

                End If
            Next
        Next

        ' AcceptChanges makes these rewritten values the table's baseline, so they do not show as
        ' pending row edits.
        Me.MainDataSet.Tables(Me.RoObject).AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets AlvoRix_Use to True on every row whose new owner is not "No Match". This marks the rows
    ''' that owner matching resolved.
    ''' </summary>
    Private Sub checkValidRows()

        For Each myrow As DataRow In Me.MainDataSet.Tables(Me.RoObject).Select("AlvoRix__NewUser <> 'No Match'")
            myrow.Item("AlvoRix_Use") = True
        Next

    End Sub


#Region "Batch Mode"


#End Region

End Class
#End If
