' 001's VistaDbUtil over the VistaDB stand-in (stubs/VistaDB, SQLite): a work file and a table
' built from an object's metadata, filled by retrieving records from the stand-in server.
Imports DemandTools

Public Class VistaDbUtilTests

    <Fact>
    Public Sub BuildsFillsIndexesAndQueriesAWorkTable()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Dim err As String = ""
        ' BuildVistaTableFromColumns fills err on failure, and err is passed as the assertion
        ' message so a failing run shows the reason.
        Assert.True(VistaDbUtil.BuildVistaTableFromColumns(file, "Account", {"Id", "Name", "NumberOfEmployees"}, err), err)
        ' Only accounts with a non-null NumberOfEmployees are fetched, so the row count and MAX
        ' checks below compare against the same set the server reports.
        Dim ids = StartupGlobals.globalSforce.query("SELECT Id FROM Account WHERE NumberOfEmployees != null").records.Select(Function(r) r.Id).ToArray
        Dim fill As New VistaDbUtil.RetreiveIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_pullFields = {"Id", "Name", "NumberOfEmployees"}, .IDS_IDlist = ids}
        ' SelectIntoDataSet only starts the download; Pump waits until IDS_Done turns true or its
        ' limit of 30 runs out, so the asserts below see the finished state.
        fill.SelectIntoDataSet()
        Pump(Function() fill.IDS_Done, 30)
        Assert.False(fill.IDS_Error, fill.IDS_ErrorMsg)
        ' The index is built after the fill, over the rows already in the table.
        Assert.True(VistaDbUtil.BuildVistaIndex(file, "Account", "PK_Id", "Id", True, True))
        Assert.True(VistaDbUtil.VistaIndexExists(file, "Account", "PK_Id"))
        ' VistaTableRowCount is compared as a Long, so the array length is widened with CLng for
        ' Assert.Equal to match types.
        Assert.Equal(CLng(ids.Length), VistaDbUtil.VistaTableRowCount(file, "Account"))
        Dim big = StartupGlobals.globalSforce.query("SELECT Id FROM Account WHERE NumberOfEmployees > 500").size
        ' The count from a WHERE clause run on the work table must equal the size the server
        ' reports for the same condition.
        Assert.Equal(big, VistaDbUtil.VistaObjectCountFromSql(file, "Account", "NumberOfEmployees > 500"))
        ' Any(0) is the first field element of the top record, and its InnerText is the largest
        ' NumberOfEmployees; CInt turns it into the number the MAX query returns.
        Dim most = StartupGlobals.globalSforce.query("SELECT NumberOfEmployees FROM Account WHERE NumberOfEmployees != null ORDER BY NumberOfEmployees DESC LIMIT 1").records(0).Any(0).InnerText
        Assert.Equal(CInt(most), VistaDbUtil.VistaSingleDataFromSql(file, "SELECT MAX(NumberOfEmployees) FROM Account"))
    End Sub

    ''' <summary>
    ''' Each call makes a fresh path from a GUID in "N" form, 32 hex digits with no hyphens, so
    ''' tests never share a work file; the assert fails the test at once if BuildVistaDb reports an
    ''' error.
    ''' </summary>
    Private Shared Function NewWorkFile() As String
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".vdb5")
        Dim err As String = ""
        Assert.True(VistaDbUtil.BuildVistaDb(file, err), err)
        Return file
    End Function

    <Fact>
    Public Sub ReaderFromAFileStaysOpenUntilTheCallerClosesIt()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Assert.True(VistaDbUtil.RunVistaSql(file, "CREATE TABLE Sample (Name NVARCHAR(20))"))
        Assert.True(VistaDbUtil.RunVistaSql(file, "INSERT INTO Sample (Name) VALUES ('First')"))
        ' The reader is used after VistaReaderDataFromSql has returned, so its connection must
        ' stay open until the Using block disposes it; reader(0) is read with no Read call, so it
        ' arrives already on the first row.
        Using reader = VistaDbUtil.VistaReaderDataFromSql(file, "SELECT Name FROM Sample")
            Assert.Equal("First", reader(0))
        End Using
    End Sub

    <Fact>
    Public Sub FailedBulkQueryJobIsAnError()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Dim err As String = ""
        Assert.True(VistaDbUtil.BuildVistaTableFromColumns(file, "Account", {"Id", "Name"}, err), err)
        ' NoSuchField__c is not a field of Account, so the bulk query job fails on the server.
        Dim bulk As New VistaDbUtil.SelectIntoVistaDbBulk With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_PullFields = {"Id", "Name"}, .IDS_SqlString = "SELECT Id, NoSuchField__c FROM Account"}
        bulk.SelectIntoVista()
        Pump(Function() bulk.IDS_Done, 30)
        ' A failed job must show up both as the Failed status and as IDS_Error.
        Assert.Equal(DTConstants.BulkLoadTableStatus.Failed, bulk.IDS_BulkLoadStatus)
        Assert.True(bulk.IDS_Error)
    End Sub

    <Fact>
    Public Sub RetrieveWhoseValueDoesNotFitItsColumnStillEnds()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        ' Name is declared INT so that the text names returned cannot be stored in it.
        Assert.True(VistaDbUtil.RunVistaSql(file, "CREATE TABLE Account (Id NVARCHAR(18), Name INT)"))
        Dim ids = StartupGlobals.globalSforce.query("SELECT Id FROM Account LIMIT 3").records.Select(Function(r) r.Id).ToArray
        Dim fill As New VistaDbUtil.RetreiveIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_pullFields = {"Id", "Name"}, .IDS_IDlist = ids}
        fill.SelectIntoDataSet()
        Pump(Function() fill.IDS_Done, 30)
        ' Only the end of the run is checked here: the retrieve must finish rather than hang.
        Assert.True(fill.IDS_Done)
    End Sub

    <Fact>
    Public Sub RetrieveIntoAMissingWorkFileEndsWithAnError()
        ProgramSession.EnsureLoggedIn()
        Dim ids = StartupGlobals.globalSforce.query("SELECT Id FROM Account LIMIT 1").records.Select(Function(r) r.Id).ToArray
        ' This path is never created, so the retrieve has no work file to write to.
        Dim fill As New VistaDbUtil.RetreiveIntoVistaDb With {.IDS_InVistaDb = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".vdb5"), .IDS_inTable = "Account", .IDS_pullFields = {"Id"}, .IDS_IDlist = ids}
        Dim raised As Boolean = False
        ' The Done event is watched here instead of IDS_Done, to prove the event fires even on
        ' failure.
        AddHandler fill.Done, Sub() raised = True
        fill.SelectIntoDataSet()
        Pump(Function() raised, 30)
        Assert.True(raised)
        Assert.True(fill.IDS_Error)
    End Sub

    <Fact>
    Public Sub DownloadsWithNothingToFetchStillEnd()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Dim err As String = ""
        Assert.True(VistaDbUtil.BuildVistaTableFromColumns(file, "Account", {"Id", "Name"}, err), err)
        Dim sel As New VistaDbUtil.SelectIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_PullFields = {"Id", "Name"}, .IDS_SqlString = "SELECT Id, Name FROM Account WHERE Name = 'No such account'"}
        Dim selected As Boolean = False
        AddHandler sel.Done, Sub() selected = True
        sel.SelectIntoDataSet()
        ' Pump returns whether the condition became true in time, so asserting it catches a run
        ' that never signals Done.
        Assert.True(Pump(Function() selected, 30))
        ' An empty ID list gives the retrieve nothing to fetch; it must still raise Done.
        Dim fill As New VistaDbUtil.RetreiveIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_pullFields = {"Id", "Name"}, .IDS_IDlist = New String() {}}
        Dim retrieved As Boolean = False
        AddHandler fill.Done, Sub() retrieved = True
        fill.SelectIntoDataSet()
        Assert.True(Pump(Function() retrieved, 30))
    End Sub

    <Fact>
    Public Sub UpdateRetrieveSkipsARecordMissingFromTheTable()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Dim err As String = ""
        Assert.True(VistaDbUtil.BuildVistaTableFromColumns(file, "Account", {"Id", "Name"}, err), err)
        Dim recs = StartupGlobals.globalSforce.query("SELECT Id, Name FROM Account LIMIT 2").records
        ' Only the second record is put in the table beforehand, with a name the server does not
        ' hold.
        Assert.True(VistaDbUtil.RunVistaSql(file, "INSERT INTO Account (Id, Name) VALUES ('" & recs(1).Id & "', 'Old')"))
        Assert.True(VistaDbUtil.BuildVistaIndex(file, "Account", "PK_Id", "Id", True, True))
        ' In update mode rows are matched through the PK_Id index; recs(0) has no row, so it is
        ' skipped, not inserted.
        Dim fill As New VistaDbUtil.RetreiveIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_pullFields = {"Id", "Name"}, .IDS_IDlist = {recs(0).Id, recs(1).Id}, .IDS_UpdateMode = True, .IDS_UpdateIndex = "PK_Id"}
        fill.SelectIntoDataSet()
        Pump(Function() fill.IDS_Done, 30)
        ' One row remains, and its Name now holds the server's value instead of 'Old'.
        Assert.Equal(1L, VistaDbUtil.VistaTableRowCount(file, "Account"))
        Using reader = VistaDbUtil.VistaReaderDataFromSql(file, "SELECT Name FROM Account")
            Assert.Equal(recs(1).Any.First(Function(x) x.LocalName = "Name").InnerText, reader(0))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadsWhoseValuesDoNotFitTheirColumnsEndWithAnError()
        ProgramSession.EnsureLoggedIn()
        Dim file = NewWorkFile()
        Assert.True(VistaDbUtil.RunVistaSql(file, "CREATE TABLE Account (Id NVARCHAR(18), Name INT)"))
        Dim sel As New VistaDbUtil.SelectIntoVistaDb With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_PullFields = {"Id", "Name"}, .IDS_SqlString = "SELECT Id, Name FROM Account LIMIT 3"}
        sel.SelectIntoDataSet()
        Assert.True(Pump(Function() sel.IDS_Done, 30))
        Assert.True(sel.IDS_Error)
        Dim bulk As New VistaDbUtil.SelectIntoVistaDbBulk With {.IDS_InVistaDb = file, .IDS_inTable = "Account", .IDS_PullFields = {"Id", "Name"}, .IDS_SqlString = "SELECT Id, Name FROM Account LIMIT 3"}
        bulk.SelectIntoVista()
        Assert.True(Pump(Function() bulk.IDS_Done, 60))
        Assert.True(bulk.IDS_Error)
        ' Each account Id gets a DupeSet pairing the Id with itself, so the CSV retrieve below has
        ' an entry for every account.
        Dim store As New FoundDuplicates
        For Each r In StartupGlobals.globalSforce.query("SELECT Id FROM Account").records
            store.Add(r.Id, New DupeSet(r.Id, r.Id))
        Next
        ' The CSV file left by the failed bulk run above, named by IDS_BulkCsvName, is read again
        ' into the same INT column.
        Dim csv As New VistaDbUtil.RetreiveIntoVistaDbFromBulkCsv With {.IDS_InVistaDb = file, .IDS_InTable = "Account", .IDS_PullFields = {"Name"}, .IDS_DupeStorage = store, .IDS_BulkCsvFile = bulk.IDS_BulkCsvName}
        csv.SelectIntoDataSet()
        Assert.True(Pump(Function() csv.IDS_Done, 30))
    End Sub

End Class
