' Helper routines for CRM metadata and data: removing duplicates from multi-select values,
' restoring the letter case of a record id, resolving dotted field paths through the cached
' metadata in StartupGlobals.DTGlobalPrims.CrmApiWrapper, and mapping numeric type codes to .NET
' types. BuildTypeList produces the type codes, and TypeMatch turns them into column types when
' BuildDumpDataSet and BuildDumpDataTable create empty typed tables. The recursive path helpers
' share one scheme: the first segment names a relationship whose reference2 cell lists candidate
' tables, and the rest of the path is tried on each table until one gives a result. The tree-view
' searches hand their match back through a ByRef node.
Imports System.Xml
Imports DemandTools.DTGlobals
Imports System.Windows.Forms


Friend Module SfUtility
    ''' <summary>
    ''' Removes duplicates from a comma-separated list and keeps first-seen order; a value is
    ''' appended only when Util.InList does not report it as already in the list built so far. Any
    ''' exception gives "". Example: ",a,b,a," trims to "a,b,a" and comes back as "a,b" when InList
    ''' matches whole entries.
    ''' </summary>
    Public Function CleanMultiSelect(curVal As String) As String
        CleanMultiSelect = ""
        Dim fVal As String = ""
        Try


            '' first strip off leading and trailing commas
            curVal = curVal.Trim(","c)
            Dim valArray As String() = curVal.Split(","c)

            For Each sVal As String In valArray
                If Not Util.InList(sVal, fVal, ",") Then
                    fVal &= sVal & ","
                End If
            Next

            Return fVal.Trim(","c)

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the first five characters backwards, from index 4 to 0, writing "1" for an uppercase
    ''' letter and "0" otherwise, so "aBcdE" gives "10010". The array must hold at least five
    ''' characters.
    ''' </summary>
    Private Function ConvertChunkToBitString(ByRef chunk As Char()) As String
        Dim bitString As String = ""

        For cCount As Integer = 4 To 0 Step -1


            If Char.IsUpper(chunk(cCount)) Then
                bitString &= "1"
            Else
                bitString &= "0"
            End If
        Next
        Return bitString
    End Function

    ''' <summary>
    ''' Restores letter case in the first 15 characters of an id from the suffix that starts at
    ''' index 15, and the id must be at least 18 characters long. Each of the first three suffix
    ''' characters covers one block of five characters, and the suffix is appended unchanged.
    ''' </summary>
    Public Function SfdcIdCaseFix(inId As String) As String
        Dim outId As Char()
        ReDim outId(14)
        Dim checkChars As String = inId.Substring(15).ToUpper()

        For i As Integer = 0 To 2

            ' The suffix character's position in this 32-character alphabet gives a 5-bit value; a
            ' character outside it gives -1, which sets every bit and uppercases the whole block.
            Dim cVal As Integer = "ABCDEFGHIJKLMNOPQRSTUVWXYZ012345".IndexOf(checkChars.Substring(i, 1), StringComparison.Ordinal)

            Dim refVal As Integer = 16      'set 16 for first bit(not 32 as index starts at 0);
            ' Walks the block from its last character down while halving refVal, so bit 1 lands on
            ' position 5i and bit 16 on 5i+4. Example: suffix "AAB" gives 0, 0 and 1, so only
            ' character 10 is uppercased.
            For outIndex As Integer = (5 * i + 4) To (5 * i) Step -1
                If (refVal And cVal) <> 0 Then
                    outId(outIndex) = Char.ToUpper(inId.Chars(outIndex))
                Else
                    ' A clear bit keeps the input character as it is, so a letter that is already
                    ' uppercase stays uppercase.
                    outId(outIndex) = inId.Chars(outIndex)
                End If
                refVal /= 2
            Next
        Next


        Return New String(outId) & checkChars

    End Function

    ''' <summary>
    ''' Flattens an XML element into dRow. An element with more than one child node is recursed
    ''' into, skipping child 0 and adding "name." to the prefix, so Owner containing Name fills
    ''' column "Owner.Name". An element with at most one child is a leaf and is written only when
    ''' its prefixed name passes Util.InListArray against pullFields and its text is non-empty. Each
    ''' child visited must be an XmlElement, or the cast throws.
    ''' </summary>
    Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, pullFields As String(), Optional prefix As String = "")
        If singleAny.ChildNodes.Count > 1 Then
            Dim localPrefix = prefix & singleAny.LocalName & "."

            For xIndex As Integer = 1 To singleAny.ChildNodes.Count - 1
                LoadXData(dRow, CType(singleAny.ChildNodes(xIndex), XmlElement), pullFields, localPrefix)
            Next
        Else
            If Util.InListArray(prefix & singleAny.LocalName, pullFields, False) AndAlso singleAny.InnerText.Length > 0 Then
                dRow(prefix & singleAny.LocalName) = singleAny.InnerText
            End If
        End If

    End Sub

    ''' <summary>
    ''' Codes 6 and 7 both give DateTime. Code 0, -1 and any unlisted code fall back to String, so
    ''' fields that FindFieldType cannot resolve become text columns.
    ''' </summary>
    Public Function TypeMatch(inType As Integer) As System.Type

        Select Case inType
            Case 5  'string
                Return Type.GetType("System.String")
            Case 4  'int
                Return Type.GetType("System.Int32")
            Case 3  'double
                Return Type.GetType("System.Double")
            Case 2  'bool
                Return Type.GetType("System.Boolean")
            Case 6  'datetime
                Return Type.GetType("System.DateTime")
            Case 7  'datetime
                Return Type.GetType("System.DateTime")
            Case 0
                Return Type.GetType("System.String")
            Case Else
                Return Type.GetType("System.String")
        End Select

    End Function

    ''' <summary>
    ''' Ids starting with "005" are looked up in the cached User table and shown as "First Last",
    ''' with "[InActive]" appended when IsActive is false; other ids come back unchanged. Any
    ''' failure, such as no matching row or an id shorter than three characters, also returns the id
    ''' unchanged.
    ''' </summary>
    Public Function GetLinkedValue(linkId As String) As String

        Try


            Select Case linkId.Substring(0, 3)
                Case "005"
                    Dim temp As String

                    temp = CStr(StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & linkId & "'")(0)("Firstname") & " " & StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & linkId & "'")(0)("LastName"))

                    If Not StartupGlobals.DTGlobalMetaData.UserMetaData.Tables("User").Select("id = '" & linkId & "'")(0)("IsActive") Then
                        temp &= "[InActive]"
                    End If
                    Return temp

                Case Else
                    Return linkId
            End Select
        Catch ex As Exception
            Return linkId
        End Try
    End Function


    ''' <summary>
    ''' Resolves a dotted path such as "Account.Owner.Name" to the columnName value of the final
    ''' field's metadata row. A single segment is looked up by Field in CrmApiWrapper(baseTable),
    ''' and any failure there gives Nothing. Otherwise the first segment is matched against the
    ''' relationship column, and the rest of the path is tried on each table that row lists.
    ''' </summary>
    Public Function FindRecursiveFieldData(baseTable As String, fieldName As String, columnName As String) As Object
        Dim fStr As String() = fieldName.Split("."c)

        If fStr.Length = 1 Then
            Try
                Return StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("Field = '" & fStr(0) & "'")(0)(columnName)
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        '' more than one part. Get the reference
        '' First is reference, split remaining fields to check
        Dim rArr As String()

        ReDim rArr(UBound(fStr) - 1)
        Dim pField As String
        Dim fVal As Object = Nothing

        pField = fStr(0)
        System.Array.Copy(fStr, 1, rArr, 0, rArr.Length)
        '' 'Can have multipe reference from same field so need to check all until find a match
        Dim lTables As String() = CStr(StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("relationship = '" & pField & "'")(0)("reference2")).Trim("|"c).Split("|"c)

        For Each lTab As String In lTables
            ' The remaining segments are rejoined with dots because the recursion takes a dotted
            ' string; the first table giving a non-Nothing value wins.
            fVal = FindRecursiveFieldData(lTab, DeSplitStringArray(rArr), columnName)
            If Not IsNothing(fVal) Then
                Exit For
            End If
        Next

        Return fVal

    End Function

    ''' <summary>
    ''' Joins the elements with splitChar and trims that character from both ends, so
    ''' {"Owner","Name"} gives "Owner.Name." and then "Owner.Name". A separator at the start of the
    ''' first element or the end of the last one is trimmed too.
    ''' </summary>
    Private Function DeSplitStringArray(strArr As String(), Optional splitChar As String = ".") As String
        Dim outVal As String = ""
        For Each element As String In strArr
            outVal &= element & splitChar
        Next

        Return outVal.Trim(CChar(splitChar))

    End Function
    ''' <summary>
    ''' Follows the same path walk as FindRecursiveFieldData over a pre-split array and returns the
    ''' soaptype code. Failures in the relationship step are caught here as well, so every failure
    ''' gives -1.
    ''' </summary>
    Public Function FindFieldType(baseTable As String, fieldStr As String()) As Integer

        If fieldStr.Length = 1 Then
            Try
                Return CInt(StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("Field = '" & fieldStr(0) & "'")(0)("soaptype"))
            Catch ex As Exception
                Return -1
            End Try
        End If
        '' more than one part. Get the reference
        '' First is reference, split remaining fields to check
        Dim rArr As String()

        ReDim rArr(UBound(fieldStr) - 1)
        Dim pField As String
        Dim fType As Integer = -1

        Try
            pField = fieldStr(0)
            System.Array.Copy(fieldStr, 1, rArr, 0, rArr.Length)
            '' Can have multipe reference from same field so need to check all until find a match
            Dim lTables As String() = CStr(StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("relationship = '" & pField & "'")(0)("reference2")).Trim("|"c).Split("|"c)

            For Each lTab As String In lTables
                fType = FindFieldType(lTab, rArr)
                ' A found code is non-negative, so -1 means the next candidate table is tried.
                If fType >= 0 Then
                    Exit For
                End If
            Next

            Return fType
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Returns the whole metadata row of the final field instead of one column. A single segment
    ''' with no match gives Nothing, but a missing relationship row throws to the caller.
    ''' </summary>
    Public Function GetFieldMetaDataRow(baseTable As String, fieldStr As String()) As DataRow

        If fieldStr.Length = 1 Then
            Try
                Return StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("Field = '" & fieldStr(0) & "'")(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        '' more than one part. Get the reference
        '' First is reference, split remaining fields to check
        Dim rArr As String()

        ReDim rArr(UBound(fieldStr) - 1)
        Dim pField As String
        Dim fRow As DataRow = Nothing

        pField = fieldStr(0)
        System.Array.Copy(fieldStr, 1, rArr, 0, rArr.Length)
        '' 'Can have multipe reference from same field so need to check all until find a match
        Dim lTables As String() = CStr(StartupGlobals.DTGlobalPrims.CrmApiWrapper(baseTable).Select("relationship = '" & pField & "'")(0)("reference2")).Trim("|"c).Split("|"c)

        For Each lTab As String In lTables
            fRow = GetFieldMetaDataRow(lTab, rArr)
            If Not IsNothing(fRow) Then
                Exit For
            End If
        Next

        Return fRow

    End Function


    ''' <summary>
    ''' Produces one type code per field and splits each name on dots, so related-object paths
    ''' resolve through FindFieldType; unresolved fields get -1.
    ''' </summary>
    Public Function BuildTypeList(objectType As String, fieldList As String()) As Integer()
        Dim typeList(fieldList.Length - 1) As Integer

        For typeEnum As Integer = 0 To fieldList.Length - 1
            typeList(typeEnum) = FindFieldType(objectType, fieldList(typeEnum).Split("."c))
        Next
        Return typeList
    End Function


    ''' <summary>
    ''' Looks each field up directly in the given metadata table, and a missing field or unreadable
    ''' soaptype gets 5, the String code in TypeMatch. The array grows one slot per field, so an
    ''' empty flist returns Nothing rather than an empty array.
    ''' </summary>
    Public Function BuildTypeList(ByRef dTable As DataTable, flist As String()) As Integer()

        Dim outVal As Integer() = Nothing

        Dim enumer As Integer = 0

        For Each field As String In flist
            ReDim Preserve outVal(enumer)
            Try
                outVal(enumer) = CInt(dTable.Select("field = '" & field & "'")(0)("soaptype"))
            Catch ex As Exception   '' cover for formula and rollup.. for now.
                outVal(enumer) = 5
            End Try
            enumer += 1
        Next
        Return outVal
    End Function

    ''' <summary>
    ''' Creates a DataSet holding one empty table whose columns take their type from typeList at the
    ''' same index. typeList must be at least as long as fieldList, and a repeated field name makes
    ''' Columns.Add throw.
    ''' </summary>
    Public Function BuildDumpDataSet(dataSetName As String, tableName As String, fieldList As String(), typeList As Integer()) As DataSet

        Dim dataSet As New DataSet(dataSetName)

        Dim dataTable As DataTable

        dataTable = dataSet.Tables.Add(tableName)

        Dim newColumn As DataColumn
        Dim loop1 As Integer

        For loop1 = 0 To UBound(fieldList)
            newColumn = New DataColumn(fieldList(loop1))
            newColumn.DataType = TypeMatch(typeList(loop1))
            dataTable.Columns.Add(newColumn)
        Next

        dataTable.AcceptChanges()
        dataSet.AcceptChanges()
        Return dataSet

    End Function

    ''' <summary>
    ''' Replaces any table of the same name in dSet; passing False for updateDataSetChanges leaves
    ''' pending changes elsewhere in the set uncommitted.
    ''' </summary>
    Public Sub BuildDumpDataTable(ByRef dSet As DataSet, tableName As String, _
        fieldList As String(), typeList As Integer(), Optional updateDataSetChanges As Boolean = True)

        If TabExists(dSet, tableName) Then
            dSet.Tables.Remove(tableName)
        End If
        Dim dataTable As DataTable

        dataTable = dSet.Tables.Add(tableName)

        Dim newColumn As DataColumn
        Dim loop1 As Integer

        For loop1 = 0 To UBound(fieldList)
            newColumn = New DataColumn(fieldList(loop1))
            newColumn.DataType = TypeMatch(typeList(loop1))
            dataTable.Columns.Add(newColumn)
        Next

        dataTable.AcceptChanges()
        If updateDataSetChanges Then
            dSet.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' sfObject names the metadata entry used for column types and defaults to tableName, so the
    ''' table can be named differently from its object. Types come from the table overload of
    ''' BuildTypeList, so a field with no matching row becomes a String column.
    ''' </summary>
    Public Sub BuildDumpDataTable(ByRef dSet As DataSet, tableName As String, _
       fieldList As String(), Optional sfObject As String = "")
        '' uses the api data cache
        '' Removes all traces of a previous table before rebuilding.
        If TabExists(dSet, tableName) Then
            dSet.Tables.Remove(tableName)
            dSet.AcceptChanges()
        End If

        Dim dataTable As DataTable

        dataTable = dSet.Tables.Add(tableName)
        If sfObject.Length = 0 Then
            sfObject = tableName
        End If

        Dim newColumn As DataColumn
        Dim loop1 As Integer
        Dim typeList = BuildTypeList(StartupGlobals.DTGlobalPrims.CrmApiWrapper(sfObject), fieldList)

        For loop1 = 0 To UBound(fieldList)
            newColumn = New DataColumn(fieldList(loop1))
            newColumn.DataType = TypeMatch(typeList(loop1))
            dataTable.Columns.Add(newColumn)
        Next

        dataTable.AcceptChanges()
        dSet.AcceptChanges()

    End Sub
    '' Does a named column exist on a datatable?
    Public Function ColExists(ByRef searchTable As DataTable, colName As String) As Boolean
        Return searchTable.Columns.Contains(colName)
    End Function

    ''' <summary>
    ''' Builds a filter of the form checkField = value and quotes strings, so ("Field", "Name")
    ''' tests Field = 'Name' while numbers are compared unquoted. A Nothing value, a bad filter or a
    ''' missing column all give False.
    ''' </summary>
    Public Function FieldExists(ByRef metaTable As DataTable, checkField As String, checkValue As Object) As Boolean
        '' clunky impementation due to lazy coding
        Try
            If checkValue.GetType Is GetType(String) Then
                checkValue = "'" & checkValue & "'"
            End If

            If metaTable.Select(checkField & " = " & checkValue).Length >= 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function TabExists(ByRef dSet As DataSet, ByRef tabName As String) As Boolean

        '' Does a named table exist on a dataset?
        Return dSet.Tables.Contains(tabName)

    End Function

    ''' <summary>
    ''' Searches depth-first by Tag and writes the match to useNode. The return value is the node
    ''' only when it sits in tvn itself, because outer levels return Nothing once a nested call has
    ''' set useNode, so callers should read useNode. useNode must be Nothing on entry, or the search
    ''' stops after the first node.
    ''' </summary>
    Public Function GetTreeViewNodeByTag(tvn As TreeNodeCollection, tag As String, ByRef useNode As TreeNode) As TreeNode
        For Each node As TreeNode In tvn
            If CStr(node.Tag) = tag Then
                useNode = node
                Return node
            End If
            If node.GetNodeCount(False) > 0 Then
                node = GetTreeViewNodeByTag(node.Nodes, tag, useNode)
            End If
            If Not useNode Is Nothing Then
                Return Nothing
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the same search as GetTreeViewNodeByTag but compares node Text with an exact match.
    ''' </summary>
    Public Function GetTreeViewNodeByText(tvn As TreeNodeCollection, text As String, ByRef useNode As TreeNode) As TreeNode
        For Each node As TreeNode In tvn
            If node.Text = text Then
                useNode = node
                Return node
            End If
            If node.GetNodeCount(False) > 0 Then
                node = GetTreeViewNodeByText(node.Nodes, text, useNode)
            End If
            If Not useNode Is Nothing Then
                Return Nothing
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the same search but compares FullPath, which joins ancestor texts with the tree's
    ''' PathSeparator, so path must use that separator.
    ''' </summary>
    Public Function GetTreeViewNodeByPath(tvn As TreeNodeCollection, path As String, ByRef useNode As TreeNode) As TreeNode
        For Each node As TreeNode In tvn
            If node.FullPath = path Then
                useNode = node
                Return node
            End If
            If node.GetNodeCount(False) > 0 Then
                node = GetTreeViewNodeByPath(node.Nodes, path, useNode)
            End If
            If Not useNode Is Nothing Then
                Return Nothing
            End If
        Next
        Return Nothing
    End Function
End Module
