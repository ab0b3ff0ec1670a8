' MassEffect (MassEffectNew): a data file is mapped to an object's fields, the mapping is saved as a
' scenario, and the scenario runs in batch as the command line runs it (RunBatch), through SOAP or Bulk.
Imports DemandTools
Imports salesforce.Sforce
Imports LidorSystems.IntegralUI.Lists

''' <summary>
''' The tests map data files through the tool's own UI, save each mapping as a scenario and run it
''' in batch. They check the records through SOAP queries and the result files written beside the
''' data.
''' </summary>
Public Class MassEffectTests

    ''' <summary>
    ''' Every data file gets its own folder under this one, so a result pattern can match only files
    ''' from that test's run.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "me-tests")
    ''' <summary>
    ''' Binding flags for the tool's private instance methods, which the tests invoke by reflection.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>The tool in a window, as hst_snMain.ShowMassEffectNewToolAsync opens it.</summary>
    Private Shared Function OpenTool() As MassEffectNew
        ProgramSession.EnsureLoggedIn()
        Dim tool As New MassEffectNew
        tool.SchedData.EndOnBatchDone = False
        Dim host As New Form With {.Width = 1100, .Height = 800}
        tool.Dock = DockStyle.Fill
        host.Controls.Add(tool)
        host.Show()
        ' Cached metadata is loaded after the host is shown, then pending window messages are
        ' processed before the tool is used.
        tool.LoadCacheMetaData()
        Application.DoEvents()
        Return tool
    End Function

    ''' <summary>Logs in (each test starts here) and gives a name prefix that marks the test's records.</summary>
    Private Shared Function Marker() As String
        ProgramSession.EnsureLoggedIn()
        ' The marker is "ME" plus eight hex digits of a new GUID. Test names and external ids
        ' start with it, so LIKE queries find only this test's records.
        Return "ME" & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function WriteCsv(name As String, ParamArray lines As String()) As String
        ' For example, WriteCsv("insME1a2b3c4d", ...) writes
        ' me-tests/insME1a2b3c4d/insME1a2b3c4d.csv. The first line given is the header.
        Dim f As String = Path.Combine(IO.Directory.CreateDirectory(Path.Combine(Dir, name)).FullName, name & ".csv")
        File.WriteAllLines(f, lines)
        Return f
    End Function

    Private Shared Function Accounts(ParamArray names As String()) As String()
        Dim doc As New Xml.XmlDocument
        ' All names go out in one create call, and the ids come back in the order of the names.
        Return StartupGlobals.globalSforce.create(names.Select(Function(n)
                                                                  Dim el = doc.CreateElement("Name")
                                                                  el.InnerText = n
                                                                  Return New sObject With {.type = "Account", .Any = {el}}
                                                              End Function).ToArray).Select(Function(r) r.id).ToArray
    End Function

    ''' <summary>An account named marker + " Old" with External_Id__c marker + "-1".</summary>
    Private Shared Sub AccountWithExternalId(m As String)
        Dim doc As New Xml.XmlDocument
        ' The external id is marker + "-1", which the upsert tests use to update this record.
        Dim ext = doc.CreateElement("External_Id__c") : ext.InnerText = m & "-1"
        Dim nm = doc.CreateElement("Name") : nm.InnerText = m & " Old"
        StartupGlobals.globalSforce.create({New sObject With {.type = "Account", .Any = {nm, ext}}})
    End Sub

    Private Shared Function Query(soql As String, Optional all As Boolean = False) As sObject()
        ' queryAll also returns deleted records, which the delete tests need in order to see
        ' IsDeleted ones.
        Dim r = If(all, StartupGlobals.globalSforce.queryAll(soql), StartupGlobals.globalSforce.query(soql))
        ' A result without records gives an empty array, so Assert.Empty and Length still work.
        Return If(r.records, New sObject() {})
    End Function

    Private Shared Function Value(rec As sObject, field As String) As String
        Return rec.Any.First(Function(e) e.LocalName = field).InnerText
    End Function

    ''' <summary>Loads the file, picks the operation and object, maps the columns by name (the
    ''' object node's AutoMap), sets the key field as its "Set as Key" menu does, and saves the
    ''' scenario with the tool's SaveScenario.</summary>
    Private Shared Function MapAndSave(data As String, mode As Func(Of MassEffectNew, Janus.Windows.EditControls.UIRadioButton), sObject As String,
                                       Optional bulk As Boolean = False, Optional key As String = Nothing, Optional sheet As String = "", Optional hardDelete As Boolean = False) As String
        Dim tool = OpenTool()
        ' The file is loaded for mapping with DontLoadData set. The sheet is "" for CSV and names
        ' the worksheet for workbooks.
        tool.__DataImport1.DontLoadData = True
        tool.__DataImport1.loadBatchData(data, sheet)
        mode(tool).Checked = True
        tool.UiCheckBoxUseBulk.Checked = bulk
        tool.UiCheckBoxHardDelete.Checked = hardDelete
        Dim node = tool.TvDestination.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = sObject)
        ' The private AutoMap method is called by reflection on the object's node.
        GetType(MassEffectNew).GetMethod("AutoMap", Flags).Invoke(tool, {node})
        If key IsNot Nothing Then
            ' The key is chosen by selecting the child node whose Tag equals the field name;
            ' SetNewKeyClick then acts on the selected node.
            tool.TvDestination.SelectedNode = node.Nodes.Cast(Of TreeNode).First(Function(n) CStr(n.Tag) = key)
            GetType(MassEffectNew).GetMethod("SetNewKeyClick", Flags).Invoke(tool, {Nothing, EventArgs.Empty})
        End If
        ' The scenario sits beside the data with the .MExml extension.
        Dim scenario As String = Path.ChangeExtension(data, ".MExml")
        tool.SaveScenario(scenario)
        tool.FindForm.Close()
        Return scenario
    End Function

    ''' <summary>Runs the scenario on the data file as the command line does, until the run ends.</summary>
    Private Shared Function RunBatch(scenario As String, data As String, Optional sheet As String = "") As MassEffectNew
        Dim tool = OpenTool()
        tool.BatchMode = True
        tool.BatchScenario = scenario
        tool.RunBatch(data, sheet)
        ' The run counts as ended once the stop button is hidden; Pump waits with a limit of 90.
        Assert.True(Pump(Function() Not tool.bStop.Visible, 90), "the run did not end")
        tool.FindForm.Close()
        Return tool
    End Function

    Private Shared Function Results(data As String, pattern As String) As String()
        ' Exactly one file in the data file's folder may match the pattern, or Single throws.
        Dim f = IO.Directory.GetFiles(Path.GetDirectoryName(data), pattern).Single
        Return File.ReadAllLines(f)
    End Function

    <Fact>
    Public Sub InsertCreatesRecordsAndWritesIdFile()
        Dim m = Marker()
        Dim data = WriteCsv("ins" & m, "Name,Industry", m & " One,Banking", m & " Two,Energy")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonInsert, "Account"), data)
        Dim recs = Query("SELECT Id, Industry FROM Account WHERE Name LIKE '" & m & "%' ORDER BY Name")
        Assert.Equal({"Banking", "Energy"}, recs.Select(Function(r) Value(r, "Industry")))
        Dim ids = Results(data, "*_IdSave0.*")
        Assert.StartsWith(recs(0).Id.Substring(0, 15), ids(1))
    End Sub

    <Fact>
    Public Sub UpdateByIdChangesRecordsAndWritesRestoreFile()
        Dim m = Marker()
        Dim ids = Accounts(m & " A", m & " B")
        Dim data = WriteCsv("upd" & m, "Id,Industry", ids(0) & ",Retail", ids(1) & ",Media")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpdate, "Account"), data)
        Dim recs = Query("SELECT Id, Industry FROM Account WHERE Name LIKE '" & m & "%' ORDER BY Name")
        Assert.Equal({"Retail", "Media"}, recs.Select(Function(r) Value(r, "Industry")))
        ' The newest account restore file by write time belongs to this run.
        Dim restore = IO.Directory.GetFiles(StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull, "MErestore_Account_*").OrderBy(Function(f) File.GetLastWriteTime(f)).Last
        Assert.Contains(ids(1).Substring(0, 15), File.ReadAllText(restore))
    End Sub

    <Fact>
    Public Sub UpsertByExternalIdUpdatesOneAndCreatesOne()
        Dim m = Marker()
        AccountWithExternalId(m)
        Dim data = WriteCsv("ups" & m, "External_Id__c,Name", m & "-1," & m & " Updated", m & "-2," & m & " Created")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpsert, "Account", key:="External_Id__c"), data)
        Dim recs = Query("SELECT Name, External_Id__c FROM Account WHERE External_Id__c LIKE '" & m & "%' ORDER BY External_Id__c")
        Assert.Equal({m & " Updated", m & " Created"}, recs.Select(Function(r) Value(r, "Name")))
        ' Three lines: a header plus one line for each upserted row.
        Assert.Equal(3, Results(data, "*_Upsert0.*").Length)
    End Sub

    <Fact>
    Public Sub UpsertIdFileKeepsASourceColumnNamedLikeAResultColumn()
        Dim m = Marker()
        AccountWithExternalId(m)
        ' A source column shares its name with a result column, yet its value must survive into
        ' the upsert file.
        Dim data = WriteCsv("upsk" & m, "External_Id__c,Name,Account_Error", m & "-1," & m & " Updated,kept note")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpsert, "Account", key:="External_Id__c"), data)
        Assert.Contains("kept note", Results(data, "*_Upsert0.*")(1))
    End Sub

    <Fact>
    Public Sub DeleteThenUndeleteById()
        Dim m = Marker()
        Dim ids = Accounts(m & " A", m & " B")
        Dim data = WriteCsv("del" & m, "Id", ids(0), ids(1))
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonDelete, "Account"), data)
        Assert.Empty(Query("SELECT Id FROM Account WHERE Name LIKE '" & m & "%'"))
        ' queryAll still finds both deleted accounts, which the undelete then restores.
        Assert.Equal(2, Query("SELECT Id FROM Account WHERE IsDeleted = true AND Name LIKE '" & m & "%'", True).Length)
        Dim undo = WriteCsv("und" & m, "Id", ids(0), ids(1))
        RunBatch(MapAndSave(undo, Function(t) t.UiRadioButtonUnDelete, "Account"), undo)
        Assert.Equal(2, Query("SELECT Id FROM Account WHERE Name LIKE '" & m & "%'").Length)
    End Sub

    <Fact>
    Public Sub BulkInsertThenBulkUpdateWritesSuccessFiles()
        Dim m = Marker()
        Dim data = WriteCsv("bins" & m, "Name,Industry", m & " One,Banking", m & " Two,Energy")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonInsert, "Account", bulk:=True), data)
        Dim recs = Query("SELECT Id, Industry FROM Account WHERE Name LIKE '" & m & "%' ORDER BY Name")
        Assert.Equal(2, recs.Length)
        ' The bulk success file holds a header and two rows.
        Assert.Equal(3, Results(data, "*_Account_Ins_success*").Length)
        Dim upd = WriteCsv("bupd" & m, "Id,Industry", recs(0).Id & ",Retail", recs(1).Id & ",Media")
        RunBatch(MapAndSave(upd, Function(t) t.UiRadioButtonUpdate, "Account", bulk:=True), upd)
        Assert.Equal({"Retail", "Media"}, Query("SELECT Industry FROM Account WHERE Name LIKE '" & m & "%' ORDER BY Name").Select(Function(r) Value(r, "Industry")))
    End Sub

    <Fact>
    Public Sub BulkUpsertByExternalIdThenBulkHardDelete()
        Dim m = Marker()
        AccountWithExternalId(m)
        Dim data = WriteCsv("bups" & m, "External_Id__c,Name", m & "-1," & m & " Updated", m & "-2," & m & " Created")
        ' Positional arguments: bulk is True and the key is External_Id__c.
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpsert, "Account", True, "External_Id__c"), data)
        Dim recs = Query("SELECT Id, Name FROM Account WHERE External_Id__c LIKE '" & m & "%' ORDER BY External_Id__c")
        Assert.Equal({m & " Updated", m & " Created"}, recs.Select(Function(r) Value(r, "Name")))
        Dim del = WriteCsv("bdel" & m, "Id", recs(0).Id, recs(1).Id)
        RunBatch(MapAndSave(del, Function(t) t.UiRadioButtonDelete, "Account", True, hardDelete:=True), del)
        ' After a hard delete, not even queryAll finds the records.
        Assert.Empty(Query("SELECT Id FROM Account WHERE External_Id__c LIKE '" & m & "%'", True))
        Assert.Equal(3, Results(del, "*_Account_Del_success*").Length)
    End Sub

    <Fact>
    Public Sub LoadsXlsxWorksheetForSoapAndBulk()
        Dim m = Marker()
        ' The workbook is written by 009's exporter; its sheet is named after the table.
        Dim table As New DataTable("Sheet1")
        table.Columns.Add("Name") : table.Columns.Add("Industry")
        table.Rows.Add(m & " Soap", "Retail")
        ' The same table is written twice, once for SOAP and once for Bulk, with its single row
        ' renamed each time.
        For Each bulk As Boolean In {False, True}
            table.Rows(0)(0) = m & If(bulk, " Bulk", " Soap")
            ' WriteCsv with no lines only makes the folder, whose name includes "True" or "False".
            ' The workbook takes the CSV's path with the .xlsx extension.
            Dim xlsx As String = Path.ChangeExtension(WriteCsv("xlsx" & bulk & m), ".xlsx")
            Dim exporter As New RallaRex.DataTableExporter With {.FileName = xlsx, .dataTable = table}
            exporter.saveData()
            RunBatch(MapAndSave(xlsx, Function(t) t.UiRadioButtonInsert, "Account", bulk, sheet:="Sheet1"), xlsx, "Sheet1")
        Next
        Assert.Equal({m & " Bulk", m & " Soap"}, Query("SELECT Name FROM Account WHERE Name LIKE '" & m & "%' ORDER BY Name").Select(Function(r) Value(r, "Name")))
    End Sub

    <Fact>
    Public Sub UpdateWritesFailedRowsWithTheServersError()
        Dim m = Marker()
        Dim ids = Accounts(m & " A", m & " B")
        ' Row 1 makes account B the parent of A. Row 2 sets a ParentId value that the server
        ' refuses.
        Dim data = WriteCsv("updf" & m, "Id,ParentId", ids(0) & "," & ids(1), ids(1) & ",001000000000000AAA")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpdate, "Account"), data)
        Assert.Equal(ids(1), Value(Query("SELECT ParentId FROM Account WHERE Id = '" & ids(0) & "'")(0), "ParentId"))
        ' The failure file has a header and only the refused row, carrying the server's error
        ' text.
        Dim failed = Results(data, "*_Update0.*")
        Assert.Equal(2, failed.Length)
        Assert.Contains("id value of incorrect type", failed(1))
    End Sub

    <Fact>
    Public Sub InsertSkipsBlankRowsAndMarksThemInIdFile()
        Dim m = Marker()
        ' The "," line is a blank row; it is skipped, and only two accounts are created.
        Dim data = WriteCsv("blank" & m, "Name,Industry", m & " One,Banking", ",", m & " Two,Energy")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonInsert, "Account"), data)
        Assert.Equal(2, Query("SELECT Id FROM Account WHERE Name LIKE '" & m & "%'").Length)
        Dim ids = Results(data, "*_IdSave0.*")
        Assert.StartsWith("Error,False,Error - Blank", ids(2))
        Assert.Contains(",True,", ids(3))
    End Sub

    <Fact>
    Public Sub BulkOptionRulesForUndeleteAndHardDelete()
        Dim tool = OpenTool()
        tool.UiRadioButtonUnDelete.Checked = True
        ' Switching to Bulk while Undelete is chosen moves the choice to Update and disables
        ' Undelete. Hard Delete stays disabled until Delete is chosen.
        tool.UiCheckBoxUseBulk.Checked = True
        Assert.True(tool.UiRadioButtonUpdate.Checked)
        Assert.False(tool.UiRadioButtonUnDelete.Enabled)
        Assert.False(tool.UiCheckBoxHardDelete.Enabled)
        tool.UiRadioButtonDelete.Checked = True
        Assert.True(tool.UiCheckBoxHardDelete.Enabled)
        ' Leaving Bulk disables Hard Delete again and re-enables Undelete.
        tool.UiCheckBoxUseBulk.Checked = False
        Assert.False(tool.UiCheckBoxHardDelete.Enabled)
        Assert.True(tool.UiRadioButtonUnDelete.Enabled)
        tool.FindForm.Close()
    End Sub

    <Fact>
    Public Sub UpdateWithoutKeyColumnIsRefusedAndLogged()
        Dim m = Marker()
        Dim ids = Accounts(m & " A")
        ' The file has no Id column, so the update has no key and the record must stay unchanged.
        Dim data = WriteCsv("nokey" & m, "Name,Industry", m & " A,Retail")
        RunBatch(MapAndSave(data, Function(t) t.UiRadioButtonUpdate, "Account"), data)
        Assert.Equal("", Value(Query("SELECT Industry FROM Account WHERE Id = '" & ids(0) & "'")(0), "Industry"))
        ' The log is flushed before it is read, so the refusal message is already in the file.
        StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        Assert.Contains("You are updating data but have not defined a key", File.ReadAllText(StartupGlobals.DTGlobalLogFile.LogFileName))
    End Sub

End Class
