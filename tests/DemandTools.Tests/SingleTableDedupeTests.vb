' Single Table Dedupe (SingleTableDedupe26): records of the stand-in are matched into duplicate
' groups in a VistaDB work file, masters picked by a master rule, and the groups merged or exported.
Imports DemandTools
Imports salesforce.Sforce

Public Class SingleTableDedupeTests
    Implements IDisposable

    ''' <summary>
    ''' The master rule that Choose checks. OpenTool saves it only when its file is missing.
    ''' </summary>
    Private Const Rule As String = "StdTestOldest"
    ''' <summary>
    ''' Shared by all tests of the class: Shown holds the text of every box answered, Hosts the
    ''' forms to dispose, and SaveAs the name typed into any file dialog.
    ''' </summary>
    Private Shared ReadOnly Shown As New List(Of String)
    Private Shared Watcher As Timer
    Private Shared ReadOnly Hosts As New List(Of Form)
    Private Shared SaveAs As String = ""

    ''' <summary>Each test's windows close, and its box watcher stops, before the next test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test and disposes it afterwards, so the shared
        ' watcher and windows end with each test. Shown is cleared by OpenTool instead.
        If Watcher IsNot Nothing Then Watcher.Stop()
        Watcher = Nothing
        Hosts.ForEach(Sub(h) h.Dispose())
        Hosts.Clear()
    End Sub

    ''' <summary>The tool in a window, set up as the main window opens it (hst_snMain.ShowStdAsync).</summary>
    Private Shared Function OpenTool() As SingleTableDedupe26
        Session()
        ' The rule file lives in the Account subfolder of the master rules directory, as
        ' <name>.mrXML.
        If Not IO.File.Exists(StartupGlobals.DTGlobalFiles.baseDirMasterRulesSubDir("Account") & Rule & ".mrXML") Then SaveRule()
        Dim tool As New SingleTableDedupe26
        tool.SchedData = New ScheduleData
        ' The tool takes the main window's image list, so that window is created here.
        tool.SfImageList = DemandTools.My.MyProject.Forms.hst_snMain.ImageListMain
        tool.ShowPrompts = StartupGlobals.DTGlobalUserVars.ShowPrompts
        StartupGlobals.DTGlobalPrims.CurrentUserControl = tool
        Dim host As New Form With {.Width = 1200, .Height = 800}
        tool.Dock = DockStyle.Fill
        host.Controls.Add(tool)
        host.Show()
        Hosts.Add(host)
        tool.FillDedupeObjects()
        ' With a condition that is never true, Pump is used only for its 0.3 limit, letting the
        ' loaded objects settle.
        Pump(Function() False, 0.3)
        ' Boxes shown while the tool started are dropped, so tests see only their own.
        Shown.Clear()
        Return tool
    End Function

    ''' <summary>Logged in, and every message box answered.</summary>
    Private Shared Sub Session()
        ProgramSession.EnsureLoggedIn()
        WatchBoxes()
    End Sub

    ''' <summary>Answers every modal box with its default button (Yes, OK) and keeps its text in Shown.</summary>
    Private Shared Sub WatchBoxes()
        ' A single watcher serves all boxes until Dispose stops it; later calls keep the running
        ' one.
        If Watcher IsNot Nothing Then Return
        Watcher = New Timer With {.Interval = 100}
        AddHandler Watcher.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                         ' A form whose private owner field holds a FileDialog is
                                         ' a file dialog; it gets SaveAs typed and its button
                                         ' clicked.
                                         Dim fd = TryCast(f.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f), FileDialog)
                                         If fd IsNot Nothing Then
                                             CType(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fd), ComboBox).Text = SaveAs
                                             CType(GetType(FileDialog).GetField("openSaveButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fd), Button).PerformClick()
                                             Continue For
                                         End If
                                         Dim fi = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         ' The text kept is the message box's own text, or else
                                         ' the form's title.
                                         Shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                         ' Boxes are confirmed with their accept button when they
                                         ' have one, otherwise closed with OK. Unlike Answering in
                                         ' the owner tests, every modal form gets its default.
                                         If TypeOf f.AcceptButton Is Button Then CType(f.AcceptButton, Button).PerformClick() Else f.DialogResult = DialogResult.OK
                                     Next
                                 End Sub
        Watcher.Start()
    End Sub

    ''' <summary>An Account master rule saved through the rule editor's own Save, each row
    ''' "type|field|match|value" scoring 10; by default "oldest record wins".</summary>
    Private Shared Sub SaveRule(Optional name As String = Rule, Optional rows As String() = Nothing)
        Dim editor As New MasterRules
        editor.mr_ObjectType = "Account"
        editor.mr_RuleName = name
        ' mr_Initialize prepares MasterRulesTable before the rows are added.
        editor.mr_Initialize()
        For Each row In If(rows, {"RECORD|record|Oldest|"})
            Dim v = row.Split("|"c)
            Dim r = editor.MasterRulesTable.NewRow
            ' "RECORD|record|Most XX Objects|Contacts" gives type RECORD, field record, match Most
            ' XX Objects, Value Contacts, each row scoring 10. The default row has an empty value.
            r("type") = v(0) : r("field") = v(1) : r("match") = v(2) : r("Value") = v(3) : r("Score") = 10
            editor.MasterRulesTable.Rows.Add(r)
        Next
        editor.Show()
        ' Kept in Hosts so Dispose closes the editor after the test.
        Hosts.Add(editor)
        editor.UiButtonSaveRule.PerformClick()
        ' The save must leave the rule valid.
        Assert.True(editor.mr_isValid)
    End Sub

    ''' <summary>New records of obj, each given as "Field=Value|Field=Value"; returns their ids.</summary>
    Private Shared Function Create(obj As String, ParamArray recs As String()) As String()
        Session()
        Dim doc As New Xml.XmlDocument
        Dim out As New List(Of String)
        For Each rec In recs
            ' Each "Field=Value" pair becomes one element. Only the text up to a next "=" is kept
            ' as the value, so values must not hold "|" or "=".
            Dim els = rec.Split("|"c).Select(Function(p)
                                                 Dim el = doc.CreateElement(p.Split("="c)(0))
                                                 el.InnerText = p.Split("="c)(1)
                                                 Return el
                                             End Function).ToArray
            out.Add(StartupGlobals.globalSforce.create({New sObject With {.type = obj, .Any = els}})(0).id)
            ' With distinct CreatedDate seconds, the oldest-record rule sees ids(0) as the oldest.
            Threading.Thread.Sleep(1100) ' distinct CreatedDate seconds: the oldest is the first
        Next
        Return out.ToArray
    End Function

    ''' <summary>A field's value, or Nothing when the record is gone.</summary>
    Private Shared Function Field(obj As String, id As String, name As String) As String
        Dim r = StartupGlobals.globalSforce.retrieve(name, obj, {id})(0)
        ' A missing record comes back as a Nothing element, which the tests read as deleted.
        If r Is Nothing Then Return Nothing
        Return r.Any.First(Function(e) e.LocalName = name).InnerText
    End Function

    ''' <summary>Step 1 and 2 as the user fills them: Accounts whose Name starts with the marker,
    ''' matched on Name by the match type, shown with Name and Phone, the oldest-record rule
    ''' checked.</summary>
    Private Shared Sub Choose(tool As SingleTableDedupe26, marker As String, Optional matchType As String = "Exact", Optional bulk As Boolean = False)
        tool.UiComboBoxDedupeObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.fsShowFields.SetFieldSelectData({"Name", "Phone"})
        ' The bulk and the normal source each have their own condition control; the flag picks one
        ' and its tab.
        Dim wc = If(bulk, tool.WhereCondBulk, tool.whereCondObject3)
        If bulk Then
            tool.UiTabDuplicateSource.SelectedTab = tool.UiTabDuplicateSource.TabPages("bulk")
            tool.RadioButtonUseConditionsBulk.Checked = True
        Else
            tool.RadioButtonUseConditions.Checked = True
        End If
        ClickField(wc.fieldTreeWhere, "Name")
        wc.CbCompare.Text = "starts with"
        wc.ValueSelector1.ValueText.Text = marker
        wc.BtnAddCond.PerformClick()
        Dim t = tool.MatchCond.MappingDataSet.Tables("Account")
        ' One match row on Name with the given match type, added straight into the mapping table.
        Dim m = t.NewRow : m("MatchField") = "Name" : m("MappingType") = matchType : t.Rows.Add(m)
        ' The master rule is checked by its text in the rule list.
        tool.checkListBoxDT_MasterRules.SetCheckedItemText(Rule)
    End Sub

    ''' <summary>Next to the mapping, Next to find the groups; returns the count label.</summary>
    Private Shared Function Find(tool As SingleTableDedupe26) As String
        ' The first Next goes to the mapping step, and after a short pause the second runs the
        ' search.
        tool.ButtonNext.PerformClick()
        Pump(Function() False, 0.3)
        tool.ButtonNext.PerformClick()
        ' The count label gains "Groups" once the search has ended. On timeout the failure shows
        ' the status and every box seen.
        Assert.True(Pump(Function() tool.LabelNumberDupes.Text.Contains("Groups"), 180), tool.StatusCtl.Stat_Status & String.Join("|", Shown))
        Return tool.LabelNumberDupes.Text
    End Function

    ''' <summary>The master rule applied to all groups from the rule button's menu.</summary>
    Private Shared Sub ApplyRule(tool As SingleTableDedupe26)
        tool.UiContextMenu1.Show(tool, Drawing.Point.Empty)
        ' The rule button's menu is shown at the tool's corner, and its "all" item, matched
        ' case-insensitively, applies the rule to every group.
        tool.UiContextMenu1.Items.Cast(Of ToolStripItem).First(Function(i) i.Text.ToLower = "all").PerformClick()
        ' The count label gains "selected" once masters are picked.
        Pump(Function() tool.LabelNumberDupes.Text.Contains("selected"), 10)
    End Sub

    ''' <summary>Merge Checked Records, outside the trial state; waits for the closing message.</summary>
    Private Shared Sub Merge(tool As SingleTableDedupe26)
        ' Merging is refused in the trial state, so IsTrial is cleared only for the click and set
        ' back in Finally.
        StartupGlobals.DTGlobalUserVars.IsTrial = False
        Try
            tool.ButtonNext.PerformClick()
            ' The merge is done when a box starting "Deduplication" has been shown, with 180 as
            ' the limit.
            Assert.True(Pump(Function() Shown.Any(Function(s) s.StartsWith("Deduplication")), 180), String.Join("|", Shown))
        Finally
            StartupGlobals.DTGlobalUserVars.IsTrial = True
        End Try
    End Sub

    Private Shared Function Icons(tool As SingleTableDedupe26) As Dictionary(Of String, Integer)
        ' The tool's private linked data set holds the found records with their grid icon.
        ' ToDictionary expects each Id once.
        Dim ds = CType(GetType(SingleTableDedupe26).GetField("_vistaLinkedDataSet", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tool), DataSet)
        Return ds.Tables("Account").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Id")), Function(r) CInt(r("AlvoRix_Icon")))
    End Function

    Private Shared Function NewMarker() As String
        ' "STD", then 6 hex digits, then a space, unique to the test, so the "starts with"
        ' condition sees only its records.
        Return "STD" & Guid.NewGuid.ToString("N").Substring(0, 6) & " "
    End Function

    <Fact>
    Public Sub FindsGroupsPicksTheOldestAsMasterAndRefusesMergeAndExportInTrial()
        Dim m = NewMarker()
        ' Two Alpha records form the group, and Beta, alone, forms none.
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha", "Name=" & m & "Beta")
        Dim tool = OpenTool()
        Choose(tool, m)
        Assert.StartsWith("2 (Account Records in 1 Groups", Find(tool))
        Assert.Equal(1, tool.GridEXDupes.GetRows.Length)
        ApplyRule(tool)
        Dim ic = Icons(tool)
        ' The oldest record, created first, is master, and the other is its slave.
        Assert.Equal(CInt(DTConstants.ImageIdx.STD_Master), ic(ids(0)))
        Assert.Equal(CInt(DTConstants.ImageIdx.STD_Slave), ic(ids(1)))
        ' Beta, in no group, is not among the linked rows.
        Assert.False(ic.ContainsKey(ids(2)))
        tool.UiButtonExportData.PerformClick()
        tool.ButtonNext.PerformClick()
        ' Export and Merge both ask again in the trial state, so the waiting covers up to three
        ' boxes.
        Pump(Function() Shown.Count >= 3, 10)
        Assert.Contains("The trial version of the tool does not allow you to export duplicates.", Shown)
        Assert.Contains("The trial version of the tool does not allow you to merge duplicates.", Shown)
        ' The refused merge left the slave in place.
        Assert.NotNull(Field("Account", ids(1), "Name"))
    End Sub

    <Fact>
    Public Sub AppliesARuleOfEveryConstraintOfTheShippedScoringTable()
        Dim m = NewMarker()
        Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim fields As New Dictionary(Of String, String) From {{"Text", "Name"}, {"picklist", "Industry"}, {"boolean", "IsDeleted"},
            {"Numeric", "NumberOfEmployees"}, {"Date", "CreatedDate"}, {"DateTime", "CreatedDate"}, {"RECORD", "record"}}
        ' One rule row for each row of the shipped Scoring table, with the field chosen by its
        ' Type; for example a Numeric row gives "Numeric|NumberOfEmployees|<match>|1". A Type
        ' missing from the dictionary throws.
        SaveRule("StdTestEveryScore", StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("Scoring").Rows.Cast(Of DataRow).Select(
            Function(s) $"{s("Type")}|{fields(s("Type"))}|{s("Match")}|{If(s("Match") = "Most XX Objects", "Contacts", "1")}").ToArray)
        Dim tool = OpenTool()
        Choose(tool, m)
        tool.checkListBoxDT_MasterRules.SetCheckedItemText("StdTestEveryScore")
        Find(tool)
        ApplyRule(tool)
        ' None of the constraints fails when applied, and at least one master is picked.
        Assert.DoesNotContain("Could not apply master rule.", Shown)
        Assert.Contains(CInt(DTConstants.ImageIdx.STD_Master), Icons(tool).Values)
    End Sub

    <Fact>
    Public Sub MostXXObjectsRuleMakesTheRecordWithTheContactMaster()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        ' Only the newer record ids(1) gets a contact.
        Create("Contact", "LastName=" & m & "|AccountId=" & ids(1))
        SaveRule("StdTestMostContacts", {"RECORD|record|Most XX Objects|Contacts"})
        Dim tool = OpenTool()
        Choose(tool, m)
        tool.checkListBoxDT_MasterRules.SetCheckedItemText("StdTestMostContacts")
        Find(tool)
        ApplyRule(tool)
        ' The contact outweighs age under this rule, so the newer record is master.
        Assert.Equal(CInt(DTConstants.ImageIdx.STD_Master), Icons(tool)(ids(1)))
        Assert.NotEqual(CInt(DTConstants.ImageIdx.STD_Master), Icons(tool)(ids(0)))
    End Sub

    <Fact>
    Public Sub BatchMergeInTrialLogsTheRefusalAndEnds()
        Dim m = NewMarker()
        Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "std-" & Guid.NewGuid.ToString("N") & ".STDxml")
        Dim tool = OpenTool()
        Choose(tool, m)
        ' The private save method is called with the file, a description and False.
        GetType(SingleTableDedupe26).GetMethod("Scenario_SaveScenario", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tool, {file, "Accounts by name", False})
        ' Splitting the log on the phrase gives one more piece than it has occurrences, so
        ' comparing before and after counts the new refusals.
        Dim refusals = Function() IO.File.ReadAllText(StartupGlobals.DTGlobalLogFile.LogFileName).Split({"not allow you to merge"}, StringSplitOptions.None).Length
        Dim before = refusals()
        Dim main = StartupGlobals.DTGlobalPrims.ToolsControl
        ' A new tool runs the scenario in batch, as the start does; in the trial state its merge
        ' is refused.
        OpenTool().FindDupes_RunBatchJob(file)
        ' The run ends the program: the main window closes once the message loop goes idle.
        Assert.True(Pump(Function()
                             ' Application.Idle is raised by hand on each check, since the
                             ' program's end waits for the loop to idle.
                             GetType(Application).GetMethod("RaiseIdle", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {EventArgs.Empty})
                             Return main.IsDisposed
                         End Function, 120), String.Join("|", Shown))
        Assert.Equal(before + 1, refusals())
    End Sub

    <Fact>
    Public Sub MergesThroughSalesforceMergeFillingEmptyMasterFields()
        Dim m = NewMarker()
        ' The slave has a Phone the master lacks.
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha|Phone=555-0101")
        Dim child = Create("Contact", "LastName=" & m & "|AccountId=" & ids(1))(0)
        Dim tool = OpenTool()
        Choose(tool, m)
        Find(tool)
        ApplyRule(tool)
        Merge(tool)
        Assert.Null(Field("Account", ids(1), "Name"))
        ' The master's empty Phone was filled from the slave.
        Assert.Equal("555-0101", Field("Account", ids(0), "Phone"))
        ' The slave's contact was moved to the master.
        Assert.Equal(ids(0), Field("Contact", child, "AccountId"))
    End Sub

    <Fact>
    Public Sub FieldRuleGivesTheMasterTheNewestValue()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha|Phone=555-0111", "Name=" & m & "Alpha|Phone=555-0222")
        Dim editor As New FieldRules With {.STD_ObjectType = "Account"}
        editor.startupControl()
        Dim phone = CType(editor.GridEXFieldRules.DataSource, DataTable).Select("Field = 'Phone'")(0)
        ' Phone is given rule 4, "Newest Non Blank Value"; the other fields keep their rules.
        phone("RuleId") = 4 : phone("Rule") = "Newest Non Blank Value"
        editor.EditBoxRuleName.Text = "StdTestNewestPhone"
        editor.Show()
        Hosts.Add(editor)
        editor.UiButtonSaveRule.PerformClick()
        Assert.True(editor.Success)
        Dim tool = OpenTool()
        Choose(tool, m)
        tool.UiCheckBoxFieldRules.Checked = True
        tool.checkListBoxDT_FieldRules.SetCheckedItemText("StdTestNewestPhone")
        Find(tool)
        ApplyRule(tool)
        Merge(tool)
        Assert.Null(Field("Account", ids(1), "Name"))
        ' The newer record's phone, 555-0222, replaces the master's own 555-0111.
        Assert.Equal("555-0222", Field("Account", ids(0), "Phone"))
    End Sub

    <Fact>
    Public Sub RenameOptionUndeletesTheMergedRecordsWithAPrefix()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim tool = OpenTool()
        Choose(tool, m)
        Find(tool)
        ApplyRule(tool)
        ' Instead of staying deleted, the merged records are renamed on Name with the "DUP-"
        ' prefix.
        tool.UiRadioButtonRename.Checked = True
        tool.UiComboBoxField.SelectedIndex = tool.UiComboBoxField.Items.Cast(Of Janus.Windows.EditControls.UIComboBoxItem).First(Function(i) i.Text = "Name").Index
        tool.TextBoxPrefix.Text = "DUP-"
        Merge(tool)
        ' The slave is back under its prefixed name, and the master keeps its own.
        Assert.Equal("DUP-" & m & "Alpha", Field("Account", ids(1), "Name"))
        Assert.Equal(m & "Alpha", Field("Account", ids(0), "Name"))
    End Sub

    <Fact>
    Public Sub MergeWithoutSalesforceMergeSkipsAGroupWithoutAMaster()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim tool = OpenTool()
        Choose(tool, m)
        ' Without the Salesforce merge call, the groups are merged by updates and deletes.
        tool.UiCheckBoxUseSalesforceMerge.Checked = False
        Find(tool)
        tool.UiButtonCheckAll.PerformClick() ' and no master rule applied
        Merge(tool)
        ' The run completes, yet with no master picked, the group is skipped and both records
        ' remain.
        Assert.Contains("Deduplication Complete", Shown)
        Assert.NotNull(Field("Account", ids(0), "Name"))
        Assert.NotNull(Field("Account", ids(1), "Name"))
    End Sub

    <Fact>
    Public Sub MergesByUpdateAndDeleteWithoutSalesforceMerge()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha|Phone=555-0102")
        Dim child = Create("Contact", "LastName=" & m & "|AccountId=" & ids(1))(0)
        Dim tool = OpenTool()
        Choose(tool, m)
        tool.UiCheckBoxUseSalesforceMerge.Checked = False
        Find(tool)
        ' The rule is applied, so this time the group has a master.
        ApplyRule(tool)
        Merge(tool)
        Assert.Null(Field("Account", ids(1), "Name"))
        Assert.Equal("555-0102", Field("Account", ids(0), "Phone"))
        ' The update-and-delete path gives the same result as the Salesforce merge: the slave is
        ' gone, its Phone and contact are on the master.
        Assert.Equal(ids(0), Field("Contact", child, "AccountId"))
    End Sub

    <Fact>
    Public Sub FailedMergeCheckStopsTheMergeWithPromptsOff()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim tool = OpenTool()
        Choose(tool, m)
        Find(tool)
        ApplyRule(tool)
        tool.UiCheckBoxFieldRules.Checked = True ' and no field rule checked
        ' With prompts off, the failed check shows no box; the merge simply does not run.
        tool.ShowPrompts = False
        StartupGlobals.DTGlobalUserVars.IsTrial = False
        Try
            tool.ButtonNext.PerformClick()
            ' With a condition that is never true, the 3-second limit gives the click time to run.
            Pump(Function() False, 3)
        Finally
            StartupGlobals.DTGlobalUserVars.IsTrial = True
        End Try
        Assert.Empty(Shown)
        Assert.NotNull(Field("Account", ids(1), "Name"))
    End Sub

    <Fact>
    Public Sub MasterNonMasterExportTakesAnEmptyLogField()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "std-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim tool = OpenTool()
        Choose(tool, m)
        Find(tool)
        ApplyRule(tool)
        tool.UiCheckBoxExtraField.Checked = True
        ' The log field is Phone, empty in both records, so the export must cope with a blank
        ' value.
        tool.UiComboBoxLogField.Text = "Phone" ' empty in both records
        ' The file dialog is answered with this path.
        SaveAs = IO.Path.Combine(dir, "pairs.csv")
        GetType(SingleTableDedupe26).GetMethod("SaveMasterSlaveData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tool, Nothing)
        ' Exactly one file starting with "pairs" is written to the new folder, and it holds both
        ' ids.
        Dim text = IO.File.ReadAllText(IO.Directory.GetFiles(dir, "pairs*").Single)
        Assert.Contains(ids(0), text)
        Assert.Contains(ids(1), text)
    End Sub

    <Fact>
    Public Sub BulkApiDownloadFindsTheGroupsByCleanedName()
        Dim m = NewMarker()
        Create("Account", "Name=" & m & "Widgets Corporation", "Name=" & m & "Widgets Company", "Name=" & m & "Widgets Corp", "Name=" & m & "Gadgets Inc")
        Dim tool = OpenTool()
        Choose(tool, m, "Cleaned Account Name", bulk:=True)
        ' The three Widgets names share a cleaned name and form one group of 3, while Gadgets
        ' stays alone.
        Assert.StartsWith("3 (Account Records in 1 Groups", Find(tool))
    End Sub

    <Fact>
    Public Sub ScenarioSavesLoadsAndRunsInBatchToExportOrMerge()
        Dim m = NewMarker()
        Dim ids = Create("Account", "Name=" & m & "Alpha", "Name=" & m & "Alpha")
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "std-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim file = IO.Path.Combine(dir, "dupes.STDxml")
        Dim tool = OpenTool()
        Choose(tool, m)
        GetType(SingleTableDedupe26).GetMethod("Scenario_SaveScenario", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tool, {file, "Accounts by name", False})
        Dim loaded = OpenTool()
        ' Loading must restore the object, the match field and the checked master rule.
        Assert.True(loaded.Scenario_LoadScenario(file))
        Assert.Equal("Account", loaded.UiComboBoxDedupeObject.Text)
        Assert.Equal("Name", loaded.MatchCond.MappingDataSet.Tables("Account").Rows(0)("MatchField"))
        Assert.Equal(Rule, loaded.checkListBoxDT_MasterRules.FirstCheckedItemText)
        ' As the start runs "DemandTools.exe dupes.STDxml out.csv", then without an export file
        ' (hst_snMain.RunScenarioAsync): the first run exports the groups, the second merges them;
        ' each then ends the program, closing the main window once the message loop idles.
        Dim before = StartupGlobals.DTGlobalPrims.commandLineParse
        ' Two runs, first with an export file, then without.
        For Each args In {({"DemandTools.exe", file, IO.Path.Combine(dir, "out.csv")}), ({"DemandTools.exe", file})}
            Dim batch = OpenTool()
            Dim cmd As New Utility.CommandParser(args)
            StartupGlobals.DTGlobalPrims.commandLineParse = cmd
            ' The trial state is kept only for the export run, since merging needs it off.
            StartupGlobals.DTGlobalUserVars.IsTrial = cmd.ExportFile.Length > 0
            Dim done As Boolean
            ' Set when the merge run reports it is done.
            AddHandler batch.SingleTableDedupeBatchDone, Sub() done = True
            Try
                batch.BatchExportOnlyFileName = cmd.ExportFile
                batch.FormattedBatchExportFile = cmd.Formatted
                batch.FindDupes_RunBatchJob(cmd.ScenarioFile)
                ' The export run is done once an out*.csv file exists, the merge run once the
                ' event fires; the limit is 180.
                Assert.True(Pump(Function() If(cmd.ExportFile.Length > 0, IO.Directory.GetFiles(dir, "out*.csv").Length > 0, done), 180), String.Join("|", Shown))
                ' The run ends the program: the main window closes once the message loop goes idle.
                Dim main = StartupGlobals.DTGlobalPrims.ToolsControl
                Pump(Function() False, 1)
                ' Raising Idle by reflection lets the main window's close go ahead, as in the
                ' batch trial test.
                GetType(Application).GetMethod("RaiseIdle", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {EventArgs.Empty})
                Assert.True(Pump(Function() main.IsDisposed, 5))
            Finally
                ' The test's parser is replaced by the one saved before the loop, even after a
                ' failure.
                StartupGlobals.DTGlobalPrims.commandLineParse = before
            End Try
        Next
        ' The export run wrote both ids; the merge run then deleted the slave and kept the master.
        Dim text = IO.File.ReadAllText(IO.Directory.GetFiles(dir, "out*.csv").Single)
        Assert.Contains(ids(0), text)
        Assert.Contains(ids(1), text)
        Assert.Null(Field("Account", ids(1), "Name"))
        Assert.NotNull(Field("Account", ids(0), "Name"))
    End Sub

    <Fact>
    Public Sub RefusesNoObjectTheUserObjectAndAConditionlessWhere()
        Dim tool = OpenTool()
        ' Three mistakes in a row, each giving one box: no object, the User object, and conditions
        ' on without any defined.
        tool.UiComboBoxDedupeObject.Text = ""
        tool.UiButtonUseObject.PerformClick()
        tool.UiComboBoxDedupeObject.Text = "User"
        tool.UiButtonUseObject.PerformClick()
        tool.UiComboBoxDedupeObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.RadioButtonUseConditions.Checked = True
        tool.fsShowFields.SetFieldSelectData({"Name"})
        Dim t = tool.MatchCond.MappingDataSet.Tables("Account")
        Dim r = t.NewRow : r("MatchField") = "Name" : t.Rows.Add(r)
        tool.ButtonNext.PerformClick()
        tool.ButtonNext.PerformClick()
        Pump(Function() Shown.Count >= 3, 5)
        Assert.Equal({"You must first select an object that you want to deduplicate",
                      "You can NOT deduplicate the User table",
                      "You are using a condition but have no conditions defined"}, Shown.Take(3).ToArray)
        ' The tool stays on the first step.
        Assert.Equal(0, tool.CurrentStep)
    End Sub

    <Fact>
    Public Sub VersionOneBeforeTodayOnADatetimeFieldComparesWithADatetime()
        Dim tool = OpenTool()
        tool.UiComboBoxDedupeObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.WhereCondObject.AddWhereItem("CreatedDate -> Before Today")
        tool.WhereCondObject.buildSOQL()
        ' "Before Today" on a datetime field compares with a full UTC datetime literal, not a bare
        ' date.
        Assert.Matches("^WHERE \(\(\(CreatedDate < \d{4}-\d\d-\d\dT\d\d:\d\d:\d\dZ\)\)\)$", tool.WhereCondObject.SOQLstring)
    End Sub

    <Fact>
    Public Sub MasterSlaveGroupsOfATableAreFoundAndRemovedByTheirKey()
        Dim t As New DataTable
        For Each c In {"Id", "AlvoRix_DupeKey", "OwnerId"} : t.Columns.Add(c) : Next
        t.Columns.Add("AlvoRix_Use", GetType(Boolean)) : t.Columns.Add("AlvoRix_Icon", GetType(Integer)) : t.Columns.Add("AlvoRix_Score", GetType(Integer))
        t.Rows.Add("a1", "Acme", "u1", True, DTConstants.ImageIdx.STD_Master, 10)
        ' Both rows share the key "Acme"; a1 has the master icon, a2 the slave icon.
        t.Rows.Add("a2", "Acme", "u1", True, DTConstants.ImageIdx.STD_Slave, 5)
        Dim store As New MasterSlaveStorage
        store.SetMasterSlaves(t)
        Assert.NotNull(store.Item("Acme"))
        ' The group is stored under its key with a2 as its only slave.
        Assert.Equal({"a2"}, store.Item("Acme").Slaves)
        ' Removing the key empties the store.
        store.Remove("Acme")
        Assert.Equal(0, store.Count)
    End Sub

    <Fact>
    Public Sub DynamicsMergeTellsACompletedRunFromACancelledOne()
        Session()
        ' Binding to port 0 lets the system pick a free port, which is read and then released for
        ' the HttpListener.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim server As New Net.HttpListener
        server.Prefixes.Add("http://localhost:" & port & "/")
        server.Start()
        ' Every merge call succeeds (204 No Content).
        Dim answer As New Threading.Thread(Sub()
                                               Try
                                                   Do
                                                       ' GetContext blocks until a request arrives. When
                                                       ' the listener stops, it throws, which ends the loop
                                                       ' and the thread.
                                                       Dim ctx = server.GetContext()
                                                       ctx.Response.StatusCode = 204
                                                       ctx.Response.Close()
                                                   Loop
                                               Catch ex As Net.HttpListenerException
                                               Catch ex As ObjectDisposedException
                                               End Try
                                           End Sub) With {.IsBackground = True}
        answer.Start()
        Dim crm = StartupGlobals.DTGlobalPrims.CrmApiWrapper, url = crm.BaseCompanyUrl
        ' Merge calls go to the local listener. The old URL is put back in Finally.
        crm.BaseCompanyUrl = "http://localhost:" & port
        Try
            Dim runs As New List(Of Merge_API)
            For i = 0 To 1
                Dim api As New Merge_API With {.MeType = "account"}
                ' Each run gets one group with a new master id and one new record id.
                api.Add("group", Guid.NewGuid.ToString, "", {Guid.NewGuid.ToString}, Nothing, Nothing, Nothing)
                api.MergeRecords()
                runs.Add(api)
            Next
            ' Only the second run is cancelled, after both have started.
            runs(1).Cancel()
            ' Both runs end with one item processed; the flags tell the completed run from the
            ' cancelled one.
            Assert.True(Pump(Function() runs.All(Function(r) r.IsDone AndAlso r.LastProcessedIndex = 1), 20))
            Assert.False(runs(0).IsCancelled)
            Assert.True(runs(1).IsCancelled)
        Finally
            crm.BaseCompanyUrl = url
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub MatchKeysGroupRecordsByTheMatchTypesOfFentaLio()
        ' The FoundDuplicates store gets the match table from the tool's mapping for Contact.
        Dim store As New FoundDuplicates
        Dim tool = OpenTool()
        tool.UiComboBoxDedupeObject.Text = "Contact"
        tool.UiButtonUseObject.PerformClick()
        Dim t = tool.MatchCond.MappingDataSet.Tables("Contact")
        For Each f In {"Email|Exact", "Phone|Relaxed NA Phone Match"}
            Dim r = t.NewRow : r("MatchField") = f.Split("|"c)(0) : r("MappingType") = f.Split("|"c)(1) : t.Rows.Add(r)
        Next
        store.MatchTable = t
        ' Records 1-3 share an email, up to case, and the same number written three ways. Record 4
        ' differs in its number, and record 5 in its email.
        For Each rec In {"1|JOHN@X.EXAMPLE|(312) 555-0112", "2|john@x.example|312-555-0112", "3|john@x.example|312.555.0112", "4|john@x.example|312-555-0199", "5|jon@x.example|312-555-0112"}
            Dim v = rec.Split("|"c)
            Dim d As New Specialized.ListDictionary(New caseInsensitiveComparer)
            d.Add("Id", v(0)) : d.Add("Email", v(1)) : d.Add("Phone", v(2))
            store.loadSingleObject(d, Nothing, False)
        Next
        ' Of the five records, one group results, of records 1, 2 and 3.
        Dim groups = store.CleanDupeDictionary
        Assert.Equal(1, groups.Items.Count)
        Assert.Equal({"1", "2", "3"}, groups.Items.Cast(Of DupeSet).First.Ids.Cast(Of String).OrderBy(Function(x) x).ToArray)
    End Sub

    <Fact>
    Public Sub CopyDataRowCopiesEveryValueIntoTheTargetRow()
        Dim t As New DataTable
        t.Columns.Add("Id") : t.Columns.Add("Name")
        Dim fromRow = t.Rows.Add("001A", "Acme"), toRow = t.NewRow
        util.copyDataRow(fromRow, toRow)
        ' Every column's value ends up in the target row, in column order.
        Assert.Equal(New Object() {"001A", "Acme"}, toRow.ItemArray)
    End Sub

End Class
