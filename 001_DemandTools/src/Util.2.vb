Imports System.Text.RegularExpressions
Module Util
    Public Structure IdxTagMap
        Public Idx As Int32
        Public Tag As String
        Public Pick As Int32
    End Structure
    Public Function IsUrlSandbox(ByVal urlString As String) As Boolean
        Dim sandboxOneRegex As New Regex("(https://|\.)cs\d*\.")
        If urlString.ToLower.Contains("test.salesforce") Then
            Return True
        ElseIf sandboxOneRegex.Match(urlString).Success Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub SetFormStyle(ByVal curVsm As DTGlobals.VisualStyleInformation, ByVal formCtl As Control, ByVal ofa As Janus.Windows.Ribbon.OfficeFormAdorner)
        ofa.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
        ofa.OfficeColorScheme = curVsm.OfficeColorScheme
        ofa.OfficeCustomColor = curVsm.OfficeCustomColor
        Util.SetVisualStyleManager(curVsm, formCtl)
    End Sub
    ''' <summary>
    ''' This styles the control and then recurses into every child. Each call has its own handler,
    ''' so an error on one control skips the rest of that control's steps and its children, while
    ''' its siblings are still styled.
    ''' </summary>
    Public Sub SetVisualStyleManager(ByVal vsi As DTGlobals.VisualStyleInformation, ByRef ctl As Control)
        Dim SubControl As Control
        Try
            Dim gh As Object = ctl
            ' Controls are handled late-bound through Object, so every property set here must be
            ' guarded or matched by type name first.
            If CheckProperty(gh, "VisualStyleInfo") Then gh.VisualStyleInfo = vsi
            ' Matching is on the full, lower-cased type name. Renaming a namespace or class stops
            ' the match silently, with no compile error.
            Dim crtlType As String = ctl.GetType.FullName.ToLower
            'required for control visibility
            If crtlType.Equals("demandtools.checklistboxdt") Or crtlType.Equals("demandtools.checklistboxdt_tree") Then
                ' The version becomes a number such as "6.1", giving 6.1, below 6.2, so the style
                ' is Office2007; "10.0" gives Office2010.
                If Util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then '2012
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2010
                Else
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
                End If
            End If
            If crtlType.Equals("lidorsystems.integralui.lists.treeview") Then
                If Util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then '2012
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2010
                Else
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
                End If
            End If
            If crtlType.Equals("lidorsystems.integralui.lists.treelistview") Then
                If Util.Convert2Double(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor) >= 6.2 Then '2012
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2010
                Else
                    gh.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
                End If
            End If
            If crtlType.StartsWith("janus.") Then
                ' ctlName keeps the leading dot, which is why it is compared with ".uigroupbox".
                Dim ctlName As String = crtlType.Substring(crtlType.LastIndexOf(".", StringComparison.Ordinal))
                If ctlName.Equals(".uigroupbox") Then
                    If CheckProperty(gh, "FormatStyle") Then gh.FormatStyle.ForeColor = Color.Black
                    ' Late binding in VB ignores case, so the lower-case member name still
                    ' resolves.
                    If CheckProperty(gh, "DisabledFormatStyle") Then gh.disabledFormatStyle.ForeColor = Color.Gray
                End If
            End If
            If crtlType.Equals("janus.windows.explorerbar.explorerbar") Then gh.OfficeScrollBarStyle = Janus.Windows.ExplorerBar.OfficeScrollBarStyle.ScrollBarMode1 '20181001
            If crtlType.Equals("janus.windows.ui.tab.uitab") Then
                ' These accesses are not guarded by CheckProperty, so they rely on the exact type
                ' match above.
                gh.TabsStateStyles.FormatStyle.ForeColor = Color.Black
                gh.TabsStateStyles.SelectedFormatStyle.ForeColor = Color.Black
            End If

            If ctl.HasChildren Then
                For Each SubControl In ctl.Controls
                    SetVisualStyleManager(vsi, SubControl)
                Next SubControl
            End If
        Catch ex As Exception
            MsgBox(ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' GetProperty matches the public name exactly, with case. It throws if objectt is Nothing, or
    ''' if more than one property has that name.
    ''' </summary>
    Public Function CheckProperty(ByVal objectt As Object, ByVal propertyy As String) As Boolean
        If Not objectt.GetType.GetProperty(propertyy) Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A type whose name contains "findgridex" but is not a FindGridEx makes the CType throw. A
    ''' FindGridEx's own children are not visited.
    ''' </summary>
    Public Sub SetFindControlVisibility(ByRef parentCtl As Control)
        For Each subctl As Control In parentCtl.Controls
            If subctl.GetType.ToString.ToLower.Contains("findgridex") Then
                CType(subctl, FindGridEx).HideFindForm()
            Else
                SetFindControlVisibility(subctl)
            End If
        Next
    End Sub
    Public Sub SetAllFindControlVisibility()
        With My.Forms
            SetFindControlVisibility(.hst_snMain)
        End With
    End Sub
    ''' <summary>
    ''' fileExt is compared case-sensitively with FileInfo.Extension, which includes the dot, so
    ''' pass ".log", not "log". With daysOld 7, files last written at or before now minus 7 days are
    ''' removed. Only the top directory is searched, and a missing directory throws.
    ''' </summary>
    Public Sub DeleteOldFiles(ByVal directoryName As String, ByVal fileExt As String, ByVal daysOld As Integer)
        Dim delDate As Date = Now.AddDays(-1 * daysOld)
        Dim dInfo As New System.IO.DirectoryInfo(directoryName)
        Dim oldFiles = From fi As System.IO.FileInfo In dInfo.GetFiles
                        Where fi.LastWriteTime <= delDate AndAlso fi.Extension = fileExt
                        Select fi

        ' The list is built with ToArray before any deletes. Files that are locked are left in
        ' place.
        For Each fiDel In oldFiles.ToArray
            Try
                fiDel.Delete()
            Catch ex As Exception
                'Do Nothing File Is Still In Use
            End Try
        Next
    End Sub
    ''' <summary>
    ''' ReDim replaces the array, so the parameter must be ByRef. A Nothing array becomes one
    ''' element. Each call copies the whole array.
    ''' </summary>
    Public Sub LoadStringArray(ByRef addStr As String, ByRef stringArr As String())
        If IsNothing(stringArr) Then
            ReDim stringArr(0)
        Else
            ReDim Preserve stringArr(UBound(stringArr) + 1)
        End If
        stringArr(UBound(stringArr)) = addStr
    End Sub
    Public Sub LoadSoapArray(ByRef addSoap As SoapType, ByRef stringArr As SoapType())
        If IsNothing(stringArr) Then
            ReDim stringArr(0)
        Else
            ReDim Preserve stringArr(UBound(stringArr) + 1)
        End If
        stringArr(UBound(stringArr)) = addSoap
    End Sub
    Public Function Bool2IntString(ByVal inBoole As Boolean) As String
        If inBoole Then
            Return "1"
        Else
            Return "0"
        End If
    End Function
    ''' <summary>
    ''' fileName is ByRef, so the caller gets back the name actually written after any renaming.
    ''' Every failure is ignored.
    ''' </summary>
    Public Sub SaveBinToFile(ByRef binData() As Byte, ByRef fileName As String, Optional ByVal renameOnDuplicate As Boolean = True)
        Try
            If renameOnDuplicate Then fileName = GetUniqueFileName(fileName)
            Dim oFileStream As System.IO.FileStream
            oFileStream = New System.IO.FileStream(fileName, System.IO.FileMode.Create)
            oFileStream.Write(binData, 0, binData.Length)
            oFileStream.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This drops the first charToTrim bytes. A 10-byte array with charToTrim 3 gives 7 bytes, from
    ''' index 3 to 9. Equal lengths give an empty array, and a larger charToTrim throws.
    ''' </summary>
    Public Function TrimByteArray(ByVal byteArray As Byte(), ByVal charToTrim As Integer) As Byte()
        Dim retBytes(byteArray.Length - charToTrim - 1) As Byte
        Buffer.BlockCopy(byteArray, charToTrim, retBytes, 0, retBytes.Length)
        Return retBytes
    End Function
    ''' <summary>
    ''' fileName must not be empty after the removal, or Substring throws. Only one leading "?" is
    ''' dropped.
    ''' </summary>
    Public Function MakeValidFileName(ByVal fileName As String) As String
        Dim invChars As Char() = System.IO.Path.GetInvalidPathChars
        For Each tChar In invChars
            fileName = fileName.Replace(tChar, "")
        Next
        If Asc(fileName.Substring(0, 1)).Equals(63) Then fileName = fileName.Substring(1) 'question mark
        Return fileName
    End Function
    ''' <summary>
    ''' Lines are written as given, with no quoting. Every item must be a String, and the file is
    ''' overwritten.
    ''' </summary>
    Public Sub StringArrayToCsvFile(ByVal fileName As String, ByVal headerString As String, ByRef csvData As ArrayList)
        Dim fs As New System.IO.FileStream(fileName, IO.FileMode.Create)
        Dim s As New System.IO.StreamWriter(fs)
        s.WriteLine(headerString)
        For Each item As String In csvData
            s.WriteLine(item)
        Next
        s.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' The Using block disposes inStream, so the caller cannot reuse it. Copying starts at the
    ''' stream's current position, 8 KB at a time, and errors are ignored.
    ''' </summary>
    Public Sub SaveStreamToFile(ByRef inStream As IO.Stream, ByVal outFileName As String)
        Try
            Using stream As IO.Stream = IO.File.OpenWrite(outFileName)
                Using sourceMemoryStream As IO.Stream = inStream
                    Dim bytes As Byte() = New Byte(8191) {}
                    Dim len As Integer
                    ' InlineAssignHelper lets the loop store and test the Read count in one
                    ' expression; Read returns 0 at the end of the stream.
                    While (InlineAssignHelper(len, sourceMemoryStream.Read(bytes, 0, bytes.Length))) > 0
                        stream.Write(bytes, 0, len)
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
    Public Function FileReadOnly(ByVal sFile As String) As Boolean
        If Not IO.File.Exists(sFile) Then Return False
        Dim fI As New IO.FileInfo(sFile)
        Return fI.IsReadOnly
    End Function
    ''' <summary>
    ''' This returns Nothing when the table has no rows, not an empty array.
    ''' </summary>
    Public Function MetaDataTableToString(ByVal tableName As String) As String()
        Dim retStr() As String = Nothing
        Dim ri As Int32 = 0
        For Each dRow As DataRow In DTGlobalPrims.CrmApiWrapper.Item(tableName).Rows
            ReDim Preserve retStr(ri)
            retStr(ri) = dRow.Item("field")
            ri += 1
        Next
        Return retStr
    End Function
    ''' <summary>
    ''' Boxed values are compared with Equals, so Int32 1 and Int64 1 differ. An empty colsToCheck
    ''' returns True, and a missing column throws.
    ''' </summary>
    Public Function AreDataRowsTheSame(ByRef dRow1 As DataRow, ByRef dRow2 As DataRow, ByVal colsToCheck As String()) As Boolean
        For Each item As String In colsToCheck
            If Not dRow1.Item(item).Equals(dRow2.Item(item)) Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Cells are compared by position only; column names and types are not checked.
    ''' </summary>
    Public Function AreDataTablesTheSame(ByRef tbl1 As DataTable, ByRef tbl2 As DataTable) As Boolean
        If tbl1.Rows.Count <> tbl2.Rows.Count OrElse tbl1.Columns.Count <> tbl2.Columns.Count Then Return False
        For i As Int32 = 0 To tbl1.Rows.Count - 1
            For c As Int32 = 0 To tbl1.Columns.Count - 1
                If Not Object.Equals(tbl1.Rows(i)(c), tbl2.Rows(i)(c)) Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' With prompts off, the message is logged instead of shown in a modal dialog, so unattended
    ''' runs do not stop waiting for input.
    ''' </summary>
    Public Sub dtBatchMsgBox(ByVal showPrompts As Boolean, ByVal ErrorMessage As String, Optional ByVal DemandToolsComponent As String = "", Optional ByVal Action As String = "", Optional ByVal SalesforceObject As String = "", Optional ByVal SalesforceOperation As String = "", Optional CreateTask As Boolean = False)
        If showPrompts Then
            DMsgBox(ErrorMessage, "DemandTools")
        Else
            Dim lfe As New DTGlobals.LogFileEntry
            lfe.Action = Action
            lfe.DemandToolsComponent = DemandToolsComponent
            lfe.SalesforceObject = SalesforceObject
            lfe.SalesforceOperation = SalesforceOperation
            lfe.ErrorMessage = ErrorMessage
            DTGlobalLogFile.WriteLog(lfe)
        End If
    End Sub
    ''' <summary>
    ''' "10.4.2" gives "10.4". A string without a second part returns "0".
    ''' </summary>
    Public Function GetToolPrimaryVersionNumber(ByVal versionNumber As String) As String
        Dim vArr As String() = versionNumber.Split(".")
        Try
            Return vArr(0) & "." & vArr(1)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The match ignores case, and an unknown name falls back to the system default encoding.
    ''' </summary>
    Public Function GetEncodingFromString(ByVal value As String) As System.Text.Encoding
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
    ''' Default is tested first, so an encoding with the same name as the system default maps to
    ''' "Default". UTF8 with and without a byte-order mark share one name, so both give "UTF8".
    ''' </summary>
    Public Function GetStringFromEncoding(ByVal value As System.Text.Encoding) As String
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
    ''' A matching control's children are not visited.
    ''' </summary>
    Public Sub SetHelpIconVisibility(ByRef parentCtl As Control, ByVal vis As Boolean)
        For Each subCtl As Control In parentCtl.Controls
            If subCtl.Name.ToLower.StartsWith("helpicon") Then
                subCtl.Visible = vis
            Else
                SetHelpIconVisibility(subCtl, vis)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This returns the name unchanged when the file is free. Otherwise it appends _1, _2, and so
    ''' on: with a.csv and a_1.csv both present, the result is a_2.csv.
    ''' </summary>
    Public Function GetUniqueFileName(ByVal fileName As String) As String
        Dim fName As String = IO.Path.GetFileNameWithoutExtension(fileName)
        Dim fExt As String = IO.Path.GetExtension(fileName)
        Dim fBase As String = IO.Path.GetDirectoryName(fileName)
        If Not IO.File.Exists(fileName) Then Return fileName
        Dim fileInt As Int32 = 1
        While IO.File.Exists(fBase & "\" & fName & "_" & fileInt & fExt)
            fileInt += 1
        End While
        Return fBase & "\" & fName & "_" & fileInt & fExt
    End Function
    ''' <summary>
    ''' A counter is always appended, even when no file exists, so "report" with "csv" gives
    ''' "report_1.csv". Leading dots on extension are trimmed.
    ''' </summary>
    Public Function GetUniqueFileName(ByVal baseFileName As String, ByVal extension As String, Optional ByVal dateFormat As String = "") As String
        Dim fileInt As Int32 = 1
        Dim ufn As String
        If dateFormat.Length > 0 Then ufn = baseFileName & "_" & Now.ToString(dateFormat) Else ufn = baseFileName
        While IO.File.Exists(ufn & "_" & fileInt.ToString & "." & extension.Trim("."))
            fileInt += 1
        End While
        Return ufn & "_" & fileInt.ToString & "." & extension.Trim("."c)
    End Function
    ''' <summary>
    ''' The yyyyMMdd stamp and a counter are always appended, as in the overload above.
    ''' </summary>
    Public Function GetUniqueFileNameWithDate(ByVal fileName As String) As String
        Dim fName As String = IO.Path.GetFileNameWithoutExtension(fileName) & "_" & Now.ToString("yyyyMMdd")
        Dim fExt As String = IO.Path.GetExtension(fileName)
        Dim fBase As String = IO.Path.GetDirectoryName(fileName)
        Dim fileInt As Int32 = 1
        While IO.File.Exists(fBase & "\" & fName & "_" & fileInt.ToString & "." & fExt.Trim("."))
            fileInt += 1
        End While
        Return fBase & "\" & fName & "_" & fileInt.ToString & "." & fExt.Trim("."c)

    End Function
    ''' <summary>
    ''' This is a substring test, not a pattern match, and ignores case. An empty entry in checkList
    ''' matches any value.
    ''' </summary>
    Public Function InListWildCards(ByRef checkList As String(), ByRef testVal As String) As Boolean
        If IsNothing(checkList) Then Return False
        For Each checkStr As String In checkList
            If testVal.ToLower.IndexOf(checkStr.ToLower, StringComparison.Ordinal) >= 0 Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' A quote in inStr breaks the filter; Select then throws, and the result is False.
    ''' </summary>
    Public Function IsStringDateLiteral(ByVal inStr As String) As Boolean
        Try
            Dim res As DataRow() = DTGlobalPrims.SavedGlobals.Tables("MC_DateTime_Op").Select("Operator = '" & inStr & "'")
            If res.Length > 0 Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function RemoveIndexFromArray(ByVal objArray As Array, ByVal idToRemove As Integer, ByVal objType As Type) As Array
        Dim al As ArrayList = New ArrayList(objArray)
        al.RemoveAt(idToRemove)
        Return al.ToArray(objType)
    End Function
    ''' <summary>
    ''' The match ignores case, but the moved item is stored as itemToMove is spelled. Index 0 or no
    ''' match returns the same array instance, and a Nothing element before the match throws.
    ''' </summary>
    Public Function MoveItemToStartOfStringArray(ByVal itemToMove As String, ByVal strArr As String()) As String()
        Dim itemIndex As Integer = Array.FindIndex(strArr, Function(c As String) c.ToLower.Equals(itemToMove.ToLower))
        If itemIndex > 0 Then
            Dim retArray(UBound(strArr)) As String
            retArray(0) = itemToMove
            Dim retInt As Integer = 1
            For i As Int32 = 0 To strArr.Length - 1
                If Not i.Equals(itemIndex) Then
                    retArray(retInt) = strArr(i) : retInt += 1
                End If
            Next
            Return retArray
        Else
            Return strArr
        End If

    End Function
    ''' <summary>
    ''' If both arrays are Nothing, the result is Nothing. Otherwise array1's items come first,
    ''' followed by array2's.
    ''' </summary>
    Public Function CombineStringArrays(ByVal array1 As String(), ByVal array2 As String()) As String()
        Dim retArr() As String = Nothing : Dim addPl As Int32 = 0
        If Not IsNothing(array1) Then
            ReDim Preserve retArr(addPl + UBound(array1))
            For i As Int32 = 0 To UBound(array1)
                retArr(addPl + i) = array1(i)
            Next i
            addPl += array1.Length
        End If
        If Not IsNothing(array2) Then
            ReDim Preserve retArr(addPl + UBound(array2))
            For i As Int32 = 0 To UBound(array2)
                retArr(addPl + i) = array2(i)
            Next i
        End If
        Return retArr
    End Function
    ''' <summary>
    ''' This accepts an optional sign, digits and at most one decimal point with digits after it.
    ''' "12" and "-3.25" pass; ".5", "5.", "1e3" and "1,000" fail. A Nothing input throws.
    ''' </summary>
    Public Function IsNumeric(ByVal inStr As String) As Boolean
        Dim numberReg As New Regex("\A[-+]?\b[0-9]*\.?[0-9]+\b\z")
        Dim m As Match = numberReg.Match(inStr)
        Return m.Success
    End Function
    ''' <summary>
    ''' The log is flushed before the main form closes. Errors in either step are ignored, so the
    ''' close is still attempted.
    ''' </summary>
    Public Sub EndDemandTools(Optional ByVal dontEnd As Boolean = False)
        Try
            Application.DoEvents()
            GC.Collect()
            Application.DoEvents()
            If Not IsNothing(DTGlobalLogFile) Then DTGlobalLogFile.ForceWriteLog()
        Catch ex As Exception

        End Try
        Try
            If Not dontEnd Then My.Forms.hst_snMain.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only the ReadOnly attribute is tested; nothing is written. A missing path gives False.
    ''' </summary>
    Public Function IsWriteDirectory(ByVal checkDir As String) As Boolean
        Try
            Dim attrs As System.IO.FileAttributes = System.IO.File.GetAttributes(checkDir)
            If (attrs And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function CreateDirectory(ByVal checkDir As String) As Boolean
        Try
            If IO.Directory.Exists(checkDir) Then Return True
            IO.Directory.CreateDirectory(checkDir)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub GetAllSubs(ByVal baseDir As String, ByRef arList As ArrayList)
        arList.Add(baseDir)
        For Each d As String In IO.Directory.GetDirectories(baseDir)
            arList.Add(d)
            GetAllSubs(d, arList)
        Next
    End Sub
    Public Function GetFieldType(ByRef metaTable As DataTable, ByVal fName As String) As String
        Try
            Return metaTable.Select("field = '" & fName & "'")(0).Item("type")
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The result may be the same instance as ar1 or ar2 when the other is Nothing.
    ''' </summary>
    Public Function StrArrayMerge(ByVal ar1() As String, ByVal ar2() As String) As String()
        If IsNothing(ar1) And IsNothing(ar2) Then Return Nothing
        If IsNothing(ar1) = True Then Return ar2
        If IsNothing(ar2) = True Then Return ar1
        ReDim Preserve ar1(ar1.Length + ar2.Length - 1)
        ar2.CopyTo(ar1, ar1.Length - ar2.Length)
        Return ar1
    End Function
    Public Sub DMsgBox(ByVal msgText As String, Optional ByVal msgTitle As String = "DemandTools")
        Dim dtMsgBox As New DtMsgBox
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDt, dtMsgBox, dtMsgBox.officeFormAdornerDT)
        dtMsgBox.MessageText = msgText
        dtMsgBox.MessageTitle = msgTitle
        dtMsgBox.ShowDialog()
    End Sub
    ''' <summary>
    ''' UserString is returned whatever the dialog result, so cancel behaviour depends on the form.
    ''' </summary>
    Public Function InputBoxDt(ByVal userLabel As String, ByVal userTitle As String, ByVal userOriginalValue As String) As String
        Dim dtUserPrompt As New InputBoxDTform
        dtUserPrompt.Title = userTitle
        dtUserPrompt.Label = userLabel
        dtUserPrompt.UserString = userOriginalValue
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDt, dtUserPrompt, dtUserPrompt.officeFormAdornerDT)
        dtUserPrompt.ShowDialog()
        Return dtUserPrompt.UserString
    End Function
    Public Function EscapeArray(ByVal inArray As String(), ByVal escapeChar As String, ByVal escapeWith As String) As String()
        Dim outArray(UBound(inArray)) As String
        For ei As Int32 = 0 To inArray.Count - 1
            outArray(ei) = inArray(ei).Replace(escapeChar, escapeWith)
        Next
        Return outArray
    End Function
    ''' <summary>
    ''' A value equal to replaceVal, ignoring case, is swapped for replaceWith. Quote characters
    ''' inside values are not escaped. With {"a","NULL"}, replaceVal "null", replaceWith "" and
    ''' quote "'", the result is "'a',''". An empty array gives "".
    ''' </summary>
    Public Function StrArray2Csv(ByVal strArray As String(), Optional ByVal splitChar As String = ",", Optional ByVal quoteChar As String = "", Optional ByVal replaceVal As String = "", Optional ByVal replaceWith As String = "") As String
        Dim strBuilder As New System.Text.StringBuilder
        Try
            Dim sVal As String
            For Each sVal In strArray
                If replaceVal.Length > 0 And sVal.ToLower.Equals(replaceVal.ToLower) Then sVal = replaceWith
                strBuilder.Append(quoteChar & sVal & quoteChar & splitChar)
            Next
            strBuilder.Length = strBuilder.Length - splitChar.Length ' remove the last comma
        Catch ex As Exception
            Return ""
        End Try
        Return strBuilder.ToString
    End Function
    ''' <summary>
    ''' endIndex -1 means the last element, so {"a","b","c"} from index 1 gives "'b','c'". Only a
    ''' single-quote quoteChar escapes values.
    ''' </summary>
    Public Function StrArray2Csv(ByVal strArray As String(), ByVal splitChar As String, ByVal quoteChar As String, ByVal startIndex As Int32, ByVal endIndex As Int32, Optional ByVal altescChr As Boolean = False) As String
        Dim strBuilder As New System.Text.StringBuilder
        If endIndex.Equals(-1) Then endIndex = strArray.Length - 1
        Try

            For i As Int32 = startIndex To endIndex
                If quoteChar.Equals("'") = True Then
                    strBuilder.Append(quoteChar & EscapeSingleQuotes(strArray(i), altescChr) & quoteChar & splitChar)
                Else
                    strBuilder.Append(quoteChar & strArray(i) & quoteChar & splitChar)
                End If
            Next
            strBuilder.Length = strBuilder.Length - splitChar.Length ' remove the last comma
        Catch ex As Exception
            Return ""
        End Try
        Return strBuilder.ToString
    End Function
    ''' <summary>
    ''' Setting Checked raises the tree's check events once for each node visited.
    ''' </summary>
    Public Sub CheckNode(ByRef tvn As TreeNode, ByVal checkVal As Boolean)
        tvn.Checked = checkVal
        If tvn.GetNodeCount(True) > 0 Then
            Dim tn As TreeNode
            For Each tn In tvn.Nodes
                CheckNode(tn, checkVal)
            Next
        End If
    End Sub
    Public Function ArrayColList(ByRef datTable As DataTable, Optional ByVal forceLowerCase As Boolean = False) As String()
        Dim retStr() As String = Nothing
        Dim ri As Int32 = 0
        For Each dCol As DataColumn In datTable.Columns
            ReDim Preserve retStr(ri)
            If forceLowerCase Then retStr(ri) = dCol.ColumnName.ToLower Else retStr(ri) = dCol.ColumnName
            ri += 1
        Next
        Return retStr
    End Function
    Public Sub ReplaceListArray(ByRef listStr() As String, ByVal searchVal As String, ByVal replaceVal As String)
        For i As Int32 = 0 To UBound(listStr)
            If listStr(i).ToLower.Equals(searchVal.ToLower) Then listStr(i) = replaceVal
        Next
    End Sub
    ''' <summary>
    ''' In the case-insensitive path, a Nothing element before the match throws, and the result is
    ''' False.
    ''' </summary>
    Public Function InListArray(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal caseSensitive As Boolean = False) As Boolean
        Try
            If IsNothing(listStr) Then Return False
            If caseSensitive Then
                Return (Array.IndexOf(listStr, baseStr) >= 0)
            Else
                Return (Array.FindIndex(listStr, Function(c As String) c.ToLower.Equals(baseStr.ToLower)) >= 0)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Entries are not trimmed, so "b" is not found in "a, b".
    ''' </summary>
    Public Function InList(ByVal baseStr As String, ByVal listStr As String) As Boolean
        Try
            Dim scanStr As String
            For Each scanStr In Split(listStr, ",")
                If baseStr.ToUpper.Equals(scanStr.ToUpper) Then
                    Return True : Exit Function
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    Public Function InList(ByVal baseStr As String, ByVal listStr As String, ByVal splitChar As String) As Boolean
        Try
            Dim scanStr As String
            For Each scanStr In Split(listStr, splitChar)
                If baseStr.ToUpper.Equals(scanStr.ToUpper) Then
                    Return True : Exit Function
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    Public Function ArrayIndexOf(ByVal basestr As String, ByVal listStr As String()) As Int32
        Dim retInt As Int32 = 0
        For Each sStr As String In listStr
            If sStr.ToLower.Equals(basestr.ToLower) Then Return retInt
            retInt += 1
        Next
        Return -1
    End Function
    Public Function InStringArray(ByVal checkStr As String, ByVal checkStrArray As String()) As Boolean
        Try
            Dim scanStr As String
            For Each scanStr In checkStrArray
                If scanStr.ToUpper.Equals(checkStr.ToUpper) Then
                    Return True : Exit Function
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    Public Sub StringFileExport(ByRef outString As String, ByVal fileName As String)
        Dim fs As New System.IO.FileStream(fileName, IO.FileMode.Create)
        Dim s As New System.IO.StreamWriter(fs)
        s.Write(outString)
        s.Close()
        fs.Close()
    End Sub
    Public Sub StringBuilderFileExport(ByRef outStringBuilder As Text.StringBuilder, ByVal fileName As String)
        Dim fs As New System.IO.FileStream(fileName, IO.FileMode.Create)
        Dim s As New System.IO.StreamWriter(fs)
        s.Write(outStringBuilder.ToString)
        s.Close()
        fs.Close()
    End Sub
    ''' <summary>
    ''' Only backslashes are counted: "C:\a\b\c.txt" gives 3.
    ''' </summary>
    Public Function CountString(ByVal lookIn As String) As Integer
        Dim retInt As Integer = 0
        Dim iInt As Integer = 1
        While iInt <> 0
            iInt = InStr(lookIn, "\")
            If iInt > 0 Then
                retInt += 1
                lookIn = Mid(lookIn, iInt + 1)
            End If
        End While
        Return retInt
    End Function
    ''' <summary>
    ''' Children are added to Nelem before Nelem is attached to topElem. FullPath throws if the node
    ''' is not in a TreeView. A colour that is not a KnownColor is stored as 0.
    ''' </summary>
    Public Sub AddNodes(ByRef xDoc As Xml.XmlDocument, ByRef topNode As TreeNode, ByRef topElem As Xml.XmlElement)
        Dim Nelem As Xml.XmlElement
        Nelem = xDoc.CreateElement("Node")
        Nelem.SetAttribute("Tag", topNode.Tag)
        Nelem.SetAttribute("Text", topNode.Text)
        Nelem.SetAttribute("Path", topNode.FullPath)
        If topNode.Parent Is Nothing Then
            Nelem.SetAttribute("ParentPath", "")
        Else
            Nelem.SetAttribute("ParentPath", topNode.Parent.FullPath)
        End If

        Nelem.SetAttribute("ImageIndex", topNode.ImageIndex)
        If Color.Empty.Equals(topNode.ForeColor) Then
            Nelem.SetAttribute("Forecolor", "")
        Else
            Nelem.SetAttribute("Forecolor", CInt(topNode.ForeColor.ToKnownColor))
        End If
        Dim p As TreeNode
        For Each p In topNode.Nodes
            AddNodes(xDoc, p, Nelem)
        Next
        topElem.AppendChild(Nelem)
    End Sub
    Public Function ObjectArray2StringArray(ByVal inObjArray As Object()) As String()
        Dim retStrArray(UBound(inObjArray)) As String
        For i As Int32 = 0 To inObjArray.Length - 1
            retStrArray(i) = inObjArray(i).ToString()
        Next
        Return retStrArray
    End Function
    Public Function GetTypeFromField(ByRef datTable As DataTable, ByVal fieldName As String, Optional ByVal errorReturn As Integer = SoapType.Xsdstring) As Int32
        Try
            Return datTable.Select("field = '" & fieldName & "'")(0).Item("soapType")
        Catch ex As Exception
            Return errorReturn
        End Try
    End Function
    Public Function GetSoapType(ByRef metaTable As DataTable, ByVal fName As String, Optional ByVal errorReturn As Integer = SoapType.Xsdstring) As Int32
        Try
            Return CInt(metaTable.Select("Field = '" & fName & "'")(0).Item("SoapType"))
        Catch ex As Exception
            Return errorReturn
        End Try
    End Function
    ''' <summary>
    ''' Each hop resolves relationship to reference in the next table, as in
    ''' GetMetaFieldVariableExtended2, but without the who/what rewriting. Any failed step gives
    ''' Xsdstring.
    ''' </summary>
    Public Function GetSoapTypeExtended(ByRef metaTable As DataTable, ByVal fName As String) As Int32
        Try
            Dim dTableO As DataTable = metaTable
            Dim dTable As DataTable
            Dim fNameArr() As String = fName.Split(".")
            Dim oi As Int32 = 0
            With DTGlobalPrims
                While oi < fNameArr.Length - 1
                    Dim dTName As String = CStr(dTableO.Select("relationship = '" & fNameArr(oi) & "'")(0).Item("reference"))
                    dTable = .CrmApiWrapper.Item(dTName)
                    dTableO = dTable
                    oi += 1
                End While
                Dim w As Integer = CInt(dTableO.Select("field = '" & fNameArr(oi) & "'")(0).Item("Soaptype"))
                Return w
            End With
        Catch ex As Exception
            Return SoapType.Xsdstring
        End Try
    End Function
    ''' <summary>
    ''' This follows a dotted relationship path one hop at a time. For "Owner.Email", "Owner" is
    ''' looked up in the relationship column of metaTable, its reference column names the next
    ''' table, and "Email" is read from that table. Any lookup failure returns "".
    ''' </summary>
    Public Function GetMetaFieldVariableExtended2(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal metaColumn As String) As String
        Dim dTable As DataTable
        Dim dTableO As DataTable
        Dim i As Int32 = 0
        Dim fNameArr() As String
        Dim polMulti As String = String.Empty

        Try
            'added next 2 lines 2019.03.15 so that if you use the strict object name the meta will still work
            fieldName = Replace(fieldName, "who.", "MasterRecord.", 1, -1, CompareMethod.Text)
            fieldName = Replace(fieldName, "whatid.", "MasterRecord.", 1, -1, CompareMethod.Text)

            dTableO = metaTable
            fNameArr = fieldName.Split(".")
            ' Because "who." has already been rewritten, only a bare "who" or a path that starts
            ' with "what." reaches this test.
            If fNameArr(0).ToLower.Equals("who") Or fNameArr(0).ToLower.Equals("what") Then fNameArr(0) = metaTable.TableName
            While i < fNameArr.Length - 1
                Dim dTName As String = dTableO.Select("relationship = '" & fNameArr(i) & "'")(0).Item("reference")
                ' Only the last hop's reference2 survives the loop. It is used below as a list of
                ' tables to try when the field is not in the referenced table.
                polMulti = (dTableO.Select("relationship = '" & fNameArr(i) & "'")(0).Item("reference2")).trim("|")
                dTable = DTGlobalPrims.CrmApiWrapper.Item(dTName)
                dTableO = dTable
                i += 1
            End While

            Dim tdra() As DataRow
            tdra = dTableO.Select("field = '" & fNameArr(i) & "'")
            If tdra.Length > 0 Then
                Return tdra(0).Item(metaColumn)
            Else
                'check the polmulti
                Dim polmultiArr() As String = polMulti.Split("|")
                Dim pmi As Int32
                For pmi = 0 To polmultiArr.Length - 1
                    dTable = DTGlobalPrims.CrmApiWrapper.Item(polmultiArr(pmi))
                    tdra = dTable.Select("field = '" & fNameArr(i) & "'")
                    If tdra.Length > 0 Then Return tdra(0).Item(metaColumn)
                Next
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function GetMetaFieldVariableExtended(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal metaColumn As String) As String
        Dim dTable As DataTable
        Dim dTableO As DataTable
        Dim i As Int32 = 0
        Dim fNameArr() As String
        Try
            'added next 2 lines 2019.03.15 so that if you use the strict object name the meta will still work
            fieldName = Replace(fieldName, "who.", "MasterRecord.", 1, -1, CompareMethod.Text)
            fieldName = Replace(fieldName, "whatid.", "MasterRecord.", 1, -1, CompareMethod.Text)

            dTableO = metaTable
            fNameArr = fieldName.Split(".")
            If fNameArr(0).ToLower.Equals("who") Or fNameArr(0).ToLower.Equals("what") Then fNameArr(0) = metaTable.TableName
            While i < fNameArr.Length - 1
                Dim dTName As String
                ' A reference2 value that starts with "name" sends the hop to the table called
                ' "Name" instead of reference. Unlike the variant above, this one has no fallback
                ' list, so a field missing from the final table returns "".
                If dTableO.Select("relationship = '" & fNameArr(i) & "'")(0).Item("reference2").ToString.ToLower.StartsWith("name") Then
                    dTName = "Name"
                Else
                    dTName = CStr(dTableO.Select("relationship = '" & fNameArr(i) & "'")(0).Item("reference"))
                End If
                dTable = DTGlobalPrims.CrmApiWrapper.Item(dTName)
                dTableO = dTable
                i += 1
            End While
            Return dTableO.Select("field = '" & fNameArr(i) & "'")(0).Item(metaColumn)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A missing field gives "error" here, but "" from GetFieldType. Callers check for different
    ''' values.
    ''' </summary>
    Public Function GetMetaFieldType(ByRef metaTable As DataTable, ByVal fieldName As String) As String
        Try
            Return metaTable.Select("field = '" & fieldName & "'")(0).Item("type")
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    Public Function GetMetaFieldType(ByRef metaSet As DataSet, ByVal tabName As String, ByVal fieldName As String) As String
        Try
            Return metaSet.Tables(tabName).Select("field = '" & fieldName & "'")(0).Item("type")
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    ''' <summary>
    ''' There is no handler here, so a quote in fieldName throws instead of returning False.
    ''' </summary>
    Public Function MetaFieldExists(ByRef metaTable As DataTable, ByVal fieldName As String) As Boolean
        If metaTable.Select("Field = '" & fieldName & "'").Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function GetMetaFieldValue(ByRef metaTable As DataTable, ByVal fieldName As String, ByVal retField As String) As String
        Try
            Return metaTable.Select("field = '" & fieldName & "'")(0).Item(retField)
        Catch ex As Exception
            Return "error"
        End Try
    End Function
    Public Function DbVarAsBoolean(ByVal checkObj As Object) As Boolean
        Try
            If IsDBNull(checkObj) Then Return False
            Return CBool(checkObj)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This applies the same comma-to-period rule as Convert2Double but does not initialise
    ''' DTCulture. If DTCulture is still Nothing, string input falls into the catch and returns 0.0.
    ''' Any failure, including "1,234.5" (which becomes "1.234.5"), also returns 0.0.
    ''' </summary>
    Public Function DbVarAsDouble(ByVal checkObj As Object) As Double
        Try
            If IsDBNull(checkObj) Then Return 0.0
            If checkObj.GetType Is GetType(String) Then
                Return Double.Parse(checkObj.ToString().Replace(",", "."), DTCulture.NumberFormat)
            Else
                Dim t As Type = checkObj.GetType()
                Dim targetType As Type = GetType(Double)
                Return CDbl(checkObj)
            End If
        Catch
            Return 0.0
        End Try
    End Function
    ''' <summary>
    ''' An optional "X:\" or "\\" prefix is allowed, then backslash-separated parts. A part may be
    ''' "." or "..", or a name without \ / : * ? " | &lt; &gt; that does not start or end with a dot
    ''' or space. "C:\data\out.csv" passes; "out.csv " and "a/b" fail.
    ''' </summary>
    Public Function IsValidFileName(ByVal inFileName As String) As Boolean
        Dim filMatch As New Regex("^(([a-zA-Z]:|\\)\\)?(((\.)|(\.\.)|([^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ](([^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ])|([^\\/:\*\?" & Convert.ToChar(34) & "\|<>]*[^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ]))?))\\)*[^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ](([^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ])|([^\\/:\*\?" & Convert.ToChar(34) & "\|<>]*[^\\/:\*\?" & Convert.ToChar(34) & "\|<>\. ]))?$")
        If filMatch.IsMatch(inFileName) Then Return True Else Return False
    End Function
    Public Function DbVarAsInteger(ByVal checkObj As Object) As Integer
        Try
            If IsDBNull(checkObj) Then Return 0
            Return CInt(checkObj)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' This is the display counterpart of DbVarAsString. DateTime uses the current culture's
    ''' default format, and failures return errorReturn instead of "".
    ''' </summary>
    Public Function DbVarAsWindowsString(ByVal checkObj As Object, ByVal soaPtype As SoapType, Optional ByVal errorReturn As String = "CRMfusion__Error") As String
        Try
            If IsDBNull(checkObj) Or IsNothing(checkObj) Then Return ""
            If checkObj.ToString.Trim.Length = 0 Then Return ""
            Select Case soaPtype
                Case SoapType.XsddateTime
                    Return Convert.ToDateTime(checkObj).ToString
                Case SoapType.Xsddate
                    Return Convert.ToDateTime(checkObj).ToString("yyyy-MM-dd")
                Case SoapType.Xsdboolean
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
                    ' Any string not listed goes through CBool, which accepts "True", "False" and
                    ' numeric strings such as "1". Anything else throws and returns errorReturn.
                    Return CBool(checkObj).ToString
                Case SoapType.Xsddouble
                    ' "R" formats a value that parses back to the same double.
                    Return Double.Parse(checkObj, DTCulture).ToString("R")
                Case SoapType.Xsdint
                    Return CInt(checkObj).ToString
                Case Else
                    Return checkObj.ToString
            End Select
        Catch ex As Exception
            Return errorReturn
        End Try
    End Function
    Public Function JanusTrueFalse(ByVal boolVal As Boolean) As Janus.Windows.UI.InheritableBoolean
        Select Case boolVal
            Case False
                Return Janus.Windows.UI.InheritableBoolean.False
            Case True
                Return Janus.Windows.UI.InheritableBoolean.True
        End Select
    End Function
    ''' <summary>
    ''' An empty array gives NaN (0/0); Nothing gives 0.
    ''' </summary>
    Public Function AverageArray(ByVal inArr As Double()) As Double
        If IsNothing(inArr) Then Return 0.0
        Dim dCount As Double = 0.0
        For Each d As Double In inArr
            dCount += d
        Next
        Return (dCount / inArr.Length)
    End Function
    ''' <summary>
    ''' An empty, Nothing or whitespace-only value gives "". A conversion failure gives returnError,
    ''' so callers can tell a bad value from an empty one.
    ''' </summary>
    Public Function DbVarAsString(ByVal checkObj As Object, ByVal soaPtype As SoapType, Optional ByVal convertDateToUniversalTime As Boolean = True, Optional ByVal returnError As String = "CRMfusion__Error") As String
        Try
            If IsNothing(checkObj) Then Return ""
            If IsDBNull(checkObj) Then Return ""
            If checkObj.ToString.Trim.Length = 0 Then Return ""
            Select Case soaPtype
                Case SoapType.XsddateTime
                    Dim checkDateObj As DateTime = Convert.ToDateTime(checkObj)
                    ' A DateTime whose Kind is Unspecified is treated as local time by
                    ' ToUniversalTime. Fractional seconds are dropped in both formats.
                    If convertDateToUniversalTime Then Return checkDateObj.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") Else Return checkDateObj.ToString("yyyy-MM-ddTHH:mm:ss")
                Case SoapType.Xsddate
                    Return Convert.ToDateTime(checkObj).ToString("yyyy-MM-dd")
                Case SoapType.Xsdboolean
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
                Case SoapType.Xsddouble
                    ' The output always uses a period, so "1,5" becomes "1.5" whatever the current
                    ' culture is.
                    Return Convert2Double(checkObj).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Case SoapType.Xsdint
                    Return CInt(checkObj).ToString
                Case Else
                    Return RemoveBadChars(checkObj.ToString)
            End Select
        Catch ex As Exception
            Return returnError
        End Try
    End Function
    ''' <summary>
    ''' This picks the format from the runtime type instead of a SoapType. DateTimes are always
    ''' converted to UTC, and errors give "".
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
    Public Function RemoveBadChars(ByVal inStr As String) As String
        ' The set removed is exactly the C0 control characters that XML 1.0 forbids; tab, LF and
        ' CR are kept.
        Dim repEx As New Regex("[\x00\x01\x02\x03\x04\x05\x06\x07\x08\x0B\x0C\x0E\x0F\x10\x11\x12\x13\x14\x15\x16\x17\x18\x19\x1A\x1B\x1C\x1D\x1E\x1F]")
        Try
            Return repEx.Replace(inStr, "")
        Catch ex As Exception
            Return inStr
        End Try
    End Function
    ''' <summary>
    ''' Strings have every comma turned into a period before parsing with DTCulture, so a comma
    ''' always acts as a decimal separator: "3,75" gives 3.75, and "1,000" gives 1. A Nothing input
    ''' throws at GetType, and a string that won't parse throws, because only the non-string branch
    ''' has a handler.
    ''' </summary>
    Public Function Convert2Double(ByVal inputVal As Object) As Double
        ' DTCulture is set to en-us on first use. Other helpers that read DTCulture without this
        ' check depend on some earlier call having run this line.
        If IsNothing(DTCulture) Then DTCulture = New Globalization.CultureInfo("en-us")
        If inputVal.GetType Is GetType(String) Then
            Return Double.Parse(inputVal.ToString().Replace(",", "."), DTCulture.NumberFormat)
        Else
            Try
                Return CDbl(inputVal)
            Catch ex As Exception
                Return Double.Parse(inputVal, DTCulture.NumberFormat)
            End Try
        End If
    End Function
    ''' <summary>
    ''' There is no comma substitution here, and Double.Parse allows group separators by default, so
    ''' "1,5" parses as 15, not 1.5.
    ''' </summary>
    Public Function Convert2DoubleUsCulture(ByVal inputVal As Object) As Double
        Dim dtCult As New Globalization.CultureInfo("en-us")
        Return Double.Parse(inputVal, dtCult.NumberFormat)
    End Function
    Public Function SfdCescapeSingleQuotes(ByVal inStr As String) As String
        If IsNothing(inStr) Then Return ""
        Return inStr.Replace("'", "\'")
    End Function
    ''' <summary>
    ''' With LIKE mode on, "50%" becomes "50[%]". A quote is always doubled: "O'Neil" becomes
    ''' "O''Neil".
    ''' </summary>
    Public Function EscapeDatatableSelectString(ByVal inStr As String, Optional ByVal compareOperatorEqualsLike As Boolean = False) As String
        Dim outStr As New System.Text.StringBuilder
        For Each strChar In inStr
            Select Case strChar
                Case "'"c
                    outStr.Append("''")
                Case "["c, "]"c, "%"c
                    If compareOperatorEqualsLike Then
                        outStr.Append("[").Append(strChar).Append("]")
                    Else
                        outStr.Append(strChar)
                    End If
                Case Else
                    outStr.Append(strChar)
            End Select
        Next
        Return outStr.ToString
    End Function
    ''' <summary>
    ''' By default a quote is doubled, in DataTable and SQL style; altescChr uses a backslash
    ''' instead.
    ''' </summary>
    Public Function EscapeSingleQuotes(ByVal inStr As String, Optional ByVal altescChr As Boolean = False) As String
        If IsNothing(inStr) Then Return ""
        If altescChr = True Then
            Return inStr.Replace("'", "\'")
        Else
            Return inStr.Replace("'", "''")
        End If
    End Function
    Public Sub ShowSalesforceData(ByVal entityName As String, ByVal objectId As String)
        ' %7B and %7D are the percent-encoded braces around objectId, so pass the id without
        ' braces.
        Process.Start(DTGlobalPrims.CrmApiWrapper.ViewRecordUri & "main.aspx?etn=" + entityName.ToLower & "&pagetype=entityrecord&id=%7B" & objectId & "%7D")
    End Sub
    ''' <summary>
    ''' Top-level names are checked first, then each top node's subtree depth-first. The first
    ''' case-insensitive prefix match wins.
    ''' </summary>
    Public Function FindAndReturnNode(ByRef tnc As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection, ByVal startsWithStr As String) As LidorSystems.IntegralUI.Lists.TreeNode
        Dim tn As LidorSystems.IntegralUI.Lists.TreeNode
        For Each tn In tnc
            If tn.Name.ToLower.StartsWith(startsWithStr.ToLower()) Then Return tn
        Next
        'no immediate children match so search through children
        For Each tn In tnc
            Dim cFoundNode As LidorSystems.IntegralUI.Lists.TreeNode = SearchChildNodes(tn, startsWithStr)
            If Not cFoundNode Is Nothing Then Return cFoundNode
        Next
        Return Nothing
    End Function
    Public Function SearchChildNodes(ByRef tn As LidorSystems.IntegralUI.Lists.TreeNode, ByVal startsWithStr As String) As LidorSystems.IntegralUI.Lists.TreeNode
        Dim cNode As LidorSystems.IntegralUI.Lists.TreeNode
        For Each cNode In tn.Nodes
            If cNode.Name.ToLower.StartsWith(startsWithStr.ToLower()) Then Return cNode
            If cNode.Nodes.Count > 0 Then
                Dim cFoundNode As LidorSystems.IntegralUI.Lists.TreeNode = SearchChildNodes(cNode, startsWithStr)
                If Not cFoundNode Is Nothing Then Return cFoundNode
            End If
        Next
        Return Nothing
    End Function
End Module
