' MassImpact (mc18): conditions pick records of the stand-in, set rules give them new values, and the
' update goes out through the SOAP or the Bulk API; scenario files save, load and run in batch.
Imports DemandTools
Imports salesforce.Sforce

Public Class MassImpactTests

#Region "Driving the tool"

    ''' <summary>The tool in a window, as the main window opens it (hst_snMain.ShowMassChange18Async).</summary>
    Private Shared Function OpenTool() As mc18
        ' Logging in comes before any control is built, so later steps that reach the server
        ' through the program's globals find a session.
        ProgramSession.EnsureLoggedIn()
        ' The start keeps its command line here; the tests' has no scenario.
        If StartupGlobals.DTGlobalPrims.commandLineParse Is Nothing Then StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        ' Dock Fill makes the tool take the whole 1000 by 700 host window built below.
        Dim tool As New mc18 With {.Dock = DockStyle.Fill}
        tool.sfImageList = New ImageList
        tool.ShowPrompts = StartupGlobals.DTGlobalUserVars.ShowPrompts
        tool.schedData.EndOnBatchDone = False
        Dim host As New Form With {.Width = 1000, .Height = 700}
        host.Controls.Add(tool)
        ' Show, not ShowDialog, returns at once, so the test thread keeps driving the tool while
        ' the window stays up.
        host.Show()
        ' The object list is filled only after the tool sits in a shown window, as the main window
        ' does it.
        tool.FillDedupeObjects()
        Return tool
    End Function

    ''' <summary>Step 1 done: the object chosen with Use and the fields to show ticked; on to step 2.</summary>
    Private Shared Function ToolOnStep2(objectName As String, ParamArray fields As String()) As mc18
        ' The order matters: the object is named and taken with Use before any fields are ticked,
        ' and Next is pressed only once both are set.
        Dim tool = OpenTool()
        tool.UiComboBoxChangeObject.Text = objectName
        tool.UiButtonUseObject.PerformClick()
        tool.FieldSelection1.SetFieldSelectData(fields)
        tool.UiButtonNext.PerformClick()
        Return tool
    End Function

    ''' <summary>A set rule through the set panel: field, tab (0 value, 1 field, 2 formula), value.</summary>
    Private Shared Sub AddRule(tool As mc18, fieldName As String, tab As Integer, value As String)
        Dim sc = tool.SetCond181
        ' Items are matched on the lowercase key, so "Description" finds the item keyed
        ' "description". First throws InvalidOperationException when the object has no such field,
        ' which fails the test at once.
        sc.ComboBoxField.SelectedItem = sc.ComboBoxField.Items.Cast(Of WhereField).First(Function(w) w.Key = fieldName.ToLower)
        ' The tab is picked before the value is filled in, so the value goes to the editor of that
        ' tab.
        sc.setTab(tab)
        Select Case tab
            Case 0 : sc.ValueSelectorSetValue.ValueText.Text = value
            ' On the field tab the value is the name of the source field, chosen in the field
            ' tree.
            Case 1 : sc.FieldTree2.ft_SelectField(value)
            Case 2 : sc.EditBoxFormula.Text = value
        End Select
        ' Only this click turns the panel's entries into a rule. A formula that cannot be parsed
        ' is reported here and leaves no rule behind.
        sc.UiButtonAddValue.PerformClick()
    End Sub

    ''' <summary>Step 3: the records download into the grid.</summary>
    Private Shared Sub Review(tool As mc18)
        tool.UiButtonNext.PerformClick()
        ' The download counts as finished once Next is visible again; if that has not happened
        ' when the limit of 30 runs out, the assert fails with the message.
        Assert.True(Pump(Function() tool.UiButtonNext.Visible, 30), "download did not end")
    End Sub

    ''' <summary>Step 4, confirmed: returns the messages shown until the tool is back on step 1.</summary>
    Private Shared Function Update(tool As mc18) As String
        ' Yes answers the confirmation. The messages are joined with " | " in the order they were
        ' shown, so callers can test the first one with StartsWith.
        Return String.Join(" | ", Answering(DialogResult.Yes, Sub()
                                                                  tool.UiButtonNext.PerformClick()
                                                                  ' The update counts as ended only when Next is
                                                                  ' visible and Prev is hidden, which is how the tool
                                                                  ' shows step 1 again.
                                                                  Assert.True(Pump(Function() tool.UiButtonNext.Visible AndAlso Not tool.UiButtonPrev.Visible, 60), "update did not end")
                                                              End Sub))
    End Function

    ''' <summary>
    ''' Answers each modal window: a file dialog gets fileName typed and its Save/Open button
    ''' pressed, any other window the answer. Returns the texts the windows showed.
    ''' </summary>
    Private Shared Function Answering(answer As DialogResult, act As Action, Optional fileName As String = "") As List(Of String)
        Dim seen As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread whenever a message loop runs. A modal
        ' dialog runs its own loop, so the handler still fires while act is blocked inside
        ' ShowDialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The list is copied first because answering a form closes it, and
                               ' that changes OpenForms while the loop is still going.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                   Dim all = Descendants(f).ToList
                                   ' A file dialog is recognised by an editable combo box together
                                   ' with a Save or Open button; "&" is removed so that mnemonic
                                   ' text like "&Save" still matches.
                                   Dim box = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                   Dim go = all.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open")
                                   If box IsNot Nothing AndAlso go IsNot Nothing Then
                                       box.Text = fileName
                                       go.PerformClick()
                                       ' File dialogs are answered by typing the name, and their
                                       ' text is not added to seen.
                                       Continue For
                                   End If
                                   ' Message boxes keep their text in a non-public msgbox_text
                                   ' field, read here by reflection. A form without that field is
                                   ' recorded as the joined text of all its controls.
                                   Dim text = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   seen.Add(If(text Is Nothing, String.Join(" ", all.Select(Function(c) c.Text)), CStr(text.GetValue(f))))
                                   ' Setting DialogResult on a modal form closes it and hands
                                   ' answer back to the ShowDialog that opened it.
                                   f.DialogResult = answer
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' Finally stops the timer even when act throws, for example on a failed assert, so no
            ' later test gets its windows answered.
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Walks the tree depth first: each child comes before its own children.
    ''' </summary>
    Private Shared Iterator Function Descendants(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d In Descendants(child)
                Yield d
            Next
        Next
    End Function

#End Region

#Region "Records of the stand-in"

    Private Shared Function NewMarker() As String
        ' "MI", eight hex digits of a new Guid and a trailing space, e.g. "MI1a2b3c4d ". The space
        ' makes the marker a word of its own, so LastWord of "MI1a2b3c4d Two" is "Two" and Left(…,
        ' 2) is "MI".
        Return "MI" & Guid.NewGuid.ToString("N").Substring(0, 8) & " "
    End Function

    ''' <summary>New accounts, each from "Field=value" pairs; returns their ids.</summary>
    Private Shared Function CreateAccounts(ParamArray records As String()()) As String()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument
        ' Each pair is split at its first "=": the text before it becomes the element name and
        ' everything after it the element text, so a value may itself contain "=".
        Dim recs = records.Select(Function(pairs) New sObject With {.type = "Account", .Any = pairs.Select(
            Function(p)
                Dim el = doc.CreateElement(p.Split("="c)(0))
                el.InnerText = p.Substring(p.IndexOf("="c) + 1)
                Return el
            End Function).ToArray}).ToArray
        ' create returns its results in the order of the records sent, so ids(i) belongs to the
        ' i-th argument; the tests index ids on that basis.
        Return StartupGlobals.globalSforce.create(recs).Select(Function(r) r.id).ToArray
    End Function

    Private Shared Function Field(id As String, name As String) As String
        ' Only the named field is retrieved. First then picks the element with that local name
        ' from the single record returned.
        Dim r = StartupGlobals.globalSforce.retrieve(name, "Account", {id})(0)
        Return r.Any.First(Function(e) e.LocalName = name).InnerText
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub Conditions_pick_records_and_rules_set_value_field_and_formula_through_SOAP()
        Dim m = NewMarker()
        ' The third name only contains the marker and does not start with it, so the "starts with"
        ' condition must leave it out.
        Dim ids = CreateAccounts({"Name=" & m & "One"}, {"Name=" & m & "Two"}, {"Name=X" & m})
        Dim tool = ToolOnStep2("Account", "Name", "Description")
        ClickField(tool.wc3.fieldTreeWhere, "Name")
        tool.wc3.CbCompare.Text = "starts with"
        tool.wc3.ValueSelector1.ValueText.Text = m
        tool.wc3.BtnAddCond.PerformClick()
        ' The records were created moments before, so "= TODAY" keeps both of them while still
        ' adding a second condition.
        ClickField(tool.wc3.fieldTreeWhere, "CreatedDate")
        tool.wc3.CbCompare.Text = "= TODAY"
        tool.wc3.BtnAddCond.PerformClick()
        ' The condition is written with the lowercase field name, and % is appended to the marker,
        ' trailing space included.
        Assert.Contains("(name like '" & m & "%')", tool.wc3.wc_SOQL)
        Assert.Contains("(createddate = TODAY)", tool.wc3.wc_SOQL)
        AddRule(tool, "Description", 0, "Set by MassImpact")
        AddRule(tool, "Site", 1, "Name")
        ' For "MI… Two" this gives Left = "MI", then "-", then UCase("Two") = "TWO", so the result
        ' is "MI-TWO".
        AddRule(tool, "AccountNumber", 2, "Left({Name}, 2) & ""-"" & UCase(LastWord({Name}))")
        Review(tool)
        Assert.Equal("Records found: 2", tool.LabelObjectsFound.Text)
        Assert.Equal("Records to change: 2", tool.LabelObjectsChange.Text)
        Assert.Equal(2, tool.GridEXResults.GetRows.Length)

        Dim shown = Update(tool)
        Assert.StartsWith("You are about to update 2 records.", shown)
        Assert.Contains("MassImpact is complete and there were 0 errors.", shown)
        Assert.Equal("Set by MassImpact", Field(ids(0), "Description"))
        ' The field rule copies Name, so Site becomes the full name with the marker.
        Assert.Equal(m & "Two", Field(ids(1), "Site"))
        Assert.Equal("MI-TWO", Field(ids(1), "AccountNumber"))
        ' The third record was never selected, so its Description is still empty.
        Assert.Equal("", Field(ids(2), "Description"))
        StartupGlobals.globalSforce.delete(ids)
    End Sub

    <Fact>
    Public Sub Bulk_update_writes_the_success_and_failure_files()
        Dim m = NewMarker()
        Dim ids = CreateAccounts({"Name=" & m & "One"}, {"Name=" & m & "Two"})
        Dim tool = ToolOnStep2("Account", "Name", "External_Id__c")
        ' The condition is added directly rather than through the tree, which is enough here
        ' because the test is about the Bulk files.
        tool.wc3.AddToWhere("Name", "starts with", m, True)
        ' External ids are unique: the second record of the batch fails.
        AddRule(tool, "External_Id__c", 0, m.Trim)
        tool.UiCheckBoxUseBulk.Checked = True
        tool.UiCheckBoxSuccessFile.Checked = True
        tool.UiCheckBoxFailFile.Checked = True
        Dim dir = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull
        ' Both names are worked out before the update writes anything, with the same base name,
        ' extension and date pattern, so they point to the files the update is expected to create.
        Dim successFile = util.GetUniqueFileName(dir & "MISuccess_Account", "csv", "yyyyMMdd")
        Dim failFile = util.GetUniqueFileName(dir & "MIFailure_Account", "csv", "yyyyMMdd")
        Review(tool)

        Dim shown = Update(tool)
        ' Both records get the same external id value; one row succeeds and one fails.
        Assert.Contains("1 rows succeeded; 1 rows failed", shown)
        Assert.Equal(1, ids.Count(Function(id) Field(id, "External_Id__c") = m.Trim))
        Dim ok = IO.File.ReadAllLines(successFile)
        Dim bad = IO.File.ReadAllLines(failFile)
        ' Each file holds a header plus one row: the success file for the record that took the
        ' value, the failure file for the other.
        Assert.Equal(2, ok.Length)
        Assert.StartsWith("Sent_id,Sent_External_Id__c,Id,Success,Created,Error", ok(0))
        Assert.Equal(2, bad.Length)
        Assert.Contains("DUPLICATE_VALUE", bad(1))
        StartupGlobals.globalSforce.delete(ids)
    End Sub

    <Fact>
    Public Sub Results_rebuilt_from_the_server_pair_with_their_rows_when_a_batch_processed_none()
        ' The marker is trimmed here because it is used as a CSV value and has no word that needs
        ' separating.
        Dim m = NewMarker().Trim
        ProgramSession.EnsureLoggedIn()
        Dim job As New sfBulkDataJob
        job.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.insert
        job.CurrentJob.object = "Account"
        job.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV
        job.CreateJob()
        ' The first batch names a field Account lacks, so it fails with none of its two rows processed.
        Assert.NotNull(job.AddInsertBatchStream(New IO.MemoryStream(Text.Encoding.UTF8.GetBytes("Name,NoSuchField__c" & vbLf & m & "A,x" & vbLf & m & "B,y" & vbLf)), 2))
        ' The second batch is valid and has one row, so the job ends with one batch failed and one
        ' batch done.
        Assert.NotNull(job.AddInsertBatchStream(New IO.MemoryStream(Text.Encoding.UTF8.GetBytes("Name,Site" & vbLf & m & "C,z" & vbLf)), 1))
        job.CloseJob()
        job.StartBatchTimer()
        ' BulkDone is polled while the timer started above checks the batches.
        Assert.True(Pump(Function() job.BulkDone, 30), "batches did not end")

        Dim res = job.CheckFailSuccessRecords(True, False, False)
        ' Both rows of the failed batch count as failures even though the server processed neither
        ' of them; together with the one success, every row sent is accounted for.
        Assert.Equal(2, res.FailCount)
        Assert.Equal(1, res.SuccessCount)
        Dim rows = IO.File.ReadAllLines(res.AllFile)
        ' Four lines are a header plus one line per row sent. Because the row of the second batch
        ' comes last, the rows are rebuilt in batch order.
        Assert.Equal(4, rows.Length)
        ' Quotes around each field are optional. The new id has to start with 001, the Salesforce
        ' key prefix of Account, and Success has to read true.
        Assert.Matches("^""?" & m & "C""?,""?z""?,""?001\w+""?,""?true", rows(3))
        ' The third column holds the new id; only that record was created, so only it is deleted.
        StartupGlobals.globalSforce.delete({rows(3).Split(","c)(2).Trim(""""c)})
    End Sub

    <Fact>
    Public Sub Scenario_saves_loads_and_runs_in_batch()
        Dim m = NewMarker()
        Dim ids = CreateAccounts({"Name=" & m & "One"}, {"Name=" & m & "Two"})
        Dim tool = ToolOnStep2("Account", "Name", "Description")
        tool.wc3.AddToWhere("Name", "starts with", m, True)
        AddRule(tool, "Description", 0, "From batch")
        tool.UiCheckBoxUseBulk.Checked = True
        tool.UiCheckBoxAllFile.Checked = True
        Dim scenario = IO.Path.Combine(IO.Path.GetTempPath, m.Trim & ".MIxml")
        ' OK answers the dialogs, and the scenario path is typed into the save dialog.
        Answering(DialogResult.OK, Sub() tool.UiButtonSaveScenario.PerformClick(), scenario)
        Assert.True(IO.File.Exists(scenario))

        ' As the start hands a scenario of the command line to the tool (hst_snMain.RunScenarioAsync).
        Dim cmd As New Utility.CommandParser({"DemandTools.exe", scenario})
        ' The parser reports the extension in lowercase even though the file was named with
        ' ".MIxml".
        Assert.Equal(".mixml", cmd.ScenarioExtension)
        Dim batch = OpenTool()
        batch.ShowPrompts = False
        batch.BatchMode = True
        batch.BatchScenario = cmd.ScenarioFile
        Dim done As Boolean
        ' The batch run announces its end only through this event.
        AddHandler batch.miBatchDone, Sub() done = True
        ' The expected name of the results file is worked out before the run, just as for the
        ' success and failure files.
        Dim allFile = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull & "MIResults_Account", "csv", "yyyyMMdd")
        ' In batch mode, loading the scenario also starts the run; nothing else is called before
        ' waiting on done.
        batch.Scenario_loadScenario(cmd.ScenarioFile)
        Assert.True(Pump(Function() done, 60), "batch run did not end")

        Assert.Equal(scenario, batch.CurrentScenarioFile)
        Assert.True(batch.UiCheckBoxUseBulk.Checked)
        Assert.Equal("From batch", Field(ids(0), "Description"))
        Assert.Equal("From batch", Field(ids(1), "Description"))
        Dim results = IO.File.ReadAllLines(allFile)
        ' A header plus one line for each of the two records.
        Assert.Equal(3, results.Length)
        Assert.True(results.Skip(1).All(Function(l) l.Contains(",true,")))
        IO.File.Delete(scenario)
        StartupGlobals.globalSforce.delete(ids)
    End Sub

    <Fact>
    Public Sub Mistakes_and_the_trial_export_get_the_tools_own_messages()
        Dim tool = OpenTool()
        Dim shown = Answering(DialogResult.OK,
            Sub()
                ' No object is chosen yet, so Next gives the first message.
                tool.UiButtonNext.PerformClick()
                ' Use with an empty object box gives the second message.
                tool.UiButtonUseObject.PerformClick()
                tool.UiComboBoxChangeObject.Text = "Account"
                tool.UiButtonUseObject.PerformClick()
                tool.FieldSelection1.SetFieldSelectData({"Name", "Description"})
                tool.UiButtonNext.PerformClick()
                ' Step 2 with no condition: the third message.
                tool.UiButtonNext.PerformClick()
                tool.wc3.AddToWhere("Name", "=", "nobody", True)
                ' A condition but no set rules: the fourth message.
                tool.UiButtonNext.PerformClick()
                ' The formula is cut off after "Left({Name}, ", so parsing it fails.
                AddRule(tool, "AccountNumber", 2, "Left({Name}, ")
                tool.UiButtonExportGridData.PerformClick()
                ' The condition never holds, so this only waits the 0.5 limit for the export
                ' message to be shown and answered before the timer stops.
                Pump(Function() False, 0.5)
            End Sub)
        Assert.Equal({"You must select a Salesforce object to use",
                      "You must first select an object that you want to update",
                      "You must provide a condition for selecting records",
                      "You have not provided any values to update"}, shown.Take(4))
        Assert.StartsWith("Error parsing data: ", shown(4))
        Assert.Equal("The trial version of the tool does not allow you to export duplicates.", shown(5))
        ' The formula that failed to parse added no row to the set rules.
        Assert.Equal(0, tool.SetCond181.sc_SetDataSet.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub Update_stops_when_the_restore_file_cannot_be_written()
        Dim m = NewMarker()
        Dim ids = CreateAccounts({"Name=" & m & "One"})
        Dim tool = ToolOnStep2("Account", "Name", "Description")
        tool.wc3.AddToWhere("Name", "starts with", m, True)
        AddRule(tool, "Description", 0, "No restore file")
        Review(tool)
        Dim files = StartupGlobals.DTGlobalFiles
        Dim restoreDir = files.baseDirRestoreFiles
        ' A file where the restore folder should be: nothing can be written in it.
        Dim notAFolder = IO.Path.GetTempFileName
        ' The trailing "\" makes the setting read as a folder that is in fact a file.
        files.baseDirRestoreFiles = notAFolder & "\"
        Try
            Dim shown = Answering(DialogResult.Yes, Sub()
                                                        tool.UiButtonNext.PerformClick()
                                                        Assert.True(Pump(Function() tool.UiButtonNext.Visible, 60), "update did not end")
                                                    End Sub)
            ' Other messages may come first; the stop message is expected to be the last one
            ' shown.
            Assert.StartsWith("Could not create restore file so update will stop", shown.Last)
        Finally
            ' The folder setting is put back in Finally so that later tests write their restore
            ' files to the real folder.
            files.baseDirRestoreFiles = restoreDir
            IO.File.Delete(notAFolder)
        End Try
        ' The update stopped before anything was sent, so Description is still empty.
        Assert.Equal("", Field(ids(0), "Description"))
        StartupGlobals.globalSforce.delete(ids)
    End Sub

    <Fact>
    Public Sub A_failed_download_leaves_the_way_back()
        Dim tool = ToolOnStep2("Account", "Name", "Description")
        ' The condition names a field Account does not have, so the query for the records is
        ' refused when the download runs.
        tool.wc3.AddToWhere("NoSuchField__c", "=", "x", True)
        AddRule(tool, "Description", 0, "x")
        Dim shown = Answering(DialogResult.OK, Sub()
                                                   tool.UiButtonNext.PerformClick()
                                                   ' The failure shows by Prev being visible again
                                                   ' instead of Next.
                                                   Assert.True(Pump(Function() tool.UiButtonPrev.Visible, 30), "no way back")
                                               End Sub)
        Assert.StartsWith("Error accessing data.", shown.Single)
        Assert.False(tool.UiButtonNext.Visible)
    End Sub

#End Region

#Region "Rules the jobs rest on"

    <Fact>
    Public Sub Unchanged_values_are_not_counted_and_bad_values_are_not_sent()
        Dim m = NewMarker()
        ' Record One already has Description "same" while Two has "old"; both have
        ' NumberOfEmployees 5.
        Dim ids = CreateAccounts({"Name=" & m & "One", "Description=same", "NumberOfEmployees=5"}, {"Name=" & m & "Two", "Description=old", "NumberOfEmployees=5"})
        Dim tool = ToolOnStep2("Account", "Name", "Description")
        tool.wc3.AddToWhere("Name", "starts with", m, True)
        AddRule(tool, "Description", 0, "same")
        ' LastWord gives "One" and "Two", neither of which is a number, which is the source of the
        ' two potential errors.
        AddRule(tool, "NumberOfEmployees", 2, "LastWord({Name})")
        Dim shown = String.Join(" | ", Answering(DialogResult.OK, Sub() Review(tool)))
        Assert.StartsWith("There were 2 potential errors found on the update data.", shown)
        ' Record One changes nothing that is valid (its Description is already "same"), so only
        ' Two is counted.
        Assert.Equal("Records to change: 1", tool.LabelObjectsChange.Text)

        Assert.Contains("there were 0 errors", Update(tool))
        Assert.Equal("same", Field(ids(1), "Description"))
        ' The bad number was never sent, so the old value 5 stays.
        Assert.Equal("5", Field(ids(1), "NumberOfEmployees"))
        StartupGlobals.globalSforce.delete(ids)
    End Sub

    <Fact>
    Public Sub Text_that_is_not_a_checkbox_value_is_marked_as_an_error()
        Dim m = NewMarker()
        Dim tool = ToolOnStep2("Contact", "LastName", "DoNotCall")
        Dim el = New Xml.XmlDocument().CreateElement("LastName")
        el.InnerText = m & "Maybe"
        Dim id = StartupGlobals.globalSforce.create({New sObject With {.type = "Contact", .Any = {el}}})(0).id
        tool.wc3.AddToWhere("LastName", "starts with", m, True)
        ' LastWord gives "Maybe", which is not a checkbox value.
        AddRule(tool, "DoNotCall", 2, "LastWord({LastName})")
        Dim shown = String.Join(" | ", Answering(DialogResult.OK, Sub() Review(tool)))
        Assert.StartsWith("There were 1 potential errors found on the update data.", shown)
        ' The only change is the bad value, so no record is left to change.
        Assert.Equal("Records to change: 0", tool.LabelObjectsChange.Text)
        StartupGlobals.globalSforce.delete({id})
    End Sub

    <Fact>
    Public Sub A_scenario_file_that_cannot_be_read_is_reported()
        Dim tool = OpenTool()
        Dim scenario = IO.Path.Combine(IO.Path.GetTempPath, NewMarker.Trim & ".MIxml")
        IO.File.WriteAllText(scenario, "not a scenario")
        Dim shown = Answering(DialogResult.OK, Sub() tool.Scenario_loadScenario(scenario))
        Assert.Contains("Scenario cannot be loaded", shown.Single)
        ' A scenario that failed to load is not kept as the current one.
        Assert.Equal("", tool.CurrentScenarioFile)
        IO.File.Delete(scenario)
    End Sub

    <Fact>
    Public Sub Where_conditions_become_soql()
        ProgramSession.EnsureLoggedIn()
        Dim wc As New WhereCond3 With {.wc_Object = "Account"}
        wc.SetupWhere()
        ' "|" splits the value: each piece gets its own like and the pieces are joined with OR.
        ' The apostrophe in O'Neil is escaped as \'.
        wc.AddToWhere("Name", "contains", "a|O'Neil", True)
        ' For a negated operator the pieces are joined with AND, so a name must avoid every one of
        ' them.
        wc.AddToWhere("Name", "not ends with", "x|y", True)
        ' On this field the pieces are not split into separate conditions; they stay one value
        ' with ";" between them.
        wc.AddToWhere("Tags__c", "=", "SMB|Partner", True)
        ' An empty value compares with null. The extra argument 2 places the condition in a second
        ' group, which is joined to the first with OR.
        wc.AddToWhere("NumberOfEmployees", "=", "", False, 2)
        Assert.Equal("((((Name like '%a%') OR (Name like '%O\'Neil%')) AND ((NOT Name like '%x') AND (NOT Name like '%y')) AND (Tags__c = 'SMB;Partner')) OR ((NumberOfEmployees = null)))",
                     wc.wc_SOQL)
        ' Given a relationship name, the same conditions come back with every field prefixed, e.g.
        ' Parent.Name.
        Assert.StartsWith("((((Parent.Name like '%a%')", wc("Parent"))
        wc.wc_ExpertMode = True
        wc.wc_ExpertMode = False
        ' After expert mode is switched on and off, the text no longer has the OR between the two
        ' groups.
        Assert.DoesNotContain(") OR ((", wc.wc_SOQL)
    End Sub

    <Fact>
    Public Sub Not_like_with_several_values_excludes_every_pattern()
        ProgramSession.EnsureLoggedIn()
        Dim wc As New WhereCond3 With {.wc_Object = "Account"}
        wc.SetupWhere()
        wc.AddToWhere("Name", "not like", "a%|b%", True)
        ' Each pattern is negated on its own and the two are joined with AND.
        Assert.Equal("((((NOT Name like 'a%') AND (NOT Name like 'b%'))))", wc.wc_SOQL)
    End Sub

    <Fact>
    Public Sub Evaluator_computes_formulas_as_Visual_Basic_does()
        ProgramSession.EnsureLoggedIn()
        Dim ev As New Evaluator
        ' The handler supplies a value only for the one variable it knows; any other name gets no
        ' value from it.
        AddHandler ev.GetVariable, Sub(name As String, ByRef value As Object) If name = "AccountAlvoRix_dotName" Then value = "Acme Inc"
        Assert.Equal(7, ev.Eval("1 + 2 * 3"))
        ' As in Visual Basic, ^ binds tighter than unary minus, so the result is -(2^2) = -4, and
        ' it is a Double.
        Assert.Equal(-4.0, ev.Eval("-2 ^ 2"))
        ' Comparisons bind tighter than Not and And: Not (1 > 2) is True and "b" > "a" is True, so
        ' the result is True.
        Assert.Equal(True, ev.Eval("Not 1 > 2 And ""b"" > ""a"""))
        ' FirstWord("Acme Inc") is "Acme", upper-cased to "ACME", then "-" and LastWord "Inc" are
        ' added: "ACME-Inc". Extra parentheses around a variable are allowed.
        Assert.Equal("ACME-Inc", ev.Eval("UCase(FirstWord((AccountAlvoRix_dotName))) & ""-"" & LastWord(AccountAlvoRix_dotName)"))
        ' Function names are matched without regard to case.
        Assert.Equal("Ac", ev.Eval("left(AccountAlvoRix_dotName, 2)"))
        ' An unknown name, a call with too few arguments and an unclosed parenthesis each throw
        ' their own exception type.
        Assert.Throws(Of ArgumentException)(Function() ev.Eval("Nope + 1"))
        Assert.Throws(Of ArgumentException)(Function() ev.Eval("Left(""a"")"))
        Assert.Throws(Of FormatException)(Function() ev.Eval("(1 + 2"))
    End Sub

#End Region

End Class
