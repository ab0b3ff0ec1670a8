' Converts between Salesforce sObjects and ADO.NET DataSets, builds SOQL filter fragments, turns
' 15-character record IDs into 18-character form and back, builds typed DataTables from field
' metadata, writes tables to CSV and searches WinForms tree nodes. Field type codes come from
' describeSObject calls or from metadata DataTables (columns field, soapType, label, relationship,
' reference2, updateable). typeMatch turns those codes into column types, so the buildTypeList,
' getTypeArray and BuildDumpDataTable families share one mapping. Query results pass from sObject
' arrays through LoadXData into rows, and the table's column names, including dotted relationship
' paths, decide which XML elements are kept. Many routines read shared state: the logged-in
' binding, current user variables, the org control DataSet and the cached user, group, record type
' and campaign metadata.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Windows.Forms
Imports salesforce.Sforce
Module sfUtility
    ''' <summary>
    ''' Adds the current user's record type limit to a SOQL string. The table name is the word after
    ''' "from". The RecordTypeLimits rows for that object and user become an IN list or a single
    ''' equality, placed before any trailing ORDER BY or LIMIT. Example: "Select Id From Account
    ''' order by Name" with two limit rows yields "Select Id From Account WHERE RecordTypeId IN
    ''' ('x','y') order by Name". With no matching rows, or on any exception, the input comes back
    ''' unchanged.
    ''' </summary>
    Public Function addRecordTypeLimit(inSQL As String) As String
        Const NO_TABLE_NAME_FOUND = "None Found"
        Dim TableName As String = NO_TABLE_NAME_FOUND
        Dim RecordTypeLim = New Text.StringBuilder
        Try
            Dim RecordTypeLimits As DataRow()
            ' Adding 5 skips "from" and the single space after it, so the table name starts here;
            ' in the example "from" is found at index 10 and the name starts at 15.
            Dim tempID As Integer = inSQL.ToLower.IndexOf("from") + 5
            Dim TableEndPos As Integer = inSQL.Substring(tempID).ToLower.IndexOf(" ")
            ' When no space follows the table name, the rest of the string is the name.
            If TableEndPos > 0 Then
                TableName = inSQL.Substring(tempID, TableEndPos)
            Else
                TableName = inSQL.Substring(tempID)
            End If

            ' Both the object name and the current user ID must match, so limits apply per user.
            RecordTypeLimits = globalOrgControlDataSet.Tables("RecordTypeLimits").Select("sfObject = '" & TableName & "' AND OwnerId = '" & DTGlobalUserVars.CurrentUserID & "'")
            If RecordTypeLimits.Length > 1 Then
                RecordTypeLim.Append("RecordTypeId IN (")
                For Each dRow As DataRow In RecordTypeLimits
                    RecordTypeLim.Append("'")
                    RecordTypeLim.Append(dRow.Item("RecordTypeId"))
                    RecordTypeLim.Append("',")
                Next
                ' Drops the comma left after the last appended ID before the list is closed.
                RecordTypeLim.Length -= 1
                RecordTypeLim.Append(")")
            ElseIf RecordTypeLimits.Length > 0 Then
                RecordTypeLim.Append("RecordTypeId = '" & RecordTypeLimits(0).Item("RecordTypeId") & "'")
            Else
                Return inSQL
            End If
            ' tailPos starts at the end of the string and moves back to the earlier of ORDER BY
            ' and LIMIT found after the table name. This puts the new condition inside the filter
            ' part rather than after the sorting or limiting clause; in the example it becomes 22.
            Dim tailPos As Integer = inSQL.Length
            For Each clauseWord As String In {" order by ", " limit "}
                Dim clausePos As Integer = inSQL.ToLower.LastIndexOf(clauseWord)
                If clausePos > tempID AndAlso clausePos < tailPos Then tailPos = clausePos
            Next
            ' Any "where" past the second character counts as an existing WHERE clause, so the
            ' limit is joined with AND; otherwise a new WHERE is inserted.
            If inSQL.ToLower.IndexOf("where") > 1 Then
                Return inSQL.Substring(0, tailPos) & " AND " & RecordTypeLim.ToString & inSQL.Substring(tailPos)
            Else
                Return inSQL.Substring(0, tailPos) & " WHERE " & RecordTypeLim.ToString & inSQL.Substring(tailPos)
            End If
        Catch ex As Exception
            Return inSQL
        End Try
    End Function

    ''' <summary>
    ''' Builds an sObject for create or update calls: each name in flist becomes an XML element
    ''' whose text is the value at the same index of dlist, so dlist needs at least as many entries
    ''' as flist. The elements come from a scratch XmlDocument and serve only as the Any payload;
    ''' nulllist, when given, becomes fieldsToNull.
    ''' </summary>
    Public Function buildSobject(flist As String(), dlist As String(), tableName As String, objID As String, Optional nulllist As String() = Nothing) As sObject

        Dim tempXml As New XmlDocument()
        Dim element() As XmlElement = Nothing
        ReDim Preserve element(UBound(flist))
        For i As Integer = 0 To UBound(flist)
            element(i) = tempXml.CreateElement(flist(i))
            element(i).InnerText = dlist(i)
        Next

        Dim newSobject As New sObject
        newSobject.type = tableName
        newSobject.Id = objID
        newSobject.Any = element
        If IsNothing(nulllist) = False Then
            newSobject.fieldsToNull = nulllist
        End If
        Return newSobject
    End Function

    ''' <summary>
    ''' Removes repeated values from a semicolon-delimited multi-select value and keeps first
    ''' occurrences in their order. Outer semicolons are trimmed first, so "a;b;" does not yield an
    ''' empty last item. A value that inList finds in the text built so far is skipped. Any
    ''' exception returns an empty string.
    ''' </summary>
    Function cleanMultiSelect(curVal As String) As String
        'Delimiter is a semi-colon (;)
        Dim cleanSelect As String = ""
        Try
            curVal = curVal.Trim(";")
            Dim parsedVals As String() = curVal.Split(";")

            For Each val As String In parsedVals
                If inList(val, cleanSelect, ";") Then
                Else
                    cleanSelect &= val & ";"
                End If
            Next
            Return cleanSelect.Trim(";")
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Looks up a field's soapType code in the metadata table named tableName. A missing table, a
    ''' missing field or a non-numeric value all fall back to 5, which typeMatch maps to String.
    ''' </summary>
    Function getTypeFromField(ByRef dSet As DataSet, tableName As String, fieldName As String) As Integer
        Try
            Return CInt(dSet.Tables(tableName).Select("field = '" & fieldName & "'")(0).Item("soapType"))
        Catch ex As Exception
            Return 5
        End Try
    End Function
    ''' <summary>
    ''' Same lookup on a DataTable already in hand, with the fallback code chosen by the caller.
    ''' </summary>
    Function getTypeFromField(ByRef datTable As DataTable, fieldName As String, Optional errorReturn As Integer = 5) As Integer
        Try
            Return CInt(datTable.Select("field = '" & fieldName & "'")(0).Item("soapType"))
        Catch ex As Exception
            Return errorReturn
        End Try
    End Function
    ''' <summary>
    ''' Passes each of the four ID columns found in the table to replaceFieldValue; absent columns
    ''' are skipped, so any subset works.
    ''' </summary>
    Public Sub ChangeIDsToTextForDataTable(tabName As DataTable)
        Dim testCol As String
        Dim Cols = {"ownerid", "createdbyid", "lastmodifiedbyid", "recordtypeid"}
        For Each testCol In Cols
            If colExists(tabName, testCol) Then
                replaceFieldValue(tabName, testCol)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rewrites every value in idField into 18-character form. Each value is cut to its first 15
    ''' characters and FixID rebuilds the suffix, so existing 18-character IDs get their suffix
    ''' computed again. Rows whose value is null or shorter than 15 characters fail inside the Try
    ''' and are left as they were. AcceptChanges then records the edits as the table's original
    ''' values.
    ''' </summary>
    Public Sub fixIDsDataSet(ByRef dSet As DataSet, ByVal tabName As String, ByVal idField As String)
        Dim tempID As String
        For Each drow As DataRow In dSet.Tables(tabName).Rows
            Try
                tempID = drow.Item(idField)
                tempID = tempID.Substring(0, 15)
                tempID = FixID(tempID)
                drow.Item(idField) = tempID
            Catch ex As Exception
            End Try
        Next
        dSet.Tables(tabName).AcceptChanges()
    End Sub
    ''' <summary>
    ''' Same as the overload above, with the column chosen by ordinal.
    ''' </summary>
    Public Sub fixIDsDataSet(ByRef dSet As DataSet, ByVal tabName As String, ByVal idField As Integer)
        Dim tempID As String
        For Each drow As DataRow In dSet.Tables(tabName).Rows
            Try
                tempID = drow.Item(idField)
                tempID = tempID.Substring(0, 15)
                tempID = FixID(tempID)
                drow.Item(idField) = tempID
            Catch ex As Exception
            End Try
        Next
        dSet.Tables(tabName).AcceptChanges()
    End Sub
    ''' <summary>
    ''' Only IDs of exactly 15 characters are extended; every other length is returned untouched,
    ''' which also keeps short strings away from FixID.
    ''' </summary>
    Public Function Force18CharSalesforceId(inId As String) As String
        If Not inId.Length.Equals(15) Then
            Return inId
        End If
        Return FixID(inId)
    End Function
    ''' <summary>
    ''' Appends the three-character case-safe suffix to a 15-character ID. The ID is split into
    ''' three 5-character chunks. Each chunk becomes a 5-bit number in which an uppercase letter is
    ''' a 1 bit and the chunk's last character is the most significant bit. That number indexes A-Z
    ''' followed by 0-5. Example: chunk "Abcde" gives bits "00001" = 1, which maps to "B". Input
    ''' shorter than 15 characters throws from ToCharArray.
    ''' </summary>
    Public Function FixID(InID As String) As String
        Dim result As String = ""
        Dim LookUp01(32) As String
        Dim i As Integer
        Dim Chunk() As Char, RetStr As Byte

        ' Indices 0-25 hold A-Z and 26-31 hold the digits 0-5, covering every 5-bit value.
        For i = 65 To 90
            LookUp01(i - 65) = Chr(i)
        Next
        For i = 48 To 53
            ' i - 22 places character codes 48-53 ("0" to "5") at indices 26-31.
            LookUp01(i - 22) = Chr(i)
        Next

        For i = 0 To 2
            Chunk = InID.ToCharArray(i * 5, 5)
            ' The base-2 parse turns the five bits into a value from 0 to 31.
            RetStr = Convert.ToByte(ConvertChunkToBitString(Chunk), 2)
            result &= LookUp01(RetStr)
        Next

        Return InID & result
    End Function
    ''' <summary>
    ''' Reads the chunk from its last character to its first, so Chunk(4) becomes the leftmost bit.
    ''' Only Char.IsUpper counts as 1; digits and lowercase letters give 0.
    ''' </summary>
    Private Function ConvertChunkToBitString(ByRef Chunk As Char()) As String
        Dim i As Integer
        Dim RetStr As String = ""

        For i = 4 To 0 Step -1
            If Char.IsUpper(Chunk(i)) Then
                RetStr &= "1"
            Else
                RetStr &= "0"
            End If
        Next
        Return RetStr
    End Function
    ''' <summary>
    ''' Computes the same suffix as FixID by a different route. Positions 15 down to 1 (1-based Mid)
    ''' are folded into tempVal by doubling, so within each chunk the highest position ends up as
    ''' the most significant bit. When j reaches 11, 6 and 1 a chunk is complete. Its letter is
    ''' prepended, which leaves the letter for positions 1-5 first.
    ''' </summary>
    Public Function FixID2(InID As String) As String
        Dim retStr As String = ""
        Dim LookUp01 As String, LookUp02 As String
        Dim tempVal As Integer, j As Integer

        LookUp02 = "ABCDEFGHIJKLMNOPQRSTUVWXYZ012345"
        LookUp01 = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

        tempVal = 0
        For j = 15 To 1 Step -1
            ' Math.Sign turns InStr's position into 1 for a character in A-Z and into 0 for one
            ' that is not found.
            tempVal = (2 * tempVal) + Math.Sign(InStr(1, LookUp01, Mid(InID, j, 1)))
            If j Mod 5 = 1 Then
                retStr = Mid(LookUp02, tempVal + 1, 1) & retStr
                tempVal = 0
            End If
        Next
        retStr = InID & retStr

        Return retStr
    End Function
    ''' <summary>
    ''' Restores the letter case of an 18-character ID's first 15 characters from its suffix, the
    ''' reverse of FixID. Each suffix character, uppercased so a lowercased ID still works, gives a
    ''' 5-bit value. Bit 16 controls the chunk's last character and bit 1 its first. A set bit
    ''' uppercases the character, while a clear bit keeps it as given. Example: suffix "BAA"
    ''' uppercases only the first character. Input shorter than 18 characters throws.
    ''' </summary>
    Public Function SfdcIdCaseFix(ByVal inId As String) As String
        Dim outId(14) As Char
        Dim retID As String, j As Integer
        Dim curVal As Integer, k As Integer, bitset As Integer

        retID = inId.Substring(15).ToUpper

        For j = 0 To 2
            ' A suffix character outside A-Z and 0-5 gives -1, which has every bit set, so that
            ' whole chunk is uppercased.
            curVal = "ABCDEFGHIJKLMNOPQRSTUVWXYZ012345".IndexOf(retID.Substring(j, 1), StringComparison.Ordinal)
            bitset = 16
            For k = ((5 * j) + 4) To (5 * j) Step -1
                If (bitset And curVal) <> 0 Then
                    outId(k) = Char.ToUpper(inId.Chars(k))
                Else
                    outId(k) = inId.Chars(k)
                End If
                ' Halving steps the mask through 16, 8, 4, 2 and 1 in step with the five
                ' positions, from last to first.
                bitset = bitset / 2
            Next
        Next

        Return New String(outId) & retID
    End Function
    ''' <summary>
    ''' Adds one row per non-null sObject with its Id, when the table has an Id column, and a child
    ''' count read from the second element of Any. That element is expected to hold a "size" child,
    ''' as a nested query result does. When the element has no children or no size, GetElementCount
    ''' gives "0". Each Any must have at least two elements, since curAny(1) is read outside any
    ''' Try.
    ''' </summary>
    Public Sub SObjectCountSubObjects(ByRef sObj() As sObject, ByRef sDatTable As DataTable, ByVal countField As String)
        Dim tRow As DataRow
        For Each tSobj As sObject In sObj
            If IsNothing(tSobj) = False Then
                tRow = sDatTable.NewRow
                Dim curAny() As XmlElement
                curAny = tSobj.Any

                If colExists(sDatTable, "Id") Then
                    tRow.Item("Id") = tSobj.Id
                End If
                tRow.Item(countField) = GetElementCount(curAny(1))
                sDatTable.Rows.Add(tRow)
            End If
        Next
        sDatTable.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Returns the text of the first "size" descendant; no children, or any failure including a
    ''' null element, gives "0".
    ''' </summary>
    Private Function GetElementCount(ByVal countElement As XmlElement) As String
        Try
            If countElement.HasChildNodes Then
                Return countElement.GetElementsByTagName("size").Item(0).InnerText
            Else
                Return ("0")
            End If
        Catch ex As Exception
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' Appends one row per non-null sObject. pullFields, taken from the table's columns through
    ''' arrayColList, decides which XML elements are copied, so the table's columns control what is
    ''' kept. Id is copied from the sObject itself. The two AcceptChanges calls leave the new rows
    ''' Unchanged.
    ''' </summary>
    Public Sub sObject2DataSet(ByRef sObj() As sObject, ByRef sDatSet As DataSet, ByVal tableName As String)
        Dim curAny() As XmlElement
        Dim tRow As DataRow
        Dim j As Integer
        Dim pullFields() As String = arrayColList(sDatSet.Tables(tableName))
        Dim sDatTab As DataTable = sDatSet.Tables(tableName)
        For Each tSobj As sObject In sObj
            If IsNothing(tSobj) = False Then
                tRow = sDatTab.NewRow
                curAny = tSobj.Any
                If colExists(sDatTab, "Id") Then
                    tRow.Item("Id") = tSobj.Id
                End If
                For j = 0 To curAny.Length - 1
                    LoadXData(tRow, curAny(j), pullFields)
                Next
                sDatTab.Rows.Add(tRow)
            End If
        Next

        sDatTab.AcceptChanges()
        sDatSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Copies one XML element, or its nested fields, into dRow. An element with more than one child
    ''' node is treated as a nested record. Its name plus "." extends the prefix, and its children
    ''' from index 1 on are processed, so child 0 is skipped. Any other element is written when its
    ''' prefixed name is in pullFields and its text is not empty, so empty values leave the column
    ''' at its default. Example: child 1 named Name under an element Owner fills column
    ''' "Owner.Name".
    ''' </summary>
    Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, pullFields() As String, Optional Prefix As String = "")
        Dim tPrefix As String
        Dim k As Integer

        If singleAny.ChildNodes.Count > 1 Then
            tPrefix = Prefix & singleAny.LocalName & "."
            For k = 1 To singleAny.ChildNodes.Count - 1
                LoadXData(dRow, singleAny.ChildNodes(k), pullFields, tPrefix)
            Next
        Else
            If InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                If singleAny.InnerText.Length > 0 Then
                    dRow.Item(Prefix & singleAny.LocalName) = singleAny.InnerText
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like sObject2DataSet but updates rows that already exist. Each sObject's Id finds its
    ''' row through getIDRow, and sObjects without a matching row are ignored. Fields that are
    ''' absent or empty in the sObject keep the row's current values.
    ''' </summary>
    Public Sub sObject2DataSetMerge(ByRef sObj() As sObject, ByRef sDatSet As DataSet, ByVal tableName As String)
        Dim curAny() As XmlElement
        Dim tRow As DataRow
        Dim j As Integer
        Dim pullFields() As String = arrayColList(sDatSet.Tables(tableName))
        Dim sDatTab As DataTable = sDatSet.Tables(tableName)
        For Each tSobj As sObject In sObj
            If IsNothing(tSobj) = False Then
                tRow = getIDRow(tSobj.Id, sDatTab)
                If IsNothing(tRow) = False Then
                    curAny = tSobj.Any

                    For j = 0 To curAny.Length - 1
                        LoadXData(tRow, curAny(j), pullFields)
                    Next
                End If
            End If
        Next

        sDatTab.AcceptChanges()
        sDatSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Returns the first row whose Id equals idValue. Nothing comes back when no row matches or the
    ''' table lacks an Id column, since Select throws and the error is caught.
    ''' </summary>
    Private Function getIDRow(idValue As String, dTable As DataTable) As DataRow
        Try
            Return dTable.Select("Id = '" & idValue & "'")(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Queries TableName for child records of the given parent IDs and returns each record's Id and
    ''' owner field. Each parent becomes one bracketed term, optionally also requiring the child's
    ''' owner to equal the parent's owner, and terms are joined by OR. A NewOwnerID excludes records
    ''' it already owns. Example with two parents and NewOwnerID "X": "Select Id, OwnerId From
    ''' Contact Where ((AccountId = 'a1') OR (AccountId = 'a2')) AND OwnerId != 'X'".
    ''' </summary>
    Public Function getAccountSubObjects(ByVal TableName As String, ByVal AccountIdOwners() As AccountIdOwner, _
                                         Optional ByVal NewOwnerID As String = "", _
                                         Optional ByVal ParentIdField As String = "AccountId", Optional ByVal ExtraSOQL As String = "", _
                                         Optional ByVal matchAccountOwner As Boolean = False, _
                                         Optional OwnerFieldName As String = "OwnerId") As sObject()
        Dim tSOQL As New System.Text.StringBuilder
        Dim sForceData As New sForceDT
        tSOQL.Append("Select Id, " & OwnerFieldName & " From " & TableName & " Where (")
        For Each tAcctRec As AccountIdOwner In AccountIdOwners
            ' Backslashes are escaped before quotes, so the backslash added in front of each quote
            ' is not doubled again.
            tSOQL.Append("(" & ParentIdField & " = '" & Replace(Replace(tAcctRec.Id, "\", "\\"), "'", "\'") & "'")
            If matchAccountOwner Then
                tSOQL.Append(" AND " & OwnerFieldName & " = '" & Replace(Replace(tAcctRec.Owner, "\", "\\"), "'", "\'") & "'")
            End If
            tSOQL.Append(") OR ")

        Next
        ' Removes the final " OR ". At least one parent is needed, because with none this cuts
        ' into the "Where (" text.
        tSOQL.Length -= 4
        If NewOwnerID.Length > 0 Then
            ' ExtraSOQL is appended verbatim, so it must bring its own leading space and operator.
            tSOQL.Append(") AND " & OwnerFieldName & " != '" & Replace(Replace(NewOwnerID, "\", "\\"), "'", "\'") & "'" & ExtraSOQL)
        Else
            tSOQL.Append(")  " & ExtraSOQL)
        End If
        Return sForceData.SOQLtoSObjectArray(tSOQL.ToString)
    End Function

    ''' <summary>
    ''' Flattens API errors into one string with the field list, message and status code of each
    ''' error. Entries are appended back to back with no separator between them.
    ''' </summary>
    Public Function sObjectErrorArray2String(ByVal errDat() As [Error]) As String
        Dim result As New System.Text.StringBuilder
        result.Length = 0

        For Each errVar As [Error] In errDat
            result.Append("Error for field(s): ")
            result.Append(strArray2CSV(errVar.fields, ",", "", "", ""))
            result.Append(" Error Message: ")
            result.Append(errVar.message)
            result.Append(" Status Code: ")
            result.Append(errVar.statusCode)
        Next
        Return result.ToString
    End Function
    ''' <summary>
    ''' Refreshes the session lifetime when forced, or when less than 180 seconds remain of the last
    ''' known validity span. getUserInfo supplies the new span, the start time is reset, and the
    ''' relogin timer is set to fire 10 seconds before expiry. Example: 7200 valid seconds triggers
    ''' a refresh after 7020 seconds and a timer interval of 7,190,000 ms. API limits are shown
    ''' whether or not a refresh happened.
    ''' </summary>
    Public Sub CheckSessionTime(forceReLogin As Boolean, Optional ShowDialog As Boolean = True)
        Dim myRes As GetUserInfoResult
        Dim timeSinceLastLogin As TimeSpan = DateTime.Now.Subtract(DTGlobalUserVars.SessionStartTime)
        If forceReLogin Or timeSinceLastLogin.TotalSeconds > DTGlobalUserVars.SessionSecondsValid - 180 Then
            myRes = globalSforce.getUserInfo
            DTGlobalUserVars.SessionSecondsValid = myRes.sessionSecondsValid
            DTGlobalUserVars.SessionStartTime = Now
            hst_snMain.ReloginTimer.Interval = (DTGlobalUserVars.SessionSecondsValid - 10) * 1000
        End If
        hst_snMain.ShowApiLimits()
    End Sub
    ''' <summary>
    ''' Builds a log line with the object type, each [name-&gt;value] pair and the list of fields
    ''' set to null.
    ''' </summary>
    Public Function sObjectUpInsData(ByRef Sobj As sObject) As String
        Dim tempStr As New System.Text.StringBuilder
        tempStr.Length = 0
        tempStr.Append("Object type: " & Sobj.type)
        If IsNothing(Sobj.Any) = False Then
            For Each singleAny As XmlElement In Sobj.Any
                tempStr.Append("[" & singleAny.Name & "->" & singleAny.InnerText & "]")
            Next
        End If
        If IsNothing(Sobj.fieldsToNull) = False Then
            tempStr.Append(" Null Fields [")
            For Each nullField As String In Sobj.fieldsToNull
                tempStr.Append(nullField & ",")
            Next
            ' Drops the comma after the last null field name.
            tempStr.Length -= 1
            tempStr.Append("]")
        End If
        Return tempStr.ToString
    End Function
    ''' <summary>
    ''' Builds a WHERE clause matching records owned by any user in the role, using cached user
    ''' metadata. Example: users u1 and u2 give " WHERE OwnerId = 'u1' OR OwnerId = 'u2'". A role
    ''' with no users gives " WHERE OwnerId = null", so the clause stays complete.
    ''' </summary>
    Public Function getRoleWhere(ByVal RoleID As String) As String
        Dim tSOQL As String = " WHERE "
        For Each userRow As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Select("UserRoleId = '" & RoleID & "'")
            tSOQL &= "OwnerId = '" & userRow("id") & "' OR "
        Next
        If Not tSOQL.EndsWith(" OR ") Then Return tSOQL & "OwnerId = null"
        Return tSOQL.Substring(0, tSOQL.Length - 4)
    End Function
    ''' <summary>
    ''' Gives the same OR chain as getRoleWhere without the leading WHERE, so callers can place it
    ''' inside their own condition; the terms are joined only by OR.
    ''' </summary>
    Public Function getRoleWhere2(ByVal RoleID As String) As String
        Dim tSOQL As String = ""
        For Each userRow As DataRow In DTGlobalMetaData.UserMetaData.Tables("User").Select("UserRoleId = '" & RoleID & "'")
            tSOQL &= "OwnerId = '" & userRow("id") & "' OR "
        Next
        If Not tSOQL.EndsWith(" OR ") Then Return tSOQL & "OwnerId = null"
        Return tSOQL.Substring(0, tSOQL.Length - 4)
    End Function

    ''' <summary>
    ''' Builds a one-line text form with the type, the Id when set, each field value, and each null
    ''' field shown as NULL.
    ''' </summary>
    Public Function sObj2Txt(ByVal sObj As sObject) As String
        Dim retStr As String
        retStr = sObj.type
        If IsNothing(sObj.Id) = False Then
            retStr &= " with ID:" & sObj.Id
        End If
        If IsNothing(sObj.Any) = False Then
            Dim ele As XmlElement
            For Each ele In sObj.Any
                retStr &= " [" & ele.LocalName & ":" & ele.InnerText & "]"
            Next
        End If
        If IsNothing(sObj.fieldsToNull) = False Then
            Dim fieldName As String
            For Each fieldName In sObj.fieldsToNull
                retStr &= " [" & fieldName & ":NULL]"
            Next
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Lists an object's field names from a live describeSObject call. "create" keeps createable
    ''' fields, "update" keeps updateable ones, and "select" or any other value keeps all fields.
    ''' Names that inList finds in ignoreFields are skipped first. Returns Nothing when the describe
    ''' fails, after showing the error, or when no field qualifies.
    ''' </summary>
    Function getFieldArray(tableName As String, Optional opType As String = "select", Optional ignoreFields As String = "") As String()
        Dim tempFields() As String = Nothing
        Dim td As salesforce.Sforce.DescribeSObjectResult
        Dim i As Integer = 0
        Try
            td = globalSforce.describeSObject(tableName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Metadata Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        For Each fld As salesforce.Sforce.Field In td.fields
            If Not inList(fld.name, ignoreFields) Then
                Select Case opType.ToLower

                    Case "select"
                        ' ReDim Preserve grows the array by one slot per kept field, so i always
                        ' equals the number kept so far.
                        ReDim Preserve tempFields(i)
                        tempFields(i) = fld.name
                        i = i + 1

                    Case "create"
                        If fld.createable Then
                            ReDim Preserve tempFields(i)
                            tempFields(i) = fld.name
                            i = i + 1
                        End If

                    Case "update"
                        If fld.updateable Then
                            ReDim Preserve tempFields(i)
                            tempFields(i) = fld.name
                            i = i + 1
                        End If

                    Case Else
                        ReDim Preserve tempFields(i)
                        tempFields(i) = fld.name
                        i = i + 1

                End Select
            End If
        Next
        Return tempFields
    End Function
    ''' <summary>
    ''' Returns soapType codes in the same describe order and with the same opType filter as
    ''' getFieldArray, so when getFieldArray has no ignore list the two arrays line up index by
    ''' index.
    ''' </summary>
    Function getTypeArray(tableName As String, Optional opType As String = "select") As Integer()
        Dim tempFields() As Integer = Nothing
        Dim td As salesforce.Sforce.DescribeSObjectResult
        Dim i As Integer = 0
        Try
            td = globalSforce.describeSObject(tableName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Metadata Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        For Each fld As salesforce.Sforce.Field In td.fields
            Select Case opType.ToLower

                Case "select"
                    ReDim Preserve tempFields(i)
                    tempFields(i) = fld.soapType
                    i = i + 1

                Case "create"
                    If fld.createable Then
                        ReDim Preserve tempFields(i)
                        tempFields(i) = fld.soapType
                        i = i + 1
                    End If

                Case "update"
                    If fld.updateable Then
                        ReDim Preserve tempFields(i)
                        tempFields(i) = fld.soapType
                        i = i + 1
                    End If

                Case Else
                    ReDim Preserve tempFields(i)
                    tempFields(i) = fld.soapType
                    i = i + 1

            End Select
        Next
        Return tempFields
    End Function

    ''' <summary>
    ''' Maps a soapType code to a column type: 5, 0 and unknown codes give String, 4 gives Int32, 3
    ''' Double, 2 Boolean, and 6 and 7 DateTime.
    ''' </summary>
    Function typeMatch(inType As Integer) As Type
        Select Case inType
            Case 5
                Return Type.GetType("System.String")
            Case 4
                Return Type.GetType("System.Int32")
            Case 3
                Return Type.GetType("System.Double")
            Case 2
                Return Type.GetType("System.Boolean")
            Case 6
                Return Type.GetType("System.DateTime")
            Case 7
                Return Type.GetType("System.DateTime")
            Case 0
                Return Type.GetType("System.String")
            Case Else
                Return Type.GetType("System.String")
        End Select
    End Function
    ''' <summary>
    ''' Fills parallel name and type arrays from describeSObject, skipping names found in
    ''' DTGlobalPrims.BadFields. Both arrays are resized together from index 0, so they end with one
    ''' entry per kept field. When the describe fails, the error is shown and both arrays are left
    ''' as they were.
    ''' </summary>
    Sub getFieldAndTypeArray(ByRef fArray As String(), ByRef tArray As Integer(), tableName As String)
        Dim td As salesforce.Sforce.DescribeSObjectResult
        Dim i As Integer = 0
        Try
            td = globalSforce.describeSObject(tableName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Metadata Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        For Each fld As salesforce.Sforce.Field In td.fields
            If InListArray(fld.name, DTGlobalPrims.BadFields, False) = False Then
                ReDim Preserve fArray(i)
                ReDim Preserve tArray(i)
                fArray(i) = fld.name
                tArray(i) = fld.soapType
                i = i + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the field's label from the metadata table, or "" when the field or column is
    ''' missing.
    ''' </summary>
    Function getDisplayName(ByRef datTable As DataTable, fieldName As String) As String
        Try
            Return CStr(datTable.Select("field = '" & fieldName & "'")(0).Item("label"))
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the name column of the row with this id, or "" when there is no such row.
    ''' </summary>
    Function getUserName(ByRef datTable As DataTable, id As String) As String
        Try
            Return CStr(datTable.Select("id = '" & id & "'")(0).Item("name"))
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Turns an ID into a display name by its first three characters. 005 is looked up in cached
    ''' User data as "First Last", with "[InActive]" added for inactive users. 00G uses Group, 012
    ''' RecordType and 701 Campaign. Unknown prefixes, missing rows and IDs shorter than three
    ''' characters all return the ID itself.
    ''' </summary>
    Function getLinkedValue(LinkID As String) As String
        Try
            Select Case LinkID.Substring(0, 3)
                Case "005"
                    Dim uName As String = DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & LinkID & "'")(0).Item("Firstname") & " " &
                                  DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & LinkID & "'")(0).Item("LastName")
                    If Not DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & LinkID & "'")(0).Item("IsActive") Then
                        uName &= "[InActive]"
                    End If
                    Return uName
                Case "00G"
                    Return DTGlobalMetaData.GroupMetaData.Tables("Group").Select("id = '" & LinkID & "'")(0).Item("Name")
                Case "012"
                    Return DTGlobalMetaData.RecordTypeMetaData.Tables("RecordType").Select("id = '" & LinkID & "'")(0).Item("Name")
                Case "701"
                    Return DTGlobalMetaData.CampaignMetaData.Tables("Campaign").Select("id = '" & LinkID & "'")(0).Item("Name")
            End Select
        Catch ex As Exception
            Return LinkID
        End Try
        Return LinkID
    End Function
    ''' <summary>
    ''' Builds a comma-separated header from each map entry's Tag and adds "id" at the end when
    ''' InListArray does not find it. Example: tags Name and Phone give "Name,Phone,id".
    ''' </summary>
    Function RestoreFileHeader(ByVal mVars As util.idxTagMap()) As String
        Dim RetStr As String = ""
        Dim colStr As String
        Dim delimChar() As Char = {","c}
        Dim i As Integer
        Dim colArray() As String
        ReDim colArray(UBound(mVars))
        For i = 0 To UBound(mVars)
            ReDim Preserve colArray(i)
            colArray(i) = mVars(i).Tag
        Next
        If InListArray("id", colArray, False) = False Then
            ReDim Preserve colArray(UBound(colArray) + 1)
            colArray(UBound(colArray)) = "id"
        End If

        For Each colStr In colArray
            RetStr &= colStr & ","
        Next
        Return RetStr.TrimEnd(delimChar)
    End Function

    ''' <summary>
    ''' Reads columnName from the metadata row of a field path that may be dotted. A single name is
    ''' looked up directly in BaseTable's metadata, and failure returns Nothing. Otherwise the first
    ''' part is a relationship name whose reference2 value lists target objects between pipes. Each
    ''' target is searched with the rest of the path, and the first result that is not Nothing wins.
    ''' Example: for "Owner.Name" with reference2 "|A|B|", A is tried before B.
    ''' </summary>
    Function findRecursiveFieldData(BaseTable As String, fieldName As String, columnName As String) As Object
        Dim tempParts() As String = fieldName.Split(".")
        If tempParts.Length = 1 Then
            Try
                Return DTGlobalMetaData.MetaDataTable(BaseTable).Select("Field = '" & tempParts(0) & "'")(0)(columnName)
            Catch ex As Exception
                Return Nothing
            End Try
        End If

        Dim remainParts(tempParts.Length - 2) As String
        Dim RelationshipName As String = tempParts(0)
        Array.Copy(tempParts, 1, remainParts, 0, remainParts.Length)
        ' A relationship name missing from BaseTable throws here to the caller, as this step has
        ' no Try.
        Dim refTable() As String = CStr(DTGlobalMetaData.MetaDataTable(BaseTable).Select("relationship = '" & RelationshipName & "'")(0).Item("reference2")).Trim("|").Split("|")
        Dim resVal As Object = Nothing
        For Each refName As String In refTable
            resVal = findRecursiveFieldData(refName, deSplitStringArray(remainParts), columnName)
            If IsNothing(resVal) = False Then Exit For
        Next
        Return resVal
    End Function

    ''' <summary>
    ''' Joins the parts with splitChar; the final Trim removes the separator left at the end.
    ''' </summary>
    Private Function deSplitStringArray(strArr() As String, Optional splitChar As String = ".") As String
        Dim retStr As String = ""

        For Each curItem As String In strArr
            retStr &= curItem & splitChar
        Next

        Return retStr.Trim(splitChar)
    End Function

    ''' <summary>
    ''' Follows the same path walk as findRecursiveFieldData and returns the soapType code. -1 means
    ''' not found at any level, and every exception is turned into -1.
    ''' </summary>
    Function findFieldType(BaseTable As String, fieldStr() As String) As Integer
        If fieldStr.Length = 1 Then
            Try
                Return CInt(DTGlobalMetaData.MetaDataTable(BaseTable).Select("Field = '" & fieldStr(0) & "'")(0).Item("soaptype"))
            Catch ex As Exception
                Return -1
            End Try
        End If

        Dim remainParts(fieldStr.Length - 2) As String
        Dim RelationshipName As String
        Dim resVal As Integer = -1
        Try
            RelationshipName = fieldStr(0)
            Array.Copy(fieldStr, 1, remainParts, 0, remainParts.Length)
            Dim refTable() As String = CStr(DTGlobalMetaData.MetaDataTable(BaseTable).Select("relationship = '" & RelationshipName & "'")(0).Item("reference2")).Trim("|").Split("|")
            For Each refName As String In refTable
                resVal = findFieldType(refName, remainParts)
                If resVal >= 0 Then Exit For
            Next
            Return resVal
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Follows the same path walk and returns the whole metadata row. A missing final field gives
    ''' Nothing, while a missing relationship throws to the caller.
    ''' </summary>
    Function getFieldMetaDataRow(BaseTable As String, fieldStr() As String) As DataRow
        'Finds the Metadata datarow for the referenced field
        If fieldStr.Length = 1 Then
            Try
                Return DTGlobalMetaData.MetaDataTable(BaseTable).Select("Field = '" & fieldStr(0) & "'")(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End If

        Dim remainParts(fieldStr.Length - 2) As String
        Dim RelationshipName As String
        Dim resRow As DataRow = Nothing
        RelationshipName = fieldStr(0)
        Array.Copy(fieldStr, 1, remainParts, 0, remainParts.Length)
        Dim refTable() As String = CStr(DTGlobalMetaData.MetaDataTable(BaseTable).Select("relationship = '" & RelationshipName & "'")(0).Item("reference2")).Trim("|").Split("|")
        For Each refName As String In refTable
            resRow = getFieldMetaDataRow(refName, remainParts)
            If IsNothing(resRow) = False Then Exit For
        Next
        Return resRow

    End Function
    ''' <summary>
    ''' Splits each entry on "." so relationship paths resolve through findFieldType; fields that do
    ''' not resolve get -1, which typeMatch maps to String.
    ''' </summary>
    Public Function buildTypeList(ObjectType As String, fieldList As String()) As Integer()
        Dim tlist(fieldList.Length - 1) As Integer
        For i As Integer = 0 To fieldList.Length - 1
            tlist(i) = findFieldType(ObjectType, fieldList(i).Split("."c))
        Next
        Return tlist
    End Function
    ''' <summary>
    ''' Gives one soapType per field, in order, from the named metadata table, using 5 when the
    ''' lookup fails. An empty list returns Nothing.
    ''' </summary>
    Public Function buildTypeList(ByRef dSet As DataSet, ByVal tabName As String, ByVal flist() As String) As Integer()
        Dim tlist() As Integer = Nothing
        Dim i As Integer = 0
        Dim curTable As DataTable
        Dim tField As String
        curTable = dSet.Tables(tabName)
        For Each tField In flist
            ReDim Preserve tlist(i)
            Try
                tlist(i) = CInt(curTable.Select("field = '" & tField & "'")(0).Item("soaptype"))
            Catch ex As Exception
                tlist(i) = 5
            End Try
            i = i + 1
        Next
        Return tlist
    End Function
    ''' <summary>
    ''' Same lookup against a metadata DataTable passed in directly.
    ''' </summary>
    Public Function buildTypeList(ByRef dTable As DataTable, ByVal flist() As String) As Integer()
        Dim tlist() As Integer = Nothing
        Dim i As Integer = 0
        Dim tField As String
        For Each tField In flist
            ReDim Preserve tlist(i)
            Try
                tlist(i) = CInt(dTable.Select("field = '" & tField & "'")(0).Item("soaptype"))
            Catch ex As Exception
                tlist(i) = 5
            End Try
            i = i + 1
        Next
        Return tlist
    End Function

    ''' <summary>
    ''' For each name in flist, appends the type of every case-insensitive match in curFlist.
    ''' Unmatched names add nothing, so the result can be shorter than flist and no longer line up
    ''' with it. Repeated names in curFlist add extra entries. Returns Nothing when nothing matches.
    ''' </summary>
    Public Function buildTypeList(ByVal flist As String(), ByVal curFlist As String(), ByVal curTlist As Integer()) As Integer()
        Dim tlist() As Integer = Nothing, i As Integer = 0, j As Integer = 0, curField As String
        For Each curField In flist
            For j = 0 To curFlist.Length - 1
                If curField.ToLower.Equals(curFlist(j).ToLower) Then
                    ReDim Preserve tlist(i)
                    tlist(i) = curTlist(j)
                    i = i + 1
                End If
            Next j
        Next curField
        Return tlist
    End Function
    ''' <summary>
    ''' Creates a new DataSet holding one empty table, with a column for each match's field name and
    ''' a type from typeMatch.
    ''' </summary>
    Public Function BuildDumpDataSet(dataSetName As String, tableName As String, matchCol As DTdataStore.MassEffectMatchCollection) As DataSet
        Dim tDat As New DataSet(dataSetName)
        Dim tab As DataTable
        Dim col As DataColumn
        Dim dataMatch As DTdataStore.MassEffectMatch

        tab = tDat.Tables.Add(tableName)
        For Each dataMatch In matchCol.MeItems
            col = New DataColumn(dataMatch.MatchField)
            col.DataType = typeMatch(dataMatch.MatchType)
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        tDat.AcceptChanges()
        Return tDat
    End Function
    ''' <summary>
    ''' fieldList and typeList are parallel, so typeList needs an entry for every field.
    ''' </summary>
    Public Function BuildDumpDataSet(dataSetName As String, tableName As String, fieldList() As String, _
                                     typeList() As Integer) As DataSet
        Dim tDat As New DataSet(dataSetName)
        Dim tab As DataTable
        Dim col As DataColumn

        tab = tDat.Tables.Add(tableName)
        For i As Integer = 0 To UBound(fieldList)
            col = New DataColumn(fieldList(i))
            col.DataType = typeMatch(typeList(i))
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        tDat.AcceptChanges()
        Return tDat
    End Function
    ''' <summary>
    ''' Replaces any table with this name by an empty one built from the parallel arrays. Passing
    ''' False for updateDataSetChanges leaves other pending changes in the DataSet uncommitted.
    ''' </summary>
    Public Sub BuildDumpDataTable(ByRef dSet As DataSet, tableName As String, fieldList() As String, _
                              typeList() As Integer, Optional updateDataSetChanges As Boolean = True)
        Dim tab As DataTable
        Dim col As DataColumn
        If tabExists(dSet, tableName) Then
            dSet.Tables.Remove(tableName)
        End If
        tab = dSet.Tables.Add(tableName)
        For i As Integer = 0 To UBound(fieldList)
            col = New DataColumn(fieldList(i))
            col.DataType = typeMatch(typeList(i))
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        If updateDataSetChanges Then dSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Column types come from the cached metadata of sfObject, or of tableName when sfObject is
    ''' empty. Fields not found there get code 5 and become String columns.
    ''' </summary>
    Public Sub BuildDumpDataTable(ByRef dSet As DataSet, tableName As String, fieldList() As String, _
            Optional sfObject As String = "")
        Dim tab As DataTable
        Dim col As DataColumn
        If tabExists(dSet, tableName) Then
            dSet.Tables.Remove(tableName)
            dSet.AcceptChanges()
        End If
        tab = dSet.Tables.Add(tableName)
        If sfObject.Length = 0 Then sfObject = tableName
        Dim typeList() As Integer = buildTypeList(DTGlobalMetaData.MetaDataTable(sfObject), fieldList)
        For i As Integer = 0 To UBound(fieldList)
            col = New DataColumn(fieldList(i))
            col.DataType = typeMatch(typeList(i))
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        dSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' This overload does not remove an existing table first, so the name must be new or Add
    ''' throws. A "__alias" match becomes an OwnerID column. An id column, when present, is moved to
    ''' ordinal 0 so it comes first.
    ''' </summary>
    Public Sub BuildDumpDataTable(dSet As DataSet, tableName As String, matchCol As DTdataStore.MassEffectMatchCollection)
        Dim tab As DataTable = dSet.Tables.Add(tableName)
        Dim col As DataColumn
        Dim dataMatch As DTdataStore.MassEffectMatch
        For Each dataMatch In matchCol.MeItems
            If dataMatch.MatchField.ToLower.Equals("__alias") Then
                col = New DataColumn("OwnerID")
            Else
                col = New DataColumn(dataMatch.MatchField)
            End If
            col.DataType = typeMatch(dataMatch.MatchType)
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        If colExists(tab, "id") Then
            tab.Columns("id").SetOrdinal(0)
        End If

        tab.AcceptChanges()
        dSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Builds a column for every field of the object from two describe calls. getFieldArray and
    ''' getTypeArray both use the default "select" filter with no ignore list, so their arrays line
    ''' up. A failed describe returns Nothing, and UBound then throws.
    ''' </summary>
    Public Sub BuildDumpDataTable(ByRef dSet As DataSet, tableName As String)

        If tabExists(dSet, tableName) Then
            dSet.Tables.Remove(tableName)
        End If
        Dim tab = dSet.Tables.Add(tableName)
        Dim col As DataColumn
        Dim fieldList() As String = getFieldArray(tableName)
        Dim typeList() As Integer = getTypeArray(tableName)
        For i As Integer = 0 To UBound(fieldList)
            col = New DataColumn(fieldList(i))
            col.DataType = typeMatch(typeList(i))
            tab.Columns.Add(col)
        Next
        tab.AcceptChanges()
        dSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Adds only columns that are not already present, and creates the table when needed; existing
    ''' columns keep their types.
    ''' </summary>
    Public Sub AddFieldsToDataTable(ByRef dSet As DataSet, ByVal tableName As String, _
                               ByVal flist() As String, ByVal tlist() As Integer)
        Dim tab As DataTable
        Dim col As DataColumn
        If tabExists(dSet, tableName) = False Then
            tab = dSet.Tables.Add(tableName)
        Else
            tab = dSet.Tables(tableName)
        End If
        For i As Integer = 0 To UBound(flist)
            If colExists(tab, flist(i)) = False Then
                col = New DataColumn(flist(i))
                col.DataType = typeMatch(tlist(i))
                tab.Columns.Add(col)
            End If
        Next
        tab.AcceptChanges()
        dSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' True only when the field's row exists and its updateable value is true. A missing table or
    ''' field, or a value that is not boolean, gives False.
    ''' </summary>
    Public Function getFieldUpdateable(ByRef metaDataSet As DataSet, ByVal Table As String, ByVal fName As String) As Boolean
        Try
            If metaDataSet.Tables(Table).Select("field = '" & fName & "'")(0).Item("updateable") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function getFieldUpdateable(ByRef metaDataTable As DataTable, ByVal fName As String) As Boolean
        Try
            If metaDataTable.Select("field = '" & fName & "'")(0).Item("updateable") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function relationshipExists(ByRef dSet As DataSet, ByVal relName As String) As Boolean
        Return dSet.Relations.Contains(relName)
    End Function
    Public Function colExists(ByRef searchTable As DataTable, ByVal colName As String) As Boolean
        Return searchTable.Columns.Contains(colName)
    End Function

    ''' <summary>
    ''' Extension method that is True when at least one row has checkField equal to checkValue.
    ''' String values are wrapped in single quotes for the Select expression, and other values are
    ''' inserted as their text. Any error, including a null checkValue, returns False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> Public Function fieldExists(ByRef metaTable As DataTable, ByVal checkField As String, ByVal checkValue As Object) As Boolean
        Try
            If checkValue.GetType Is GetType(System.String) Then checkValue = "'" & checkValue & "'"
            If metaTable.Select(checkField & " = " & checkValue).Length >= 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function tabExists(ByRef dSet As DataSet, ByRef tabName As String) As Boolean
        Return dSet.Tables.Contains(tabName)
    End Function

    ''' <summary>
    ''' Writes the table as CSV with an extra UserName column. Every value is quoted, with inner
    ''' quotes doubled, but the header and the owner name from getUserNameFromObject are not quoted.
    ''' The table needs an OwnerId column. A missing table writes nothing.
    ''' </summary>
    Public Sub DataSetTableExportCSVwithOwner(dSet As DataSet, dTable As String, fileName As String)
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Dim dCol As DataColumn
        Dim dRow As DataRow
        Dim tVal As Object
        Dim tStr As New System.Text.StringBuilder

        If tabExists(dSet, dTable) = False Then Exit Sub

        Try
            fs = New FileStream(fileName, FileMode.Create)
            sw = New StreamWriter(fs)

            For Each dCol In dSet.Tables(dTable).Columns
                tStr.Append(dCol.ColumnName)
                tStr.Append(",")
            Next
            ' UserName follows the comma left after the last column name, so no trim is needed;
            ' each data row likewise ends with the owner name.
            tStr.Append("UserName")
            sw.WriteLine(tStr.ToString)
            For Each dRow In dSet.Tables(dTable).Rows
                tStr.Length = 0
                For Each tVal In dRow.ItemArray
                    tStr.Append("""" & tVal.ToString.Replace("""", """""") & """,")
                Next
                tStr.Append(getUserNameFromObject(dRow.Item("OwnerId")))
                sw.WriteLine(tStr.ToString)
            Next
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Could not create file.  Check to see if it is open and try again", MsgBoxStyle.Information, "DemandTools")
        Finally
            If sw IsNot Nothing Then sw.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Writes every row as CSV, quoting each value and doubling inner quotes; Trim removes the
    ''' trailing comma. Errors show a message instead of being thrown.
    ''' </summary>
    Public Sub DataSetTableExportCSV(dSet As DataSet, dTable As String, fileName As String)
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim dCol As DataColumn
        Dim dRow As DataRow
        Dim tVal As Object
        Dim tempStr As String = ""

        If tabExists(dSet, dTable) = False Then Exit Sub

        Try
            fs = New FileStream(fileName, FileMode.Create)
            sw = New StreamWriter(fs)

            For Each dCol In dSet.Tables(dTable).Columns
                tempStr &= dCol.ColumnName & ","
            Next
            sw.WriteLine(tempStr.Trim(","c))
            For Each dRow In dSet.Tables(dTable).Rows
                tempStr = ""
                For Each tVal In dRow.ItemArray
                    tempStr &= """" & tVal.ToString.Replace("""", """""") & """" & ","
                Next
                sw.WriteLine(tempStr.Trim(","c))
            Next
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Could not create file.  Check to see if it is open and try again", MsgBoxStyle.Information, "DemandTools")
        End Try
    End Sub

    ''' <summary>
    ''' Same export, limited to the rows matched by the DataTable.Select filter in SelectStr; an
    ''' empty filter selects all rows.
    ''' </summary>
    Public Sub DataSetTableExportCSV(dSet As DataSet, dTable As String, fileName As String, SelectStr As String)
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Dim dCol As DataColumn
        Dim dRow As DataRow
        Dim tVal As Object
        Dim tempStr As String = ""

        If tabExists(dSet, dTable) = False Then Exit Sub

        Try
            fs = New FileStream(fileName, FileMode.Create)
            sw = New StreamWriter(fs)

            For Each dCol In dSet.Tables(dTable).Columns
                tempStr &= dCol.ColumnName & ","
            Next
            sw.WriteLine(tempStr.Trim(","c))
            For Each dRow In dSet.Tables(dTable).Select(SelectStr)
                tempStr = ""
                For Each tVal In dRow.ItemArray
                    tempStr &= """" & tVal.ToString.Replace("""", """""") & """" & ","
                Next
                sw.WriteLine(tempStr.Trim(","c))
            Next
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Could not create file.  Check to see if it is open and try again", MsgBoxStyle.Information, "DemandTools")
        Finally
            If sw IsNot Nothing Then sw.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Counts the descendants of tn that are not its direct children: GetNodeCount(True) counts the
    ''' whole subtree, and GetNodeCount(False) only the first level.
    ''' </summary>
    Function count3rdLevelNodes(ByRef tn As TreeNode) As Integer
        Return tn.GetNodeCount(True) - tn.GetNodeCount(False)

    End Function

    ''' <summary>
    ''' Matches text without regard to case, and only among the nodes of this collection.
    ''' </summary>
    Public Function getTopLevelNodeByText(ByRef tvn As TreeNodeCollection, Text As String) As TreeNode
        For Each tNode As TreeNode In tvn
            If tNode.Text.ToLower = Text.ToLower Then Return tNode
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Searches depth-first, comparing each node's Tag as text. A match in tvn itself is returned
    ''' directly. A match found in a descendant is passed back only through UseNode while the
    ''' function returns Nothing, so callers read UseNode. UseNode must be Nothing on entry, or the
    ''' search stops after the first node.
    ''' </summary>
    Function getTreeViewNodeByTag(tvn As TreeNodeCollection, tag As String, ByRef UseNode As TreeNode) As TreeNode

        'returns the node with is tag = the tag passed
        Dim tNode As TreeNode

        For Each tNode In tvn

            If CStr(tNode.Tag) = tag Then
                UseNode = tNode
                Return tNode
            End If
            ' goes thru all the nodes recurrsively looking for the requested node.
            ' If node has child nodes, then enter this If block
            If tNode.GetNodeCount(False) > 0 Then
                tNode = getTreeViewNodeByTag(tNode.Nodes, tag, UseNode)
            End If
            ' The recursive call sets UseNode when it finds the node, and this check stops the
            ' loop at every level as the calls return.
            If UseNode IsNot Nothing Then Return Nothing
        Next tNode
        Return Nothing

    End Function
    ''' <summary>
    ''' Same search pattern with an exact, case-sensitive Text match; a match below the top level
    ''' comes back only through UseNode.
    ''' </summary>
    Function getTreeViewNodeByText(tvn As TreeNodeCollection, Text As String, ByRef UseNode As TreeNode) As TreeNode
        Dim tNode As TreeNode

        For Each tNode In tvn

            If tNode.Text = Text Then
                UseNode = tNode
                Return tNode
            End If
            ' goes thru all the nodes recurrsively looking for the requested node.
            ' If node has child nodes, then enter this If block
            If tNode.GetNodeCount(False) > 0 Then
                tNode = getTreeViewNodeByText(tNode.Nodes, Text, UseNode)
            End If
            If UseNode IsNot Nothing Then Return Nothing
        Next tNode
        Return Nothing

    End Function
    ''' <summary>
    ''' Returns the matching node itself at any depth, using a local UseNode that the three-argument
    ''' overload fills in.
    ''' </summary>
    Function getTreeViewNodeByText(tvn As TreeNodeCollection, Text As String) As TreeNode
        Dim tNode As TreeNode
        Dim UseNode As TreeNode = Nothing

        For Each tNode In tvn

            If tNode.Text = Text Then
                UseNode = tNode
                Return tNode
            End If
            ' goes thru all the nodes recurrsively looking for the requested node.
            ' If node has child nodes, then enter this If block
            If tNode.GetNodeCount(False) > 0 Then
                tNode = getTreeViewNodeByText(tNode.Nodes, Text, UseNode)
            End If
            If UseNode IsNot Nothing Then Return UseNode
        Next tNode
        Return Nothing

    End Function
    ''' <summary>
    ''' Same search pattern matching FullPath, which joins node texts with the TreeView's
    ''' PathSeparator.
    ''' </summary>
    Function getTreeViewNodeByPath(tvn As TreeNodeCollection, Path As String, ByRef UseNode As TreeNode) As TreeNode
        Dim tNode As TreeNode

        For Each tNode In tvn
            If tNode.FullPath = Path Then
                UseNode = tNode
                Return tNode
            End If
            ' goes thru all the nodes recurrsively looking for the requested node.
            ' If node has child nodes, then enter this If block
            If tNode.GetNodeCount(False) > 0 Then
                tNode = getTreeViewNodeByPath(tNode.Nodes, Path, UseNode)
            End If
            If UseNode IsNot Nothing Then Return Nothing
        Next tNode
        Return Nothing

    End Function

End Module
