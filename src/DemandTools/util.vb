' Collects the application's shared helpers in one module, grouped loosely by task. The groups
' are: styling WinForms, Janus and IntegralUI controls; growing, merging and splitting arrays;
' editing DataTable rows and columns; creating, naming and writing files; and reading Salesforce
' field metadata kept in DataTables. Values move through a family of DbVar conversions that turn
' DataTable cells and text into API strings, display strings or typed objects. Several helpers
' read shared state such as globalSforce, DTGlobalUserVars, DTGlobalMetaData and DTCulture.
' Lookups mostly catch their own exceptions and return a fixed value such as "", "error", 0, 5 or
' 9999.
Imports Janus.Windows.ExplorerBar
Imports AlvoRixDBFuncs.DBFuncs
Imports System.Text.RegularExpressions
Imports System.Xml
Imports DemandTools.DTGlobals

Partial Module util

    ''' <summary>
    ''' Deletes every row matching a DataTable filter expression. Matches are gathered first, then
    ''' each is marked Deleted. AcceptChanges then drops those rows for good, so no RowState history
    ''' survives the call.
    ''' </summary>
    Public Sub deleteRowsFromDataTable(dTab As DataTable, searchString As String)
        Dim delList As New List(Of DataRow)
        For Each dr As DataRow In dTab.Select(searchString)
            delList.Add(dr)
        Next
        For Each dr As DataRow In delList
            dr.Delete()
        Next
        dTab.AcceptChanges()
    End Sub

    Public Function IsUrlSandbox(ByVal urlString As String) As Boolean
        Dim p As New Regex("(https://|\.)cs\d*\.")
        If urlString.ToLower.Contains("test.salesforce") Then Return True
        If p.Match(urlString).Success Then Return True
        Return False
    End Function


    ''' <summary>
    ''' Applies the Office 2007 adorner style and the shared color scheme to a form. It then walks
    ''' the form's whole control tree through setVisualStyleManager.
    ''' </summary>
    Public Sub SetFormStyle(ByVal curVSM As DTGlobals.VisualStyleInformation, ByVal formCtl As Windows.Forms.Control, ByVal ofa As Janus.Windows.Ribbon.OfficeFormAdorner)
        ofa.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
        ofa.OfficeColorScheme = CType(curVSM.OfficeColorScheme, Janus.Windows.Ribbon.OfficeColorScheme)
        ofa.OfficeCustomColor = curVSM.OfficeCustomColor
        setVisualStyleManager(curVSM, formCtl)
    End Sub
    ''' <summary>
    ''' Styles one control and then recurses into its children. Members are set late-bound through
    ''' CObj, so each property is resolved by name at run time and only for the matching type names.
    ''' Any exception stops styling for that branch and shows the exception's InnerException.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> Public Sub setVisualStyleManager(ByVal vsi As DTGlobals.VisualStyleInformation, ByRef ctl As Windows.Forms.Control)
        Try
            With CObj(ctl)
                If checkProperty(ctl, "VisualStyleInfo") Then .VisualStyleInfo = vsi
                Dim lcType As String = ctl.GetType.FullName.ToLower
                If lcType.Equals("demandtools.checklistboxdt") Or lcType.Equals("demandtools.checklistboxdt_tree") Then
                    ' OS major.minor is parsed as a number, so 6.2 and above (Windows 8 onward)
                    ' gets the Windows 8 scroll bar style. For example, version 6.1 gives 6.1 and
                    ' the Windows 6 style.
                    If util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows8
                    Else
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows6
                    End If
                End If

                If lcType.Equals("lidorsystems.integralui.lists.treeview") Then
                    If util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows8
                    Else
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows6
                    End If
                End If

                If lcType.Equals("lidorsystems.integralui.lists.treelistview") Then
                    If util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows8
                    Else
                        .ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Windows6
                    End If
                End If

                If lcType.StartsWith("janus.") Then
                    ' Takes the text from the last dot of the lower-cased type name, so only the
                    ' Janus UIGroupBox type gets the black and gray text colors.
                    If lcType.Substring(lcType.LastIndexOf(".")).Equals(".uigroupbox") Then
                        If checkProperty(ctl, "FormatStyle") Then
                            .FormatStyle.ForeColor = Color.Black
                        End If
                        If checkProperty(ctl, "DisabledFormatStyle") Then
                            .disabledFormatStyle.ForeColor = Color.Gray
                        End If
                    End If
                End If
                If lcType.Equals("janus.windows.explorerbar.explorerbar") Then
                    .OfficeScrollBarStyle = Janus.Windows.ExplorerBar.OfficeScrollBarStyle.Windows7
                End If
                If lcType.Equals("janus.windows.ui.tab.uitab") Then
                    .TabsStateStyles.FormatStyle.ForeColor = Color.Black
                    .TabsStateStyles.SelectedFormatStyle.ForeColor = Color.Black
                End If

                ' Each child goes through the same checks, so nested panels and group boxes are
                ' styled to any depth.
                If ctl.HasChildren Then
                    For Each ctl0 As Windows.Forms.Control In ctl.Controls
                        Call setVisualStyleManager(vsi, ctl0)
                    Next
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' Checks by reflection whether the object's type exposes a public property with this exact,
    ''' case-sensitive name. This guards the late-bound assignments above.
    ''' </summary>
    Public Function checkProperty(ByVal objectt As Object, ByVal propertyy As String) As Boolean
        Return Not objectt.GetType.GetProperty(propertyy) Is Nothing
    End Function

    ''' <summary>
    ''' Searches the control tree for any control whose type name contains "findgridex" and hides
    ''' its find form. It does not look inside those controls, only inside other containers.
    ''' </summary>
    Public Sub SetFindControlVisibility(ByRef parentCtl As Windows.Forms.Control)
        For Each ctl As Windows.Forms.Control In parentCtl.Controls
            If ctl.GetType.ToString.ToLower.Contains("findgridex") Then
                CType(ctl, FindGridEx).HideFindForm()
            Else
                SetFindControlVisibility(ctl)
            End If
        Next
    End Sub

    Public Sub SetAllFindControlVisibility()
        With My.Forms
            SetFindControlVisibility(.hst_snMain)
        End With
    End Sub

    ''' <summary>
    ''' Chooses the file type a restore file is written as. Old Excel (.xls) falls back to csv above
    ''' 64000 records, and .xlsx falls back above 1000000. For example, xls with 70000 records gives
    ''' "csv". Any extension other than xls, xlsx or accdb always gives csv.
    ''' </summary>
    Public Function GetRestoreFileExtension(ByVal currentExt As String, ByVal recordCount As Integer) As String
        Select Case currentExt.ToLower
            Case "xls"
                If recordCount > 64000 Then Return "csv" Else Return "xls"
            Case "xlsx"
                If recordCount > 1000000 Then Return "csv" Else Return "xlsx"
            Case "accdb"
                Return "accdb"
            Case Else
                Return "csv"
        End Select
    End Function

    ''' <summary>
    ''' Removes files in one folder, not its subfolders, that were last written at least daysOld
    ''' days ago. FileInfo.Extension includes the leading dot and is compared case-sensitively, so
    ''' callers pass ".log" rather than "log". Files that fail to delete are skipped silently.
    ''' </summary>
    Public Sub DeleteOldFiles(ByVal directoryName As String, ByVal fileExt As String, ByVal daysOld As Integer)
        Dim xDate As Date = Now.AddDays(-1 * daysOld)
        For Each fInfo As IO.FileInfo In (New IO.DirectoryInfo(directoryName).GetFiles.Where(Function(x) x.LastWriteTime <= xDate AndAlso x.Extension = fileExt)).ToArray
            Try
                fInfo.Delete()
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds a six-character code from fixed positions in the organization ID and company name,
    ''' then compares it exactly with checkCode. The positions are org[14], company[0], org[13],
    ''' company[2], org[12] and company[1]. An ID shorter than 15 characters or a name shorter than
    ''' 3 throws inside the Try and gives False.
    ''' </summary>
    Public Function IsAlphaCodeValid(ByVal checkCode As String) As Boolean
        Try
            If (DTGlobalUserVars.OrganizationID.Substring(14, 1) & DTGlobalUserVars.CompanyName.Substring(0, 1) & DTGlobalUserVars.OrganizationID.Substring(13, 1) & DTGlobalUserVars.CompanyName.Substring(2, 1) & DTGlobalUserVars.OrganizationID.Substring(12, 1) & DTGlobalUserVars.CompanyName.Substring(1, 1)).Equals(checkCode) Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces a column with one of a new type while keeping its name and position. Each value
    ''' goes through Convert.ChangeType into a temporary column. The old column is removed before
    ''' the rename so the two names never clash. SetOrdinal then puts the new column back at the old
    ''' index.
    ''' </summary>
    Public Sub ChangeColumnType(ByRef dTab As DataTable, columnIndex As Integer, newDataType As Type)
        Dim dc As New DataColumn("__AlvoRix__Temp__")
        Dim oldName As String = dTab.Columns(columnIndex).ColumnName
        If dTab.Columns(columnIndex).DataType Is newDataType Then Exit Sub
        dc.DataType = newDataType
        dTab.Columns.Add(dc)
        For Each dr As DataRow In dTab.Rows
            dr("__AlvoRix__Temp__") = Convert.ChangeType(dr(columnIndex), newDataType)
        Next
        dTab.Columns.RemoveAt(columnIndex)
        dTab.Columns("__AlvoRix__Temp__").SetOrdinal(columnIndex)
        dTab.Columns("__AlvoRix__Temp__").ColumnName = oldName
        dTab.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Does the same type swap for a table inside a DataSet. Values are assigned as they are,
    ''' leaving the DataRow setter to convert them into the new column type.
    ''' </summary>
    Public Sub ChangeColumnType(ByRef inDS As DataSet, ByVal dTable As String, ByVal colToChangeIDX As Integer, ByVal newType As Type)
        Dim dCol As DataColumn = inDS.Tables(dTable).Columns(colToChangeIDX)
        Dim baseName As String = dCol.ColumnName

        If dCol.DataType Is newType Then Exit Sub

        Dim replacementColumn As New DataColumn("___TEMP___AlvoRix", newType)
        inDS.Tables(dTable).Columns.Add(replacementColumn) 'can't copy data directly because types may not match
        For Each dr As DataRow In inDS.Tables(dTable).Rows
            dr.Item("___TEMP___AlvoRix") = dr.Item(colToChangeIDX)
        Next
        inDS.Tables(dTable).Columns.RemoveAt(colToChangeIDX)
        ' The rename comes before SetOrdinal because the next step looks the column up by its
        ' restored name.
        inDS.Tables(dTable).Columns("___TEMP___AlvoRix").ColumnName = baseName
        inDS.Tables(dTable).Columns(baseName).SetOrdinal(colToChangeIDX)
        inDS.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Appends one item by growing the array by a single slot, creating it when it is Nothing. Each
    ''' call copies the whole array, so long runs of appends cost time that grows with the square of
    ''' the count.
    ''' </summary>
    Public Sub LoadStringArray(ByRef addStr As String, ByRef stringArr() As String)
        If IsNothing(stringArr) Then
            ReDim stringArr(0)
        Else
            ReDim Preserve stringArr(UBound(stringArr) + 1)
        End If
        stringArr(UBound(stringArr)) = addStr
    End Sub
    Public Sub LoadSoapArray(ByRef addSoap As salesforce.Sforce.soapType, ByRef stringArr() As salesforce.Sforce.soapType)
        If IsNothing(stringArr) Then
            ReDim stringArr(0)
        Else
            ReDim Preserve stringArr(UBound(stringArr) + 1)
        End If
        stringArr(UBound(stringArr)) = addSoap
    End Sub

    ''' <summary>
    ''' Gives the size in bytes of the object's BinaryFormatter form. The object graph must be
    ''' serializable, or Serialize throws to the caller.
    ''' </summary>
    Public Function GetObjectSize(ByVal testObject As Object) As Integer
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim ms As New System.IO.MemoryStream
        bf.Serialize(ms, testObject)
        'Return the byte array length
        Return ms.ToArray().Length
    End Function

    ''' <summary>
    ''' Reports API usage from the limit header of the last Salesforce response, using only the
    ''' first limitInfo entry. For example, current 120 and limit 15000 give "120/15000 API Calls".
    ''' A missing header or any error gives the "Unavailable" text.
    ''' </summary>
    Public Function GetApiLimts() As String
        Try
            If Not IsNothing(globalSforce.LimitInfoHeaderValue) Then
                Dim curLim As Integer = globalSforce.LimitInfoHeaderValue.limitInfo(0).current
                Dim maxLim As Integer = globalSforce.LimitInfoHeaderValue.limitInfo(0).limit
                Return curLim & "/" & maxLim & " API Calls"
            Else
                Return "API Calls Unavailable"
            End If
        Catch ex As Exception
            Return "API Calls Unavailable"
        End Try
    End Function

    ''' <summary>
    ''' Writes one "Error: ... Status code: ..." line per Salesforce error. It gives an empty string
    ''' when the array is Nothing.
    ''' </summary>
    Public Function GetSalesForceErrorString(ByRef sfdcErrors() As salesforce.Sforce.Error) As String
        Dim errString As New Text.StringBuilder
        If Not IsNothing(sfdcErrors) Then
            For Each sErr As salesforce.Sforce.Error In sfdcErrors
                errString.AppendLine("Error: " & sErr.message & " Status code: " & sErr.statusCode)
            Next
        End If
        Return errString.ToString
    End Function
    Public Function Bool2IntString(ByVal inBoole As Boolean) As String
        If inBoole Then
            Return "1"
        Else
            Return "0"
        End If
    End Function
    ''' <summary>
    ''' Finds the 1-based index of the file dialog filter whose text mentions the default extension.
    ''' The filter string alternates description and pattern entries. For "CSV|*.csv|Excel
    ''' (*.xlsx)|*.xlsx" and "xlsx", the first hit is split position 2, and CInt(3/2) gives 2. CInt
    ''' rounds halves to even.
    ''' </summary>
    Public Function GetFilterIndex(ByVal filterString As String, ByVal defaultExtension As String) As Integer
        Dim FIdx As Integer = 0
        For Each fbase As String In filterString.Split("|"c)
            If fbase.Contains("." & defaultExtension.Trim("."c)) Then
                Return CInt((FIdx + 1) / 2)
            End If
            FIdx += 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Opens the package XSD embedded in the running assembly. GetManifestResourceStream gives
    ''' Nothing when no resource has that name.
    ''' </summary>
    Public Function GetMetaPackageSchema() As IO.Stream
        Return System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DemandTools.package.xsd")
    End Function
    ''' <summary>
    ''' Returns the first zip entry whose file name, ignoring its folder and case, equals fName, or
    ''' Nothing if none does.
    ''' </summary>
    Public Function getEntryGivenFileName(ByRef inZip As Ionic.Zip.ZipFile, ByVal fName As String) As Ionic.Zip.ZipEntry
        For Each fzip As Ionic.Zip.ZipEntry In inZip.Where(Function(zEnt1) System.IO.Path.GetFileName(zEnt1.FileName).ToLower.Equals(fName.ToLower))
            Return fzip
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes the characters the system marks as invalid in paths, then drops one leading '?'
    ''' (character code 63). The name must not be empty, or Substring throws.
    ''' </summary>
    Public Function MakeValidFileName(ByVal fileName As String) As String
        For Each invChar As Char In System.IO.Path.GetInvalidPathChars()
            fileName = fileName.Replace(invChar, "")
        Next
        If Asc(fileName.Substring(0, 1)).Equals(63) Then fileName = fileName.Substring(1)
        Return fileName
    End Function

    ''' <summary>
    ''' Turns the text back into bytes with the default code page and reads those bytes as UTF-8.
    ''' This recovers text whose UTF-8 bytes were earlier read as the default code page.
    ''' </summary>
    Public Function StringToUtf8(ByVal inStr As String) As String
        Dim strBytes As Byte() = System.Text.Encoding.Default.GetBytes(inStr)
        Return System.Text.Encoding.UTF8.GetString(strBytes)
    End Function

    ''' <summary>
    ''' fileName is ByRef, so when renameOnDuplicate picks a new name the caller sees the path
    ''' actually written. Write failures are swallowed, and the caller gets no signal.
    ''' </summary>
    Public Sub SaveBinToFile(ByRef binData() As Byte, ByRef fileName As String, Optional ByVal renameOnDuplicate As Boolean = True)
        Try
            If renameOnDuplicate Then fileName = GetUniqueFileName(fileName)
            Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
            fs.Write(binData, 0, binData.Length)
            fs.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the item after an exact, case-sensitive match of curVal. It gives "" when curVal is
    ''' missing or is the last item.
    ''' </summary>
    Public Function GetNextValueInStringArray(ByRef strArr() As String, ByVal curVal As String) As String
        Dim valIndex As Integer = Array.IndexOf(strArr, curVal)
        If valIndex >= 0 AndAlso valIndex < (strArr.Length - 1) Then
            Return strArr(valIndex + 1)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Writes the header and then each ArrayList string as its own line, with no quoting or
    ''' escaping. Items must already be CSV-formatted. Closing the writer also closes the
    ''' FileStream.
    ''' </summary>
    Public Sub StringArrayToCsvFile(ByVal fileName As String, ByVal headerString As String, ByRef csvData As ArrayList)
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
        Dim sw As New IO.StreamWriter(fs)

        sw.WriteLine(headerString)
        For Each strVal As String In csvData
            sw.WriteLine(strVal)
        Next
        sw.Close()
        fs.Close()
    End Sub
    Public Sub StringBuilderToFile(ByVal filename As String, ByVal sb As Text.StringBuilder)
        Dim fs As New IO.FileStream(filename, IO.FileMode.Create)
        Dim sw As New IO.StreamWriter(fs)
        sw.Write(sb.ToString)
        sw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Copies a stream to a new file in 8 KB chunks. The Using block disposes inStream, so the
    ''' caller's stream cannot be used afterward. Errors are swallowed.
    ''' </summary>
    Public Sub SaveStreamToFile(ByRef inStream As IO.Stream, ByVal outFileName As String)
        Try
            Using outputStream As IO.Stream = IO.File.Create(outFileName)
                Using input As IO.Stream = inStream
                    Dim buffer As Byte() = New Byte(8191) {}
                    Dim bytesRead As Integer
                    ' VB assignment is not an expression, so InlineAssignHelper stores the Read
                    ' count in bytesRead and returns it for the loop test. A count of 0 means end
                    ' of stream.
                    While InlineAssignHelper(bytesRead, input.Read(buffer, 0, buffer.Length)) > 0
                        outputStream.Write(buffer, 0, bytesRead)
                    End While
                End Using
            End Using
        Catch ex As Exception

        End Try
    End Sub
    Private Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    ''' <summary>
    ''' WriteTo copies the whole MemoryStream buffer whatever its Position, so the caller need not
    ''' rewind first.
    ''' </summary>
    Public Sub SaveMemoryStream(ByRef ms As IO.MemoryStream, ByVal fileName As String)
        Dim outStream As System.IO.FileStream = System.IO.File.Create(fileName)
        ms.WriteTo(outStream)
        outStream.Flush()
        outStream.Close()
    End Sub
    ''' <summary>
    ''' Copies the reader's current values into a string array the same size. When checkZip is set,
    ''' any string longer than 2000 characters is replaced by the "**Large Data**" marker. Nothing
    ''' values stay Nothing.
    ''' </summary>
    Public Function DReaderToStringArray(ByRef MeReader As MassEffect.MassEffectReader, ByVal checkZip As Boolean) As String()
        Dim initArr() As String = MeReader.GetValues
        Dim retArr(UBound(initArr)) As String
        For ctr As Integer = 0 To initArr.Length - 1
            If Not IsNothing(initArr(ctr)) Then
                If checkZip AndAlso initArr(ctr).GetType Is GetType(String) AndAlso (CType(initArr(ctr), String).Length > 2000) Then
                    retArr(ctr) = "**Large Data**"
                Else
                    retArr(ctr) = initArr(ctr).ToString
                End If
            End If
        Next
        Return retArr
    End Function

    ''' <summary>
    ''' Looks up each field's "length" in the object's metadata table. A field with no row, or a
    ''' name that breaks the filter (such as one holding an apostrophe), gives 0 at that position.
    ''' </summary>
    Public Function getFieldLengths(ByVal tableName As String, ByVal fieldNames() As String) As Integer()
        Dim retArray(fieldNames.Length - 1) As Integer
        For idx As Integer = 0 To fieldNames.Length - 1
            Try
                retArray(idx) = DTGlobalMetaData.MetaDataTable(tableName).Select("Field = '" & fieldNames(idx) & "'")(0)("length")
            Catch ex As Exception
                retArray(idx) = 0
            End Try
        Next
        Return retArray
    End Function

    ''' <summary>
    ''' Calls ToString on each element, so a Nothing element throws to the caller.
    ''' </summary>
    Public Function ObjectArray2StringArray(ByVal inObjArray() As Object) As String()
        Dim retarr(UBound(inObjArray)) As String
        For sctr As Integer = 0 To inObjArray.Length - 1
            retarr(sctr) = inObjArray(sctr).ToString
        Next
        Return retarr
    End Function

    ''' <summary>
    ''' Reports True when every item from startIdx on converts to an empty string through
    ''' DbVarAsString, which treats Nothing and DBNull as blank. Whitespace counts as not blank.
    ''' </summary>
    Public Function IsStringArrayAllBlank(ByRef inArray() As String, Optional ByVal startIdx As Integer = 0) As Boolean
        For ctr As Integer = startIdx To inArray.Length - 1
            If DbVarAsString(inArray(ctr)).Length > 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Both arguments are late-bound controls. The base location goes to screen coordinates through
    ''' its own parent, gets the offset, and comes back through the moving control's parent. The two
    ''' controls may therefore sit in different containers.
    ''' </summary>
    Public Sub OffsetObjectFromObject(ByRef baseObject As Object, ByRef moveObject As Object, ByVal xOffset As Integer, ByVal yOffset As Integer)
        Dim OBP As Point = baseObject.Parent.PointToScreen(baseObject.Location)
        OBP.X += xOffset
        OBP.Y += yOffset
        moveObject.Location = moveObject.Parent.PointToClient(OBP)
    End Sub

    ''' <summary>
    ''' Gives False for a missing file rather than raising an error.
    ''' </summary>
    Public Function FileReadOnly(ByVal sFile As String) As Boolean
        If Not (System.IO.File.Exists(sFile)) Then Return False
        Dim oFile As New System.IO.FileInfo(sFile)
        Return oFile.IsReadOnly
    End Function

    ''' <summary>
    ''' Returns each repeat after a value's first occurrence, so a value seen three times appears
    ''' twice. In case-insensitive mode, the keys are lower-cased but the repeat is returned with
    ''' its own casing. For example, {"A","b","a","A"} gives {"a","A"}. The result is Nothing when
    ''' there are no repeats.
    ''' </summary>
    Public Function FindDuplicateStringsInArray(ByVal inArr() As String, Optional ByVal caseSensitive As Boolean = False) As String()
        Dim retArr() As String = Nothing
        Dim numArr As Integer = 0

        Dim samp As New Hashtable
        For Each val As String In inArr
            If caseSensitive Then
                If samp.Contains(val) Then
                    ReDim Preserve retArr(numArr)
                    retArr(numArr) = val
                    numArr += 1
                Else
                    samp.Add(val, val)
                End If
            Else
                If samp.Contains(val.ToLower) Then
                    ReDim Preserve retArr(numArr)
                    retArr(numArr) = val
                    numArr += 1
                Else
                    samp.Add(val.ToLower, val.ToLower)
                End If

            End If
        Next
        Return retArr
    End Function
    ''' <summary>
    ''' Scans the cached describe result of the object for the field, ignoring case. It returns that
    ''' field's unique flag, or False when the field is not found.
    ''' </summary>
    Public Function IsFieldUnique(ByVal tableName As String, ByVal fieldName As String) As Boolean
        For Each fld As salesforce.Sforce.Field In DTGlobalMetaData.SfMetaStore(tableName).sfObjRes.fields
            If fld.name.ToLower.Equals(fieldName.ToLower) Then
                If fld.unique Then Return True Else Return False
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Lists the "field" column of the object's metadata rows in table order. The result is Nothing
    ''' when the table has no rows.
    ''' </summary>
    Public Function MetaDataTableToString(ByVal tableName As String) As String()
        Dim nIdx As Integer = 0
        Dim retArray() As String
        For Each dr As DataRow In DTGlobalMetaData.MetaDataTable(tableName).Rows
            ReDim Preserve retArray(nIdx)
            retArray(nIdx) = dr("field")
            nIdx += 1
        Next
        Return retArray
    End Function

    ''' <summary>
    ''' Compares by position across dRow1's column count using each value's Equals. dRow2 needs at
    ''' least as many columns.
    ''' </summary>
    Public Function AreDataRowsTheSame(ByRef dRow1 As DataRow, ByRef dRow2 As DataRow) As Boolean
        For ctr As Integer = 0 To dRow1.ItemArray.Length - 1
            If Not dRow1(ctr).Equals(dRow2(ctr)) Then Return False
        Next
        Return True
    End Function
    Public Function AreDataRowsTheSame(ByRef dRow1 As DataRow, ByRef dRow2 As DataRow, ByVal colsToCheck() As String) As Boolean
        For Each strcol As String In colsToCheck
            If Not dRow1.Item(strcol).Equals(dRow2.Item(strcol)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Tables match only with equal row and column counts and equal cell values in the same row and
    ''' column order. Object.Equals is used, so two Nothing values count as equal.
    ''' </summary>
    Public Function AreDataTablesTheSame(ByRef tbl1 As DataTable, ByRef tbl2 As DataTable) As Boolean
        If tbl1.Rows.Count <> tbl2.Rows.Count OrElse tbl1.Columns.Count <> tbl2.Columns.Count Then Return False
        For row As Integer = 0 To tbl1.Rows.Count - 1
            For col As Integer = 0 To tbl1.Columns.Count - 1
                If Not Object.Equals(tbl1.Rows(row)(col), tbl2.Rows(row)(col)) Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Reads the whole file into memory. CInt limits the length to Integer range, so a file of 2 GB
    ''' or more throws an overflow.
    ''' </summary>
    Public Function FileToByteArray(ByVal inFile As String) As Byte()
        Dim fInfo As New IO.FileInfo(inFile)
        Dim numBytes As Long = fInfo.Length
        Dim fStream As New IO.FileStream(inFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim br As New IO.BinaryReader(fStream)
        Dim data() As Byte = br.ReadBytes(CInt(numBytes))
        br.Close()
        fStream.Close()
        Return data
    End Function

    ''' <summary>
    ''' Takes the second-to-last path segment of the API URL as the version number. For a URL ending
    ''' in "/u/&lt;version&gt;/&lt;org id&gt;" that segment is the version. Any parse failure gives
    ''' 0.0.
    ''' </summary>
    Public Function GetCurrentApiVersionNumber() As Double
        Dim sUrl() As String = globalSforce.Url.Split("/"c)
        Try
            Return Convert2Double(sUrl(sUrl.Length - 2))
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Keeps the first two dot-separated parts, so "1.2.3" gives "1.2". With fewer than two parts,
    ''' the Double 0.0 is returned, which the String return type turns into "0".
    ''' </summary>
    Public Function getToolPrimaryVersionNumber(ByVal versionNumber As String) As String
        Dim aVer() As String = versionNumber.Split("."c)
        Try
            Return aVer(0) & "." & aVer(1)
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Maps a stored setting name, in any case, to an Encoding. Unknown names fall back to the
    ''' system default. It is the reverse of getStringFromEncoding.
    ''' </summary>
    Public Function getEncodingFromString(ByVal value As String) As System.Text.Encoding
        Select Case value.ToLower
            Case "default"
                Return System.Text.Encoding.Default
            Case "bigendianunicode"
                Return System.Text.Encoding.BigEndianUnicode
            Case "ascii"
                Return System.Text.Encoding.ASCII
            Case "unicode"
                Return System.Text.Encoding.Unicode
            Case "utf32"
                Return System.Text.Encoding.UTF32
            Case "utf7"
                Return System.Text.Encoding.UTF7
            Case "utf8"
                Return System.Text.Encoding.UTF8
            Case Else
                Return System.Text.Encoding.Default
        End Select
    End Function

    ''' <summary>
    ''' Matches by EncodingName, and Default is tested first. If the system default code page is the
    ''' same as one of the named encodings, "Default" is returned for it.
    ''' </summary>
    Public Function getStringFromEncoding(ByVal value As System.Text.Encoding) As String
        Select Case value.EncodingName.ToLower
            Case System.Text.Encoding.Default.EncodingName.ToLower
                Return "Default"
            Case System.Text.Encoding.BigEndianUnicode.EncodingName.ToLower
                Return "BigEndianUnicode"
            Case System.Text.Encoding.ASCII.EncodingName.ToLower
                Return "ASCII"
            Case System.Text.Encoding.Unicode.EncodingName.ToLower
                Return "Unicode"
            Case System.Text.Encoding.UTF32.EncodingName.ToLower
                Return "UTF32"
            Case System.Text.Encoding.UTF7.EncodingName.ToLower
                Return "UTF7"
            Case System.Text.Encoding.UTF8.EncodingName.ToLower
                Return "UTF8"
            Case Else
                Return "Default"
        End Select
    End Function

    ''' <summary>
    ''' Shows or hides every control whose name starts with "helpicon", ignoring case, anywhere in
    ''' the tree. It does not search inside those controls themselves.
    ''' </summary>
    Public Sub setHelpIconVisibility(ByRef ParentCtl As Windows.Forms.Control, ByVal vis As Boolean)
        For Each ctl As Windows.Forms.Control In ParentCtl.Controls
            If ctl.Name.ToLower.StartsWith("helpicon") Then
                ctl.Visible = vis
            Else
                setHelpIconVisibility(ctl, vis)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the name unchanged when no such file exists. Otherwise it tries _1, _2 and so on
    ''' before the extension until a free name is found. For example, "C:\out\a.csv" becomes
    ''' "C:\out\a_1.csv" if only a.csv exists. A backslash joins the folder and name.
    ''' </summary>
    Public Function GetUniqueFileName(ByVal fileName As String) As String
        Dim baseName As String = System.IO.Path.GetFileNameWithoutExtension(fileName)
        Dim fExt As String = System.IO.Path.GetExtension(fileName)
        Dim fDir As String = System.IO.Path.GetDirectoryName(fileName)
        If Not IO.File.Exists(fileName) Then Return fileName
        Dim idx As Integer = 1
        While System.IO.File.Exists(fDir & "\" & baseName & "_" & idx & fExt)
            idx += 1
        End While
        Return fDir & "\" & baseName & "_" & idx & fExt
    End Function


    ''' <summary>
    ''' Always adds a numeric suffix starting at _1, after an optional timestamp in dateFormat. For
    ''' example, base "rep", ext ".csv" and no date give "rep_1.csv", or "rep_2.csv" if that file
    ''' exists. A base with no folder is checked against the current directory.
    ''' </summary>
    Public Function GetUniqueFileName(ByVal baseFileName As String, ByVal extension As String, Optional dateFormat As String = "") As String
        Dim idx As Integer = 1
        Dim curName As String
        If dateFormat.Length > 0 Then
            curName = baseFileName & "_" & Now.ToString(dateFormat)
        Else
            curName = baseFileName
        End If

        While IO.File.Exists(curName & "_" & idx.ToString & "." & extension.Trim("."c))
            idx += 1
        End While
        Return curName & "_" & idx.ToString & "." & extension.Trim("."c)
    End Function

    ''' <summary>
    ''' Adds today's yyyyMMdd stamp and then the first free _n suffix, starting at 1, to the name.
    ''' </summary>
    Public Function GetUniqueFileNameWithDate(ByVal fileName As String) As String
        Dim baseName As String = System.IO.Path.GetFileNameWithoutExtension(fileName) & "_" & Now.ToString("yyyyMMdd")
        Dim fExt As String = System.IO.Path.GetExtension(fileName)
        Dim fDir As String = System.IO.Path.GetDirectoryName(fileName)

        Dim idx As Integer = 1
        While System.IO.File.Exists(fDir & "\" & baseName & "_" & idx.ToString & "." & fExt.Trim("."c))
            idx += 1
        End While
        Return fDir & "\" & baseName & "_" & idx.ToString & "." & fExt.Trim("."c)
    End Function

    ''' <summary>
    ''' SetItemChecked raises ItemCheck for every item, so handlers run once per row.
    ''' </summary>
    Public Sub clearCLB(ByRef clb As CheckedListBox)
        For idx As Integer = 0 To clb.Items.Count - 1
            clb.SetItemChecked(idx, False)
        Next
    End Sub

    Public Sub checkAllCLB(ByRef clb As CheckedListBox)
        clb.SuspendLayout()
        For idx As Integer = 0 To clb.Items.Count - 1
            clb.SetItemChecked(idx, True)
        Next
        clb.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Despite the name, this is a case-insensitive substring test, not pattern matching. An empty
    ''' entry in checkList matches any testVal, since IndexOf("") is 0.
    ''' </summary>
    Public Function inListWildCards(ByRef checkList() As String, ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then Return False
        For Each nVal As String In checkList
            If testVal.ToLower.IndexOf(nVal.ToLower) >= 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the inclusive range from startInt to endInt, so 3 and 5 give {3,4,5}. It gives
    ''' Nothing when startInt is greater than endInt.
    ''' </summary>
    Public Function buildIntegerArray(ByVal startInt As Integer, ByVal endInt As Integer) As Integer()
        Dim retarr() As Integer = Nothing
        Dim ctr As Integer = 0
        For c As Integer = startInt To endInt
            ReDim Preserve retarr(ctr)
            retarr(ctr) = c
            ctr += 1
        Next
        Return retarr
    End Function
    Public Function StringArray2ArrayList(ByVal inSTR() As String) As ArrayList
        Dim retArray As New ArrayList
        For Each inVal As String In inSTR
            retArray.Add(inVal)
        Next
        Return retArray
    End Function


    ''' <summary>
    ''' Names the restore file from the base name, object and a MMMddyyyy stamp whose month text
    ''' follows the current culture. It adds the first free five-digit counter starting at 00000.
    ''' FileSystem.Dir returns "" when no file matches, which ends the search.
    ''' </summary>
    Public Function getBackupFileName(ByVal baseName As String, ByVal sfdcObject As String) As String
        Dim index As Integer = 0
        Dim isGood As Boolean = False
        Dim outFile As String = DTGlobalFiles.baseDirRestoreFilesFull & baseName & "_" & sfdcObject & "_" & Now.ToString("MMMddyyyy")

        While Not isGood
            If FileSystem.Dir(outFile & "_" & index.ToString("00000") & ".csv") = "" Then
                isGood = True
            Else
                index += 1
            End If
        End While
        Return outFile & "_" & index.ToString("00000") & ".csv"
    End Function

    ''' <summary>
    ''' A date as a #...# literal for a DataTable filter, written the same way under any culture.
    ''' </summary>
    Public Function DataTableDateLiteral(ByVal value As Date) As String
        ' The pattern has no fractions of a second, so filtering for equality against a value with
        ' milliseconds will not match.
        Return "#" & value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

    ''' <summary>
    ''' Looks up inStr in the saved date-operator table. Input holding an apostrophe breaks the
    ''' filter and gives False.
    ''' </summary>
    Public Function IsStringDateLiteral(ByVal inStr As String) As Boolean
        Try
            If DTGlobalPrims.SavedGlobals.Tables("MC_DateTime_Op").Select("Operator = '" & inStr & "'").Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' All relations are removed before CaseSensitive changes and added back afterward. A DataSet
    ''' rejects a relation between tables whose CaseSensitive settings differ. The table's companion
    ''' named tableName &amp; "__0" must exist, and both are switched together.
    ''' </summary>
    Public Sub CaseSensitiveDataTable(ByRef dS As DataSet, ByVal tableName As String, ByVal cSensitive As Boolean)
        Dim backupRelations() As DataRelation = Nothing
        Dim nBackupRelations As Integer = 0
        For Each dr As DataRelation In dS.Relations
            ReDim Preserve backupRelations(nBackupRelations)
            backupRelations(nBackupRelations) = dr
            nBackupRelations += 1
        Next
        dS.Relations.Clear()

        dS.Tables(tableName).CaseSensitive = cSensitive
        dS.Tables(tableName & "__0").CaseSensitive = cSensitive

        If Not IsNothing(backupRelations) AndAlso backupRelations.Length > 0 Then
            For Each dr As DataRelation In backupRelations
                dS.Relations.Add(dr)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Whitespace-only text is not blank here; only Nothing and zero length are.
    ''' </summary>
    Public Function CheckIfNothingOrBlank(ByRef inStr As String) As Boolean
        If IsNothing(inStr) Then Return True
        If inStr.Length = 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Deep-copies a query result by writing it to XML and reading it back, so the copy shares no
    ''' records with the source.
    ''' </summary>
    Public Function CloneSforceQueryResult(ByRef inQresult As salesforce.Sforce.QueryResult) As salesforce.Sforce.QueryResult
        Dim s As System.IO.Stream = New System.IO.MemoryStream()
        Dim w As New Xml.Serialization.XmlSerializer(inQresult.GetType())
        w.Serialize(s, inQresult)
        s.Position = 0
        Return w.Deserialize(s)
    End Function


    ''' <summary>
    ''' Copies to an ArrayList, removes one index, and rebuilds an array of objType. objType must be
    ''' the element type, or ToArray throws.
    ''' </summary>
    Public Function RemoveIndexFromArray(objArray As Array, ByVal idToRemove As Integer, objType As Type) As Array
        Dim tmpArray As New ArrayList(objArray)
        tmpArray.RemoveAt(idToRemove)
        Return tmpArray.ToArray(objType)
    End Function
    Public Sub DebugText(ByVal sendStr As String)
        Dim outStream As New System.IO.StreamWriter("C:\xml\debugData.txt", True)
        outStream.WriteLine(sendStr)
        outStream.Close()
    End Sub

    ''' <summary>
    ''' Turns a column into strings through DbVarAsString. Dates become UTC ISO text, doubles use
    ''' invariant format, and DBNull becomes "". The old column is removed before the rename to
    ''' avoid a name clash, and the new column stays at the end of the column list.
    ''' </summary>
    Public Sub ChangeDataColumnToString(ByRef inDatTable As DataTable, ByVal colidx As Integer)
        Dim newCol As New DataColumn("AlvoRix__temp_string", GetType(String))
        Dim curName As String = inDatTable.Columns.Item(colidx).ColumnName
        inDatTable.Columns.Add(newCol)
        For Each drow As DataRow In inDatTable.Rows
            drow.Item("AlvoRix__temp_string") = DbVarAsString(drow.Item(colidx))
        Next
        inDatTable.Columns.Remove(curName)
        inDatTable.AcceptChanges()
        inDatTable.Columns.Item("AlvoRix__temp_string").ColumnName = curName
        inDatTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Returns True when processing should stop. That happens only outside batch mode, with the
    ''' default assignment rule on and the object listed as one that assignment rules affect. Any
    ''' answer other than Yes, including Cancel, stops the run and logs it. Non-short-circuit And
    ''' evaluates InListArray even when bypassing.
    ''' </summary>
    Public Function AssignmentRuleWarningStop(ByVal dtComponent As String, ByVal sfdcObject As String, Optional ByVal bypassBatchMode As Boolean = False) As Boolean
        If (Not bypassBatchMode) And DTGlobalPrims.UseDefaultAssignmentRule And util.InListArray(sfdcObject, DTGlobalMetaData.AssignmentRuleObjects, False) Then
            If MsgBox("WARNING:  The 'Default Assignment Rule' setting is checked in Options, this  setting will change the ownership of " & sfdcObject & "'s based on any active Assignment/Territory rules during update or insert operations." & vbCrLf & vbCrLf & "It is highly recommended that this setting only be activated when needed then deactivated after processing, and that history tracking be enabled for ownerid fields on any object that could be affected." & vbCrLf & vbCrLf & "Continue?",
                      MsgBoxStyle.YesNoCancel, "Assignment Rule Warning") <> MsgBoxResult.Yes Then
                DTGlobalLogFile.QuickWriteLogEntry(dtComponent, dtComponent & " stopped by user due to assignment rule warning", sfdcObject, "")
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same check for several objects. It stops when any listed object is one that assignment rules
    ''' affect, and logs under "Multiple Objects".
    ''' </summary>
    Public Function AssignmentRuleWarningStop(ByVal dtComponent As String, ByVal sfdcObjects() As String, Optional ByVal bypassBatchMode As Boolean = False) As Boolean
        If (Not bypassBatchMode) And DTGlobalPrims.UseDefaultAssignmentRule And util.InListArray(sfdcObjects, DTGlobalMetaData.AssignmentRuleObjects, False) Then
            If MsgBox("WARNING:  The 'Default Assignment Rule' setting is checked in Options, this  setting will change the ownership of Leads, Cases, Accounts, etc. based on any active Assignment/Territory rules during update or insert operations." & vbCrLf & vbCrLf &
                    "It is highly recommended that this setting only be activated when needed then deactivated after processing, and that history tracking be enabled for ownerid fields on any object that could be affected." & vbCrLf & vbCrLf &
                    "Continue?", MsgBoxStyle.YesNoCancel, "Assignment Rule Warning") <> MsgBoxResult.Yes Then
                DTGlobalLogFile.QuickWriteLogEntry(dtComponent, dtComponent & " stopped by user due to assignment rule warning", "Multiple Objects", "")
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies all items except the one at remIDX into an array one shorter. remIDX must be a valid
    ''' index, or the copy runs past the end. A one-item array gives an empty array.
    ''' </summary>
    Public Function RemoveStringArrayItem(ByVal inArray() As String, remIDX As Integer) As String()
        Dim cIDX As Integer = 0
        Dim retarr(inArray.Length - 2) As String
        For ctr As Integer = 0 To UBound(inArray)
            If Not remIDX = ctr Then
                retarr(cIDX) = inArray(ctr)
                cIDX += 1
            End If
        Next
        Return retarr
    End Function

    ''' <summary>
    ''' Drops every case-insensitive match of remStr and keeps the rest in order. It gives Nothing
    ''' when nothing remains.
    ''' </summary>
    Public Function RemoveStringArrayItem(ByVal inArray() As String, remStr As String) As String()
        Dim retArr() As String = Nothing
        Dim nIDX As Integer = 0
        For Each inStr As String In inArray
            If Not remStr.ToLower.Equals(inStr.ToLower) Then
                ReDim Preserve retArr(nIDX)
                retArr(nIDX) = inStr
                nIDX += 1
            End If
        Next
        Return retArr
    End Function
    ''' <summary>
    ''' Returns baseName if free, otherwise the first free baseName_0, baseName_1 and so on.
    ''' Numbering here starts at 0, unlike the file name helpers.
    ''' </summary>
    Public Function GetUniqueTableName(ByRef inDS As DataSet, baseName As String) As String
        Dim idx As Integer = 0
        If Not sfUtility.tabExists(inDS, baseName) Then Return baseName
        While sfUtility.tabExists(inDS, baseName & "_" & idx.ToString)
            idx += 1
        End While
        Return baseName & "_" & idx.ToString
    End Function

    ''' <summary>
    ''' Moves the first case-insensitive match to the front, written with itemToMove's casing. For
    ''' example, {"b","a","c"} with "A" gives {"A","b","c"}. The array comes back unchanged when the
    ''' item is missing or already first.
    ''' </summary>
    Public Function MoveItemToStartOfStringArray(ByVal itemToMove As String, ByVal strArr() As String) As String()
        Dim currentPosition As Integer = Array.FindIndex(strArr, Function(c) c.ToLower.Equals(itemToMove.ToLower))
        If currentPosition > 0 Then
            Dim retarr(UBound(strArr)) As String
            retarr(0) = itemToMove
            Dim x As Integer = 1
            For ctr As Integer = 0 To strArr.Length - 1
                If Not ctr.Equals(currentPosition) Then
                    retarr(x) = strArr(ctr)
                    x += 1
                End If
            Next
            Return retarr
        Else
            Return strArr
        End If
    End Function

    ''' <summary>
    ''' Concatenates the arrays, skipping either one when it is Nothing. It gives Nothing only when
    ''' both are Nothing.
    ''' </summary>
    Public Function CombineStringArrays(ByVal array1() As String, ByVal array2() As String) As String()
        Dim tArr() As String = Nothing
        Dim idx As Integer = 0
        If Not IsNothing(array1) Then
            ReDim Preserve tArr(idx + UBound(array1))
            For i As Integer = 0 To UBound(array1)
                tArr(idx + i) = array1(i)
            Next
            idx += array1.Length
        End If

        If Not IsNothing(array2) Then
            ReDim Preserve tArr(idx + UBound(array2))
            For i As Integer = 0 To UBound(array2)
                tArr(idx + i) = array2(i)
            Next
        End If
        Return tArr
    End Function

    ''' <summary>
    ''' Collects non-empty values of one column. The filter "&lt;&gt; ''" also skips DBNull, since
    ''' comparisons with null are false. No matches give an empty array, because ReDim with upper
    ''' bound -1 makes a zero-length array.
    ''' </summary>
    Public Function Column2StringArray(ByRef dSet As DataSet, ByVal dTable As String, ByVal Field As String) As String()
        Dim idx As Integer = 0
        Dim retarr() As String
        Dim drows() As DataRow
        drows = dSet.Tables(dTable).Select(Field & " <> ''")
        ReDim retarr(UBound(drows))
        For Each dr As DataRow In drows
            retarr(idx) = dr.Item(Field)
            idx += 1
        Next
        Return retarr
    End Function
    ''' <summary>
    ''' Copies one field from each row in order, and passes Nothing straight through.
    ''' </summary>
    Public Function DataRowArrayToStringArray(ByRef dRows() As DataRow, ByVal fieldName As String) As String()
        If IsNothing(dRows) Then Return Nothing
        Dim retarray(dRows.Length - 1) As String
        For rctr As Integer = 0 To UBound(dRows)
            retarray(rctr) = dRows(rctr).Item(fieldName)
        Next
        Return retarray
    End Function

    ''' <summary>
    ''' Creates a Salesforce Task for the current user, due today and with a reminder stamped now in
    ''' UTC. When the Task metadata has no IsReminderSet field, both arrays are cut to their first
    ''' four entries so the reminder fields are left out. Errors are swallowed.
    ''' </summary>
    Public Sub MakeTask(ByVal taskSubject As String, ByVal taskDescription As String, Optional ByVal ReminderSet As Integer = 1)
        Try
            Dim tasksToInsert(5) As String
            Dim taskFields() As String = {"OwnerId", "Subject", "Description", "ActivityDate", "IsReminderSet", "ReminderDateTime"}
            Dim InsertDT As New sForceDT
            tasksToInsert(0) = DTGlobalUserVars.CurrentUserID
            tasksToInsert(1) = taskSubject
            tasksToInsert(2) = taskDescription
            tasksToInsert(3) = Now.ToString("yyyy-MM-dd")
            tasksToInsert(4) = ReminderSet.ToString
            tasksToInsert(5) = Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
            If Not sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("Task"), "field", "IsReminderSet") Then
                ReDim Preserve taskFields(3), tasksToInsert(3)
            End If
            InsertDT.InsertObject("Task", taskFields, tasksToInsert, Nothing)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Emails the subject and body to the current user through the API. A failure is logged rather
    ''' than thrown.
    ''' </summary>
    Public Sub MakeSfdcEmail(ByVal emailSubject As String, ByVal emailDescription As String)
        Dim feedback(0) As salesforce.Sforce.SingleEmailMessage
        Dim toAddr(0) As String
        toAddr(0) = DTGlobalUserVars.CurrentUserEmail
        feedback(0) = New salesforce.Sforce.SingleEmailMessage()
        feedback(0).plainTextBody = emailDescription
        feedback(0).subject = emailSubject
        feedback(0).toAddresses = toAddr
        Try
            globalSforce.sendEmail(feedback)
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Error Creating Summary Email", "", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies values by position, so ToRow needs at least as many columns as FromRow.
    ''' </summary>
    Public Sub copyDataRow(ByRef FromRow As DataRow, ByRef ToRow As DataRow)
        For idx As Integer = 0 To FromRow.ItemArray.Length - 1
            ToRow(idx) = FromRow(idx)
        Next
    End Sub
    ''' <summary>
    ''' Compares by position using each element's Equals. A Nothing element in rowA, or a shorter
    ''' rowB, throws inside the Try and gives False.
    ''' </summary>
    Public Function compDataRows(ByRef rowA() As Object, ByRef rowB() As Object) As Boolean
        Try
            For idx As Integer = 0 To rowA.Length - 1
                If Not rowA(idx).Equals(rowB(idx)) Then Return False
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Accepts an optional sign and then digits, with an optional decimal part that must end in a
    ''' digit. The \b before the digits requires the number to start with a digit. So "12" and
    ''' "-3.5" pass, while ".5", "5.", "1e3" and "" fail. Inside this module it hides VB's own
    ''' IsNumeric.
    ''' </summary>
    Public Function isNumeric(ByVal inStr As String) As Boolean
        Dim myRegex As New Regex("\A[-+]?\b[0-9]*\.?[0-9]+\b\z")
        Return myRegex.Match(inStr).Success
    End Function

    ''' <summary>
    ''' Flushes the log after letting pending messages and finalizers run. Unless DontEnd is set, it
    ''' schedules CloseMainWindow on the next idle. Removing the handler before adding it keeps
    ''' repeated calls from queuing it twice.
    ''' </summary>
    Public Sub EndDemandTools(Optional ByVal DontEnd As Boolean = False)
        Try
            Application.DoEvents()
            System.GC.Collect()
            Application.DoEvents()
            If Not IsNothing(DTGlobalLogFile) Then DTGlobalLogFile.ForceWriteLog()
        Catch ex As Exception

        End Try
        Try
            If Not DontEnd Then
                RemoveHandler Application.Idle, AddressOf CloseMainWindow
                AddHandler Application.Idle, AddressOf CloseMainWindow
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the main window from the message loop itself, once it is idle: closed while a tool
    ''' still pumps messages (DoEvents), the window's quit message is lost under Mono and the
    ''' program would not end.
    ''' </summary>
    Private Sub CloseMainWindow(sender As Object, e As EventArgs)
        ' Unsubscribes first so later idle events do not call Close again.
        RemoveHandler Application.Idle, AddressOf CloseMainWindow
        My.Forms.hst_snMain.Close()
    End Sub

    ''' <summary>
    ''' Only the ReadOnly attribute is checked; access rights are not. A missing path throws inside
    ''' the Try and gives False.
    ''' </summary>
    Public Function isWriteDirectory(ByVal checkDir As String) As Boolean
        Try
            If (IO.File.GetAttributes(checkDir) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gives True when the folder already exists or was created. CreateDirectory also creates any
    ''' missing parent folders.
    ''' </summary>
    Public Function createDirectory(ByVal checkDir As String) As Boolean
        Try
            If IO.Directory.Exists(checkDir) Then Return True
            IO.Directory.CreateDirectory(checkDir)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the message in interactive mode, or else writes it to the log with its context. A Task
    ''' is made in either mode when CreateTask is set.
    ''' </summary>
    Public Sub dtBatchMsgBox(ByVal showPrompts As Boolean, ByVal ErrorMessage As String, Optional ByVal DemandToolsComponent As String = "", Optional ByVal Action As String = "", Optional ByVal SalesforceObject As String = "", Optional ByVal SalesforceOperation As String = "", Optional ByVal CreateTask As Boolean = False)
        If showPrompts Then
            DMsgBox(ErrorMessage)
        Else
            Dim LogRecord As New DTGlobals.LogFileEntry
            LogRecord.Action = Action
            LogRecord.DemandToolsComponent = DemandToolsComponent
            LogRecord.SalesforceObject = SalesforceObject
            LogRecord.SalesforceOperation = SalesforceOperation
            LogRecord.ErrorMessage = ErrorMessage
            DTGlobalLogFile.WriteLog(LogRecord)
        End If
        If CreateTask Then MakeTask(DemandToolsComponent & " Error", ErrorMessage)
    End Sub

    ''' <summary>
    ''' Finds {...} tokens that lie outside double-quoted text. The lookbehind requires the text
    ''' before each brace to hold balanced pairs of quotes, or none. For example, {Name} &amp; "{x}"
    ''' &amp; {Phone} gives Name and Phone, because {x} follows an odd number of quotes. The lazy
    ''' match stops at the first closing brace. No tokens gives Nothing.
    ''' </summary>
    Public Function FieldsFromFormula(ByVal inStr As String, Optional ByVal StripParen As Boolean = True) As String()
        Dim regexObj As New Regex("(?<=^(([^\" & Chr(34) & "]*(?<!\\\\)\" & Chr(34) & "[^\" & Chr(34) & "]*(?<!\\\\)\" & Chr(34) & "[^\" & Chr(34) & "]*)*|[^\" & Chr(34) & "]*))\{(.*?)\}")
        Dim retarr() As String
        Dim i As Integer = 0
        Dim matchResults As MatchCollection
        matchResults = regexObj.Matches(inStr)
        If matchResults.Count > 0 Then
            Dim tStr As String
            ReDim retarr(matchResults.Count - 1)
            For Each mr As Match In matchResults
                tStr = mr.Value.ToString
                If StripParen Then
                    retarr(i) = tStr.Substring(1, tStr.Length - 2)
                Else
                    retarr(i) = tStr
                End If
                i += 1
            Next
            Return retarr
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Adds baseDir and then every folder beneath it, depth-first. An unreadable folder throws to
    ''' the caller.
    ''' </summary>
    Public Sub getAllSubs(ByVal baseDir As String, ByRef arList As ArrayList)
        arList.Add(baseDir)
        For Each dname As String In System.IO.Directory.GetDirectories(baseDir)
            getAllSubs(dname, arList)
        Next
    End Sub

    ''' <summary>
    ''' Keeps only the digits 0-9, so the sign and decimal point are lost. For example, "-4.5" gives
    ''' "45".
    ''' </summary>
    Public Function MakeInt(ByVal inStr As String) As String
        Dim regexObj As New Regex("[^0123456789]")
        inStr = regexObj.Replace(inStr, "")
        Return inStr
    End Function
    ''' <summary>
    ''' Keeps only the digits and converts them. No digits, or a value too large for Integer, makes
    ''' CInt throw and gives 0.
    ''' </summary>
    Public Function MakeIntInt(ByVal inStr As String) As Integer
        Dim regexObj As New Regex("[^0123456789]")
        inStr = regexObj.Replace(inStr, "")
        Try
            Return CInt(inStr)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Gives "" when the field is missing or the name breaks the filter expression.
    ''' </summary>
    Public Function getFieldType(ByRef metaTable As DataTable, ByVal fName As String) As String
        Try
            Return metaTable.Select("field = '" & fName & "'")(0).Item("type")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' ReDim Preserve makes a new array, so the caller's ar1 is not changed. When one input is
    ''' Nothing, the other is returned itself, not a copy.
    ''' </summary>
    Public Function intArrayMerge(ByVal ar1() As Integer, ByVal ar2() As Integer) As Integer()
        If IsNothing(ar1) And IsNothing(ar2) Then Return Nothing
        If IsNothing(ar1) Then Return ar2
        If IsNothing(ar2) Then Return ar1
        ReDim Preserve ar1(ar1.Length + ar2.Length - 1)
        ar2.CopyTo(ar1, ar1.Length - ar2.Length)
        Return ar1
    End Function

    Public Function strArrayMerge(ByVal ar1() As String, ByVal ar2() As String) As String()
        If IsNothing(ar1) And IsNothing(ar2) Then Return Nothing
        If IsNothing(ar1) Then Return ar2
        If IsNothing(ar2) Then Return ar1
        ReDim Preserve ar1(ar1.Length + ar2.Length - 1)
        ar2.CopyTo(ar1, ar1.Length - ar2.Length)
        Return ar1
    End Function
    ''' <summary>
    ''' Appends the items from arrayIn that are not already present, comparing case-insensitively.
    ''' Items added earlier in the loop count as present, so repeats within arrayIn are added once.
    ''' arrayCurrent must not be Nothing.
    ''' </summary>
    Public Function stringArrayMergeUnique(ByVal arrayIn() As String, ByVal arrayCurrent() As String) As String()
        Dim lidx As Integer = arrayCurrent.Length
        For Each val As String In arrayIn
            If Not InListArray(val, arrayCurrent) Then
                'add val to list
                ReDim Preserve arrayCurrent(lidx)
                arrayCurrent(lidx) = val
                lidx += 1
            End If
        Next
        Return arrayCurrent
    End Function


    ''' <summary>
    ''' Appends the source to the ByRef target, or sets the target to a shallow clone when it is
    ''' Nothing. A Nothing source leaves the target as it was.
    ''' </summary>
    Public Sub arrayStringCopy(ByRef arrSource() As String, ByRef arrTarget() As String)
        If IsNothing(arrSource) Then Exit Sub
        If IsNothing(arrTarget) Then
            arrTarget = arrSource.Clone
        Else
            ReDim Preserve arrTarget(arrTarget.Length + arrSource.Length - 1)
            arrSource.CopyTo(arrTarget, arrTarget.Length - arrSource.Length)
        End If
    End Sub
    Public Sub SObjArrayCopy(ByRef arrSource() As salesforce.Sforce.sObject, ByRef arrTarget() As salesforce.Sforce.sObject)
        If IsNothing(arrSource) Then Exit Sub
        If IsNothing(arrTarget) Then
            arrTarget = arrSource.Clone
        Else
            ReDim Preserve arrTarget(arrTarget.Length + arrSource.Length - 1)
            arrSource.CopyTo(arrTarget, arrTarget.Length - arrSource.Length)
        End If

    End Sub
    ''' <summary>
    ''' Moves the first nIdx items into resultArray and leaves the rest in sourceArray. Calling it
    ''' until sourceArray is Nothing walks the data in batches. With 5 items and nIdx 2, the result
    ''' gets 2 and the source keeps 3. When the source holds nIdx items or fewer, all move and the
    ''' source becomes Nothing.
    ''' </summary>
    Public Sub stringArraySplitN(ByRef resultArray() As String, ByRef sourceArray() As String, ByVal nIdx As Integer)
        If IsNothing(sourceArray) Then
            resultArray = Nothing
            Exit Sub
        End If
        If UBound(sourceArray) < nIdx Then
            resultArray = sourceArray.Clone
            sourceArray = Nothing
            Exit Sub
        End If
        ReDim resultArray(0 To nIdx - 1)
        Array.Copy(sourceArray, 0, resultArray, 0, nIdx)
        Dim tmpArr(0 To sourceArray.Length - nIdx - 1) As String
        Array.Copy(sourceArray, nIdx, tmpArr, 0, sourceArray.Length - nIdx)
        sourceArray = CType(tmpArr.Clone, String())
    End Sub
    ''' <summary>
    ''' Same batching for describe results.
    ''' </summary>
    Public Sub arraySplitN(ByRef resultArray() As salesforce.Sforce.DescribeSObjectResult, ByRef sourceArray() As salesforce.Sforce.DescribeSObjectResult, ByVal nIdx As Integer)
        If IsNothing(sourceArray) Then
            resultArray = Nothing
            Exit Sub
        End If
        If UBound(sourceArray) < nIdx Then
            resultArray = sourceArray.Clone
            sourceArray = Nothing
            Exit Sub
        End If
        ReDim resultArray(0 To nIdx - 1)
        Array.Copy(sourceArray, 0, resultArray, 0, nIdx)
        Dim tmpArr(0 To sourceArray.Length - nIdx - 1) As salesforce.Sforce.DescribeSObjectResult
        Array.Copy(sourceArray, nIdx, tmpArr, 0, sourceArray.Length - nIdx)
        sourceArray = CType(tmpArr.Clone, salesforce.Sforce.DescribeSObjectResult())
    End Sub

    ''' <summary>
    ''' Same batching for account and owner pairs.
    ''' </summary>
    Public Sub arraySplitN(ByRef resultArray() As AccountIdOwner, ByRef sourceArray() As AccountIdOwner, ByVal nIdx As Integer)
        If IsNothing(sourceArray) Then
            resultArray = Nothing
            Exit Sub
        End If
        If UBound(sourceArray) < nIdx Then
            resultArray = sourceArray.Clone
            sourceArray = Nothing
            Exit Sub
        End If
        ReDim resultArray(0 To nIdx - 1)
        Array.Copy(sourceArray, 0, resultArray, 0, nIdx)
        Dim tmpArr(0 To sourceArray.Length - nIdx - 1) As AccountIdOwner
        Array.Copy(sourceArray, nIdx, tmpArr, 0, sourceArray.Length - nIdx)
        sourceArray = CType(tmpArr.Clone, AccountIdOwner())
    End Sub

    ''' <summary>
    ''' Passes an empty list when emptyIsTrue is set. Otherwise it compares the first 15 characters
    ''' of each comma-separated ID with the current user's ID, case-sensitively, so 15- and
    ''' 18-character IDs match. Entries are not trimmed, so a space after a comma prevents a match.
    ''' The current user ID must be at least 15 characters.
    ''' </summary>
    Public Function IsValidUser(ByVal userList As String, Optional ByVal emptyIsTrue As Boolean = True) As Boolean
        If emptyIsTrue AndAlso userList.Trim.Length = 0 Then Return True
        Dim curUSER As String = DTGlobalUserVars.CurrentUserID.Substring(0, 15)
        For Each curVal As String In userList.Split(","c)
            If curVal.Length > 15 Then curVal = curVal.Substring(0, 15)
            If [String].Compare(curVal, curUSER, False).Equals(0) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows the styled modal message dialog in the shared visual style.
    ''' </summary>
    Public Sub DMsgBox(ByVal msgText As String, Optional ByVal msgTitle As String = "DemandTools")
        Dim dtmsg As New DtMsgBox
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, dtmsg, dtmsg.officeFormAdornerDT)
        dtmsg.MessageText = msgText
        dtmsg.MessageTitle = msgTitle
        dtmsg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns whatever UserString holds after the modal dialog closes, starting from
    ''' UserOriginalValue.
    ''' </summary>
    Public Function InputBoxDT(ByVal UserLabel As String, ByVal UserTitle As String, ByVal UserOriginalValue As String) As String
        Dim dInput As New InputBoxDTform
        dInput.Title = UserTitle
        dInput.Label = UserLabel
        dInput.UserString = UserOriginalValue
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, dInput, dInput.officeFormAdornerDT)
        dInput.ShowDialog()
        Return dInput.UserString
    End Function

    ''' <summary>
    ''' Walks the rows sorted by keyCol and deletes each row whose key text equals the previous
    ''' row's, keeping the first of each run. The key comparison is case-sensitive. The seed is a
    ''' run of Z characters, so the first row is kept unless its key is that exact text. Select
    ''' returns a fixed array, so deleting during the loop is allowed.
    ''' </summary>
    Public Sub makeTableUnique(ByRef datSet As DataSet, ByVal tabName As String, ByVal keyCol As String)
        Dim saveKey As String = "ZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZZ"
        For Each dRow As DataRow In datSet.Tables(tabName).Select("True", keyCol)
            If DbVarAsString(dRow(keyCol)).Equals(saveKey) Then
                saveKey = DbVarAsString(dRow(keyCol))
                dRow.Delete()
            Else
                saveKey = DbVarAsString(dRow(keyCol))
            End If
        Next
        datSet.Tables(tabName).AcceptChanges()
        datSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Lists the column names except one, ignoring case. It gives Nothing if no columns remain.
    ''' </summary>
    Public Function ColListArray(ByRef datTable As DataTable, Optional ByVal ignoreCol As String = "") As String()
        Dim idx As Integer = 0
        Dim retArr() As String = Nothing
        For Each dc As DataColumn In datTable.Columns
            If Not dc.ColumnName.ToLower.Equals(ignoreCol.ToLower) Then
                ReDim Preserve retArr(idx)
                retArr(idx) = dc.ColumnName
                idx += 1
            End If
        Next
        Return retArr
    End Function
    ''' <summary>
    ''' Joins column names with commas, without quoting.
    ''' </summary>
    Public Function csvColList(ByRef datTable As DataTable) As String
        Dim retStr As String = ""
        For Each dc As DataColumn In datTable.Columns
            retStr = retStr & dc.ColumnName & ","
        Next
        retStr = retStr.TrimEnd(","c)
        Return retStr
    End Function
    Public Function EscapeArray(ByVal InArray() As String, ByVal escapeChar As String, ByVal escapeWith As String) As String()
        Dim retarr(UBound(InArray)) As String
        For ctr As Integer = 0 To InArray.Count - 1
            retarr(ctr) = InArray(ctr).Replace(escapeChar, escapeWith)
        Next
        Return retarr
    End Function
    ''' <summary>
    ''' Wraps each value in quoteChar and joins the values with splitChar. A value equal to
    ''' replaceVal, ignoring case, is swapped for replaceWith. The trailing separator is cut by
    ''' shortening the builder. An empty array, or a Nothing element (And evaluates ToLower even
    ''' when replaceVal is empty), throws and gives "".
    ''' </summary>
    Public Function strArray2CSV(ByVal strArray() As String, Optional ByVal splitChar As String = ",", Optional ByVal quoteChar As String = "", Optional ByVal replaceVal As String = "", Optional ByVal replaceWith As String = "") As String
        Dim retStr As New Text.StringBuilder
        Try
            For Each inval As String In strArray
                If replaceVal.Length > 0 And inval.ToLower.Equals(replaceVal.ToLower) Then inval = replaceWith
                retStr.Append(quoteChar & inval & quoteChar & splitChar)
            Next
            retStr.Length = retStr.Length - splitChar.Length
        Catch ex As Exception
            Return ""
        End Try
        Return retStr.ToString
    End Function
    ''' <summary>
    ''' Joins items startIndex..endIndex inclusive, with -1 meaning the last item. With a
    ''' single-quote quoteChar, each value's quotes are escaped. For example, {"O'Neil","Ann"} gives
    ''' 'O''Neil','Ann', or \' escapes when altescChr is set.
    ''' </summary>
    Public Function strArray2CSV(ByVal strArray() As String, ByVal splitChar As String, ByVal quoteChar As String, ByVal startIndex As Integer, ByVal endIndex As Integer, Optional altescChr As Boolean = False) As String
        Dim retStr As New Text.StringBuilder
        If endIndex.Equals(-1) Then endIndex = strArray.Length - 1
        Try
            For ctr As Integer = startIndex To endIndex
                If quoteChar.Equals("'") Then
                    retStr.Append(quoteChar & escapeSingleQuotes(strArray(ctr), altescChr) & quoteChar & splitChar)
                Else
                    retStr.Append(quoteChar & strArray(ctr) & quoteChar & splitChar)
                End If
            Next
            retStr.Length = retStr.Length - splitChar.Length
        Catch ex As Exception
            Return ""
        End Try
        Return retStr.ToString
    End Function

    ''' <summary>
    ''' Sets the check state on the node and all its descendants.
    ''' </summary>
    Public Sub checkNode(ByRef tvn As TreeNode, ByVal checkVal As Boolean)
        tvn.Checked = checkVal
        If tvn.GetNodeCount(True) > 0 Then
            For Each ctn As TreeNode In tvn.Nodes
                checkNode(ctn, checkVal)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces in place every case-insensitive match of searchVal.
    ''' </summary>
    Public Sub replaceListArray(ByRef listStr() As String, ByVal searchVal As String, ByVal replaceVal As String)
        For ctr As Integer = 0 To UBound(listStr)
            If listStr(ctr).ToLower.Equals(searchVal.ToLower) Then listStr(ctr) = replaceVal
        Next
    End Sub
    Public Function startsWithListArray(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Try
            For Each listVal As String In listStr
                If CaseSensitive Then
                    If Not baseStr.StartsWith(listVal) Then Continue For
                    Return True
                Else
                    If baseStr.ToLower.StartsWith(listVal.ToLower) Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks exact membership, or case-insensitive membership by default. A Nothing entry in
    ''' listStr throws in the lambda and gives False.
    ''' </summary>
    Public Function InListArray(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal caseSensitive As Boolean = False) As Boolean
        Try
            If IsNothing(listStr) Then Return False
            If caseSensitive Then
                Return Array.IndexOf(listStr, baseStr) >= 0
            End If
            Return Array.FindIndex(listStr, Function(c) c.ToLower.Equals(baseStr.ToLower)) >= 0
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function inListArrayOld(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal caseSensitive As Boolean = False) As Boolean
        Try
            For Each listVal As String In listStr
                If caseSensitive Then
                    If Not baseStr.Equals(listVal) Then Continue For
                    Return True
                Else
                    If baseStr.ToUpper.Equals(listVal.ToUpper) Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives True when any item of baseStrArr equals any item of listStr. Continue For moves to the
    ''' next baseStr, not the next listVal.
    ''' </summary>
    Public Function InListArray(ByVal baseStrArr() As String, ByVal listStr() As String, Optional ByVal caseSensitive As Boolean = False) As Boolean
        Try
            For Each listVal As String In listStr
                For Each baseStr As String In baseStrArr
                    If caseSensitive Then
                        If Not baseStr.Equals(listVal) Then Continue For
                        Return True
                    Else
                        If baseStr.ToUpper.Equals(listVal.ToUpper) Then Return True
                    End If
                Next
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas without trimming, so " b" does not match "b".
    ''' </summary>
    Public Function inList(ByVal baseStr As String, ByVal listStr As String) As Boolean
        Try
            For Each listVal As String In Split(listStr, ",")
                If baseStr.ToUpper.Equals(listVal.ToUpper) Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function inList(ByVal baseStr As String, ByVal listStr As String, ByVal splitChar As String) As Boolean
        Try
            For Each listVal As String In Split(listStr, splitChar)
                If baseStr.ToUpper.Equals(listVal.ToUpper) Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function ArrayIndexOf(ByVal basestr As String, ByVal listStr() As String) As Integer
        Dim lidx As Integer = 0
        For Each liStr As String In listStr
            If liStr.ToLower.Equals(basestr.ToLower) Then Return lidx
            lidx += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Climbs to the root, meaning the node whose FullPath has no backslash. It reports True when
    ''' another root has a child that has descendants and whose ImageIndex is not 7.
    ''' </summary>
    Public Function CheckMasterNode(ByVal DNode As System.Windows.Forms.TreeNode) As Boolean
        While CountString(DNode.FullPath) > 0
            DNode = DNode.Parent
        End While
        For Each tn As TreeNode In DNode.TreeView.Nodes
            If Not tn.Text = DNode.Text Then
                For Each ttn As TreeNode In tn.Nodes
                    If ttn.GetNodeCount(True) > 0 And Not ttn.ImageIndex = 7 Then
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' GetNodeCount(False) and GetNodeCount(True) differ only when some child has children of its
    ''' own. The result is True when a top node whose text is not that of dNode's parent has
    ''' grandchildren.
    ''' </summary>
    Public Function CheckMasterNode(ByRef dNode As LidorSystems.IntegralUI.Lists.TreeNode) As Boolean
        Dim baseNodeText As String = dNode.Parent.Text.ToLower
        For Each tn As LidorSystems.IntegralUI.Lists.TreeNode In dNode.TreeView.Nodes
            If Not tn.GetNodeCount(False).Equals(tn.GetNodeCount(True)) And Not tn.Text.ToLower.Equals(baseNodeText.ToLower) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' DBNull cannot be converted to String, so it gives "", as does a missing column.
    ''' </summary>
    Public Function getRowColAsString(ByVal datRow As DataRow, ByVal colName As String) As String
        Try
            Return datRow(colName)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function inStringArray(ByVal checkStr As String, ByVal checkStrArray() As String) As Boolean
        Try
            For Each val As String In checkStrArray
                If val.ToUpper.Equals(checkStr.ToUpper) Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub StringBuilderFileExport(ByRef outStringBuilder As Text.StringBuilder, ByVal fileName As String)
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
        Dim sw As New IO.StreamWriter(fs)
        sw.Write(outStringBuilder.ToString)
        sw.Close()
        fs.Close()
    End Sub
    Public Sub textFileExport(ByRef outStr As String, ByVal fileName As String)
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
        Dim sw As New IO.StreamWriter(fs)
        sw.Write(outStr)
        sw.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Counts backslashes by repeated InStr and trims after each hit, so "a\b\c" gives 2.
    ''' </summary>
    Public Function CountString(ByVal lookIn As String) As Integer
        Dim cnt As Integer = 0
        Dim pos As Integer = 1
        While pos <> 0
            pos = InStr(lookIn, "\")
            If pos > 0 Then
                cnt = cnt + 1
                lookIn = Mid(lookIn, pos + 1)
            End If
        End While
        Return cnt
    End Function

    ''' <summary>
    ''' Writes the node as a "Node" element with its tag, text, paths, image index and color. It
    ''' recurses into the children and attaches the element to topElem after they are added. The
    ''' color is saved as its KnownColor number, and a color not in KnownColor saves as 0.
    ''' </summary>
    Public Sub AddNodes(ByRef xDoc As XmlDocument, ByRef topNode As System.Windows.Forms.TreeNode, ByRef topElem As XmlElement)
        Dim elem As XmlElement = xDoc.CreateElement("Node")
        elem.SetAttribute("Tag", CStr(topNode.Tag))
        elem.SetAttribute("Text", topNode.Text)
        elem.SetAttribute("Path", topNode.FullPath)
        If topNode.Parent Is Nothing Then
            elem.SetAttribute("ParentPath", "")
        Else
            elem.SetAttribute("ParentPath", topNode.Parent.FullPath)
        End If
        elem.SetAttribute("ImageIndex", CStr(topNode.ImageIndex))
        If Color.Empty.Equals(topNode.ForeColor) Then
            elem.SetAttribute("Forecolor", "")
        Else
            elem.SetAttribute("Forecolor", CStr(topNode.ForeColor.ToKnownColor()))
        End If

        For Each ctn As System.Windows.Forms.TreeNode In topNode.Nodes

            util.AddNodes(xDoc, ctn, elem)
        Next
        topElem.AppendChild(elem)
    End Sub
    ''' <summary>
    ''' Makes one table per root node, named by its text, so root texts must be unique or Tables.Add
    ''' throws. Each child of a structure node with ImageIndex 4 or 6 adds a row pairing the
    ''' structure's tag with that child's tag.
    ''' </summary>
    Public Function makeMatchVarDataSet(ByRef MatchTree As System.Windows.Forms.TreeView) As DataSet
        Dim retSet As New DataSet
        For mnIDX As Integer = 0 To MatchTree.GetNodeCount(False) - 1
            Dim MasterNode As System.Windows.Forms.TreeNode = MatchTree.Nodes(mnIDX)
            Dim CondTab As DataTable
            Dim CondVar As DataColumn
            Dim CondVal As DataColumn
            CondTab = retSet.Tables.Add(MasterNode.Text)
            CondVar = New DataColumn("var")
            CondVal = New DataColumn("idx")
            CondVar.DataType = System.Type.GetType("System.String")
            CondVal.DataType = System.Type.GetType("System.Int32")
            CondTab.Columns.Add(CondVar)
            CondTab.Columns.Add(CondVal)
            CondTab.AcceptChanges()
            For Each StructNode As System.Windows.Forms.TreeNode In MasterNode.Nodes
                If StructNode.ImageIndex = 4 Or StructNode.ImageIndex = 6 Then
                    For Each CondNode As System.Windows.Forms.TreeNode In StructNode.Nodes
                        Dim CondRow As DataRow
                        CondRow = CondTab.NewRow
                        CondRow("var") = StructNode.Tag
                        CondRow("idx") = CondNode.Tag
                        CondTab.Rows.Add(CondRow)
                    Next
                End If
            Next
        Next
        retSet.AcceptChanges()
        Return retSet
    End Function
    ''' <summary>
    ''' Gives 9999 when the table or variable is missing.
    ''' </summary>
    Public Function getMatchVar(ByRef mVarDataSet As DataSet, ByVal tableName As String, ByVal varName As String) As Integer
        Try
            Return mVarDataSet.Tables(tableName).Select("var = '" & varName & "'")(0).Item("idx")
        Catch ex As Exception
            Return 9999
        End Try
    End Function
    ''' <summary>
    ''' Collects, from structure nodes with ImageIndex 8, children with ImageIndex 22 as constants
    ''' with idx -1. Array elements are structures set in place. The result is Nothing when none are
    ''' found.
    ''' </summary>
    Public Function getConstantVars(ByRef masterNode As TreeNode) As idxTagMap()
        Dim retNum As Integer = 0
        Dim retArray() As idxTagMap = Nothing
        For Each Structureparent As TreeNode In masterNode.Nodes
            If Structureparent.ImageIndex = 8 Then
                For Each Field As TreeNode In Structureparent.Nodes
                    If Field.ImageIndex = 22 Then
                        ReDim Preserve retArray(retNum)
                        retArray(retNum).Tag = Structureparent.Tag
                        retArray(retNum).ConstantValue = Field.Tag
                        retArray(retNum).idx = -1
                        retArray(retNum).pick = Field.ImageIndex
                        retNum = retNum + 1
                    End If
                Next
            End If
        Next

        If retNum > 0 Then
            Return retArray
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Collects children with ImageIndex 11 or 15 under structure nodes with ImageIndex 6 or 8,
    ''' storing the child's tag as idx. The result is Nothing when none are found.
    ''' </summary>
    Public Function getMatchVars(ByRef masterNode As TreeNode) As idxTagMap()
        Dim retNum As Integer = 0
        Dim retArray() As idxTagMap = Nothing
        For Each Structureparent As TreeNode In masterNode.Nodes
            If Structureparent.ImageIndex = 6 Or Structureparent.ImageIndex = 8 Then
                For Each Field As TreeNode In Structureparent.Nodes
                    If Field.ImageIndex = 11 Or Field.ImageIndex = 15 Then
                        ReDim Preserve retArray(retNum)
                        retArray(retNum).Tag = Structureparent.Tag
                        retArray(retNum).idx = Field.Tag
                        retArray(retNum).pick = Field.ImageIndex
                        retNum = retNum + 1
                    End If
                Next
            End If
        Next

        If retNum > 0 Then
            Return retArray
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Keeps only root nodes with at least two checked direct children, each trimmed to its checked
    ''' children. They are built under a spare node and cloned back, because a node already in one
    ''' collection cannot be added to another.
    ''' </summary>
    Public Sub cleanDDWtree(ByRef treeName As TreeView)
        Dim tmpTree As New TreeNode
        For Each srcNode As TreeNode In treeName.Nodes
            If CountCheckedNodes(srcNode) >= 2 Then tmpTree.Nodes.Add(OnlyCheckedNodes(srcNode))
        Next
        treeName.Nodes.Clear()
        For Each srcNode As TreeNode In tmpTree.Nodes
            treeName.Nodes.Add(srcNode.Clone)
        Next
    End Sub
    Public Function CountCheckedNodes(ByRef BaseNode As TreeNode) As Integer
        Dim retCount As Integer = 0
        For Each xnode As TreeNode In BaseNode.Nodes
            If xnode.Checked Then retCount += 1
        Next
        Return retCount
    End Function

    ''' <summary>
    ''' Copies only text and tag of the base node, and deep-clones each checked child.
    ''' </summary>
    Public Function OnlyCheckedNodes(ByRef BaseNode As TreeNode) As TreeNode
        Dim retNode As New TreeNode
        retNode.Tag = BaseNode.Tag
        retNode.Text = BaseNode.Text
        For Each xnode As TreeNode In BaseNode.Nodes
            If xnode.Checked Then retNode.Nodes.Add(xnode.Clone)
        Next
        Return retNode
    End Function

    ''' <summary>
    ''' Builds an empty data set for the object from the field and type lists that sfUtility
    ''' supplies for the operation.
    ''' </summary>
    Public Function BuildBaseDataSet(ByVal objType As String, Optional ByVal opType As String = "select") As DataSet
        Dim retSet As New DataSet
        Dim fieldArr() As String = sfUtility.getFieldArray(objType, opType, "")
        Dim TypeArr() As Integer = sfUtility.getTypeArray(objType, opType)
        Return sfUtility.BuildDumpDataSet(objType & "_DataSet", objType, fieldArr, TypeArr)
    End Function
    ''' <summary>
    ''' Gives "Unknown Alias" when no user row matches.
    ''' </summary>
    Public Function getOwnerIdFromAlias(ByRef UserMetaData As DataSet, ByVal UserAlias As String) As String
        Try
            Return UserMetaData.Tables("User").Select("Alias = '" & UserAlias & "'")(0).Item("id")
        Catch ex As Exception
            Return "Unknown Alias"
        End Try
    End Function
    ''' <summary>
    ''' Indeterminate items count as checked. The item's field member is read late-bound.
    ''' </summary>
    Public Function getClbCheckedItems(ByRef clb As CheckedListBox) As String()
        Dim retArr() As String = Nothing
        Dim idx As Integer = 0
        For ctr As Integer = 0 To clb.Items.Count - 1
            If Not clb.GetItemCheckState(ctr) = CheckState.Unchecked Then
                ReDim Preserve retArr(idx)
                retArr(idx) = clb.Items.Item(ctr).field
                idx += 1
            End If
        Next
        Return retArr
    End Function
    ''' <summary>
    ''' Gives errorReturn, 5 by default, when the field is missing.
    ''' </summary>
    Public Function getSoapType(ByRef metaTable As DataTable, ByVal fName As String, Optional ByVal errorReturn As Integer = 5) As Integer
        Try
            Return metaTable.Select("Field = '" & fName & "'")(0).Item("SoapType")
        Catch ex As Exception
            Return errorReturn
        End Try
    End Function
    Public Function GetSoapTypeListExtended(ByRef metaTable As DataTable, ByVal flist() As String) As Integer()
        Dim retarr(UBound(flist)) As Integer
        For ctr As Integer = 0 To UBound(flist)
            retarr(ctr) = getSoapTypeExtended(metaTable, flist(ctr))
        Next
        Return retarr
    End Function
    ''' <summary>
    ''' Follows a dotted path such as Rel.Field. Each segment before the last is matched to a
    ''' relationship row, whose "reference" names the next metadata table. The last segment is
    ''' looked up as a field there. Any failure gives 5.
    ''' </summary>
    Public Function getSoapTypeExtended(ByRef metaTable As DataTable, ByVal fName As String) As Integer
        Try
            Dim fieldPart As Integer = 0
            Dim rootTable As DataTable = metaTable
            Dim fieldStruct() As String = fName.Split("."c)
            While (fieldPart < fieldStruct.Length - 1)
                Dim nextTable As String = rootTable.Select("relationship = '" & fieldStruct(fieldPart) & "'")(0).Item("reference")
                rootTable = DTGlobalMetaData.MetaDataTable(nextTable)
                fieldPart += 1
            End While
            Return rootTable.Select("field = '" & fieldStruct(fieldPart) & "'")(0).Item("Soaptype")
        Catch ex As Exception
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' Rewrites "who." and "whatid." anywhere in the name, ignoring case, to "MasterRecord.", then
    ''' walks the path. When the last table lacks the field, it tries each table in the last
    ''' relationship's "|"-separated reference2 list. A plain field not found gives "", because
    ''' getParent was never set.
    ''' </summary>
    Public Function getMetaFieldVariableExtended2(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal metaColumn As String) As String
        Try
            fieldName = Replace(fieldName, "who.", "MasterRecord.", , , CompareMethod.Text)
            fieldName = Replace(fieldName, "whatid.", "MasterRecord.", , , CompareMethod.Text)
            Dim fieldPart As Integer = 0
            Dim rootTable As DataTable = metaTable
            Dim fieldStruct() As String = fieldName.Split("."c)
            If fieldStruct(0).ToLower.Equals("who") Or fieldStruct(0).ToLower.Equals("what") Then
                fieldStruct(0) = metaTable.TableName
            End If
            Dim getParent As String
            While (fieldPart < fieldStruct.Length - 1)
                Dim nextTable As String = rootTable.Select("relationship = '" & fieldStruct(fieldPart) & "'")(0).Item("reference")
                getParent = rootTable.Select("relationship = '" & fieldStruct(fieldPart) & "'")(0).Item("reference2").trim("|")
                rootTable = DTGlobalMetaData.MetaDataTable(nextTable)
                fieldPart += 1
            End While
            Dim sr As DataRow() = rootTable.Select("field = '" & fieldStruct(fieldPart) & "'")
            If sr.Length > 0 Then Return sr(0).Item(metaColumn)
            Dim sarr() As String = getParent.Split("|"c)
            For Each refTable As String In sarr
                rootTable = DTGlobalMetaData.MetaDataTable(refTable)
                sr = rootTable.Select("field = '" & fieldStruct(fieldPart) & "'")
                If sr.Length > 0 Then Return sr(0).Item(metaColumn)
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Like the version above, but a relationship whose reference2 starts with "name" jumps to the
    ''' "Name" metadata table. There is no fallback list.
    ''' </summary>
    Public Function getMetaFieldVariableExtended(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal metaColumn As String) As String
        Try
            fieldName = Replace(fieldName, "who.", "MasterRecord.", , , CompareMethod.Text)
            fieldName = Replace(fieldName, "whatid.", "MasterRecord.", , , CompareMethod.Text)
            Dim fieldPart As Integer = 0
            Dim rootTable As DataTable = metaTable
            Dim fieldStruct() As String = fieldName.Split("."c)
            If fieldStruct(0).ToLower.Equals("who") Or fieldStruct(0).ToLower.Equals("what") Then
                fieldStruct(0) = metaTable.TableName
            End If
            While (fieldPart < fieldStruct.Length - 1)
                Dim nextTable As String
                If rootTable.Select("relationship = '" & fieldStruct(fieldPart) & "'")(0).Item("reference2").ToString.ToLower.StartsWith("name") Then
                    nextTable = "Name"
                Else
                    nextTable = rootTable.Select("relationship = '" & fieldStruct(fieldPart) & "'")(0).Item("reference")
                End If
                rootTable = DTGlobalMetaData.MetaDataTable(nextTable)
                fieldPart += 1
            End While
            Return rootTable.Select("field = '" & fieldStruct(fieldPart) & "'")(0).Item(metaColumn)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Gives the literal text "error" on any failure, not an empty string.
    ''' </summary>
    Public Function getMetaFieldType(ByRef metaTable As DataTable, ByVal fieldName As String) As String
        Try
            Return metaTable.Select("field = '" & fieldName & "'")(0).Item("type")
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    Public Function getMetaFieldType(ByRef metaSet As DataSet, ByVal tabName As String, ByVal fieldName As String) As String
        Try
            Return metaSet.Tables(tabName).Select("field = '" & fieldName & "'")(0).Item("type")
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    Public Function MetaFieldExists(ByRef metaTable As DataTable, ByVal fieldName As String) As Boolean
        If metaTable.Select("Field = '" & fieldName & "'").Length > 0 Then Return True
        Return False
    End Function
    Public Function getMetaFieldValue(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal retField As String) As String
        Try
            Return metaTable.Select("field = '" & fieldName & "'")(0).Item(retField)
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    Public Function getMetaFieldFromLabel(ByRef metatable As DataTable, ByVal fieldLabel As String) As String
        Try
            Return metatable.Select("label = '" & fieldLabel & "'")(0).Item("field")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' AcceptChanges runs whether or not a column was added, which commits any pending row edits.
    ''' </summary>
    Public Sub addFieldToDataTable(ByRef dTab As DataTable, ByVal fName As String, ByVal dType As Type)
        If Not sfUtility.colExists(dTab, fName) Then
            dTab.Columns.Add(fName, dType)
        End If
        dTab.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Strings have every comma turned into a dot before parsing with DTCulture. So "1,5" gives
    ''' 1.5, but "1,234.5" becomes "1.234.5" and fails. Failures and DBNull give 0.
    ''' </summary>
    Public Function DbVarAsDouble(ByVal checkObj As Object) As Double
        Try
            If IsDBNull(checkObj) Then Return 0
            If checkObj.GetType Is GetType(System.String) Then
                Return CDbl(Double.Parse(checkObj.ToString.Replace(",", "."), DTCulture.NumberFormat))
            Else
                checkObj.GetType.Equals(GetType(System.Double))
                Return CDbl(checkObj)
            End If
        Catch
            Return 0
        End Try
    End Function
    Public Function isValidFileName(ByVal inFileName As String) As Boolean
        ' Allows an optional drive or leading backslash, folder segments that may be . or .., and
        ' a final name. Names may not start or end with a dot or space, and may not contain \ / :
        ' * ? " | < >.
        Dim regexObj As New Regex("^(([a-zA-Z]:|\\)\\)?(((\.)|(\.\.)|([^\\/:\*\?" & Chr(34) & "\|<>\. ](([^\\/:\*\?" & Chr(34) & "\|<>\. ])|([^\\/:\*\?" & Chr(34) & "\|<>]*[^\\/:\*\?" & Chr(34) & "\|<>\. ]))?))\\)*[^\\/:\*\?" & Chr(34) & "\|<>\. ](([^\\/:\*\?" & Chr(34) & "\|<>\. ])|([^\\/:\*\?" & Chr(34) & "\|<>]*[^\\/:\*\?" & Chr(34) & "\|<>\. ]))?$")
        ' The pattern knows Windows paths only; where the system's folder separator is another
        ' (Mono), the path is checked below its root with that separator read as a backslash.
        If IO.Path.DirectorySeparatorChar <> "\"c Then inFileName = inFileName.Replace(IO.Path.DirectorySeparatorChar, "\"c).TrimStart("\"c)
        If regexObj.IsMatch(inFileName) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Gives False for DBNull and for text CBool cannot read, such as "yes".
    ''' </summary>
    Public Function DbVarAsBoolean(ByVal checkObj As Object) As Boolean
        Try
            If IsDBNull(checkObj) Then Return False
            Return CBool(checkObj)
        Catch
            Return False
        End Try
    End Function
    Public Function DbVarAsInteger(ByVal checkObj As Object) As Integer
        Try
            ' Calling GetType on Nothing throws, so Nothing gives 0 through the Catch. CInt rounds
            ' halves to even, so 2.5 gives 2.
            checkObj.GetType()
            If IsDBNull(checkObj) Then Return 0
            Return CInt(checkObj)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds display text rather than API text. dateTime uses the current culture and local time,
    ''' and booleans accept yes/no, checked/unchecked, y/n and t/f. Doubles are parsed with
    ''' DTCulture and written round-trip ("R") in the current culture. Any failure gives
    ''' errorReturn.
    ''' </summary>
    Public Function DbVarAsWindowsString(ByVal checkObj As Object, ByVal SOAPtype As salesforce.Sforce.soapType, Optional ByVal errorReturn As String = "AlvoRix__Error") As String
        Try
            If IsDBNull(checkObj) Or IsNothing(checkObj) Then Return ""
            If checkObj.ToString.Trim.Length = 0 Then Return ""
            Select Case SOAPtype
                Case salesforce.Sforce.soapType.xsddateTime
                    Return Convert.ToDateTime(checkObj).ToString
                Case salesforce.Sforce.soapType.xsddate
                    Return Convert.ToDateTime(checkObj).ToString("yyyy-MM-dd")
                Case salesforce.Sforce.soapType.xsdboolean
                    If checkObj.GetType.ToString.ToLower.Equals("system.string") Then
                        Select Case checkObj.ToString.ToLower
                            Case "yes"
                                Return "True"
                            Case "no"
                                Return "False"
                            Case "checked"
                                Return "True"
                            Case "unchecked"
                                Return "False"
                            Case "y"
                                Return "True"
                            Case "n"
                                Return "False"
                            Case "t"
                                Return "True"
                            Case "f"
                                Return "False"
                        End Select
                    End If
                    Return CBool(checkObj).ToString
                Case salesforce.Sforce.soapType.xsddouble
                    Return Double.Parse(CStr(checkObj), DTCulture).ToString("R")
                Case salesforce.Sforce.soapType.xsdint
                    Return CInt(checkObj).ToString
                Case Else
                    Return checkObj.ToString
            End Select
        Catch
            Return errorReturn
        End Try
    End Function

    ''' <summary>
    ''' Maps .NET column types onto SOAP types. Long maps to xsdint, so a value outside the Integer
    ''' range fails CInt and returns "AlvoRix__Error". Single and Decimal fall through to the string
    ''' path.
    ''' </summary>
    Public Function DbVarAsString(ByVal checkObj As Object, ByVal dType As Type) As String
        'Convert .net datatype to salesforce data type, then convert objects to string based upon that 
        Dim sType As salesforce.Sforce.soapType
        Select Case dType.ToString.ToLower
            Case GetType(String).ToString.ToLower
                sType = salesforce.Sforce.soapType.xsdstring
            Case GetType(Short).ToString.ToLower, GetType(Integer).ToString.ToLower, GetType(Long).ToString.ToLower
                sType = salesforce.Sforce.soapType.xsdint
            Case GetType(Double).ToString.ToLower
                sType = salesforce.Sforce.soapType.xsddouble
            Case GetType(DateTime).ToString.ToLower
                sType = salesforce.Sforce.soapType.xsddateTime
            Case GetType(Boolean).ToString.ToLower
                sType = salesforce.Sforce.soapType.xsdboolean
            Case Else
                sType = salesforce.Sforce.soapType.xsdstring
        End Select
        Return DbVarAsString(checkObj, sType)
    End Function

    ''' <summary>
    ''' A Nothing array gives 0.0. An empty array divides 0 by 0 and gives NaN.
    ''' </summary>
    Public Function AverageArray(ByVal inArr() As Double) As Double
        If IsNothing(inArr) Then Return 0.0
        Dim sTotal As Double = 0.0
        For Each curInt As Double In inArr
            sTotal += curInt
        Next
        Return sTotal / inArr.Length
    End Function
    ''' <summary>
    ''' Builds API text: blank, Nothing or DBNull give "". dateTime goes to UTC with a Z suffix, or
    ''' stays local without a zone when convertDateToUniversalTime is off. Doubles use invariant
    ''' format through Convert2Double, and other types have control characters removed. Any failure
    ''' gives returnError.
    ''' </summary>
    Public Function DbVarAsString(ByVal checkObj As Object, ByVal SOAPtype As salesforce.Sforce.soapType, Optional ByVal convertDateToUniversalTime As Boolean = True, Optional ByVal returnError As String = "AlvoRix__Error") As String
        Try
            If IsNothing(checkObj) Then Return ""
            If IsDBNull(checkObj) Then Return ""
            If checkObj.ToString.Trim.Length = 0 Then Return ""
            Select Case SOAPtype
                Case salesforce.Sforce.soapType.xsddateTime
                    Dim tDate As Date = Convert.ToDateTime(checkObj)
                    If convertDateToUniversalTime Then
                        Return tDate.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    Else
                        Return tDate.ToString("yyyy-MM-ddTHH:mm:ss")
                    End If
                Case salesforce.Sforce.soapType.xsddate
                    Return Convert.ToDateTime(checkObj).ToString("yyyy-MM-dd")
                Case salesforce.Sforce.soapType.xsdboolean
                    If checkObj.GetType.ToString.ToLower.Equals("system.string") Then
                        Select Case checkObj.ToString.ToLower
                            Case "yes"
                                Return "True"
                            Case "no"
                                Return "False"
                            Case "checked"
                                Return "True"
                            Case "unchecked"
                                Return "False"
                            Case "y"
                                Return "True"
                            Case "n"
                                Return "False"
                            Case "t"
                                Return "True"
                            Case "f"
                                Return "False"
                        End Select
                    End If
                    Return CBool(checkObj).ToString
                Case salesforce.Sforce.soapType.xsddouble
                    Return Convert2Double(checkObj).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Case salesforce.Sforce.soapType.xsdint
                    Return CInt(checkObj).ToString
                Case Else
                    Return RemoveBadChars(checkObj.ToString)
            End Select
        Catch ex As Exception
            Return returnError
        End Try
    End Function

    ''' <summary>
    ''' Converts text into a typed value. Blank input gives DBNull. A failure returns the String
    ''' "AlvoRix__Error" as the Object, so callers must check for it before using the value as the
    ''' expected type.
    ''' </summary>
    Public Function DbVarStringAsSObject(ByVal checkObj As String, ByVal SOAPtype As salesforce.Sforce.soapType) As Object
        Try
            If checkObj.Trim.Length = 0 Then Return System.DBNull.Value
            Select Case SOAPtype
                Case salesforce.Sforce.soapType.xsddateTime
                    Return Convert.ToDateTime(checkObj)
                Case salesforce.Sforce.soapType.xsddate
                    Return Convert.ToDateTime(checkObj)
                Case salesforce.Sforce.soapType.xsdboolean
                    If checkObj.GetType.ToString.ToLower.Equals("system.string") Then
                        Select Case checkObj.ToLower
                            Case "yes"
                                Return True
                            Case "no"
                                Return False
                            Case "checked"
                                Return True
                            Case "unchecked"
                                Return False
                            Case "y"
                                Return True
                            Case "n"
                                Return False
                            Case "t"
                                Return True
                            Case "f"
                                Return False
                        End Select
                    End If
                    Return CBool(checkObj)
                Case salesforce.Sforce.soapType.xsddouble
                    Return Convert2Double(checkObj)
                Case salesforce.Sforce.soapType.xsdint
                    Return CInt(checkObj)
                Case Else
                    Return RemoveBadChars(checkObj.ToString)
            End Select
        Catch ex As Exception
            Return "AlvoRix__Error"
        End Try
    End Function
    ''' <summary>
    ''' Picks the format from the value's runtime type. Dates become UTC ISO text and doubles use
    ''' invariant format. A missing column or any other failure gives "".
    ''' </summary>
    Public Function DbVarAsString(ByVal dRow As DataRow, ByVal fValue As String) As String
        Try
            Dim setObj As Object = dRow.Item(fValue)
            If IsDBNull(setObj) Then Return ""
            Select Case setObj.GetType.ToString.ToLower
                Case "system.datetime"
                    Return CDate(setObj).ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                Case "system.double"
                    Return Convert2Double(setObj).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Case Else
                    Return setObj.ToString
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Used by several helpers here as the general cell-to-text rule. It gives "" for Nothing and
    ''' DBNull, UTC ISO text for dates, and invariant text for doubles.
    ''' </summary>
    Public Function DbVarAsString(ByVal checkObj As Object) As String
        If IsNothing(checkObj) Then Return ""
        If IsDBNull(checkObj) Then Return ""
        Try
            Select Case checkObj.GetType.ToString.ToLower
                Case "system.datetime"
                    Return CDate(checkObj).ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                Case "system.double"
                    Return CDbl(checkObj).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Case Else
                    Return checkObj.ToString
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function RemoveBadChars(ByVal InSTR As String) As String
        ' Removes ASCII control characters 0x00-0x1F except tab, line feed and carriage return.
        Dim regExp As New Regex("[\x00\x01\x02\x03\x04\x05\x06\x07\x08\x0B\x0C\x0E\x0F\x10\x11\x12\x13\x14\x15\x16\x17\x18\x19\x1A\x1B\x1C\x1D\x1E\x1F]")
        Try
            Return regExp.Replace(InSTR, "")
        Catch ex As Exception
            Return InSTR
        End Try
    End Function
    ''' <summary>
    ''' Creates DTCulture as en-US on first use. Strings have commas turned into dots before
    ''' parsing. Other types try CDbl first and then parse their string form. Nothing throws to the
    ''' caller.
    ''' </summary>
    Public Function Convert2Double(ByVal inputVal As Object) As Double
        If IsNothing(DTCulture) Then DTCulture = New Globalization.CultureInfo("en-us")
        If inputVal.GetType Is GetType(System.String) Then
            Return CDbl(Double.Parse(inputVal.ToString.Replace(",", "."), DTCulture.NumberFormat))
        Else
            Try
                Return CDbl(inputVal)
            Catch ex As Exception
                Return CDbl(Double.Parse(CStr(inputVal), DTCulture.NumberFormat))
            End Try
        End If
    End Function

    ''' <summary>
    ''' Uses en-US rules with no comma replacement, so thousands separators are allowed. For
    ''' example, "1,234.5" gives 1234.5.
    ''' </summary>
    Public Function Convert2DoubleUsCulture(ByVal inputVal As Object) As Double
        Return CDbl(Double.Parse(inputVal, (New System.Globalization.CultureInfo("en-us")).NumberFormat))
    End Function

    Public Function DbVarFirstLetter(ByVal checkObj As Object) As String
        Try
            If IsDBNull(checkObj) Then Return ""
            Return checkObj.ToString.Substring(0, 1)
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Escapes single quotes with a backslash for Salesforce query text, and turns Nothing into "".
    ''' </summary>
    Public Function SFDCescapeSingleQuotes(ByVal inStr As String) As String
        If IsNothing(inStr) Then Return ""
        Return inStr.Replace("'", "\'")
    End Function
    ''' <summary>
    ''' Escapes text for a quoted DataTable filter literal by doubling single quotes. In LIKE mode,
    ''' %, [ and ] are also wrapped in brackets so they match literally, so "50%" becomes "50[%]".
    ''' </summary>
    Public Function escapeDatatableSelectString(ByVal inStr As String, Optional ByVal CompareOperatorEqualsLike As Boolean = False) As String
        Dim retStr As New Text.StringBuilder
        For ctr As Integer = 0 To inStr.Length - 1
            Select Case inStr(ctr)
                Case "%"c, "["c, "]"c
                    If CompareOperatorEqualsLike Then
                        retStr.Append("[").Append(inStr(ctr)).Append("]")
                    Else
                        retStr.Append(inStr(ctr))
                    End If
                Case "'"c
                    retStr.Append("''")
                Case Else
                    retStr.Append(inStr(ctr))
            End Select
        Next
        Return retStr.ToString
    End Function
    ''' <summary>
    ''' Doubles single quotes by default, or backslash-escapes them when altescChr is set.
    ''' </summary>
    Public Function escapeSingleQuotes(ByVal inStr As String, Optional ByVal altescChr As Boolean = False) As String
        If IsNothing(inStr) Then Return ""
        If altescChr Then Return inStr.Replace("'", "\'")
        Return inStr.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Wraps each reserved character, including the quote, in brackets in a single pass. For
    ''' example, "a+b" gives "a[+]b".
    ''' </summary>
    Public Function EscapeFilterNew(ByVal vstrRawFilter As String) As String
        Dim objSQLFilter As New Text.StringBuilder
        Dim arrReservedChars() As String
        arrReservedChars = New String() {"[", "]", "~", "(", ")", "#", "\", "/", "=", ">", "<", "+", "-", "*", "%", "&", "|", "^", "'", Chr(34)}
        For i As Integer = 0 To vstrRawFilter.Length - 1
            If Array.IndexOf(arrReservedChars, CStr(vstrRawFilter(i))) >= 0 Then
                objSQLFilter.Append("[")
                objSQLFilter.Append(vstrRawFilter(i))
                objSQLFilter.Append("]")
            Else
                objSQLFilter.Append(vstrRawFilter(i))
            End If
        Next
        Return objSQLFilter.ToString
    End Function

    ''' <summary>
    ''' Replaces one reserved character at a time. [ and ] are not in the list, so brackets added by
    ''' earlier passes are not wrapped again. The single quote is doubled instead of bracketed.
    ''' </summary>
    Public Function EscapeFilter(ByVal vstrRawFilter As String) As String
        Dim strRawFilter As String = vstrRawFilter
        Dim arrReservedChars() As String = {"~", "(", ")", "#", "\", "/", "=", ">", "<", "+", "-", "*", "%", "&", "|", "^", "'", Chr(34)}
        For Each strChar As String In arrReservedChars
            If strChar = "'" Then
                strRawFilter = strRawFilter.Replace(strChar, "'" & strChar)
            Else
                strRawFilter = strRawFilter.Replace(strChar, "[" & strChar & "]")
            End If
        Next
        Return strRawFilter
    End Function

    ''' <summary>
    ''' Fills DBNull cells with "" for strings and 0 for doubles and 16-, 32- and 64-bit integers.
    ''' Other column types stay DBNull.
    ''' </summary>
    Public Sub cleanDataRow(ByRef datRow As DataRow)
        Dim idx As Integer
        For idx = 0 To UBound(datRow.ItemArray)
            If IsDBNull(datRow(idx)) Then
                Select Case datRow.Table.Columns(idx).DataType.ToString.ToUpper
                    Case "SYSTEM.STRING"
                        datRow(idx) = ""
                    Case "SYSTEM.DOUBLE"
                        datRow(idx) = 0
                    Case "SYSTEM.INT32", "SYSTEM.INT16", "SYSTEM.INT64"
                        datRow(idx) = 0
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts the backslash-separated parts of FullPath, less one, so a root gives 0 and "A\B\C"
    ''' gives 2.
    ''' </summary>
    Public Function NodeDepth(ByRef sourceNode As System.Windows.Forms.TreeNode) As Integer
        Dim nodeParts() As String = Split(sourceNode.FullPath, "\")
        Return nodeParts.GetUpperBound(0)
    End Function
    Public Function NodeDepth(ByRef sourceNode As LidorSystems.IntegralUI.Lists.TreeNode) As Integer
        Dim nodeParts() As String = Split(sourceNode.FullPath, "\")
        Return nodeParts.GetUpperBound(0)
    End Function

    ''' <summary>
    ''' Gives "" when the relation has no child rows or the field is missing.
    ''' </summary>
    Public Function GetChildNodeField(ByRef DatRow As DataRow, ByVal dataRel As String, ByVal fieldName As String) As String
        Try
            Return DatRow.GetChildRows(dataRel)(0).Item(fieldName).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Opens the contact merge page in the default browser through frontdoor.jsp. It uses the
    ''' current session ID and the instance base, which is the API URL before "/service". The merge
    ''' path with each contact ID is URL-encoded as retURL.
    ''' </summary>
    Public Sub sfContMergeCall(ByVal AccountID As String, ByVal ContIDs() As String)
        Dim mergeCall As String = "merge/conmergewizard.jsp?current=1&visited_0=1&srch="
        For Each ctId As String In ContIDs
            mergeCall = mergeCall & "&cid=" & ctId
        Next
        mergeCall = mergeCall & "&id=" & AccountID & "&retURL=/" & AccountID & "&buttonPressed=0&visited_1=1"
        Dim tStr As String = globalSforce.Url.Substring(0, globalSforce.Url.IndexOf("/service"))
        Process.Start(tStr & "/secur/frontdoor.jsp?sid=" + globalSforce.SessionHeaderValue.sessionId.ToString + "&retURL=/" + System.Web.HttpUtility.UrlEncode(mergeCall))
    End Sub
    ''' <summary>
    ''' Same flow for the lead merge page, listing each lead ID.
    ''' </summary>
    Public Sub sfLeadMergeCall(ByVal masterLead As String, ByVal LeadIDs() As String)
        Dim mergeCall As String = "lead/leadmergewizard.jsp?current=1&visited_0=1&srch="
        For Each lID As String In LeadIDs
            mergeCall = mergeCall & "&cid=" & lID
        Next
        mergeCall = mergeCall & "&id=" & masterLead & "&retURL=/" & masterLead & "&buttonPressed=0&visited_1=1"
        Dim tStr As String = globalSforce.Url.Substring(0, globalSforce.Url.IndexOf("/service"))
        Process.Start(tStr & "/secur/frontdoor.jsp?sid=" + globalSforce.SessionHeaderValue.sessionId.ToString + "&retURL=/" + System.Web.HttpUtility.UrlEncode(mergeCall))
    End Sub

    ''' <summary>
    ''' An invalid year, month or day throws inside the Try and gives False. A missing file reports
    ''' the earliest file time, so it counts as before the date.
    ''' </summary>
    Public Function isFileBeforeDate(ByVal fileName As String, ByVal testYear As Integer, ByVal testMonth As Integer, ByVal testDay As Integer) As Boolean
        Try
            Dim xDate As New DateTime(testYear, testMonth, testDay)
            Dim xfile As New System.IO.FileInfo(fileName)
            If xfile.LastWriteTime < xDate Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens the record through frontdoor.jsp using the current session. In print mode "/p" is
    ''' added to the URL. Failures are shown in a message box.
    ''' </summary>
    Public Sub ShowSalesforceData(ByVal objectID As String, Optional ByVal printmode As Boolean = False)
        Try
            Dim salesforceURL As String
            Dim tStr As String = globalSforce.Url.Substring(0, globalSforce.Url.IndexOf("/service"))
            salesforceURL = tStr & "/secur/frontdoor.jsp?sid=" + globalSforce.SessionHeaderValue.sessionId.ToString + "&retURL=/" + objectID
            If printmode Then salesforceURL = salesforceURL & "/p"
            Process.Start(salesforceURL)
        Catch ex As Exception
            MsgBox("An error occurred viewing the link: " & ex.Message, MsgBoxStyle.Information, "Error viewing link")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the top-level nodes first, then searches below each in turn, depth-first. It returns
    ''' the first node whose Name starts with the text, ignoring case.
    ''' </summary>
    Public Function FindAndReturnNode(ByRef tnc As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection, ByVal StartsWithStr As String) As LidorSystems.IntegralUI.Lists.TreeNode
        For Each tnd As LidorSystems.IntegralUI.Lists.TreeNode In tnc
            If tnd.Name.ToLower.StartsWith(StartsWithStr.ToLower) Then Return tnd
        Next
        For Each tnd As LidorSystems.IntegralUI.Lists.TreeNode In tnc
            Dim rtnNode As LidorSystems.IntegralUI.Lists.TreeNode = SearchChildNodes(tnd, StartsWithStr)
            If Not IsNothing(rtnNode) Then Return rtnNode
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Depth-first: a child is checked before its own descendants. It gives Nothing when no match
    ''' is found.
    ''' </summary>
    Public Function SearchChildNodes(ByRef tn As LidorSystems.IntegralUI.Lists.TreeNode, ByVal StartsWithStr As String) As LidorSystems.IntegralUI.Lists.TreeNode
        For Each ccn As LidorSystems.IntegralUI.Lists.TreeNode In tn.Nodes
            If ccn.Name.ToLower.StartsWith(StartsWithStr.ToLower) Then Return ccn
            If ccn.Nodes.Count > 0 Then
                Dim ccn2 As LidorSystems.IntegralUI.Lists.TreeNode = SearchChildNodes(ccn, StartsWithStr)
                If Not IsNothing(ccn2) Then Return ccn2
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Holds one mapping built by the tree readers above. Tag is the structure node's tag, idx is a
    ''' field index or -1 for constants, pick is the field node's ImageIndex, and ConstantValue
    ''' holds a constant's tag.
    ''' </summary>
    Public Structure idxTagMap
        Public idx As Integer
        Public Tag As String
        Public pick As Integer
        Public ConstantValue As String
    End Structure

End Module
