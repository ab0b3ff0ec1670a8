Imports salesforce
Imports salesforce.Sforce
Imports VistaDB
Imports FentaLio
Imports DataStreams
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports System.Text
Imports AlvoRixDataLoader._sForceDT
Imports System.Net.Mail
Imports System.Web.Mail
Imports System.Web
Imports AlvoRixDataLoader
Imports System.Collections.Specialized
Imports System.Web.Services.Protocols

Partial Public Class sForceDT


    Partial Public Class SelectIntoDataSetX
        Inherits sForceDT

        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_QueryAll As Boolean = False
        Public IDS_ExportDirectory As String = String.Empty
        Public IDS_ExportField As String = String.Empty
        Public IDS_ExportFileNameField As String = String.Empty
        Public IDS_ExtensionField As String = String.Empty
        Public IDS_PopulateId As Boolean = True
        ''' <summary>
        ''' When True, the record Id is written into the table's "id" column after the fields, so
        ''' that column must exist and takes the sObject's Id even if the XML also supplied one.
        ''' </summary>
        Public Sub FillDataSet(ByVal QResults As QueryResult, ByVal datTable As DataTable, ByVal pullfields As String(), ByVal exportField As String, ByVal exportFileNameField As String, ByVal exportDirectory As String, ByVal extensionField As String)
            ' Builds one DataRow per record of this page by flattening each top-level XML element
            ' through LoadXData, then writes any decoded file and adds the row. An exception here
            ' stops the remaining records, keeps the rows already added, and is reported only
            ' through IDS_Error and IDS_ErrorMsg, never rethrown.
            Try

                Dim sfRecord As sObject
                Dim sfChildren() As XmlElement

                ' A page whose records array is Nothing leaves the table unchanged and sets no
                ' error.
                If QResults.records IsNot Nothing Then

                    For i As Integer = 0 To QResults.records.GetUpperBound(0)
                        sfRecord = QResults.records(i)
                        sfChildren = sfRecord.Any

                        Dim dRow As DataRow = datTable.NewRow


                        ' Reset for each record so file bytes from one record never reach the
                        ' next. LoadXData fills it by reference when it meets the export field.
                        Dim fileData() As Byte = Nothing

                        For j As Integer = 0 To sfChildren.Length - 1
                            LoadXData(dRow, sfChildren(j), pullfields, exportField, fileData)
                        Next

                        If IDS_PopulateId = True Then
                            dRow("id") = sfRecord.Id
                        End If

                        'file export
                        If exportField.Length > 0 Then
                            ' If the export field was absent or had empty text, fileData stays
                            ' Nothing. No file is written, and the export column keeps the row's
                            ' default value.
                            If fileData IsNot Nothing AndAlso fileData.Length > 0 Then
                                Dim newFilename As String
                                If extensionField.Length > 0 Then
                                    ' With an extension field, the stored name loses its own
                                    ' extension and the extension column's value is appended with
                                    ' dots trimmed from both ends. For example, name "report.txt"
                                    ' with extension ".pdf" gives "<dir>\report.pdf".
                                    newFilename = exportDirectory.TrimEnd("\"c) + "\" + Path.GetFileNameWithoutExtension(dRow.Item(exportFileNameField)) + "." + util.DbVarAsString(dRow.Item(extensionField)).Trim(".")
                                Else
                                    ' Without an extension field, only the file-name part of the
                                    ' stored value is kept, so "a\b.txt" is saved as
                                    ' "<dir>\b.txt". A trailing backslash on the directory is
                                    ' trimmed first, so it is never doubled.
                                    newFilename = exportDirectory.TrimEnd("\"c) & "\" & Path.GetFileName(util.DbVarAsString(dRow.Item(exportFileNameField)))
                                End If
                                util.SaveBinToFile(fileData, newFilename, True)
                                ' The export column, which LoadXData never filled with the base64
                                ' text, receives the path of the written file instead.
                                dRow.Item(exportField) = newFilename
                            End If

                        End If


                        datTable.Rows.Add(dRow)


                    Next
                End If
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Handles one field element. An element with more than one child node is treated as a
        ''' related object, and its children from index 1 onward are visited with "Name." prefixed,
        ''' so child node 0 is never read. A leaf is used only if its prefixed name is in pullFields
        ''' and its text is non-empty.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, ByVal pullFields As String(), ByVal exportField As String, ByRef FileData() As Byte, Optional ByVal Prefix As String = "")
            Try
                If singleAny.ChildNodes.Count > 1 Then
                    Dim tempPrefix As String = Prefix & singleAny.LocalName & "."
                    For i As Integer = 1 To singleAny.ChildNodes.Count - 1
                        LoadXData(dRow, singleAny.ChildNodes(i), pullFields, exportField, FileData, tempPrefix)
                    Next
                Else
                    If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                        If singleAny.InnerText.Length > 0 Then
                            ' Both sides are lower-cased, so the export field matches whatever its
                            ' case. Its base64 text becomes FileData instead of a column value,
                            ' and invalid base64 throws into the Catch below.
                            If exportField.Length > 0 AndAlso exportField.ToLower.Equals(Prefix.ToLower & singleAny.LocalName.ToLower) Then
                                FileData = Convert.FromBase64String(singleAny.InnerText)
                            Else
                                dRow.Item(Prefix & singleAny.LocalName) = singleAny.InnerText
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Errors are caught per element, so one bad field sets IDS_Error but the remaining
                ' fields and records of FillDataSet still run.
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
            End Try
        End Sub


    End Class

    Partial Public Class fillCSV_Container
        Public qResults As QueryResult
        Public CSVDataWriter As DataStreams.Csv.CsvWriter
        Public PullFields As String() = Nothing
        Public PullTypes As Integer() = Nothing

        Public Event Done As DoneEventHandler
        Public FillDone As Boolean = False
        Public ExportDirectory As String = String.Empty
        Public ExportField As String = String.Empty
        Public ExportFileNameField As String = String.Empty
        Public ExtensionField As String = String.Empty
        ''' <summary>
        ''' Shared by fillDataSet and LoadDsXData. It is cleared before each record so that one
        ''' record's file bytes are never saved under the next record's name.
        ''' </summary>
        Private FileData() As Byte

        ''' <summary>
        ''' Turns one query page into CSV lines. Each record's elements are flattened into a
        ''' name-to-text dictionary by LoadDsXData, the Id is added, any decoded file is saved, and
        ''' writeCSVline emits the values in PullFields order. Done is raised only for the page
        ''' whose qResults.done is True, which is what closes the shared writer.
        ''' </summary>
        Public Sub fillDataSet()
            Try
                Dim sfRecord As sObject
                Dim sfChildren() As XmlElement
                Dim caseCmp As New caseInsensitiveComparer()
                ' One dictionary is reused for every record and cleared at the start of each, so
                ' values never leak between rows.
                Dim nameBind As New System.Collections.Specialized.ListDictionary(caseCmp)

                If qResults.records Is Nothing = False Then
                    For i As Integer = 0 To qResults.records.GetUpperBound(0)
                        sfRecord = qResults.records(i)
                        sfChildren = sfRecord.Any
                        nameBind.Clear()
                        FileData = Nothing

                        For j As Integer = 0 To sfChildren.Length - 1
                            LoadDsXData(nameBind, sfChildren(j), PullFields, "")
                        Next

                        ' The Id comes from the sObject only when the XML elements did not already
                        ' supply it.
                        If nameBind.Contains("Id") = False Then
                            nameBind.Add("Id", sfRecord.Id)
                        End If

                        'file export
                        If ExportField.Length > 0 Then
                            If FileData IsNot Nothing AndAlso FileData.Length > 0 Then
                                Dim newFilename As String
                                If ExtensionField.Length > 0 Then
                                    newFilename = ExportDirectory.TrimEnd("\"c) + "\" + Path.GetFileNameWithoutExtension(nameBind.Item(ExportFileNameField)) + "." + util.DbVarAsString(nameBind.Item(ExtensionField)).Trim(".")
                                Else
                                    newFilename = ExportDirectory.TrimEnd("\"c) & "\" & Path.GetFileName(util.DbVarAsString(nameBind.Item(ExportFileNameField)))
                                End If
                                util.SaveBinToFile(FileData, newFilename, True)
                                ' LoadDsXData diverted the export field into FileData, so this
                                ' assignment adds the entry with the saved file path, and
                                ' writeCSVline writes that path in the export column.
                                nameBind.Item(ExportField) = newFilename
                            End If

                        End If


                        ' A pulled field missing from the dictionary is read as Nothing and handed
                        ' to DbVarAsWindowsString together with its pull type.
                        writeCSVline(nameBind, CSVDataWriter, PullFields, PullTypes)
                    Next

                    ' FillDone is set before Done is raised, because the query thread polls
                    ' FillDone before starting the next page's fill.
                    FillDone = True
                    If qResults.done = True Then
                        RaiseEvent Done()
                    End If
                End If
            Catch ex As Exception
                ' A failure abandons the rest of this page but still sets FillDone. If this is the
                ' last page, it also raises Done, so the writer is closed and the run can finish.
                StartupGlobals.DTGlobalLogFile.WriteException(ex, "Select")
                FillDone = True
                If qResults IsNot Nothing AndAlso qResults.done = True Then
                    RaiseEvent Done()
                End If
            End Try
        End Sub

    End Class

    Public Class FillDataSetContainer

        Public DatTable As DataTable = Nothing
        Public QResults As QueryResult
        Public PullFields As String()

        Public Event Done()
        Public FillDone As Boolean = False
        Public ExportDirectory As String = String.Empty
        Public ExportField As String = String.Empty
        Public ExportFileNameField As String = String.Empty
        Public ExtensionField As String = String.Empty
        Private FileData() As Byte

        ''' <summary>
        ''' Fills DatTable from one page and returns True when it completes. It catches nothing, so
        ''' any exception goes to the caller. That includes a page whose records array is Nothing,
        ''' where GetUpperBound throws.
        ''' </summary>
        Public Function FillDataSet() As Boolean

            Dim sfRecord As sObject
            Dim sfChildren() As XmlElement

            For i As Integer = 0 To QResults.records.GetUpperBound(0)
                sfRecord = QResults.records(i)
                sfChildren = sfRecord.Any

                Dim dRow As DataRow = DatTable.NewRow
                ' Cleared per record so that a record without the export field saves no file.
                FileData = Nothing

                For j As Integer = 0 To sfChildren.Length - 1
                    LoadXData(dRow, sfChildren(j), PullFields)
                Next

                dRow.Item("id") = sfRecord.Id

                'file export
                If ExportField.Length > 0 AndAlso FileData IsNot Nothing AndAlso FileData.Length > 0 Then
                    Dim newFilename As String
                    If ExtensionField.Length > 0 Then
                        newFilename = ExportDirectory.TrimEnd("\"c) + "\" + Path.GetFileNameWithoutExtension(dRow.Item(ExportFileNameField)) + "." + util.DbVarAsString(dRow.Item(ExtensionField)).Trim(".")
                    Else
                        newFilename = ExportDirectory.TrimEnd("\"c) & "\" & Path.GetFileName(util.DbVarAsString(dRow.Item(ExportFileNameField)))
                    End If
                    util.SaveBinToFile(FileData, newFilename, True)
                    dRow.Item(ExportField) = newFilename

                End If


                DatTable.Rows.Add(dRow)

            Next

            FillDone = True

            Return True
        End Function

        ''' <summary>
        ''' Same flattening as the other LoadXData methods: children from index 1 onward get a
        ''' dotted prefix, and non-empty listed leaves are stored. Here the export field is checked
        ''' against the class's own ExportField and decoded into the FileData field.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, ByVal pullFields As String(), Optional ByVal Prefix As String = "")

            If singleAny.ChildNodes.Count > 1 Then
                Dim tempPrefix As String = Prefix & singleAny.LocalName & "."
                For i As Integer = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes(i), pullFields, tempPrefix)
                Next
            Else
                If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                    If singleAny.InnerText.Length > 0 Then
                        If ExportField.Length > 0 AndAlso ExportField.ToLower.Equals(Prefix.ToLower & singleAny.LocalName.ToLower) Then
                            FileData = Convert.FromBase64String(singleAny.InnerText)
                        Else
                            dRow.Item(Prefix & singleAny.LocalName) = singleAny.InnerText
                        End If
                    End If
                End If
            End If

        End Sub

    End Class



    Public Class fillDataSetContainerRetreive

        Public datTable As DataTable = Nothing
        Public qResults As sObject()
        Public PullFields As String()
        Public sendDoneWhenFinished As Boolean = False
        Public currentFillDone As Boolean = False

        Public Event Done()
        Public fillDataDone As Boolean = False

        ''' <summary>
        ''' Adds a row for each non-null retrieved record while holding the lock on the table's
        ''' DataSet. RetreiveIntoDataSetX locks the same DataSet when it swaps the Locale and
        ''' accepts changes, so those steps cannot interleave with a fill.
        ''' </summary>
        Public Sub fillDataSet()

            Dim sfRecord As sObject
            Dim sfChildren() As XmlElement

            SyncLock datTable.DataSet
            For i As Integer = 0 To qResults.GetUpperBound(0)

                sfRecord = qResults(i)

                ' A null slot is an id that retrieve did not return. It is skipped here, and the
                ' caller records it through loadNonDownloadedIDs.
                If Not IsNothing(sfRecord) Then
                    sfChildren = sfRecord.Any

                    Dim dRow As DataRow = datTable.NewRow

                    For j As Integer = 0 To sfChildren.Length - 1
                        LoadXData(dRow, sfChildren(j), PullFields)
                    Next

                    dRow.Item("id") = sfRecord.Id


                    datTable.Rows.Add(dRow)
                End If

            Next

            ' Accepting at table level on every batch marks each batch's rows as unchanged as soon
            ' as they are stored.
            datTable.AcceptChanges()
            End SyncLock

            ' currentFillDone is the flag the retrieve loop polls before starting the next batch.
            ' fillDataDone and the Done event are set only for the batch flagged as last.
            currentFillDone = True

            If sendDoneWhenFinished = True Then
                fillDataDone = True
                RaiseEvent Done()
            End If

        End Sub

        ''' <summary>
        ''' Unlike the export-capable versions, empty text is skipped and no field is treated as
        ''' file content.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As DataRow, ByRef singleAny As XmlElement, ByVal pullFields As String(), Optional ByVal Prefix As String = "")

            If singleAny.ChildNodes.Count > 1 Then
                Dim tempPrefix As String = Prefix & singleAny.LocalName & "."
                For i As Integer = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes(i), pullFields, tempPrefix)
                Next
            Else
                If util.InListArray(Prefix & singleAny.LocalName, pullFields, False) Then
                    If singleAny.InnerText.Length > 0 Then
                        dRow.Item(Prefix & singleAny.LocalName) = singleAny.InnerText
                    End If
                End If
            End If

        End Sub

    End Class

    Public Class SelectIntoCSVfile
        Inherits sForceDT
        Private sThread As Thread
        Public IDS_inTable As String
        Public IDS_SqlString As String
        Public IDS_curCount As Integer
        Public IDS_totalCount As Integer
        Public m_IDS_pullFields() As String
        Public IDS_Done As Boolean = False
        Public IDS_startTime As Date = Now
        Public IDS_ErrorMsg As String = ""
        Public IDS_Error As Boolean = False
        Public IDS_FileName As String = Nothing
        Private m_IDS_CSVsep As String = ","
        Private m_IDS_Endcoding As String
        Private Encoding As System.Text.Encoding = System.Text.Encoding.Default
        Private writer As DataStreams.Csv.CsvWriter
        Private pullTypes() As Integer = Nothing
        Public IDS_QueryAll As Boolean = False
        Public IDS_ExportDirectory As String = String.Empty
        Public IDS_ExportField As String = String.Empty
        Public IDS_ExportFileNameField As String = String.Empty
        Public IDS_ExtensionField As String = String.Empty

        Public WithEvents fillData As fillCSV_Container

        Public Property IDS_Endcoding() As String
            Get
                Return m_IDS_Endcoding
            End Get
            Set(ByVal Value As String)
                m_IDS_Endcoding = Value
                ' Names match in any case. An unknown name falls back to Encoding.Default while
                ' the getter still returns the raw value. A Nothing value throws on ToLower.
                Select Case Value.ToLower
                    Case "default"
                        Encoding = System.Text.Encoding.Default
                    Case "bigendianunicode"
                        Encoding = System.Text.Encoding.BigEndianUnicode
                    Case "ascii"
                        Encoding = System.Text.Encoding.ASCII
                    Case "unicode"
                        Encoding = System.Text.Encoding.Unicode
                    Case "utf32"
                        Encoding = System.Text.Encoding.UTF32
                    Case "utf7"
                        Encoding = System.Text.Encoding.UTF7
                    Case "utf8"
                        Encoding = System.Text.Encoding.UTF8
                    Case Else
                        Encoding = System.Text.Encoding.Default
                End Select
            End Set
        End Property

        Public Property IDS_PullFields() As String()
            Get
                Return m_IDS_pullFields
            End Get
            Set(ByVal Value As String())
                ' When InListArray finds "id", that entry is moved to the front as lowercase "id"
                ' and the others keep their order. For example, {"Name","id","Email"} becomes
                ' {"id","Name","Email"}. This order also fixes the CSV header and the pull types.
                If util.InListArray("id", Value, False) = True Then
                    Dim temparr(UBound(Value)) As String
                    Dim j As Integer = 1
                    temparr(0) = "id"
                    For i As Integer = 0 To UBound(Value)
                        If Value(i).ToLower.Equals("id") = False Then
                            temparr(j) = Value(i)
                            j += 1
                        End If
                    Next
                    m_IDS_pullFields = temparr
                Else
                    m_IDS_pullFields = Value
                End If
            End Set
        End Property

        Public Property IDS_CSVsep() As String
            Get
                Return m_IDS_CSVsep
            End Get
            Set(ByVal Value As String)
                ' "comma" and "tab" are mapped to their characters, and any other text is kept as
                ' given. Later, CChar uses only the first character of the value as the delimiter.
                Select Case Value.ToLower
                    Case "comma"
                        m_IDS_CSVsep = ","
                    Case "tab"
                        m_IDS_CSVsep = vbTab
                    Case Else
                        m_IDS_CSVsep = Value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Returns at once. Callers poll IDS_Done, IDS_Error and IDS_curCount while the worker
        ''' thread runs.
        ''' </summary>
        Public Sub SelectIntoDataSet()

            sThread = New Thread(AddressOf SelectIntoDataSet_sub)
            sThread.Name = "SelectIntoDataSet"
            sThread.Start()

        End Sub

        Public Sub killSelect()

            Try
                ' Aborts the query thread and closes the writer. Any exception, including one from
                ' a writer that was never created, is swallowed.
                sThread.Abort()
                writer.Close()
            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' Fetches pages from the query and hands each page to a new fillCSV_Container on its own
        ''' thread. All the containers share one CsvWriter. The next queryMore runs while the
        ''' previous page is being written, but a new fill starts only after the previous one
        ''' reports FillDone, so pages are written in query order, one at a time. IDS_Done is set
        ''' here only for an empty result or an error; on success it comes from fillData_Done.
        ''' </summary>
        Private Sub SelectIntoDataSet_sub()


            Dim soqlString As String
            If StartupGlobals.globalUseOrgControl = True Then
                soqlString = sfUtility.addRecordTypeLimit(IDS_SqlString)
            Else
                soqlString = IDS_SqlString
            End If

            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Select into csv file: " & soqlString)
            Dim sQuery As QueryResult
            Dim qBoolean As Boolean = True

            IDS_Done = False

            Try

                ' Built from the reordered IDS_PullFields, so each type lines up with the column
                ' at the same index in writeCSVline.
                pullTypes = sfUtility.buildTypeList(IDS_inTable, IDS_PullFields)

                ' An existing file with this name is deleted, so each run starts a new file
                ' instead of appending.
                If Dir(IDS_FileName) <> "" Then
                    Kill(IDS_FileName)
                End If

                writer = New Csv.CsvWriter(IDS_FileName, CChar(IDS_CSVsep), Encoding)
                writer.Settings.TextQualifier = CChar(StartupGlobals.DTGlobalPrims.CSV_TextQualifier)
                writer.Settings.ForceQualifier = StartupGlobals.DTGlobalPrims.WrapCSVtextInDoubleQuotes

                ' Write the record
                writer.WriteRecord(IDS_PullFields)

                If IDS_QueryAll = True Then
                    sQuery = StartupGlobals.globalSforce.queryAll(soqlString)
                Else
                    sQuery = StartupGlobals.globalSforce.query(soqlString)
                End If

                IDS_totalCount = sQuery.size
                ' With no rows, the file keeps only the header line and the run ends here. The
                ' Done event never fires in this case.
                If IDS_totalCount <= 0 Then
                    qBoolean = False
                    IDS_Done = True
                    writer.Close()
                    Exit Sub
                End If

                fillData = New fillCSV_Container
                fillData.CSVDataWriter = writer
                fillData.PullFields = IDS_PullFields
                fillData.PullTypes = pullTypes
                fillData.qResults = sQuery
                fillData.ExportDirectory = IDS_ExportDirectory
                fillData.ExportField = IDS_ExportField
                fillData.ExportFileNameField = IDS_ExportFileNameField
                fillData.ExtensionField = IDS_ExtensionField

                ' The first page is written on its own thread while this thread goes on to request
                ' the next page.
                Dim fillThread As New Thread(AddressOf fillData.fillDataSet)
                fillThread.Start()

                ' IDS_curCount counts records received, not lines written, and it is never reset
                ' between runs of the same instance.
                IDS_curCount += sQuery.records.GetLength(0)

                ' Need to check for last batch
                If sQuery.done = True Then
                    qBoolean = False
                End If

                While qBoolean


                    If sQuery.done = True Then
                        qBoolean = False
                    Else
                        ' The next page is requested before waiting, so the network call overlaps
                        ' the previous page's write.
                        sQuery = StartupGlobals.globalSforce.queryMore(sQuery.queryLocator)
                        Do While fillData.FillDone = False
                            Thread.Sleep(50)
                        Loop

                        ' Assigning a new container to the WithEvents field rebinds fillData_Done
                        ' to it. Only the latest page's Done can therefore close the writer.
                        fillData = New fillCSV_Container
                        fillData.CSVDataWriter = writer
                        fillData.PullFields = IDS_PullFields
                        fillData.PullTypes = pullTypes
                        fillData.qResults = sQuery
                        fillData.ExportDirectory = IDS_ExportDirectory
                        fillData.ExportField = IDS_ExportField
                        fillData.ExportFileNameField = IDS_ExportFileNameField
                        fillData.ExtensionField = IDS_ExtensionField

                        Dim fillThread2 As New Thread(AddressOf fillData.fillDataSet)
                        fillThread2.Start()

                        IDS_curCount += sQuery.records.GetLength(0)
                    End If

                End While

            Catch soapEx As SoapException

                IDS_Error = True
                IDS_ErrorMsg = soapEx.Message
                StartupGlobals.DTGlobalLogFile.WriteSoapException(soapEx, "Select")
                If IsNothing(writer) = False Then
                    writer.Close()
                End If
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                StartupGlobals.DTGlobalLogFile.WriteException(ex, "Select")
                If IsNothing(writer) = False Then
                    writer.Close()
                End If
                IDS_Done = True
            End Try

        End Sub

        ''' <summary>
        ''' Runs on the fill thread of the last page. The writer is closed there, after every line
        ''' is written, and only then is IDS_Done set for pollers.
        ''' </summary>
        Private Sub fillData_Done() Handles fillData.Done
            writer.Close()
            IDS_Done = True
        End Sub

    End Class

End Class
