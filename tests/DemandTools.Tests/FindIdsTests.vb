' Find/Report IDs (FindIDs_2): the rows of a data file are matched, in one or more steps of match
' conditions, to records of the stand-in; the found Ids are shown per row, reported and exported.
Imports DemandTools
Imports salesforce.Sforce

Public Class FindIdsTests

    ''' <summary>The tool in a window, as the main window opens it (hst_snMain.ShowNewFindIDsAsync).</summary>
    Private Shared Function OpenTool() As FindIDs_2
        ProgramSession.EnsureLoggedIn()
        ' A parser built from only the program name is set when none exists, so the tool always
        ' finds a command line; the batch test swaps in its own and restores an empty one
        ' afterwards.
        If StartupGlobals.DTGlobalPrims.commandLineParse Is Nothing Then StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        Dim tool As New FindIDs_2
        tool.ShowPrompts = StartupGlobals.DTGlobalUserVars.ShowPrompts
        ' The tool is registered as the main window's Find IDs control and as the current user
        ' control, as the main window does when it opens it.
        DemandTools.My.MyProject.Forms.hst_snMain.FindIDsNewMainControl = tool
        StartupGlobals.DTGlobalPrims.CurrentUserControl = tool
        Dim host As New Form With {.Width = 1200, .Height = 800}
        tool.Dock = DockStyle.Fill
        host.Controls.Add(tool)
        host.Show()
        tool.FillDedupeObjects()
        Return tool
    End Function

    ''' <summary>Answers modal windows while act runs: a file dialog gets fileName, others OK. Returns the texts shown.</summary>
    Private Shared Function Answering(fileName As String, act As Action) As List(Of String)
        ' The timer ticks on this same thread, so it only answers windows while act is pumping
        ' messages, for example inside a modal ShowDialog or a Pump loop.
        Dim seen As New List(Of String)
        Dim nonPublic = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                   ' A modal form counts as a file dialog when its private "owner"
                                   ' field holds a FileDialog; its private file name box and
                                   ' open/save button are then driven by reflection.
                                   Dim fd = TryCast(f.GetType.GetField("owner", nonPublic)?.GetValue(f), FileDialog)
                                   If fd IsNot Nothing Then
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", nonPublic).GetValue(fd), ComboBox).Text = fileName
                                       CType(GetType(FileDialog).GetField("openSaveButton", nonPublic).GetValue(fd), Button).PerformClick()
                                       ' File dialogs are answered but not recorded, so seen holds
                                       ' only message texts.
                                       Continue For
                                   End If
                                   Dim text = f.GetType.GetField("msgbox_text", nonPublic)?.GetValue(f)
                                   ' The recorded text is taken from the first present of: a
                                   ' private msgbox_text field, DtMsgBox.MessageText,
                                   ' ReportForm.ReportText, and finally the form's caption.
                                   seen.Add(If(text, If(TryCast(f, DtMsgBox)?.MessageText, If(TryCast(f, ReportForm)?.ReportText, f.Text))))
                                   ' Setting DialogResult on a modal form closes it with OK.
                                   f.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' The timer is stopped even when act throws, so it cannot answer windows opened by
            ' later code.
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>New accounts with these names; returns their ids.</summary>
    Private Shared Function CreateAccounts(ParamArray names As String()) As String()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument
        Dim recs = names.Select(Function(n)
                                    Dim el = doc.CreateElement("Name")
                                    el.InnerText = n
                                    Return New sObject With {.type = "Account", .Any = {el}}
                                End Function).ToArray
        ' The Ids are returned in the order of the create results, one per name.
        Return StartupGlobals.globalSforce.create(recs).Select(Function(r) r.id).ToArray
    End Function

    ''' <summary>A CSV file with a Company column, in a folder of its own.</summary>
    Private Shared Function InputFile(ParamArray companies As String()) As String
        ' Each call gets its own folder with an eight-character random suffix, because the exports
        ' write out.csv and out_NonMatch_.csv beside in.csv.
        Dim dir = Path.Combine(Path.GetTempPath, "fids" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        ' The header line "Company" is followed by one line per argument.
        File.WriteAllLines(Path.Combine(dir, "in.csv"), {"Company"}.Concat(companies))
        Return Path.Combine(dir, "in.csv")
    End Function

    ''' <summary>
    ''' Loads the file (for the Bulk API if bulk), picks Account showing Name, and adds one matching
    ''' step per mapping type, each matching Company to Name; then goes to the last page.
    ''' </summary>
    Private Shared Function Prepare(file As String, bulk As Boolean, ParamArray mappings As String()) As FindIDs_2
        Dim tool = OpenTool()
        tool.UiCheckBoxUseBulk.Checked = bulk
        ' The empty second argument is the table name, needed only for workbooks; the batch test
        ' passes "Accounts" for its .xlsx.
        Assert.True(tool.__DataImport1.loadBatchData(file, ""))
        tool.UiComboBoxChangeObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.FieldSelection1.SetFieldSelectData({"Name"})
        tool.UiButtonNext.PerformClick()
        For i = 0 To mappings.Length - 1
            ' Step 1's tab already exists, so a tab is added only from the second mapping on, and
            ' TabPages(i) is always step i + 1.
            If i > 0 Then tool.UiButtonAddMatch.PerformClick()
            Dim t = CType(tool.UiTabMatch.TabPages(i).Controls(0), FidsMatchCondition).MatchCond.MappingDataSet.Tables(0)
            Dim r = t.NewRow
            ' Fuzzy is True for any mapping type other than "Exact" and AlphaClean copies it, so
            ' "Exact" gives False/False and "Cleaned Account Name" gives True/True.
            r("MatchField") = "Name" : r("FromField") = "Company" : r("MappingType") = mappings(i) : r("Fuzzy") = mappings(i) <> "Exact" : r("AlphaClean") = r("Fuzzy")
            t.Rows.Add(r)
        Next
        tool.UiButtonNext.PerformClick()
        Return tool
    End Function

    Private Shared Function FindMatches(tool As FindIDs_2) As DataTable
        tool.UiButtonFindMatches.PerformClick()
        ' The search runs in the background; the wait ends when the results grid gets its data
        ' source.
        Assert.True(Pump(Function() tool.GridEXFIDS.DataSource IsNot Nothing, 30))
        Return CType(tool.GridEXFIDS.DataSource, DataTable)
    End Function

    Private Shared Function IdsOf(rows As DataRow()) As String()
        ' Ids are sorted so comparisons do not depend on the order records were found.
        Return rows.Select(Function(r) CStr(r("Id"))).OrderBy(Function(x) x).ToArray
    End Function

    <Fact>
    Public Sub FindsIdsPerRowInStepsAndExportsThem()
        ' The marker makes every account and input name unique to this run.
        Dim m = "Zq" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Of the three accounts, Take(2) keeps the two "Holdings Corporation" namesakes, sorted to
        ' compare with IdsOf.
        Dim ids = CreateAccounts(m & " Holdings Corporation", m & " Holdings Corporation", m & " Trading").Take(2).OrderBy(Function(x) x).ToArray
        ' Input rows: the exact name, an upper-case "HOLDINGS CORP" variant that only the cleaned
        ' step can match, and a name with no account.
        Dim file = InputFile(m & " Holdings Corporation", m.ToUpper & " HOLDINGS CORP", m & " Nothing")
        Dim tool = Prepare(file, False, "Exact", "Cleaned Account Name")
        Dim rows = FindMatches(tool).Rows.Cast(Of DataRow).ToArray
        ' Step 1 (exact) finds the two namesakes for row 1; step 2 (cleaned, fuzzy) finds them again and for row 2.
        Assert.Equal({4, 2, 0}, rows.Select(Function(r) CInt(r("CRMfusionField_MatchCount"))))
        ' MatchCount adds the hits of every step (row 1: 2 + 2 = 4), while UniqueMatchCount counts
        ' distinct Ids (2).
        Assert.Equal({2, 2, 0}, rows.Select(Function(r) CInt(r("CRMfusionField_UniqueMatchCount"))))
        ' Each step has its own child relation, AccountDisplayRel1 for step 1 and
        ' AccountDisplayRel2 for step 2; row 2 is found only through step 2.
        Assert.Equal(ids, IdsOf(rows(0).GetChildRows("AccountDisplayRel1")))
        Assert.Equal(ids, IdsOf(rows(1).GetChildRows("AccountDisplayRel2")))
        ' The match report is shown as a single window whose text includes the count of unmatched
        ' rows.
        Assert.Contains("Input rows that did not match ANY records: 1", Answering("", Sub() tool.UiButtonMatchReport.PerformClick()).Single)
        ' One line per match, all unique matches of all steps; the unmatched row goes to its own file.
        tool.UiRadioButtonSingleMatch.Checked = True
        tool.UiRadioButtonSettingsAllMatchSteps.Checked = True
        Dim outFile = Path.Combine(Path.GetDirectoryName(file), "out.csv")
        ' The export goes through the save dialog answered with outFile and ends with one
        ' completion message.
        Assert.StartsWith("Find ID's export is complete", Answering(outFile, Sub() tool.UiButtonExportData.PerformClick()).Single)
        Dim lines = IO.File.ReadAllLines(outFile)
        ' The header plus four lines: two unique Ids for row 1 and two for row 2; the unmatched
        ' row writes no line here.
        Assert.Equal(5, lines.Length)
        ' Both lines of row 2 carry its match count 2 and the step label "Match: 2".
        Assert.Equal(2, lines.Count(Function(l) l.Contains(m.ToUpper & " HOLDINGS CORP,") AndAlso l.Contains(",2,Match: 2,")))
        ' The ninth comma-separated column of each data line holds the Id, and across all lines
        ' only the two namesakes appear.
        Assert.Equal(ids, lines.Skip(1).Select(Function(l) l.Split(","c)(8)).Distinct.OrderBy(Function(x) x))
        ' Unmatched rows go to a file named after the output file with "_NonMatch_" added; its
        ' first data line starts with the unmatched company.
        Assert.Equal(m & " Nothing", IO.File.ReadAllLines(Path.Combine(Path.GetDirectoryName(file), "out_NonMatch_.csv"))(1).Split(","c)(0))
    End Sub

    <Fact>
    Public Sub ScenarioSavesLoadsAndRunsInBatchOnAnExcelFile()
        Dim m = "Zq" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim id = CreateAccounts(m & " Batch").Single
        Dim file = InputFile(m & " Batch", m & " None")
        Dim dir = Path.GetDirectoryName(file)
        Dim scen = Path.Combine(dir, "find.fidsxml")
        ' The scenario is saved by calling the click handler directly, with the save dialog
        ' answered by scen.
        Answering(scen, Sub() Prepare(file, False, "Exact").UiButtonSaveScenario_Click(Nothing, EventArgs.Empty))
        ' The same rows in a worksheet, written by the program's own exporter.
        Dim sheet As New DataTable("Accounts")
        sheet.Columns.Add("Company")
        sheet.Rows.Add(m & " Batch") : sheet.Rows.Add(m & " None")
        Dim xlsx = Path.Combine(dir, "in.xlsx")
        ' The table name "Accounts" becomes the worksheet name that loadBatchData and the command
        ' line ask for below.
        Dim writer As New RallaRex.DataTableExporter(",", """", Text.Encoding.UTF8, False) With {.dataTable = sheet, .TableName = "Accounts", .FileName = xlsx}
        writer.saveData()

        Dim loaded = OpenTool()
        ' Data is loaded before the scenario, as the scenario load follows the data load here.
        Assert.True(loaded.__DataImport1.loadBatchData(xlsx, "Accounts"))
        Answering(scen, Sub() loaded.UiButtonLoadScenario.PerformClick())
        Assert.Equal("Account", loaded.UiComboBoxChangeObject.Text)
        ' The loaded scenario must restore step 1's input column, "Company".
        Assert.Equal("Company", CType(loaded.UiTabMatch.TabPages(0).Controls(0), FidsMatchCondition).MatchingStep.MatchDataSet.Tables(0).Rows(0)("FromField"))

        ' As the main window runs "DemandTools.exe find.fidsxml in.xlsx Accounts out.tab".
        Dim cmd As New Utility.CommandParser({"DemandTools.exe", scen, xlsx, "Accounts", Path.Combine(dir, "out.tab")})
        ' The parser's error text is passed as the failure message when the arguments are refused.
        Assert.False(cmd.MIsScenarioError, cmd.MScenarioError)
        Dim batch = OpenTool()
        ' The tool reads this global during the batch; Finally restores a parser with no arguments
        ' so later tools do not see batch arguments.
        StartupGlobals.DTGlobalPrims.commandLineParse = cmd
        Try
            Dim saved = False
            AddHandler batch.BatchFindIDsFinalSave, Sub() saved = True
            ' EndOnBatchDone is turned off, and completion is detected through the
            ' BatchFindIDsFinalSave event instead.
            batch.schedData.EndOnBatchDone = False
            batch.BatchMode = True
            batch.batchScenarioName = cmd.ScenarioFile
            batch.batchDataFile = cmd.InputFile
            batch.batchTableName = cmd.InputTable
            batch.batchOutputFileName = cmd.ExportFile
            batch.RunBatch()
            Assert.True(Pump(Function() saved, 30))
        Finally
            StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        End Try
        ' The .tab output is split on tab characters.
        Dim lines = IO.File.ReadAllLines(cmd.ExportFile).Select(Function(l) l.Split(vbTab(0))).ToArray
        ' The header plus one line per input row, matched or not.
        Assert.Equal(3, lines.Length)
        ' Columns are looked up by header name, so the test does not depend on column order.
        Assert.Equal(id, lines(1)(Array.IndexOf(lines(0), "Match_1_Id")))
        Assert.Equal("0", lines(2)(Array.IndexOf(lines(0), "CRMfusionField_MatchCount")))
    End Sub

    <Fact>
    Public Sub TheSearchFinishesOnTheWindowThread()
        Dim m = "Zq" & Guid.NewGuid.ToString("N").Substring(0, 8)
        CreateAccounts(m & " Trading")
        Dim tool = Prepare(InputFile(m & " Trading"), False, "Exact")
        ' The private _doData field holds the running FindMatches search; it is set only once the
        ' Find Matches click has started it.
        Dim search = GetType(FindIDs_2).GetField("_doData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim doneOn As Integer = -1
        tool.UiButtonFindMatches.PerformClick()
        Assert.True(Pump(Function() search.GetValue(tool) IsNot Nothing, 10))
        ' The handler is attached after the search object exists and records which thread raises
        ' Done.
        AddHandler CType(search.GetValue(tool), FindMatches).Done, Sub() doneOn = Threading.Thread.CurrentThread.ManagedThreadId
        Assert.True(Pump(Function() tool.GridEXFIDS.DataSource IsNot Nothing, 30))
        ' Done must have run on the test's own window thread.
        Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, doneOn)
    End Sub

    <Fact>
    Public Sub BulkModeMatchesInTheWorkDatabase()
        Dim m = "Zq" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim id = CreateAccounts(m & " Bulk").Single
        Dim file = InputFile(m & " Bulk", m & " None")
        ' The bulk check box is set, so loading and matching go through the Bulk API path.
        Dim tool = Prepare(file, True, "Exact")
        Dim outFile = Path.Combine(Path.GetDirectoryName(file), "bulk.csv")
        Dim msgs = Answering(outFile, Sub()
                                          tool.UiButtonExportData.PerformClick()
                                          ' In bulk mode the export runs in the background; the
                                          ' wait ends when the bulk status timer stops.
                                          Pump(Function() Not tool.TimerShowStatusBulk.Enabled, 60)
                                      End Sub)
        Assert.Contains("Found matches have been saved", msgs.Single)
        Dim lines = IO.File.ReadAllLines(outFile)
        Assert.StartsWith(m & " Bulk,1,1,1@", lines(1))
        ' The found Id appears as a whole comma-delimited field of the matched row.
        Assert.Contains("," & id & ",", lines(1))
        ' The unmatched row carries only its name and two zero counts.
        Assert.Equal(m & " None,0,0", lines(2))
    End Sub

    <Fact>
    Public Sub MistakesGetTheToolsOwnMessages()
        Dim tool = OpenTool()
        ' Each refusal below follows the order of the tool's pages: load data, choose an object,
        ' choose output fields, add match conditions, then find matches and export.
        Dim said = Answering("", Sub() tool.UiButtonUseObject.PerformClick())
        Assert.Equal("You must first load data", said.Single)
        Assert.True(tool.__DataImport1.loadBatchData(InputFile("Anything"), ""))
        said = Answering("", Sub() tool.UiButtonUseObject.PerformClick())
        Assert.Equal("You must first select an object that you want to compare against", said.Single)
        tool.UiComboBoxChangeObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        said = Answering("", Sub() tool.UiButtonNext.PerformClick())
        Assert.Equal("You have not selected any fields to show in the output data file", said.Single)
        tool.FieldSelection1.SetFieldSelectData({"Name"})
        tool.UiButtonNext.PerformClick()
        Dim t = CType(tool.UiTabMatch.TabPages(0).Controls(0), FidsMatchCondition).MatchCond.MappingDataSet.Tables(0)
        said = Answering("", Sub() tool.UiButtonNext.PerformClick())
        Assert.Equal("Error on matching step: Match: 1 You must have at least one condition", said.Single)
        ' A condition whose FromField names a column missing from the input is refused at Next.
        Dim r = t.NewRow : r("MatchField") = "Name" : r("FromField") = "Nope" : t.Rows.Add(r)
        said = Answering("", Sub() tool.UiButtonNext.PerformClick())
        Assert.Contains("'Nope' field does not exist in the input data", said.Single)
        ' A MatchField missing from the org is not caught at Next; it only surfaces when the
        ' search runs.
        r("FromField") = "Company" : r("MatchField") = "NoSuchField__c"
        said = Answering("", Sub() tool.UiButtonNext.PerformClick())
        Assert.Empty(said)
        said = Answering("", Sub()
                                 tool.UiButtonFindMatches.PerformClick()
                                 ' Pump with an always-False condition just keeps messages flowing
                                 ' for a while, so the background search can raise its error.
                                 Pump(Function() False, 1)
                             End Sub)
        Assert.Contains("field: NoSuchField__c does not exist in this Salesforce organization", said.Single)
        ' After a failed search, export is still refused as if no search had run.
        said = Answering("", Sub() tool.UiButtonExportData.PerformClick())
        Assert.Equal("You must first find the matching data by selecting the Find Matches button", said.Single)
    End Sub

    <Fact>
    Public Sub CommandLineNeedsTableAndOutputFile()
        ' The workbook and scenario are written as empty files so both paths exist on disk.
        Dim xlsx = Path.ChangeExtension(InputFile("x"), ".xlsx"), scen = Path.ChangeExtension(xlsx, ".fidsxml")
        IO.File.WriteAllText(xlsx, "") : IO.File.WriteAllText(scen, "")
        Dim errorOf = Function(args As String()) New Utility.CommandParser({"DemandTools.exe", scen}.Concat(args).ToArray).MScenarioError
        ' A workbook input followed directly by an output file is refused for lacking a table
        ' name.
        Assert.Equal("Table or worksheet name not provided for FindId's batch", errorOf({xlsx, "out.csv"}))
        ' A CSV input with no further argument is refused for lacking an output file.
        Assert.Equal("No output file provided for FindId's batch", errorOf({Path.ChangeExtension(xlsx, ".csv")}))
        ' An extra argument, here a sheet name split into "My" and "Sheet", leaves the parser
        ' unable to tell the table name from the output file.
        Assert.StartsWith("The output file or the input table/worksheet name", errorOf({xlsx, "My", "Sheet", "out.csv"}))
    End Sub

End Class
