' Field Analyze: downloads chosen fields of an object into a work file, counts each field's values,
' charts them and opens PowerGrid on the records with the chosen values.
Imports DemandTools
Imports T = DemandTools.Tests.PowerGridTests

Public Class FieldAnalyzeTests

    ''' <summary>The control in a window (nothing in the program opens it).</summary>
    Private Shared Function OpenTool() As FieldAnalyze
        ' The session is ensured first, and StartupControl runs only after the control is docked
        ' in a 1000 by 700 form that is already shown, so startup works on a control with a
        ' visible parent.
        ProgramSession.EnsureLoggedIn()
        Dim fa As New FieldAnalyze With {.Dock = DockStyle.Fill}
        Dim host As New Form With {.Width = 1000, .Height = 700}
        host.Controls.Add(fa)
        host.Show()
        fa.StartupControl()
        Return fa
    End Function

    ''' <summary>Get Field Data: one field of the accounts whose name starts with marker.</summary>
    Private Shared Function GetFieldData(fa As FieldAnalyze, field As String, marker As String) As List(Of String)
        ' The texts of any messages raised when Accept is clicked are gathered here, and the wait
        ' below also ends once one arrives, so a refused request does not wait for rows that never
        ' come.
        Dim msgs As New List(Of String)
        ' The handler is offered each window that opens: it returns False for windows it does not
        ' handle and True once it has filled in and accepted the GetFieldData dialog.
        T.Answering(Sub()
                        fa.UiButtonGetFieldData.PerformClick()
                        Pump(Function() fa.gridEXFieldData.RowCount > 0 OrElse msgs.Count > 0)
                    End Sub,
                    Function(f)
                        Dim g = TryCast(f, GetFieldData)
                        If g Is Nothing Then Return False
                        ' An empty field name becomes an empty field array, which is how
                        ' ScenarioSavesAndLoads gets the "at least one field" refusal.
                        g.LoadScenarioInformation("Account", False, If(field = "", {}, {field}), False, Nothing, False, True)
                        ' A single where condition, Name starts with marker in group 1, limits the
                        ' download to accounts created with this run's marker.
                        Dim w = g.WhereConditionDataSet.Tables("WhereCond"), r = w.NewRow
                        r("Field") = "Name" : r("Operator") = "starts with" : r("Value") = marker : r("UseText") = True : r("GroupOrder") = 1
                        w.Rows.Add(r)
                        ' Accept is clicked inside its own Answering so that message boxes it
                        ' raises are captured into msgs, which also ends the Pump wait in the
                        ' outer action.
                        msgs.AddRange(T.Answering(Sub() g.AcceptButton.PerformClick()))
                        ' If Accept left the dialog open, as after a refusal, it is closed here so
                        ' no window is left behind.
                        If g.Visible Then g.Close()
                        Return True
                    End Function)
        Return msgs
    End Function

    <Fact>
    Public Sub CountsChartsAndSendsAValueToPowerGrid()
        ' The marker prefixes every account name this test creates, so the counts see only these
        ' three accounts.
        Dim m = T.Marker()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument
        ' Three accounts named marker & 0, 1 and 2 with Industry Banking, Banking and Retail; the
        ' expected counts of 2 and 1 come from this list.
        StartupGlobals.globalSforce.create({"Banking", "Banking", "Retail"}.Select(Function(ind, i)
                                                                                    Dim n = doc.CreateElement("Name") : n.InnerText = m & i
                                                                                    Dim c = doc.CreateElement("Industry") : c.InnerText = ind
                                                                                    Return New salesforce.Sforce.sObject With {.type = "Account", .Any = {n, c}}
                                                                                End Function).ToArray)
        Dim fa = OpenTool()
        GetFieldData(fa, "Industry", m)
        ' Top-level grid rows are one per analyzed field, found by their "Field" column; expanding
        ' a row exposes one child record per value.
        Dim industry = fa.gridEXFieldData.GetRows().First(Function(r) r.DataRow("Field").ToString = "Industry")
        industry.Expanded = True
        ' Only children flagged GraphData with a positive NumberValue are kept, and values are
        ' keyed by SfdcStringValue, which the expected dictionary shows in lower case ("banking",
        ' not "Banking").
        Dim counts = industry.GetChildRecords().Where(Function(r) CBool(r.DataRow("GraphData")) AndAlso r.DataRow("NumberValue") > 0).
            ToDictionary(Function(r) r.DataRow("SfdcStringValue").ToString, Function(r) CInt(r.DataRow("NumberValue")))
        Assert.Equal(New Dictionary(Of String, Integer) From {{"banking", 2}, {"retail", 1}}, counts)

        ' Making the Industry row current gives the Show Chart command the field it charts.
        fa.gridEXFieldData.Row = industry.Position
        Dim bars As Integer
        T.Answering(Sub() T.MenuCommand(fa, "ShowChartClick", "Show Chart"),
                    Function(f)
                        If Not TypeOf f Is ViewChart Then Return False
                        ' Only the point count of the first series is read, and the chart window
                        ' is closed inside the handler so it does not stay open after the command.
                        bars = DirectCast(f, ViewChart).fa_Chart.Series(0).Points.Count
                        f.Close()
                        Return True
                    End Function)
        Assert.True(bars > 2)

        ' The child row for the "banking" value is the one whose records are sent on.
        Dim banking = industry.GetChildRecords().First(Function(r) r.DataRow("SfdcStringValue").ToString = "banking")
        fa.gridEXFieldData.SelectedItems.Clear()
        ' Selecting just the first cell of that value row, after clearing any earlier selection,
        ' makes it the only value Send to PowerGrid acts on.
        fa.gridEXFieldData.SelectCellRange(banking.Position, 0, banking.Position, 0)
        Dim main As hst_snMain = DemandTools.My.MyProject.Forms.hst_snMain
        ' DataLoaded is reset so the wait below needs a fresh load and cannot be satisfied by a
        ' grid filled earlier; the check skips this when the grid does not exist yet.
        If main.PowerGRID1 IsNot Nothing Then main.PowerGRID1.DataLoaded = False
        T.Answering(Sub()
                        T.MenuCommand(fa, "SendToPowerGrid", "Send to PowerGrid")
                        Pump(Function() main.PowerGRID1.DataLoaded)
                    End Sub, T.Click(Of DownloadData)(Function(d) d.UiButtonDownload))
        Dim grid = main.PowerGRID1.pGrid
        ' The grid must hold exactly the two Banking accounts, read row by row from the Industry
        ' cell.
        Assert.Equal({"Banking", "Banking"}, Enumerable.Range(0, grid.RowCount).Select(Function(i) CStr(grid.GetRow(i).Cells("Industry").Value)).ToArray)
    End Sub

    <Fact>
    Public Sub CountsTheRecordsOfEachRecordType()
        Dim m = T.Marker()
        ProgramSession.EnsureLoggedIn()
        ' Record type names map to their Ids for Account; ToDictionary throws if two record types
        ' share a name.
        Dim rts = StartupGlobals.globalSforce.query("SELECT Id, Name FROM RecordType WHERE SobjectType = 'Account'").records.ToDictionary(Function(r) r.Any.First(Function(e) e.LocalName = "Name").InnerText, Function(r) r.Id)
        Dim doc As New Xml.XmlDocument
        ' rts(rt) throws if the org has no Account record type named Customer or Partner, so the
        ' test needs both to exist.
        StartupGlobals.globalSforce.create({"Customer", "Customer", "Partner"}.Select(Function(rt, i)
                                                                                       Dim n = doc.CreateElement("Name") : n.InnerText = m & i
                                                                                       Dim r = doc.CreateElement("RecordTypeId") : r.InnerText = rts(rt)
                                                                                       Return New salesforce.Sforce.sObject With {.type = "Account", .Any = {n, r}}
                                                                                   End Function).ToArray)
        Dim fa = OpenTool()
        GetFieldData(fa, "RecordTypeId", m)
        Dim rtField = fa.gridEXFieldData.GetRows().First(Function(r) r.DataRow("Field").ToString = "RecordTypeId")
        rtField.Expanded = True
        ' Here values are keyed by Description and not filtered on NumberValue; the assertion
        ' expects Description to carry the record type's name instead of its Id.
        Dim counts = rtField.GetChildRecords().Where(Function(r) CBool(r.DataRow("GraphData"))).
            ToDictionary(Function(r) r.DataRow("Description").ToString, Function(r) CInt(r.DataRow("NumberValue")))
        Assert.Equal(New Dictionary(Of String, Integer) From {{"Customer", 2}, {"Partner", 1}}, counts)
    End Sub

    <Fact>
    Public Sub ScenarioSavesAndLoads()
        ' The scenario file keeps the .FAxml extension, which the command-line check at the end
        ' refuses.
        Dim m = T.Marker(), ids = T.NewAccounts(m, 2), file = T.OutFile(m & "scenario.FAxml")
        Dim fa = OpenTool()
        ' Saving before any field data has been fetched is refused with this message.
        Assert.Equal({"No Object Selected - Please get field data first"}, T.Answering(Sub() fa.UiButtonSaveScenario.PerformClick()))
        ' An empty field name makes GetFieldData send no fields, giving the second refusal.
        Assert.Equal({"You must select at least one field to analyze"}, GetFieldData(fa, "", m))
        GetFieldData(fa, "BillingCity", m)
        ' The save file dialog is answered with the scenario path.
        T.Answering(Sub() fa.UiButtonSaveScenario.PerformClick(), T.FileDialog(file))
        ' A second, separate instance proves the scenario is read back from the file and not from
        ' the first tool's state.
        Dim other = OpenTool()
        T.Answering(Sub()
                        ' Loading opens a file dialog and then a GetFieldData dialog, answered in
                        ' that order by the handlers passed below, before the wait for rows.
                        other.UiButtonLoadScenario.PerformClick()
                        Pump(Function() other.gridEXFieldData.RowCount > 0)
                    End Sub, T.FileDialog(file), T.Click(Of GetFieldData)(Function(g) CType(g.AcceptButton, Button)))
        Assert.Contains(other.gridEXFieldData.GetRows(), Function(r) r.DataRow("Field").ToString = "BillingCity")
        ' Field Analyze has no batch run: the command line refuses its scenarios.
        Assert.Equal("Incorrect extension for scenario", New Utility.CommandParser({"DemandTools.exe", file}).MScenarioError)
    End Sub

End Class
