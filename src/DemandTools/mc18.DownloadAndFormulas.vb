' After a download, fills the New_ columns of each record in the m_Object table from the set rows
' in SetCond181. downloadDone fills Value, Field and Formula set rows in memory, then calls
' countSubObjects and sumSubObjects, which query child records, then CheckNewValues and setupGrid,
' in that order. Formula evaluation passes data through the shared GlobalDataRow and
' GlobalCurrentFormula fields, which formula_GetVariable reads while FormulaEval.Eval is running.
' The count and sum steps each build a temporary table and DataRelation for each set row and drop
' both before the next set row.
Imports AlvoRixDataLoader

Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl

#Region " Downloading the data and running the set "

    Private Sub downloadDone()
        ' An empty download stops here before any set processing. Batch mode reports the empty
        ' batch and ends the run; interactive mode resets paging to page 1 and calls
        ' nextPrevAsync(1).
        If mc18DataSet.Tables(m_Object).Rows.Count = 0 Then
            If BatchMode Then
                util.dtBatchMsgBox(ShowPrompts, "No records were downloaded for this batch", "MassImpact", "Select", m_Object, "", False)
                util.EndDemandTools(False)
            Else
                MsgBox("No records found")
                CurrentPage = 1
                NextPrevButtonVisiblity = True
                nextPrevAsync(1)
            End If
            Exit Sub
        End If

        ' Each downloaded row is paired with each set row, so N rows and M set rows give N×M
        ' passes. Count and Sum set types match no case below and are filled later by
        ' countSubObjects and sumSubObjects.
        For Each r As DataRow In mc18DataSet.Tables(m_Object).Rows

            For Each No As DataRow In Me.SetCond181.sc_SetDataSet.Tables(m_Object).Rows

                Select Case util.DbVarAsString(No.Item("SetType")).ToLower

                    Case "value"
                        r("New_" & No.Item("Field")) = util.DbVarAsString(No.Item("SetValue"))

                    Case "field"

                        ' Copies the same row's column named by SetValue into New_<Field>, passing
                        ' the target field's type from ftDic and the "AlvoRix__Error" marker to
                        ' DbVarAsString.
                        r("New_" & No.Item("Field")) = util.DbVarAsString(r(No.Item("SetValue")), SetCond181.ftDic(CStr(No.Item("Field"))), True, "AlvoRix__Error")

                    Case "formula"

                        ' Both shared fields must be set before Eval, because formula_GetVariable
                        ' reads them during evaluation. The stored formula is the unrewritten
                        ' text, since the handler extracts field names from it.
                        GlobalDataRow = r

                        Dim curFormula As String
                        curFormula = util.DbVarAsString(No.Item("SetValue"))

                        GlobalCurrentFormula = curFormula

                        Dim strFields As String()
                        strFields = util.FieldsFromFormula(curFormula, False)

                        If Not IsNothing(strFields) Then
                            For Each f As String In strFields
                                ' Each field token loses its first and last character and its dots
                                ' become "AlvoRix_dot", so the evaluator sees a plain variable
                                ' name. For example, "[Account.Name]" becomes
                                ' "(AccountAlvoRix_dotName)". formula_GetVariable matches the name
                                ' by the same substitution.
                                curFormula = curFormula.Replace(f, "(" & f.Substring(1, f.Length - 2).Replace(".", "AlvoRix_dot") & ")")
                            Next
                        End If

                        Try

                            ' While evaluating, the evaluator raises GetVariable for each variable
                            ' name, and formula_GetVariable supplies the value from GlobalDataRow.
                            Dim v As Object = FormulaEval.Eval(curFormula)

                            ' formula_GetVariable supplies New Date (year 1) for a null date
                            ' column, so a DateTime result with year 1 is written as an empty
                            ' string. For example, a formula that only returns a null date field
                            ' yields "".
                            If v.GetType.ToString.ToLower.EndsWith("datetime") Then
                                If CDate(v).Year.Equals(1) Then
                                    v = ""
                                End If
                            End If

                            r("New_" & No.Item("Field")) = util.DbVarAsString(v)

                        Catch ex As Exception

                            Try
                                ' A failed evaluation stores "Error: " plus the exception message;
                                ' if the column rejects that string, the cell is set to DBNull
                                ' instead.
                                r("New_" & No.Item("Field")) = "Error: " & ex.Message
                            Catch ex1 As Exception

                                r("New_" & No.Item("Field")) = DBNull.Value

                            End Try

                        End Try

                End Select

            Next
        Next

        ' The status panel stays visible during the count, sum and check steps, and each DoEvents
        ' call lets it repaint between these long UI-thread steps.
        DownloadStatus.ResetText()
        DownloadStatus.Stat_StatusTextOnly()
        DownloadStatus.Stat_Status = "Counting SubObjects"

        DownloadStatus.BringToFront()
        DownloadStatus.Visible = True
        Application.DoEvents()
        countSubObjects()
        DownloadStatus.Stat_Status = "Summing SubObjects"
        Application.DoEvents()
        sumSubObjects()
        DownloadStatus.Stat_Status = "Checking for Errors"
        Application.DoEvents()
        ' Runs after counting and summing so their results are checked too; ErrorCount is read
        ' below once this returns.
        CheckNewValues()

        DownloadStatus.Visible = False
        DownloadStatus.SendToBack()
        DownloadStatus.Stat_ResetStatus()

        ' The grid is set up only after every New_ value is in place.
        setupGrid()
        NextPrevButtonVisiblity = True

        If ErrorCount > 0 Then
            If BatchMode Then
                util.dtBatchMsgBox(ShowPrompts, "There were " & ErrorCount & " potential errors found on the update data.  The error cells will not be updated", "MassImpact", "Select", m_Object, "", False)
            Else
                MsgBox("There were " & ErrorCount & " potential errors found on the update data.  The error cells are highlighted in RED and will not be updated")
            End If

        End If

        ' The empty-download path returns earlier, so MatchesFound is raised only when records
        ' were downloaded.
        If BatchMode Then RaiseEvent MatchesFound()
    End Sub

    ''' <summary>
    ''' Fills New_&lt;field&gt; with the number of child records for each Count set row. Each pass
    ''' builds the LinkCount table and CountRelation, runs one SOQL query with a subquery, copies
    ''' the counts and then removes the relation and the table.
    ''' </summary>
    Private Sub countSubObjects()
        Dim stt As Date = Now
        If SetCond181.sc_SetDataSet.Tables(m_Object).Select("SetType = 'Count'").Length > 0 Then
            For Each SD As DataRow In SetCond181.sc_SetDataSet.Tables(m_Object).Select("SetType = 'Count'")
                Dim sfDT As New sForceDT
                Dim relationship As String = CStr(SD("SetValue"))
                Dim useWhere As Boolean = util.DbVarAsBoolean(SD("UseWhereData"))

                ' SetValue holds a child relationship name of m_Object, which resolves through
                ' metadata to the child link field and child object; a failed lookup yields "".
                Dim childLinkField As String = getLinkField(relationship)
                Dim childObject As String = getChildTable(relationship)
                Dim parentRelationship As String = getParentRelationship(childObject, childLinkField)


                buildCountTable("LinkCount", childLinkField)


                ' add the data relation to the dataset
                If mc18DataSet.Relations.Contains("CountRelation") Then
                    mc18DataSet.Relations.Remove("CountRelation")
                    mc18DataSet.AcceptChanges()
                End If
                ' The relation links the parent id to LinkCount's Id and passes False, so no
                ' constraints are created; a LinkCount row without a matching parent is allowed.
                mc18DataSet.Relations.Add("CountRelation", mc18DataSet.Tables(m_Object).Columns("id"), mc18DataSet.Tables("LinkCount").Columns("id"), False)

                'build the count statement
                Dim countStatement As String = "SELECT Id, (SELECT Id FROM " & relationship
                'add the where clause if needed
                If useWhere Then
                    Dim WhereCon As New DTdataStore.WhereConditionData
                    Dim objDataStore As New DTdataStore
                    Dim o As Object
                    Dim WhereBase64 As String = ""
                    Dim whereCond As New WhereCond3

                    ' WhereData is a Base64-serialised WhereConditionData; loading it into a
                    ' WhereCond3 rebuilds the SOQL condition that becomes the subquery's WHERE
                    ' clause.
                    WhereBase64 = CStr(SD.Item("WhereData"))
                    objDataStore.DeSerializeBase64(WhereBase64, o, WhereCon.GetType)
                    WhereCon = o
                    whereCond.wc_Object = WhereCon.WhereObject
                    whereCond.wc_WhereDataSet = WhereCon.WhereDataSet
                    whereCond.wc_LoadWhere(WhereCon.WhereExpertMode)
                    countStatement &= " WHERE " & whereCond.wc_SOQL
                End If

                Dim hasIsDeletedField As Boolean = False

                ' For Task and Event children, an IsDeleted filter goes inside the subquery,
                ' joined with AND after a stored condition or else opening its own WHERE.
                ' hasIsDeletedField is passed on to SOQLCountIntoDataSet.
                If childObject.ToLower.Equals("task") Or childObject.ToLower.Equals("event") Then
                    hasIsDeletedField = True
                    Dim mdtChild As DataTable = DemandTools.StartupGlobals.DTGlobalMetaData.MetaDataTable(childObject)
                    If sfUtility.fieldExists(mdtChild, "field", "IsDeleted") Then
                        If useWhere Then
                            countStatement &= " AND (IsDeleted = FALSE)"
                        Else
                            countStatement &= " WHERE (IsDeleted = FALSE)"
                        End If
                    End If
                Else
                    hasIsDeletedField = False
                End If

                ' For example, the relationship Contacts on Account without stored conditions
                ' gives "SELECT Id, (SELECT Id FROM Contacts) FROM Account WHERE <main filter>",
                ' plus "AND (IsDeleted = FALSE)" when Account has that field.
                countStatement &= ") FROM " & m_Object & " WHERE " & wc3.wc_SOQL

                Dim mdt As DataTable = DemandTools.StartupGlobals.DTGlobalMetaData.MetaDataTable(m_Object)
                If sfUtility.fieldExists(mdt, "field", "IsDeleted") Then
                    countStatement &= " AND (IsDeleted = FALSE)"
                End If

                ' sfDT is new for each set row; its batch size is raised to 2000 for this query
                ' and restored afterwards.
                Dim holdBatchSize As Integer = sfDT.BatchSize
                sfDT.BatchSize = 2000
                ' On success, a parent row with no LinkCount row keeps its prior New_ value. On
                ' failure, every row gets "Error" and a log entry is written.
                If sfDT.SOQLCountIntoDataSet(mc18DataSet, "LinkCount", childLinkField, countStatement, hasIsDeletedField) Then

                    ' now populate the value field in the table
                    For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
                        If dr.GetChildRows("CountRelation").Length > 0 Then
                            ' The count is read from the childLinkField column of the first
                            ' LinkCount row that matches this parent's id.
                            dr("New_" & SD("field")) = dr.GetChildRows("CountRelation")(0).Item(childLinkField)
                        End If
                    Next
                Else
                    For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
                        dr("New_" & SD("field")) = "Error"
                    Next
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassImpact", "Count Sub Objects", m_Object, "Could not count sub objects")
                End If
                Application.DoEvents()
                sfDT.BatchSize = holdBatchSize

                ' The relation is removed before the table because a DataSet will not remove a
                ' table that still takes part in a relation.
                mc18DataSet.Relations.Remove("CountRelation")
                mc18DataSet.Tables.Remove("LinkCount")

                mc18DataSet.AcceptChanges()
            Next

            mc18DataSet.AcceptChanges()

            Dim ts As TimeSpan = Date.Now.Subtract(stt)
            Dim elapsedTime As String = ts.Seconds & "." & ts.Milliseconds
        End If

    End Sub

    ''' <summary>
    ''' Sums a numeric field of child records into New_&lt;field&gt; for each Sum set row. It uses
    ''' the LinkSum table and SumRelation, which are built and removed on each pass as in
    ''' countSubObjects.
    ''' </summary>
    Private Sub sumSubObjects()
        Dim stt As Date = Now
        If SetCond181.sc_SetDataSet.Tables(m_Object).Select("SetType = 'Sum'").Length > 0 Then
            For Each SD As DataRow In SetCond181.sc_SetDataSet.Tables(m_Object).Select("SetType = 'Sum'")
                Dim sfDT As New sForceDT
                ' SetValue is "relationship|field", so "Opportunities|Amount" gives relationship
                ' Opportunities and field Amount.
                Dim relationshipAndField As String() = SD("SetValue").ToString.Split("|"c)
                Dim relationship As String = relationshipAndField(0)
                Dim field As String = relationshipAndField(1)
                Dim useWhere As Boolean = SD("UseWhereData")

                Dim childLinkField As String = getLinkField(relationship)
                Dim childObject As String = getChildTable(relationship)
                Dim parentRelationship As String = getParentRelationship(childObject, childLinkField)

                ' build the sum table
                buildSumTable("LinkSum", field, childLinkField)


                ' add the data relation to the dataset
                If mc18DataSet.Relations.Contains("SumRelation") Then
                    mc18DataSet.Relations.Remove("SumRelation")
                    mc18DataSet.AcceptChanges()
                End If
                ' Unlike the count step, LinkSum holds one row per child record, linked to its
                ' parent through the childLinkField column.
                mc18DataSet.Relations.Add("SumRelation", mc18DataSet.Tables(m_Object).Columns("id"), mc18DataSet.Tables("LinkSum").Columns(childLinkField), False)

                'build the sum statement
                Dim sumStatement As String = "SELECT Id," & field & "," & childLinkField & " FROM " & childObject & " WHERE " & wc3(parentRelationship)


                ' The query selects Id, the summed field and the link field from the child object,
                ' filtered by wc3 for the parent relationship; stored conditions are appended with
                ' AND.
                If useWhere Then
                    Dim WhereCon As New DTdataStore.WhereConditionData
                    Dim o As Object = Nothing
                    Dim objDataStore As New DTdataStore
                    Dim WhereBase64 As String = ""
                    Dim whereCond As New WhereCond3

                    WhereBase64 = CStr(SD.Item("WhereData"))
                    objDataStore.DeSerializeBase64(WhereBase64, o, WhereCon.GetType)
                    WhereCon = o
                    whereCond.wc_Object = WhereCon.WhereObject
                    whereCond.wc_WhereDataSet = WhereCon.WhereDataSet
                    whereCond.wc_LoadWhere(WhereCon.WhereExpertMode)
                    sumStatement &= " AND " & whereCond.wc_SOQL
                End If

                Dim holdBatchSize As Integer = sfDT.BatchSize
                sfDT.BatchSize = 2000
                If sfDT.SoqlIntoDataSet(mc18DataSet, "LinkSum", sumStatement, False) Then

                    ' now populate the value field in the table
                    For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
                        ' Every parent row is written, even with no children. For example, child
                        ' values 100 and 250.5 store "350.5", and a parent with no children stores
                        ' "0".
                        Dim d As Double = 0
                        For Each sd1 As DataRow In dr.GetChildRows("SumRelation")
                            Dim dd As Double = util.DbVarAsDouble(sd1.Item(field))
                            d += dd
                        Next

                        dr("New_" & SD("field")) = util.DbVarAsString(d)
                    Next
                Else
                    For Each dr As DataRow In mc18DataSet.Tables(m_Object).Rows
                        dr("New_" & SD("field")) = "Error"
                    Next
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassImpact", "Sum Sub Objects", m_Object, "Could not sum sub objects")
                End If
                Application.DoEvents()
                sfDT.BatchSize = holdBatchSize

                mc18DataSet.Relations.Remove("SumRelation")
                mc18DataSet.Tables.Remove("LinkSum")

                mc18DataSet.AcceptChanges()
            Next


            Dim ts As TimeSpan = Date.Now.Subtract(stt)
            Dim elapsedTime As String = ts.Seconds & "." & ts.Milliseconds
        End If
    End Sub

    ''' <summary>
    ''' Looks up Field in ParentObject's metadata and returns its Relationship value. Any failure,
    ''' including no matching row, returns "".
    ''' </summary>
    Private Function getParentRelationship(ParentObject As String, Field As String) As String
        Dim result As String = ""
        Try
            result = StartupGlobals.DTGlobalMetaData.MetaDataTable(ParentObject).Select("Field = '" & Field & "'")(0).Item("Relationship")
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    Private Function getChildTable(RelationshipName As String) As String
        Dim result As String = ""
        Try
            ' A relationship name that matches no row makes index 0 throw, which the Catch turns
            ' into "".
            result = StartupGlobals.DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_Object).Select("relationshipName = '" & RelationshipName & "'")(0).Item("childSObject")
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses the same child relationship lookup as getChildTable but returns the link field name.
    ''' </summary>
    Private Function getLinkField(RelationshipName As String) As String
        Dim result As String = ""
        Try
            result = StartupGlobals.DTGlobalMetaData.ChildTableNoUpdateCreateFieldData(m_Object).Select("relationshipName = '" & RelationshipName & "'")(0).Item("field")
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Recreates the named table, dropping any existing copy first, with string columns Id and the
    ''' parent link field. CaseSensitive makes string comparisons in the table case-sensitive.
    ''' </summary>
    Private Sub buildCountTable(tableName As String, parentFieldName As String)
        If sfUtility.tabExists(mc18DataSet, tableName) Then
            mc18DataSet.Tables.Remove(tableName)
            mc18DataSet.AcceptChanges()
        End If

        Dim t As DataTable = mc18DataSet.Tables.Add(tableName)
        t.CaseSensitive = True

        Dim dcId As New DataColumn("Id", GetType(String))
        t.Columns.Add(dcId)

        Dim dcParentId As New DataColumn(parentFieldName, GetType(String))
        t.Columns.Add(dcParentId)

        t.AcceptChanges()
        mc18DataSet.AcceptChanges()
    End Sub

    Private Sub buildSumTable(tableName As String, fieldName As String, parentFieldName As String)

        If sfUtility.tabExists(mc18DataSet, tableName) Then
            mc18DataSet.Tables.Remove(tableName)
            mc18DataSet.AcceptChanges()
        End If

        Dim t As DataTable = mc18DataSet.Tables.Add(tableName)
        t.CaseSensitive = True

        Dim dcCounter As New DataColumn("Id", GetType(String))

        t.Columns.Add(dcCounter)

        Dim dcParentId As New DataColumn(parentFieldName, GetType(String))
        t.Columns.Add(dcParentId)

        ' The summed field is typed Double and defaults to 0, so a child row without that value
        ' adds nothing.
        Dim dcValue As New DataColumn(fieldName, GetType(Double))
        dcValue.DefaultValue = 0.0R
        t.Columns.Add(dcValue)

        t.AcceptChanges()
        mc18DataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Handles GetVariable for FormulaEval. A field matches when its dots replaced by "AlvoRix_dot"
    ''' equal the requested name, ignoring case, as downloadDone rewrote it. A null date column
    ''' yields New Date, and any other null yields "". An unmatched name leaves value unchanged.
    ''' </summary>
    Private Sub formula_GetVariable(ByVal name As String, ByRef value As Object) Handles FormulaEval.GetVariable

        Dim fields As String()
        fields = util.FieldsFromFormula(GlobalCurrentFormula, True)

        For Each f As String In fields
            If name.ToLower.Equals(f.Replace(".", "AlvoRix_dot").ToLower) Then
                value = GlobalDataRow(f)
                If Not IsDBNull(value) Then Exit Sub
                If mc18DataSet.Tables(m_Object).Columns(f).DataType.ToString.ToLower.EndsWith("datetime") Then
                    value = New Date
                Else
                    value = ""
                End If

                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists the functions used by Formula set rows. The text before the first "(" is recorded if
    ''' it names an evaluator function, ignoring case; otherwise "CustomFormula" is recorded. For
    ''' example, "LEFT([Name],3)" gives LEFT, while "[Amount]*(2)" gives CustomFormula. Duplicates
    ''' are removed, ignoring case.
    ''' </summary>
    Private Function GetFunctionsUsed() As List(Of String)

        Dim used As New List(Of String)

        Dim cFormula As String

        Dim functions As List(Of String) = Evaluator.getFunctionNames

        For Each No As DataRow In Me.SetCond181.sc_SetDataSet.Tables(m_Object).Rows
            If util.DbVarAsString(No.Item("SetType")).ToLower = "formula" Then
                cFormula = util.DbVarAsString(No.Item("SetValue"))
                If cFormula.IndexOf("(") <> -1 Then
                    Dim fName As String = cFormula.Substring(0, cFormula.IndexOf("("))
                    If functions.Contains(fName, StringComparer.OrdinalIgnoreCase) Then
                        used.Add(fName)
                    Else
                        used.Add("CustomFormula")
                    End If
                Else
                    used.Add("CustomFormula")
                End If
            End If
        Next

        used = used.Distinct(StringComparer.OrdinalIgnoreCase).ToList

        Return used

    End Function

#End Region

End Class
