' Shared helpers for the deduplication screens. They tidy field and value arrays before Salesforce
' writes and build or trim a CleanName match key on in-memory tables. They turn user, role, group
' and record type ids into display names using the global DTGlobalMetaData tables, which must be
' loaded first. The merge routines work on a DataSet table whose rows are split by the boolean
' filter "Master" / "Not Master", and each routine creates its own sForceDT for remote calls. The
' tree helpers count and prune duplicate groups in TreeViews, and the populate routines turn node
' Tags into ids and fill the matching table.
Imports salesforce
Imports DemandTools.StartupGlobals
Imports System.Text.RegularExpressions
Imports Janus.Windows.GridEX

Module ddwUtil

    ''' <summary>
    ''' Splits parallel field and data arrays by whether the data is empty. Each field whose dList
    ''' entry has zero length is appended to nList, and fList and dList are rebuilt with only the
    ''' non-empty pairs. For example, fList {A,B,C}, dList {"1","","3"} and nList Nothing give nList
    ''' {B}, fList {A,C} and dList {"1","3"}.
    ''' </summary>
    Public Sub cleanFlistDlistNlist(ByRef fList() As String, ByRef dList() As String, ByRef nList() As String)
        Dim i As Integer
        Dim y As Integer
        Dim invalidArray() As Integer
        Dim invalidCnt As Integer

        invalidArray = Nothing
        invalidCnt = 0

        If Not IsNothing(fList) Then
            Dim nCnt As Integer
            ' Appending starts after any names nList already holds, so repeated calls add to the
            ' same list.
            If IsNothing(nList) Then
                nCnt = 0
            Else
                nCnt = nList.Length
            End If

            For i = 0 To fList.Length - 1
                ' dList is indexed by fList's positions, so it must be at least as long as fList
                ' and hold no Nothing entries.
                Dim dLen As Integer = dList(i).Length
                If dLen.Equals(0) Then
                    ReDim Preserve invalidArray(invalidCnt)
                    invalidArray(invalidCnt) = i
                    invalidCnt = invalidCnt + 1
                End If
            Next


            ' When no value is empty the arrays are left untouched. When every value is empty,
            ' fList and dList both end up Nothing.
            If Not invalidCnt.Equals(0) Then
                Dim nFlist() As String = Nothing
                Dim nDlist() As String = Nothing
                Dim nFcnt As Integer = 0

                For Each x As Integer In invalidArray
                    ReDim Preserve nList(nCnt)
                    nList(nCnt) = fList(x)
                    nCnt = nCnt + 1
                Next

                For y = 0 To fList.Length - 1
                    If dList(y).Length > 0 Then
                        ReDim Preserve nFlist(nFcnt)
                        ReDim Preserve nDlist(nFcnt)
                        nFlist(nFcnt) = fList(y)
                        nDlist(nFcnt) = dList(y)
                        nFcnt = nFcnt + 1
                    End If
                Next

                fList = nFlist
                dList = nDlist
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reformats each value whose field type in metaTable starts with "date" (so both date and
    ''' datetime) into the ISO-like text "yyyy-MM-ddTHH:mm:ssZ". T and Z are not custom format
    ''' specifiers, so they are copied literally.
    ''' </summary>
    Public Sub cleanFlistDates(ByRef flist() As String, ByRef dlist() As String, ByVal metaTable As DataTable)
        Dim i As Integer
        Dim tVal As DateTime

        If Not IsNothing(flist) Then
            For i = 0 To UBound(flist)
                If getFieldType(metaTable, flist(i)).ToLower.StartsWith("date") Then
                    ' DateTime.Parse uses the current culture and throws FormatException on text
                    ' it cannot read. Nothing here catches that, so one bad value stops the whole
                    ' loop.
                    tVal = DateTime.Parse(dlist(i))
                    dlist(i) = tVal.ToString("yyyy-MM-ddTHH:mm:ssZ")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Overwrites an id column in place with readable names. Owner, creator and last-modifier ids
    ''' go through the user, role and group lookup, and record type ids become record type names.
    ''' Any other column is left as it is, so the column must accept string values for the handled
    ''' names.
    ''' </summary>
    Public Sub replaceFieldValue(ByRef datTable As DataTable, ByRef fName As String)
        Select Case fName.ToLower
            Case Is = "ownerid", "createdbyid", "lastmodifiedbyid"
                For Each datrow As DataRow In datTable.Rows
                    datrow(fName) = getUserNameFromObject(datrow(fName))
                Next
            Case Is = "recordtypeid"
                For Each datrow As DataRow In datTable.Rows
                    datrow(fName) = getRecordTypeName(datrow(fName))
                Next
            Case Else
                Return
        End Select
    End Sub


    ''' <summary>
    ''' Folds the values of the non-master rows into the master row for the listed fields, and
    ''' writes only the fields whose combined value differs from the master's. The merge rule comes
    ''' from each field's metadata type: plain strings are joined with a space, and text areas get a
    ''' CRLF and a bracketed "[&lt;object&gt; Dedupe Merge - value]" note. For multi-select
    ''' picklists, only values not already present are added. Any other type keeps the master value.
    ''' </summary>
    Public Sub mergeFieldsToMaster(ByRef objectDS As DataSet, ByVal mergeFields() As String, _
                                   ByRef metaDataSet As DataSet, ByVal objectType As String)
        '************************************************************************
        '* Description: Change for later.  This method pollute deduplication with sf vars.
        '************************************************************************

        Dim masterRow As DataRow
        Dim otherRows() As DataRow
        Dim aRow As DataRow
        Dim hasUpdateField As Boolean = False
        Dim updateFields() As String = Nothing
        Dim updateData() As String = Nothing
        Dim fieldChangeCount As Integer = 0
        Dim upDA() As String
        Dim mdtt() As String
        Dim masterVal As String
        Dim otherVal As String
        Dim mergeFieldsMCnt As Integer
        Dim m As Integer
        Dim cOb As New sForceDT

        ' Takes the first row matching the Master filter. If no row is flagged, indexing the empty
        ' result throws.
        masterRow = objectDS.Tables(objectType).Select("Master")(0)
        otherRows = objectDS.Tables(objectType).Select("Not Master")

        ReDim upDA(UBound(mergeFields))
        ReDim mdtt(UBound(mergeFields))

        ' mdtt starts as the master's current values and collects the merged results. upDA is
        ' filled but not read again in this routine.
        For mergeFieldsMCnt = 0 To UBound(mergeFields)
            upDA(mergeFieldsMCnt) = mergeFields(mergeFieldsMCnt)
            mdtt(mergeFieldsMCnt) = DbVarAsString(masterRow(mergeFields(mergeFieldsMCnt)))
        Next


        For Each aRow In otherRows
            For m = 0 To UBound(mergeFields)
                otherVal = DbVarAsString(aRow(mergeFields(m)))
                ' Empty values on a non-master row never change the master.
                If otherVal.Length > 0 Then
                    Select Case getMetaFieldType(metaDataSet, objectType, mergeFields(m)).ToLower
                        Case Is = "string"
                            mdtt(m) = mdtt(m) & " " & otherVal
                        Case Is = "textarea"
                            otherVal = "[" & objectType & " Dedupe Merge - " & otherVal & "]"
                            mdtt(m) = mdtt(m) & vbCrLf & otherVal
                        Case Is = "multipicklist"
                            Dim arrayVar() As String
                            arrayVar = Split(otherVal, ";")
                            For Each mVal As String In arrayVar
                                ' inList checks whether the value already appears in the
                                ' ';'-separated master string. For example, master "A;B" merged
                                ' with other "B;C" becomes "A;B;C".
                                If Not inList(mVal, mdtt(m), ";") Then
                                    mdtt(m) = mdtt(m) & ";" & mVal
                                End If
                            Next
                    End Select
                End If
            Next
        Next


        'clean new master string vals
        For m = 0 To UBound(mergeFields)
            ' Trimming drops the leading space or CRLF that appears when the master value was
            ' empty. For example, an empty text area merged with "x" for Account becomes "[Account
            ' Dedupe Merge - x]".
            mdtt(m) = mdtt(m).Trim
        Next
        'check if any updates


        For m = 0 To UBound(mergeFields)
            ' Values are compared as strings against the untouched master row, so a field counts
            ' as changed only if merging or trimming altered its text.
            If Not mdtt(m) = DbVarAsString(masterRow(mergeFields(m))) Then
                ReDim Preserve updateFields(fieldChangeCount)
                ReDim Preserve updateData(fieldChangeCount)
                updateFields(fieldChangeCount) = mergeFields(m)
                updateData(fieldChangeCount) = mdtt(m)
                fieldChangeCount += 1
            End If
        Next


        ' The log entry is written before the remote update, so the action is recorded even if
        ' UpdateObjects later fails.
        If Not IsNothing(updateFields) Then
            Dim LogEntry As New DTGlobals.LogFileEntry
            LogEntry.DemandToolsComponent = objectType & " Dedupe"
            LogEntry.Action = "Update Fields: " & strArray2CSV(updateFields, ",", "", "", "") & " Data: " & strArray2CSV(updateData, ",", "", "", "")
            LogEntry.SalesforceObject = objectType
            LogEntry.SalesforceOperation = "Update"
            LogEntry.ToID = masterRow("id")
            DTGlobalLogFile.WriteLog(LogEntry)
            ' The master is updated by its Id through sForceDT.UpdateObjects, using the parallel
            ' updateFields and updateData arrays.
            cOb.UpdateObjects(objectType, masterRow("Id"), "Id", True, updateFields, updateData, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Joins each condition in parentheses with AND, after a WHERE keyword. For example,
    ''' {"a=1","b=2"} builds "WHERE  (a=1) AND (b=2) AND", and cutting the last four characters
    ''' removes the trailing " AND".
    ''' </summary>
    Public Function buildWhereConds(ByVal whereArray() As String) As String
        Dim wStr As String

        wStr = "WHERE "

        ' With no conditions the result is an empty string rather than a bare WHERE, so callers
        ' can always append it.
        If IsNothing(whereArray) OrElse whereArray.Length = 0 Then
            Return ""
        End If

        For Each aw As String In whereArray
            wStr &= " (" & aw & ") AND"
        Next

        Return wStr.Substring(0, wStr.Length - 4)

    End Function

    ''' <summary>
    ''' Builds a "field is not blank" condition from the field's type in the object's global
    ''' metadata. Id and string fields compare to '' and date, datetime and numeric fields compare
    ''' to null. Other types return an empty string, meaning no condition.
    ''' </summary>
    Public Function getRestrictBlankFieldWhere(ByVal fName As String, ByVal baseObject As String) As String
        Dim dtMetaTableType As String
        Select Case getTypeFromField(DTGlobalMetaData.MetaDataTable(baseObject), fName)
            Case DTConstants.Datatype.Id
                dtMetaTableType = fName & " != ''"
            Case DTConstants.Datatype.datetime
                dtMetaTableType = fName & " != null"
            Case DTConstants.Datatype.date
                dtMetaTableType = fName & " != null"
            Case DTConstants.Datatype.currency, DTConstants.Datatype.double, DTConstants.Datatype.percent
                dtMetaTableType = fName & " != null"
            Case DTConstants.Datatype.[string]
                dtMetaTableType = fName & " != ''"
            Case Else
                dtMetaTableType = ""
        End Select

        Return dtMetaTableType
    End Function

    ''' <summary>
    ''' Same condition rules as the overload above, but the type comes from the parallel arrays:
    ''' tArray holds the type code at the index where fArray has the field name.
    ''' </summary>
    Public Function getRestrictBlankFieldWhere(ByVal fName As String, ByVal fArray() As String, ByVal tArray() As Integer) As String
        '************************************************************************
        '* Function: 	getRestrictBlankFieldWhere
        '* Description:	return and sql where cond that all a field to be null
        '* Return Value: string
        '************************************************************************

        Dim fxCnt As Integer = 0
        Dim dtFound As Boolean = False
        Dim dtMetaTableType As String

        ' The name match ignores case. After Exit For, fxCnt keeps the matching index that is used
        ' into tArray.
        For fxCnt = 0 To UBound(fArray)
            If fName.ToLower = fArray(fxCnt).ToLower Then
                dtFound = True
                Exit For
            End If
        Next

        ' A field absent from fArray yields an empty string, just like an unsupported type.
        If dtFound Then
            Select Case tArray(fxCnt)
                Case DTConstants.Datatype.Id
                    dtMetaTableType = fName & " != ''"
                Case DTConstants.Datatype.datetime
                    dtMetaTableType = fName & " != null"
                Case DTConstants.Datatype.date
                    dtMetaTableType = fName & " != null"
                Case DTConstants.Datatype.currency, DTConstants.Datatype.double, DTConstants.Datatype.percent
                    dtMetaTableType = fName & " != null"
                Case DTConstants.Datatype.[string]
                    dtMetaTableType = fName & " != ''"
                Case Else
                    dtMetaTableType = ""
            End Select
        Else
            dtMetaTableType = ""
        End If

        Return dtMetaTableType
    End Function


    ''' <summary>
    ''' Appends a suffix to each row's CleanName: an underscore followed by the concatenation of
    ''' every regex match found in matchField, lowercased and trimmed. For example, the pattern \d+
    ''' on "Suite 12 Bldg 4" turns CleanName "acme" into "acme_124". A row with no match still gets
    ''' a trailing "_".
    ''' </summary>
    Public Sub regExClean(ByRef ddwDataSet As DataSet, ByVal TableName As String, ByVal regExText As String, ByVal matchField As String)
        '************************************************************************
        '* Subroutine:	regExClean
        '* Description: Prep a table for dedupes
        '************************************************************************

        Dim ddwDataRow As DataRow
        Dim ddwDataTable As DataTable
        Dim strippingText As Regex
        Dim theMatches As MatchCollection
        Dim aMatch As Match
        Dim tVal As String

        'define strippingText
        strippingText = New Regex(regExText)

        ddwDataTable = ddwDataSet.Tables(TableName)

        For Each ddwDataRow In ddwDataTable.Rows
            tVal = ""
            theMatches = strippingText.Matches(DbVarAsString(ddwDataRow(matchField)))
            For Each aMatch In theMatches
                tVal &= aMatch.ToString
            Next
            ddwDataRow("CleanName") = ddwDataRow("CleanName") & "_" & tVal.ToLower.Trim
        Next

        ' Committing the edits leaves the rows Unchanged, so the key change is not seen as a
        ' pending modification of the data.
        ddwDataTable.AcceptChanges()
        ddwDataSet.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Builds a suffix such as " [value1 value2]" from a comma-separated list of column names, for
    ''' display next to a record. Names are not trimmed after the split, and record type ids are
    ''' shown by name.
    ''' </summary>
    Public Function getExtraFieldDisplay(ByRef datrow As DataRow, ByVal exFields As String) As String
        Dim aString As String
        If exFields.Length = 0 Then Return ""

        Try
            Dim vs As String
            Dim delimStr As Char() = {","}
            Dim exString As String = ""
            Dim ab() As String = exFields.Split(delimStr)
            For Each vs In ab
                aString = DbVarAsString(datrow(vs))
                If vs.ToLower.Equals("recordtypeid") Then
                    aString = getRecordTypeName(aString)
                End If
                exString = exString & aString & " "
            Next
            ' If every listed value is empty, no brackets are produced.
            If exString.Trim.Length > 0 Then
                Return " [" & exString.Trim & "]"
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Looks the id up in the global RecordType table. DBNull gives an empty string, and an id with
    ''' no match makes indexing the empty result throw, which is returned as "Unknown Record Type".
    ''' </summary>
    Public Function getRecordTypeName(ByVal recID As Object) As String
        If IsDBNull(recID) Then
            Return ""
        End If
        Try
            Return DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("id = '" & CStr(recID) & "'")(0)("Name")
        Catch ex As Exception
            Return "Unknown Record Type"
        End Try
    End Function

    ''' <summary>
    ''' For every non-master row, asks sForceDT to clone that row's child records of ObjType, linked
    ''' by ObjFieldName, onto the master id. Always returns True, since failures are not checked
    ''' here.
    ''' </summary>
    Public Function sfCloneMoveToMaster(ByVal AcctMergeDataSet As DataSet, ByVal MasterAccountID As String, _
                                   ByVal ObjType As String, ByVal FieldList As String, Optional ByVal MasterOwnerID As String = "", _
                                   Optional ByVal ObjFieldName As String = "AccountId", Optional ByVal TableName As String = "Account") As Boolean

        ' clone and move to master any children object of the other account objects....
        Dim cOb As New sForceDT
        Dim OtherAcctRow As DataRow

        For Each OtherAcctRow In AcctMergeDataSet.Tables(TableName).Select("Not Master")
            cOb.CloneAndMoveToMaster(ObjType, ObjFieldName, OtherAcctRow("Id"), MasterAccountID, FieldList, MasterOwnerID)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Moves child records of ObjType from each non-master row to the master. When LimitOwnerChange
    ''' is Nothing or empty, the plain move is used with no owner. Otherwise the re-parent call gets
    ''' the master owner and those rows.
    ''' </summary>
    Public Function sfObjectMoveToMaster(ByVal AcctMergeDataSet As DataSet, _
                                         ByVal MasterAccountID As String, ByVal ObjType As String, _
                                         ByVal MasterOwnerID As String, ByVal ObjFieldName As String, _
                                         ByVal TableName As String, Optional ByVal LimitOwnerChange As DataRow() = Nothing) As Boolean
        ' First we are going to move all related objects from the other accounts (1..n) to the master account...
        Dim cOb As New sForceDT
        Dim OtherAcctRow As DataRow

        For Each OtherAcctRow In AcctMergeDataSet.Tables(TableName).Select("Not Master")
            If IsNothing(LimitOwnerChange) Then
                cOb.MoveObjectToMaster(MasterAccountID, ObjType, OtherAcctRow("Id"), "", ObjFieldName)
            ElseIf LimitOwnerChange.Length = 0 Then
                cOb.MoveObjectToMaster(MasterAccountID, ObjType, OtherAcctRow("Id"), "", ObjFieldName)
            Else
                cOb.MoveObjectToMasterReParent(MasterAccountID, ObjType, OtherAcctRow("Id"), MasterOwnerID, ObjFieldName, LimitOwnerChange)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Inserts one Account named with the "***DELETE DemandTools" marker and returns whatever
    ''' InsertObject gives back for it.
    ''' </summary>
    Public Function acctFixBuildDeleteAccount() As String

        Dim aFnames As String() = {"Name"} 'field list
        Dim aFvals As String() = {"***DELETE DemandTools"} 'data
        Dim objSfDt As New sForceDT
        acctFixBuildDeleteAccount = objSfDt.InsertObject("Account", aFnames, aFvals, Nothing)
    End Function

    ''' <summary>
    ''' Maps the cached active status to a Boolean. Active and Unknown count as active, Inactive and
    ''' Group do not, and any other status falls back to isActive with defaultErrorValue.
    ''' </summary>
    Public Function isOwnerActive(ByRef ownerId As String, Optional ByVal defaultErrorValue As Boolean = False) As Boolean
        Select Case DTGlobalMetaData.UserMetaInforation.GetActiveStatus(ownerId)
            Case DTConstants.ActiveStatus.Active
                Return True
            Case DTConstants.ActiveStatus.Inactive
                Return False
            Case DTConstants.ActiveStatus.Unknown
                Return True
            Case DTConstants.ActiveStatus.Group
                Return False
            Case Else
                Return DTGlobalMetaData.UserMetaInforation.isActive(ownerId, defaultErrorValue)
        End Select
    End Function

    ''' <summary>
    ''' Collects each child node's Tag as an Account id and fills the Account table. The select list
    ''' comes from that table's own columns, so the table must already define the fields to fetch.
    ''' </summary>
    Public Sub populateAccountTableDataSet(ByRef aDatSet As DataSet, ByRef acctNode As TreeNode)
        Dim aNode As TreeNode
        Dim Accounts() As String = Nothing
        Dim AccountCount As Integer = 0
        Dim sObject As New sForceDT
        Dim selectFstring As String

        ' Account tags are used whole, unlike the opportunity, contact and lead versions, which
        ' drop the first two characters of each Tag. With no child nodes, the id array stays
        ' Nothing.
        For Each aNode In acctNode.Nodes
            ReDim Preserve Accounts(AccountCount)
            Accounts(AccountCount) = CStr(aNode.Tag)
            AccountCount += 1
        Next

        selectFstring = csvColList(aDatSet.Tables("Account"))

        sObject.RetreiveIntoDataSet(aDatSet, selectFstring, "Account", Accounts, "")
    End Sub

    Public Sub populateOpTableDataSet(ByRef opDatSet As DataSet, ByRef opNode As TreeNode)
        Dim aNode As TreeNode
        Dim ops() As String = Nothing
        Dim OpCount As Integer = 0
        Dim sObject As New sForceDT
        Dim selectFstring As String

        ' Each Tag must be at least two characters long, or Substring(2) throws.
        For Each aNode In opNode.Nodes
            ReDim Preserve ops(OpCount)
            ops(OpCount) = aNode.Tag.ToString.Substring(2)
            OpCount += 1
        Next

        selectFstring = csvColList(opDatSet.Tables("Opportunity"))

        sObject.RetreiveIntoDataSet(opDatSet, selectFstring, "Opportunity", ops, "")
    End Sub

    ''' <summary>
    ''' Shortens each Account row's CleanName to its first nulLetters characters, lowercased and
    ''' trimmed. Math.Min keeps short names whole. For example, nulLetters 3 turns "Acme Corp" into
    ''' "acm" and leaves "ab" as "ab". Only the "Account" table is touched, whatever the data set
    ''' holds.
    ''' </summary>
    Public Sub cleanDDWfirstLetters(ByRef ddwDataset As DataSet, ByVal nulLetters As Integer)
        '************************************************************************
        '* Subroutine:	cleanFirstLetters
        '* Description: Strip off free letters on a prepped table
        '************************************************************************

        Dim ddwTable As DataTable
        Dim ddwDataRow As DataRow
        Dim saveVal As String


        For Each ddwDataRow In ddwDataset.Tables("Account").Rows
            saveVal = DbVarAsString(ddwDataRow("CleanName"))
            ddwDataRow("CleanName") = saveVal.Substring(0, Math.Min(nulLetters, saveVal.Length)).ToLower.Trim
        Next


    End Sub

    ''' <summary>
    ''' Resolves an id to a display name by checking the global User table first, then UserRole,
    ''' shown with a "Role:" prefix and its rollup description, then Group, shown with a "Group:"
    ''' prefix. The first match wins.
    ''' </summary>
    Public Function getUserNameFromObject(ByVal userIdObj As Object) As String
        Dim dRows() As DataRow
        Dim outStr As String = ""

        Try
            'check user table
            dRows = DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & userIdObj & "'")
            If dRows.Length > 0 Then
                outStr = CStr(dRows(0)("name"))
                Return outStr
            End If

            'check user role
            dRows = DTGlobalMetaData.UserRoleMetaData.Tables("UserRole").Select("id = '" & userIdObj & "'")
            If dRows.Length > 0 Then
                outStr = "Role:" & dRows(0)("RollupDescription")
                Return outStr
            End If

            'check queues
            dRows = DTGlobalMetaData.GroupMetaData.Tables("Group").Select("id = '" & userIdObj & "'")
            If dRows.Length > 0 Then
                outStr = "Group:" & dRows(0)("Name")
                Return outStr
            End If


        Catch ex As Exception
            outStr = "Unknown User"
        End Try
        Return outStr
    End Function

    ''' <summary>
    ''' Halves runs of spaces until the length stops changing. For example, "a    b" with four
    ''' spaces becomes "a  b", then "a b", and the third pass changes nothing, so it returns.
    ''' </summary>
    Function CleanDoubleSpaces(spaceStr As String) As String
        Dim retStr As String
        '************************************************************************
        ' Function: 	CleanDoubleSpaces
        ' Description:	recursive function to clean up double spaces
        ' Return Value: string
        ' Parameters: 	string
        '************************************************************************

        retStr = spaceStr.Replace("  ", " ")
        If retStr.Length <> spaceStr.Length Then
            retStr = CleanDoubleSpaces(retStr)
        Else
            Return retStr
        End If
        Return retStr

    End Function

    ''' <summary>
    ''' DBNull.ToString is empty, so null values become "". A missing column throws inside the Try
    ''' and also gives "".
    ''' </summary>
    Public Function getValAsString(datRow As DataRow, fieldName As String) As String
        '************************************************************************
        ' Description: Based on val function avoiding nulls
        '************************************************************************
        Dim strVar As String
        Try
            strVar = datRow(fieldName).ToString
        Catch
            strVar = ""
        End Try
        Return strVar
    End Function


    ''' <summary>
    ''' An empty or Nothing name makes Substring throw or fail, and that is returned as "".
    ''' </summary>
    Public Function getFirstInitial(Firstname As String) As String
        '************************************************************************
        '* Function: 	firstInitial
        '* Description:  return the first letter of a string fName
        '************************************************************************

        Dim aSub As String
        Try
            aSub = Firstname.Substring(0, 1).ToLower
        Catch ex As Exception
            aSub = ""
        End Try
        Return aSub
    End Function

    ''' <summary>
    ''' Builds a one-table DataSet of Account Id and Name for the AccountId values in the given
    ''' rows, so getAccountName can later look names up locally.
    ''' </summary>
    Public Function BuildAccountNameLookup(ByRef datarows() As DataRow) As DataSet
        '************************************************************************
        '* Function: 	BuildAccountNameLookup
        '* Description:	build a dataset for lead/cont/opp account lookups
        '* Return Value: dataset
        '************************************************************************

        Dim accountLefDs As New DataSet
        Dim AccDT As DataTable
        Dim AIdCol As New System.Data.DataColumn("Id")
        Dim NameCol As New System.Data.DataColumn("Name")

        Dim accountDataRow As DataRow
        ' The sentinel only has to differ from any real id on the first row. Duplicates are
        ' skipped only when they are adjacent, so rows should be sorted by AccountId. For example,
        ' A,A,B,A fetches A,B,A.
        Dim lastAccountId As String = "ZZZZZZZZZZZZZZZZZZZZZZZ"
        Dim AccountIDCSVString() As String = Nothing
        Dim AccountCnt As Integer = 0
        Dim SelectFieldList As String = "Id,Name"
        Dim sfUtils As New sForceDT

        '***********************************************************************
        '* define Id column
        '***********************************************************************
        AIdCol.DataType = System.Type.GetType("System.String")
        '***********************************************************************
        '* define Name column
        '***********************************************************************
        NameCol.DataType = System.Type.GetType("System.String")
        '***********************************************************************
        '* create table
        '***********************************************************************
        With accountLefDs.Tables.Add("Account")
            .Columns.Add(AIdCol)
            .Columns.Add(NameCol)
            .AcceptChanges()
        End With
        accountLefDs.AcceptChanges()

        For Each accountDataRow In datarows
            If accountDataRow("AccountId") <> lastAccountId Then
                ReDim Preserve AccountIDCSVString(AccountCnt)
                AccountIDCSVString(AccountCnt) = CStr(accountDataRow("AccountId"))
                AccountCnt += 1
            End If
            lastAccountId = CStr(accountDataRow("AccountId"))
        Next

        ' With no rows nothing is fetched, and an empty Account table with its two columns is
        ' returned.
        If Not IsNothing(AccountIDCSVString) Then sfUtils.RetreiveIntoDataSet(accountLefDs, SelectFieldList, "Account", AccountIDCSVString, "")

        Return accountLefDs

    End Function

    ''' <summary>
    ''' Reads a name from a BuildAccountNameLookup result. An unknown id makes the (0) index fail,
    ''' and that is returned as "".
    ''' </summary>
    Public Function getAccountName(ByRef acctLookup As DataSet, ByVal AccountId As String) As String
        Try
            Return acctLookup.Tables("Account").Select("Id = '" & AccountId & "'")(0)("Name")
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Counts second-level groups that have at least two checked children, meaning groups still
    ''' holding something to merge. The lead tree below does the same one level higher.
    ''' </summary>
    Public Function countDDWContactTree(ByRef treeName As TreeView) As Integer
        Dim aNode As TreeNode
        Dim cNode As TreeNode
        Dim ucCnt As Integer = 0
        For Each aNode In treeName.Nodes
            For Each cNode In aNode.Nodes
                If CountCheckedNodes(cNode) >= 2 Then
                    ucCnt += 1
                End If
            Next
        Next
        Return ucCnt
    End Function

    Public Function countDDWLeadTree(ByRef treeName As TreeView) As Integer
        Dim aNode As TreeNode
        Dim ucCnt As Integer = 0
        For Each aNode In treeName.Nodes
            If CountCheckedNodes(aNode) >= 2 Then
                ucCnt += 1
            End If
        Next
        Return ucCnt
    End Function


    ''' <summary>
    ''' Rebuilds the tree so it holds only second-level groups with at least two checked children.
    ''' Those groups are moved up to the top level. newNode is a holding parent that never goes into
    ''' the TreeView.
    ''' </summary>
    Public Sub cleanDDWContactTree(ByRef treeName As TreeView)

        Dim aNode As TreeNode
        Dim cNode As TreeNode

        Dim newNode As New TreeNode

        ' BeginUpdate and EndUpdate stop the control from redrawing during the clear and refill.
        treeName.BeginUpdate()
        For Each aNode In treeName.Nodes
            For Each cNode In aNode.Nodes
                If CountCheckedNodes(cNode) >= 2 Then
                    newNode.Nodes.Add(OnlyCheckedNodes(cNode))
                End If
            Next
        Next
        treeName.Nodes.Clear()
        For Each cNode In newNode.Nodes
            ' A TreeNode can belong to only one collection, so each node is cloned before it goes
            ' back into the TreeView instead of being moved from the holding node.
            treeName.Nodes.Add(cNode.Clone)
        Next
        treeName.EndUpdate()

    End Sub

    ''' <summary>
    ''' Lead version of the pruning: top-level groups with at least two checked children are kept,
    ''' and everything else is dropped.
    ''' </summary>
    Public Sub cleanDDWleadTree(ByRef treeName As TreeView)

        Dim aNode As TreeNode
        Dim newNode As New TreeNode

        treeName.BeginUpdate()
        For Each aNode In treeName.Nodes
            If CountCheckedNodes(aNode) >= 2 Then
                newNode.Nodes.Add(OnlyCheckedNodes(aNode))
            End If
        Next
        treeName.Nodes.Clear()
        For Each aNode In newNode.Nodes
            treeName.Nodes.Add(aNode.Clone)
        Next
        treeName.EndUpdate()

    End Sub

    ''' <summary>
    ''' Counts only direct children. Checked grandchildren are not included.
    ''' </summary>
    Public Function CountCheckedNodes(ByRef BaseNode As TreeNode) As Integer
        Dim ucCnt As Integer = 0
        Dim aNode As TreeNode
        For Each aNode In BaseNode.Nodes
            If aNode.Checked Then ucCnt += 1
        Next
        Return ucCnt
    End Function

    ''' <summary>
    ''' Adds the Task count and the Event count linked through WhoId, the field that points
    ''' activities at a lead or contact.
    ''' </summary>
    Public Function ContactCountEventTasks(ContID As String) As Integer
        '************************************************************************
        '* Function: 	ContactCountEventTasks
        '* Description:	return the count of tasks and events for a lead or contact
        '* Return Value: Integer
        '* Parameters: 	ContactID
        '************************************************************************

        Dim lcCnt As Integer = 0
        Dim sfu As New sForceDT

        lcCnt += sfu.CountSubObjects("Task", ContID, "WhoId")
        lcCnt += sfu.CountSubObjects("Event", ContID, "WhoId")
        Return lcCnt
    End Function

    ''' <summary>
    ''' Same sum, but through WhatId, the related-record link used for opportunities.
    ''' </summary>
    Public Function OpCountEventTasks(OpID As String) As Integer
        '************************************************************************
        '* Function: 	OpCountEventTasks
        '* Description:	return the count of tasks and events for an opportunity
        '* Return Value: Integer
        '* Parameters: 	OpportunityID
        '************************************************************************

        Dim lcCnt As Integer = 0
        Dim sfu As New sForceDT

        lcCnt += sfu.CountSubObjects("Task", OpID, "WhatId")
        lcCnt += sfu.CountSubObjects("Event", OpID, "WhatId")
        Return lcCnt
    End Function

    ''' <summary>
    ''' Same pattern as the Account version, filling the Contact table from node Tags with their
    ''' first two characters removed.
    ''' </summary>
    Public Sub populateContactTableDataSet(ByRef aDatSet As DataSet, ByRef contNode As TreeNode)
        Dim aNode As TreeNode
        Dim contacts() As String = Nothing
        Dim cCount As Integer = 0
        Dim sObject As New sForceDT
        Dim selectFstring As String

        For Each aNode In contNode.Nodes
            ReDim Preserve contacts(cCount)
            contacts(cCount) = CStr(aNode.Tag).Substring(2)
            cCount += 1
        Next
        selectFstring = csvColList(aDatSet.Tables("Contact"))

        sObject.RetreiveIntoDataSet(aDatSet, selectFstring, "Contact", contacts, "")
    End Sub

    ''' <summary>
    ''' Lead version of the same fill. Each Tag must be a string of at least two characters, and the
    ''' Lead table's columns decide which fields are fetched.
    ''' </summary>
    Public Sub populateLeadTableDataSet(ByRef aDatSet As DataSet, ByRef leadNode As TreeNode)
        Dim aNode As TreeNode
        Dim leads() As String = Nothing
        Dim lCount As Integer = 0
        Dim sObject As New sForceDT
        Dim selectFstring As String

        For Each aNode In leadNode.Nodes
            ReDim Preserve leads(lCount)
            leads(lCount) = CStr(aNode.Tag).Substring(2)
            lCount += 1
        Next
        selectFstring = csvColList(aDatSet.Tables("Lead"))

        sObject.RetreiveIntoDataSet(aDatSet, selectFstring, "Lead", leads, "")
    End Sub

End Module
