''' <summary>
''' Tests the batch file loader on CSV and XLSX files written into fresh temporary directories. Each
''' test calls loadBatchData with a path and a sheet name, which is empty for CSV. It then reads the
''' loaded DataSet, the table name, the column list, the row count or the error and warning
''' messages. WriteWorkbook builds a minimal XLSX package by hand, so creating the input needs no
''' spreadsheet library.
''' </summary>
Public Class DataFileLoaderTests
    Private Shared Function TempDir() As String
        ' Each call makes a new directory, so tests never read each other's files; nothing removes
        ' it afterwards.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ZenneNorTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    <Fact>
    Public Sub LoadsCsvFileAndRenamesRepeatedHeaders()
        Dim file As String = Path.Combine(TempDir(), "people.csv")
        ' The quoted field holds a comma, the second row leaves City empty, and Name appears twice
        ' in the header.
        IO.File.WriteAllText(file, "Name,City,Name" & vbCrLf & """Smith, Ann"",Oslo,x" & vbCrLf & "Bob,,y" & vbCrLf)
        Dim loader As New DataFileLoader2008
        Assert.True(loader.loadBatchData(file, ""))
        ' The table name is the file name with its dot replaced by #.
        Assert.Equal("people#csv", loader.DataImportTable)
        ' The repeated header is renamed with an _1 suffix.
        Assert.Equal(New String() {"Name", "City", "Name_1"}, loader.DataImportColumnList)
        ' The header line is not counted.
        Assert.Equal(2, loader.TableRowCount)
        Assert.Equal("Smith, Ann", loader.DataImportDataSet.Tables(0).Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub PrefixedTableNameFindsLoadedTable()
        Dim file As String = Path.Combine(TempDir(), "people.csv")
        IO.File.WriteAllText(file, "Name" & vbCrLf & "Ann" & vbCrLf)
        ' TablePrefix is put in front of the table name, and the column list must still be read
        ' from the prefixed table.
        Dim loader As New DataFileLoader2008 With {.TablePrefix = "in_"}
        Assert.True(loader.loadBatchData(file, ""))
        Assert.Equal("in_people#csv", loader.DataImportTable)
        Assert.Equal(New String() {"Name"}, loader.DataImportColumnList)
    End Sub

    <Fact>
    Public Sub NoLoadModeCountsCsvRowsAndWarnsOfRepeatedHeaders()
        Dim file As String = Path.Combine(TempDir(), "leads.csv")
        IO.File.WriteAllText(file, "Email,Email" & vbCrLf & "a@x.com,b@x.com" & vbCrLf & "c@x.com,d@x.com" & vbCrLf & "e@x.com,f@x.com" & vbCrLf)
        Dim loader As New DataFileLoader2008
        ' With DontLoadData the rows are only counted and the columns are listed through
        ' DataColumnsLoadOrNoLoad. The duplicate header is still renamed and is also reported in
        ' LoadWarningMsg.
        loader.DontLoadData = True
        Assert.True(loader.loadBatchData(file, ""))
        Assert.Equal(3, loader.TableRowCount)
        Assert.Equal(New String() {"Email", "Email_1"}, loader.DataColumnsLoadOrNoLoad)
        Assert.StartsWith("Duplicate column found: 'Email'", loader.LoadWarningMsg)
    End Sub

    <Fact>
    Public Sub LoadsXlsxSheetWithNumberColumn()
        Dim file As String = Path.Combine(TempDir(), "book.xlsx")
        WriteWorkbook(file, "Leads", {"Company", "Employees"}, {({"Acme", "12"}), ({"Initech", "7.5"})})
        Dim loader As New DataFileLoader2008
        ' The sheet is asked for as leads but is stored as Leads, so sheet names match regardless
        ' of case.
        Assert.True(loader.loadBatchData(file, "leads"))
        Dim table As DataTable = loader.DataImportDataSet.Tables("Leads")
        Assert.Equal(New String() {"Company", "Employees"}, loader.DataImportColumnList)
        ' A column whose cells are all numeric loads as Double, so 7.5 comes back as a number.
        Assert.Equal(GetType(Double), table.Columns("Employees").DataType)
        Assert.Equal(7.5, table.Rows(1)("Employees"))
    End Sub

    <Fact>
    Public Sub RejectsMissingFileAndUnknownSheet()
        Dim dir As String = TempDir()
        Dim loader As New DataFileLoader2008
        ' A missing file makes loadBatchData return False and leaves a message in LoadErrorMsg.
        Assert.False(loader.loadBatchData(Path.Combine(dir, "none.csv"), ""))
        Assert.Contains("does not exist", loader.LoadErrorMsg)
        Dim file As String = Path.Combine(dir, "book.xlsx")
        WriteWorkbook(file, "Leads", {"Company"}, {({"Acme"})})
        ' An unknown sheet also returns False, and LoadErrorMsg names the sheet.
        Assert.False(loader.loadBatchData(file, "Contacts"))
        Assert.Equal("Could not find table: Contacts", loader.LoadErrorMsg)
    End Sub

    <Fact>
    Public Sub CsvWithNoRowsIsReportedAsFailed()
        Dim file As String = Path.Combine(TempDir(), "empty.csv")
        IO.File.WriteAllText(file, "Name,City" & vbCrLf)
        Dim loader As New DataFileLoader2008
        ' A header with no data rows counts as a failed load.
        Assert.False(loader.loadBatchData(file, ""))
        Assert.Equal("Input file and table has no data", loader.LoadErrorMsg)
    End Sub

    ''' <summary>Writes a one-sheet workbook; a cell that parses as a number is stored as one.</summary>
    Private Shared Sub WriteWorkbook(file As String, sheet As String, header As String(), rows As String()())
        ' The common prefix of every namespace and relationship-type URI in the package parts
        ' below.
        Dim ns As String = "http://schemas.openxmlformats.org/"
        Dim data As New Text.StringBuilder
        ' The header row is written first, then each data row. Cells carry no references, so their
        ' position comes from their order.
        For Each cells As String() In {header}.Concat(rows)
            data.Append("<row>")
            For Each cell As String In cells
                Dim number As Double
                ' Parsing with the invariant culture keeps 7.5 numeric on any machine. A number
                ' goes in as a raw value and anything else as an escaped inline string, so no
                ' shared-strings part is needed.
                If Double.TryParse(cell, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then
                    data.Append("<c><v>" & cell & "</v></c>")
                Else
                    data.Append("<c t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(cell) & "</t></is></c>")
                End If
            Next
            data.Append("</row>")
        Next
        ' These five parts hold the content types, the root relationship to the workbook, the
        ' workbook naming the sheet, the workbook's relationship to the sheet, and the sheet data
        ' a reader follows it to.
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""" & ns & "package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""" & ns & "spreadsheetml/2006/main"" xmlns:r=""" & ns & "officeDocument/2006/relationships""><sheets><sheet name=""" & sheet & """ sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & ns & "package/2006/relationships""><Relationship Id=""rId1"" Type=""" & ns & "officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""" & ns & "spreadsheetml/2006/main""><sheetData>" & data.ToString() & "</sheetData></worksheet>"}}
        ' Create mode makes a new archive. Each StreamWriter is disposed before the next entry is
        ' created, which flushes and closes that entry's stream.
        Using zip As ZipArchive = ZipFile.Open(file, ZipArchiveMode.Create)
            For Each part In parts
                Using writer As New StreamWriter(zip.CreateEntry(part.Key).Open())
                    writer.Write(part.Value)
                End Using
            Next
        End Using
    End Sub
End Class
