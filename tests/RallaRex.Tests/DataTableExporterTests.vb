Imports RallaRex

Public Class DataTableExporterTests
    Implements IDisposable

    ''' <summary>
    ''' A unique directory for each instance; Dispose removes it with everything written in it.
    ''' </summary>
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "rallarex_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        ' Invariant culture fixes the decimal point and the date text that the CSV, XLS and DBF
        ' assertions compare against.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The first row puts a comma in Name. The second puts quotes in Name and DBNull in Amount and
    ''' Created, so every format has to handle qualifying and empty values.
    ''' </summary>
    Private Shared Function Accounts(Optional name As String = "Accounts") As DataTable
        Dim dt As New DataTable(name)
        dt.Columns.Add("Id")
        dt.Columns.Add("Name")
        dt.Columns.Add("Amount", GetType(Double))
        dt.Columns.Add("Active", GetType(Boolean))
        dt.Columns.Add("Created", GetType(DateTime))
        dt.Rows.Add("001", "Acme, Inc", 12.5, True, New DateTime(2020, 1, 31, 14, 5, 9))
        dt.Rows.Add("002", "Say ""hi""", DBNull.Value, False, DBNull.Value)
        Return dt
    End Function

    Private Function Save(ext As String, Optional table As DataTable = Nothing) As String
        ' The fourth constructor argument is False here, while the restore test passes True to
        ' force text qualifiers. The file extension set below picks the output format.
        Dim dte As New DataTableExporter(",", """", Text.Encoding.UTF8, False) With {.showError = False}
        dte.dataTable = If(table, Accounts())
        dte.FileName = IO.Path.Combine(dir, "out." & ext)
        dte.saveData()
        ' The error text is used as the assertion message, so a failed export shows why it failed.
        Assert.False(dte.exportError, dte.ExportErrorString)
        Assert.Equal("Done", dte.Status)
        Return dte.FileName
    End Function

    <Fact>
    Public Sub SavesCsv()
        ' Only the field with a comma and the field with quotes are qualified. Inner quotes are
        ' doubled, DBNull becomes empty, and dates are written as yyyy-MM-ddTHH:mm:ss.
        Assert.Equal({"Id,Name,Amount,Active,Created", "001,""Acme, Inc"",12.5,True,2020-01-31T14:05:09", "002,""Say """"hi"""""",,False,"}, IO.File.ReadAllLines(Save("csv")))
    End Sub

    <Fact>
    Public Sub SavesXml()
        Dim ds As New DataSet
        ' DataSet.ReadXml can read the XML output back, and the table keeps its DataTable name.
        ds.ReadXml(Save("xml"))
        Assert.Equal("Say ""hi""", ds.Tables("Accounts").Rows(1)("Name"))
        Assert.Equal(12.5, ds.Tables("Accounts").Rows(0)("Amount"))
    End Sub

    <Fact>
    Public Sub SavesXlsWithCleanedSheetName()
        ' The sheet name is expected to lose the space and the exclamation mark of the table name.
        Dim file = Save("xls", Accounts("My Accounts!"))
        ' The leading bytes are checked so that a file in another format under the .xls name fails
        ' here, before NPOI opens it.
        Assert.Equal({&HD0, &HCF, &H11, &HE0}, IO.File.ReadAllBytes(file).Take(4).Select(Function(b) CInt(b)))
        Using fs = IO.File.OpenRead(file)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheet("MyAccounts")
            ' Row 0 holds the headers. Dates are stored as text cells, numbers and booleans as
            ' typed cells, and DBNull as a blank cell.
            Assert.Equal("Created", sheet.GetRow(0).GetCell(4).StringCellValue)
            Assert.Equal(12.5, sheet.GetRow(1).GetCell(2).NumericCellValue)
            Assert.True(sheet.GetRow(1).GetCell(3).BooleanCellValue)
            Assert.Equal("2020-01-31T14:05:09", sheet.GetRow(1).GetCell(4).StringCellValue)
            Assert.Equal(NPOI.SS.UserModel.CellType.Blank, sheet.GetRow(2).GetCell(2).CellType)
        End Using
    End Sub

    <Fact>
    Public Sub SavesXlsx()
        Dim file = Save("xlsx")
        Using fs = IO.File.OpenRead(file)
            Dim sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet("Accounts")
            Assert.Equal("Say ""hi""", sheet.GetRow(2).GetCell(1).StringCellValue)
            Assert.Equal(12.5, sheet.GetRow(1).GetCell(2).NumericCellValue)
            Assert.False(sheet.GetRow(2).GetCell(3).BooleanCellValue)
            ' LastRowNum is zero-based, so 2 means the header row plus both data rows.
            Assert.Equal(2, sheet.LastRowNum)
        End Using
    End Sub

    <Fact>
    Public Sub SavesDbf()
        Dim bytes = IO.File.ReadAllBytes(Save("dbf"))
        ' The dBASE header has version byte 3, the record count at offset 4, the header length at
        ' offset 8 and the record length at offset 10.
        Assert.Equal(3, bytes(0))
        Assert.Equal(2, BitConverter.ToInt32(bytes, 4))
        Dim headerLen = BitConverter.ToInt16(bytes, 8)
        ' The header is 32 bytes, then one 32-byte descriptor per column, then one terminator
        ' byte. The fifth descriptor's name is CREATED, upper-cased and zero-padded to 11 bytes.
        Assert.Equal(32 + 5 * 32 + 1, headerLen)
        Assert.Equal("CREATED", Text.Encoding.ASCII.GetString(bytes, 32 + 4 * 32, 11).TrimEnd(ChrW(0)))
        ' Widths: Id 3, Name 9, Amount 4, Active 5, Created 19; each record starts with a blank.
        Assert.Equal(1 + 3 + 9 + 4 + 5 + 19, BitConverter.ToInt16(bytes, 10))
        ' In the first record a blank flag byte comes first, then each value padded to its column
        ' width, so True gains a space to fill a width of five.
        Assert.Equal(" 001Acme, Inc12.5True 2020-01-31T14:05:09", Text.Encoding.ASCII.GetString(bytes, headerLen, 41))
        ' The file ends with the 0x1A end-of-file byte.
        Assert.Equal(&H1A, bytes.Last)
    End Sub

    <Fact>
    Public Sub SavesSqlWithMemoFieldAsMax()
        Dim table = Accounts()
        ' A 300-character name pushes the Name column from NVARCHAR(255) to NVARCHAR(MAX).
        table.Rows.Add("003", New String("x"c, 300), 1, True, DBNull.Value)
        Dim lines = IO.File.ReadAllLines(Save("sql", table))
        Assert.Equal("CREATE TABLE [Accounts] ([Id] NVARCHAR(255), [Name] NVARCHAR(MAX), [Amount] FLOAT, [Active] BIT, [Created] DATETIME);", lines(0))
        ' Text values get the N prefix, DBNull becomes NULL, False becomes 0, and double quotes
        ' pass through unchanged.
        Assert.Equal("INSERT INTO [Accounts] ([Id], [Name], [Amount], [Active], [Created]) VALUES (N'002', N'Say ""hi""', NULL, 0, NULL);", lines(2))
        ' One CREATE TABLE line and one INSERT line for each of the three rows.
        Assert.Equal(4, lines.Length)
    End Sub

    <Fact>
    Public Sub RestoreExportKeepsChosenRowsAndFieldsInGridOrder()
        Dim dte As New DataTableExporter(",", """", Text.Encoding.UTF8, True) With {.dataTable = Accounts(), .DeleteFilterString = "NOT Active"}
        ' ProcessDeleteFilterString drops the rows that match NOT Active, which leaves only the
        ' first row.
        dte.ProcessDeleteFilterString()
        dte.ShowFields = {"name", "ID", "Amount"}
        ' Field names match regardless of case, Missing is ignored, and the output headers use the
        ' table's own casing.
        dte.XlsGridOrder = {"AMOUNT", "Missing", "Name"}
        dte.FileName = IO.Path.Combine(dir, "restore.csv")
        dte.saveData()
        ' Forced qualifiers wrap text columns only; Id, not in the grid order, goes last.
        Assert.Equal({"""Amount"",""Name"",""Id""", "12.5,""Acme, Inc"",""001"""}, IO.File.ReadAllLines(dte.FileName))
    End Sub

    <Fact>
    Public Sub ClearedShowFieldsExportEveryColumn()
        Dim dte As New DataTableExporter(",", """", Text.Encoding.UTF8, False) With {.dataTable = Accounts(), .ShowFields = {"Id"}}
        ' Setting ShowFields back to Nothing restores every column.
        dte.ShowFields = Nothing
        dte.FileName = IO.Path.Combine(dir, "all.csv")
        dte.saveData()
        Assert.Equal("Id,Name,Amount,Active,Created", IO.File.ReadAllLines(dte.FileName)(0))
    End Sub

    <Fact>
    Public Sub TabFileFromTheDialogIsAccepted()
        Assert.True(New DataTableExporter().checkFileType("out.tab"))
    End Sub

    <Fact>
    Public Sub FailedSaveSetsErrorAndNextSaveClearsIt()
        Dim dte As New DataTableExporter With {.showError = False, .dataTable = Accounts()}
        ' The missing subdirectory makes the save fail, and the second save to a valid path must
        ' reset exportError.
        dte.FileName = IO.Path.Combine(dir, "missing", "out.csv")
        dte.saveData()
        Assert.True(dte.exportError)
        Assert.NotEmpty(dte.ExportErrorString)
        Assert.Equal("Error", dte.Status)
        dte.FileName = IO.Path.Combine(dir, "out.csv")
        dte.saveData()
        Assert.False(dte.exportError)
        Assert.True(IO.File.Exists(dte.FileName))
    End Sub
End Class
