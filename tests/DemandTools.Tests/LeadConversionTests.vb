' Lead Conversion (LeadConverstionCtl): leads chosen by conditions or by campaign membership are
' matched to contacts and accounts of the stand-in, reviewed in the grid and converted; scenario
' files save, load and run in batch (export, populateaccountids).
Imports DemandTools
Imports salesforce.Sforce

''' <summary>
''' Each test drives the lead conversion control or one of its dialogs with a logged-in session.
''' Records are created under a fresh marker, so conditions and queries that start with it find only
''' that test's data.
''' </summary>
Public Class LeadConversionTests

    ''' <summary>The tool in a window, as hst_snMain.ShowLeadConversionToolAsync opens it.</summary>
    Private Shared Function OpenTool() As LeadConverstionCtl
        ProgramSession.EnsureLoggedIn()
        ' The tool must never start with commandLineParse set to Nothing, so a parser of the
        ' program name alone is put there. RunCommandLine replaces it after the tool opens.
        If StartupGlobals.DTGlobalPrims.commandLineParse Is Nothing Then StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        Dim tool As New LeadConverstionCtl With {.Dock = DockStyle.Fill}
        ' The tool gets the main form's image list and is stored as the main form's lead
        ' conversion control and as the current user control, the same globals the program fills
        ' when it opens the tool.
        tool.SfImageList = DemandTools.My.MyProject.Forms.hst_snMain.ImageListMain
        DemandTools.My.MyProject.Forms.hst_snMain.leadConverstionCtl1 = tool
        StartupGlobals.DTGlobalPrims.CurrentUserControl = tool
        Dim host As New Form With {.Width = 1200, .Height = 800}
        host.Controls.Add(tool)
        ' The host window is shown before StartupControl runs, so the tool starts up inside a
        ' visible window.
        host.Show()
        tool.StartupControl()
        Return tool
    End Function

    ''' <summary>A command line's scenario, run as hst_snMain.RunScenarioAsync runs it.</summary>
    Private Shared Function RunCommandLine(ParamArray args As String()) As LeadConverstionCtl
        ' The parser's scenario error flag fails the test at once, with the parser's own message
        ' as the assertion text.
        Dim cmd As New Utility.CommandParser(args)
        Assert.False(cmd.MIsScenarioError, cmd.MScenarioError)
        Dim tool = OpenTool()
        ' The parser is set only after OpenTool, which would otherwise keep it untouched. It stays
        ' in the global afterwards, which is why the scenario tests reset it in their Finally
        ' blocks.
        StartupGlobals.DTGlobalPrims.commandLineParse = cmd
        ' Batch mode is off only for "loadonly". For example, ("DemandTools.exe", "loadonly",
        ' file) sets LoadOnly, so the scenario goes through LoadBatchScenarioVerbose for editing
        ' instead of running.
        tool.BatchMode = Not cmd.LoadOnly
        tool.ExportFileName = cmd.ExportFile
        tool.ExportFileFormatted = cmd.Formatted
        tool.Hanlonate = cmd.Hanlonate
        tool.HanlonateField = cmd.HanlonateField
        If cmd.LoadOnly Then tool.LoadBatchScenarioVerbose(cmd.ScenarioFile) Else tool.LoadBatchScenario(cmd.ScenarioFile)
        Return tool
    End Function

    ''' <summary>Answers message boxes with the button, a file dialog with the file; returns the texts shown.</summary>
    Private Shared Function Answering(answer As DialogResult, act As Action, Optional file As String = Nothing) As List(Of String)
        ' On every tick, each open modal window adds its text here. A window that is still open on
        ' a later tick is recorded again.
        Dim seen As New List(Of String)
        ' A Windows Forms timer ticks through the message loop, which a modal dialog keeps
        ' pumping, so the handler still runs while act is blocked inside ShowDialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal).ToList
                                   ' A form with a private msgbox_text field contributes that
                                   ' field's value; any other form contributes its caption.
                                   Dim fi = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   seen.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                   ' The name box is the first ComboBox of exactly that type
                                   ' (subclasses are excluded) whose style is DropDown, searched
                                   ' through all nested controls.
                                   Dim name = All(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                   ' With no file, or no name box on this form, setting
                                   ' DialogResult closes the modal window with the given answer.
                                   ' Otherwise the path is typed and the accept button, which must
                                   ' be a Button, is clicked.
                                   If file Is Nothing OrElse name Is Nothing Then
                                       f.DialogResult = answer
                                   Else
                                       name.Text = file
                                       CType(f.AcceptButton, Button).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' The timer is stopped even when act throws, so it cannot answer dialogs raised by
            ' later tests.
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Depth first: each child comes before its own descendants. The control passed in is not part
    ''' of the result.
    ''' </summary>
    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) All(k).Prepend(k))
    End Function

    ''' <summary>New records, each given as "Field=value" pairs; returns their ids.</summary>
    Private Shared Function Create(objectName As String, ParamArray records As String()()) As String()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument, recs As New List(Of sObject)
        For Each r In records
            Dim els As New List(Of Xml.XmlElement)
            For Each p In r
                ' The field name is the text before the first "=", and the value is everything
                ' after it. For example, "Email=a=b" gives the element Email with the text "a=b".
                els.Add(doc.CreateElement(p.Split("="c)(0)))
                els.Last.InnerText = p.Substring(p.IndexOf("="c) + 1)
            Next
            recs.Add(New sObject With {.type = objectName, .Any = els.ToArray})
        Next
        ' All records go out in one create call. Every result must succeed, and the ids come back
        ' in the order the records were given.
        Dim res = StartupGlobals.globalSforce.create(recs.ToArray)
        Assert.All(res, Sub(r) Assert.True(r.success))
        Return res.Select(Function(r) r.id).ToArray
    End Function

    Private Shared Function Field(objectName As String, id As String, name As String) As String
        ' Only the one field is retrieved. Its text is returned as the service sends it, which is
        ' why booleans are compared as "true" and "false".
        Return StartupGlobals.globalSforce.retrieve(name, objectName, {id})(0).Any.First(Function(e) e.LocalName = name).InnerText
    End Function

    Private Shared Function Query(soql As String) As sObject()
        ' Only the records of the first result batch are returned; no further batches are fetched.
        Return StartupGlobals.globalSforce.query(soql).records
    End Function

    ''' <summary>A marker, an account named by it with two contacts (a/b + marker e-mails), and two
    ''' leads of the marker's company with the same e-mails.</summary>
    Private Shared Function TwoMatchingLeads(ByRef m As String, ByRef cons As String()) As String()
        ' The marker is "LC" plus ten hex digits of a new GUID, for example "LC3f2a9c01bd". It
        ' goes into the account name, the companies and the e-mails, so "starts with" conditions
        ' pick only these records.
        m = "LC" & Guid.NewGuid.ToString("N").Substring(0, 10)
        Dim acct = Create("Account", {"Name=" & m})(0)
        cons = Create("Contact", {"LastName=A", "Email=a" & m & "@x.example", "AccountId=" & acct}, {"LastName=B", "Email=b" & m & "@x.example", "AccountId=" & acct})
        ' The two leads carry the companies marker + " A" and marker + " B". Their e-mails equal
        ' the two contacts', so an Email-to-Email step matches lead A to contact A.
        Return Create("Lead", {"LastName=A", "Company=" & m & " A", "Email=a" & m & "@x.example"}, {"LastName=B", "Company=" & m & " B", "Email=b" & m & "@x.example"})
    End Function

    ''' <summary>Wizard steps 2 and 3: fields to show and one match step; the other object is not compared.</summary>
    Private Shared Sub MatchOn(tool As LeadConverstionCtl, contacts As Boolean, leadField As String, otherField As String)
        ' Marking the other object "do not use" leaves a single object to match against. For
        ' example, contacts = True checks the account's "do not use" button.
        If contacts Then tool.UiRadioButtonAccountDoNotUse.Checked = True Else tool.UiRadioButtonContactDoNotUse.Checked = True
        tool.UiButtonNext.PerformClick()
        ' Company is among the lead fields shown; the loadonly test later swaps it for a field the
        ' org lacks.
        tool.FieldSelectionLead.SetFieldSelectData({"Name", "Company", "Email"})
        If contacts Then tool.fieldSelectionContacts.SetFieldSelectData({"Name"}) Else tool.fieldSelectionAccounts.SetFieldSelectData({"Name"})
        tool.UiButtonNext.PerformClick()
        If contacts Then tool.UiButtonAddContactMatch.PerformClick() Else tool.UiButtonAddAccountMatch.PerformClick()
        ' The match step's condition is written straight into its Mapping table. The row pairs the
        ' lead field with the ContactField or AccountField column, depending on the object.
        Dim mapping = tool.SingleMatches(0).matchingConditionsSingleMatch.MappingDataSet.Tables("Mapping")
        Dim row = mapping.NewRow
        row("LeadField") = leadField
        row(If(contacts, "ContactField", "AccountField")) = otherField
        mapping.Rows.Add(row)
        tool.UiButtonNext.PerformClick()
        ' Three Next clicks from page 1 must reach page 4, the review page. A failed validation
        ' would leave the tool on an earlier page.
        Assert.Equal(4, tool.CurrentPage)
    End Sub

    ''' <summary>Leads whose Company starts with the marker, with one match step.</summary>
    Private Shared Function ByCondition(m As String, contacts As Boolean, leadField As String, otherField As String) As LeadConverstionCtl
        Dim tool = OpenTool()
        tool.UiRadioButtonLeadUseConditions.Checked = True
        ' Both leads from TwoMatchingLeads start with the marker, so both are selected.
        tool.whereCondLeads.AddToWhere("Company", "starts with", m, True)
        MatchOn(tool, contacts, leadField, otherField)
        Return tool
    End Function

    ''' <summary>Find Matches on step 4; returns the grid's lead table.</summary>
    Private Shared Function FindMatches(tool As LeadConverstionCtl) As DataTable
        tool.FinalMatch.UiRadioButtonConvertLead.Checked = True
        tool.uIButtonFindMatches.PerformClick()
        ' Matching is only counted as finished when the grid has rows and the field-retrieval
        ' timer has stopped.
        Assert.True(Pump(Function() tool.gridEXLeadConvert.RowCount > 0 AndAlso Not tool.tmrRetrieveFields.Enabled, 20))
        ' The tests look rows up with Rows.Find by lead id, which needs this table to have a
        ' primary key.
        Return CType(tool.gridEXLeadConvert.DataSource, DataTable)
    End Function

    Private Shared Sub ConvertChecked(tool As LeadConverstionCtl)
        ' Next on the review page starts the conversion; every confirmation is answered Yes until
        ' the conversion timer stops.
        Dim said = Answering(DialogResult.Yes, Sub()
                                                   tool.UiButtonNext.PerformClick()
                                                   Pump(Function() Not tool.TimerConvertLeads.Enabled, 30)
                                               End Sub)
        Assert.Contains("Conversion Complete", said)
    End Sub

    Private Shared Function SaveScenario(tool As LeadConverstionCtl, m As String) As String
        ' The scenario is saved in the temp folder under the marker's name. Answering types this
        ' path into the save dialog's name box.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, m & ".lcxml")
        Answering(DialogResult.OK, Sub() tool.UiButtonSaveScenario.PerformClick(), file)
        Assert.True(IO.File.Exists(file))
        Return file
    End Function

    <Fact>
    Public Sub ConvertsMatchedAndNewLeadsWithTheStepSettings()
        Dim m As String = Nothing, cons As String() = Nothing
        Dim leads = TwoMatchingLeads(m, cons)
        ' The second lead matches nobody and belongs to an inactive user.
        Dim inactive = Query("SELECT Id FROM User WHERE IsActive = false")(0).Id
        Dim lead3 = Create("Lead", {"LastName=C", "Company=" & m & " C", "OwnerId=" & inactive})(0)
        Dim tool = ByCondition(m, True, "Email", "Email")
        With tool.FinalMatch.leadSettings1
            ' These settings apply to leads converted without a match: a new opportunity with a
            ' name prefix, the company appended, a stage, a close date 30 days out, and a task.
            .uICheckBoxCreateOpportunity.Checked = True
            .txtTextBoxOpportunityName.Text = "Deal - "
            .uICheckBoxAppendCompanyName.Checked = True
            .uIComboBoxOppStage.Text = "Qualification"
            .UiRadioButtonDaysFromNow.Checked = True
            .numericEditBoxDaysFromNow.Value = 30
            .UiCheckBoxCreateTask.Checked = True
            .editBoxTaskSubject.Text = "Converted " & m
            .editBoxTaskDescription.Text = "by the test"
        End With
        Dim grid = FindMatches(tool)
        ' The first lead's row carries, as its match, the contact with the same e-mail.
        Assert.Equal(cons(0), grid.Rows.Find(leads(0))("CRMfusion__MatchId"))
        Assert.Equal("Final Match", grid.Rows.Find(lead3)("CRMfusion__Step"))
        tool.UiButtonCheckItems.PerformClick()
        ConvertChecked(tool)

        ' A matched lead is converted onto that existing contact, and its status becomes "Closed -
        ' Converted".
        Assert.Equal(cons(0), Field("Lead", leads(0), "ConvertedContactId"))
        Assert.Equal("Closed - Converted", Field("Lead", leads(0), "Status"))
        Dim newContact = Field("Lead", lead3, "ConvertedContactId")
        ' Lead3's owner is inactive, so the new contact belongs to the current user.
        Assert.Equal(StartupGlobals.DTGlobalUserVars.CurrentUserID, Field("Contact", newContact, "OwnerId"))
        Dim opp = Field("Lead", lead3, "ConvertedOpportunityId")
        ' The prefix is followed by lead3's company, so the name becomes "Deal - " + marker + "
        ' C".
        Assert.Equal("Deal - " & m & " C", Field("Opportunity", opp, "Name"))
        Assert.Equal("Qualification", Field("Opportunity", opp, "StageName"))
        ' The close date is compared in the service's yyyy-MM-dd form. For example, a run on 1
        ' March expects 31 March.
        Assert.Equal(Today.AddDays(30).ToString("yyyy-MM-dd"), Field("Opportunity", opp, "CloseDate"))
        Dim task = Query("SELECT Subject, Status FROM Task WHERE WhoId = '" & newContact & "'").Single
        ' Exactly one task hangs on the new contact. Its field texts come in the query's order,
        ' Subject then Status.
        Assert.Equal({"Converted " & m, "Completed"}, task.Any.Select(Function(e) e.InnerText).ToArray)
    End Sub

    <Fact>
    Public Sub ReviewMovesAMatchToTheFinalMatchAndConvertsTheCheckedLeadsOnly()
        Dim m As String = Nothing, cons As String() = Nothing
        Dim leads = TwoMatchingLeads(m, cons)
        Dim tool = ByCondition(m, True, "Email", "Email")
        Dim grid = FindMatches(tool)
        ' "Move to Final Match", the grid menu's choice on the first lead's row.
        Dim g = tool.gridEXLeadConvert
        ' The current row is set to the index of the first record row (other row types are
        ' skipped) whose Id equals the first lead.
        g.Row = Enumerable.Range(0, g.RowCount).First(Function(i) g.GetRow(i).RowType = Janus.Windows.GridEX.RowType.Record AndAlso CType(g.GetRow(i).DataRow, DataRowView)("Id").Equals(leads(0)))
        ' The grid menu's private handler is called by reflection with no sender; its confirmation
        ' is answered Yes.
        Answering(DialogResult.Yes, Sub() GetType(LeadConverstionCtl).GetMethod("MoveToFinalMatch_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tool, {Nothing, EventArgs.Empty}))
        Assert.Equal("Final Match", grid.Rows.Find(leads(0))("CRMfusion__Step"))
        ' The button's command is switched so that only final-match rows get checked. The second
        ' lead, still matched in step 1, stays unchecked and unconverted.
        tool.UiButtonCheckItems.AssociatedUICommand = "CommandFinalMatches"
        tool.UiButtonCheckItems.PerformClick()
        ConvertChecked(tool)

        Assert.Equal("true", Field("Lead", leads(0), "IsConverted"))
        ' Once moved to the final match, the first lead becomes a new contact instead of its
        ' matched one.
        Assert.NotEqual(cons(0), Field("Lead", leads(0), "ConvertedContactId"))
        Assert.Equal("false", Field("Lead", leads(1), "IsConverted"))
    End Sub

    <Fact>
    Public Sub CampaignScenarioSavesExportsInBatchAndLoadsForEditing()
        Dim m As String = Nothing, cons As String() = Nothing
        Dim leads = TwoMatchingLeads(m, cons)
        ' The org must hold a campaign with this exact name.
        Dim camp = Query("SELECT Id FROM Campaign WHERE Name = 'Summer Webinar Series'")(0).Id
        ' One lead is Registered and the other Invited. Limiting to Registered later keeps only
        ' the first lead.
        Create("CampaignMember", {"CampaignId=" & camp, "LeadId=" & leads(0), "Status=Registered"}, {"CampaignId=" & camp, "LeadId=" & leads(1), "Status=Invited"})
        Dim tool = OpenTool()
        tool.LeadsToCompare = LeadRecordSource.byCampaign
        tool.selectCampaignComboLead.uIComboBoxUser.SelectedValue = camp
        ' The campaign's member status labels come by the REST query.
        Assert.Equal({"Invited", "Registered"}, tool.uIComboBoxLeadCampaignStatus.Items.Cast(Of Janus.Windows.EditControls.UIComboBoxItem).Select(Function(i) i.Text).ToArray)
        tool.uICheckBoxLimitByCampaignStatus.Checked = True
        tool.uIComboBoxLeadCampaignStatus.SelectedValue = "Registered"
        MatchOn(tool, True, "Email", "Email")
        Dim file = SaveScenario(tool, m)
        Dim outDir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, m)).FullName
        Try
            ' Running the scenario with an export path writes the match file into outDir. Its name
            ' gains "_Contact_" and more after the given base name, as the pattern on the next
            ' lines expects.
            RunCommandLine("DemandTools.exe", file, IO.Path.Combine(outDir, "matches.csv"))
            Assert.True(Pump(Function() IO.Directory.GetFiles(outDir).Length > 0, 20))
            Dim csv = IO.File.ReadAllText(IO.Directory.GetFiles(outDir, "matches_Contact_*.csv").Single)
            ' A line of the export pairs the lead id with the matched contact id, comma-separated.
            Assert.Contains(leads(0) & "," & cons(0), csv)
            Assert.DoesNotContain(leads(1), csv)
            ' "loadonly" loads it for editing; a field the org lacks is dropped once the user agrees.
            Dim bad = file.Replace(".lcxml", "x.lcxml")
            ' A copy of the saved scenario names a lead field the org lacks in place of Company.
            IO.File.WriteAllText(bad, IO.File.ReadAllText(file).Replace("<Field>Company</Field>", "<Field>Gone__c</Field>"))
            ' Exactly one message must be shown, and OK drops the missing field.
            Dim said = Answering(DialogResult.OK, Sub() tool = RunCommandLine("DemandTools.exe", "loadonly", bad))
            Assert.Contains("Lead field Gone__c in the Lead fields to show does not exist", said.Single)
            Assert.Equal({"Name", "Email"}, tool.FieldSelectionLead.FieldSelectFields)
            Assert.Equal(camp, tool.selectCampaignComboLead.uIComboBoxUser.SelectedValue)
            Assert.Equal("Registered", tool.uIComboBoxLeadCampaignStatus.SelectedValue)
        Finally
            ' The global parser is reset so later tests start without scenario arguments.
            StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        End Try
    End Sub

    <Fact>
    Public Sub PopulateAccountIdsWritesTheMatchedAccountIntoTheLeadField()
        Dim m = "LC" & Guid.NewGuid.ToString("N").Substring(0, 10)
        Dim acct = Create("Account", {"Name=" & m & " Works"})(0)
        ' Only lead A's company equals the account name exactly; lead B's differs after the
        ' marker.
        Dim leads = Create("Lead", {"LastName=A", "Company=" & m & " Works"}, {"LastName=B", "Company=" & m & " Other"})
        Dim file = SaveScenario(ByCondition(m, False, "Company", "Name"), m)
        Try
            ' "populateaccountids:Description" writes each matched account id into the lead's
            ' Description, which Pump polls until the first lead's value is non-empty.
            RunCommandLine("DemandTools.exe", "populateaccountids:Description", file)
            Assert.True(Pump(Function() Field("Lead", leads(0), "Description") <> "", 20))
        Finally
            StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        End Try
        Assert.Equal(acct, Field("Lead", leads(0), "Description"))
        Assert.Equal("", Field("Lead", leads(1), "Description"))
        ' Populating account ids does not convert the lead.
        Assert.Equal("false", Field("Lead", leads(0), "IsConverted"))
    End Sub

    <Fact>
    Public Sub PopulateAccountIdsSavesEveryLeadItUpdatesToTheRestoreFile()
        Dim m = "LC" & Guid.NewGuid.ToString("N").Substring(0, 10)
        Dim accts = Create("Account", {"Name=" & m & " One"}, {"Name=" & m & " Two"})
        Dim leads = Create("Lead", {"LastName=A", "Company=" & m & " One"}, {"LastName=B", "Company=" & m & " Two"})
        ' Both leads checked and matched to an account: the first by match step 1, the second by the final match (step 999).
        Dim ds As New DataSet, t = ds.Tables.Add("Lead")
        t.Columns.Add("Id") : t.Columns.Add("CRMfusion__Use", GetType(Boolean)) : t.Columns.Add("CRMfusion__StepNumber", GetType(Integer)) : t.Columns.Add("CRMfusion__MatchId")
        t.Rows.Add(leads(0), True, 1, accts(0))
        t.Rows.Add(leads(1), True, 999, accts(1))
        ds.Tables.Add("Account")
        Dim restoreDir = StartupGlobals.DTGlobalFiles.baseDirRestoreFilesFull
        ' Restore files that already exist are listed first, so the one this call writes is the
        ' only new file.
        Dim before = IO.Directory.GetFiles(restoreDir, "LCRestore_*")
        Dim populate As New AccountIdToLeadField With {.LeadConvertDataSet = ds, .SetLeadField = "Description"}
        populate.Show()
        populate.PopulateLeadFields()
        Assert.Equal(accts(1), Field("Lead", leads(1), "Description"))
        Dim restore = IO.File.ReadAllText(IO.Directory.GetFiles(restoreDir, "LCRestore_*").Except(before).Single)
        ' Both leads must be in the restore file: the one from step 1 and the one from final match
        ' step 999.
        Assert.Contains(leads(0), restore)
        Assert.Contains(leads(1), restore)
    End Sub

    <Fact>
    Public Sub MistakesShowTheToolsOwnMessages()
        Dim tool = OpenTool()
        tool.UiRadioButtonLeadUseConditions.Checked = True
        ' An empty condition blocks Next with the tool's message, and the wizard stays on page 1.
        Assert.Equal({"You are using a condition for Leads to compare but have no criteria"}, Answering(DialogResult.OK, Sub() tool.UiButtonNext.PerformClick()))
        Assert.Equal(1, tool.CurrentPage)
        Dim said = Answering(DialogResult.OK, Sub() tool.UiButtonSaveScenario.PerformClick()).Single
        Assert.StartsWith("Cannot save scenario due to errors", said)
        Assert.Contains("Screen 1: Condition usedfor Leads to compare with no criteria", said)
        ' The verbose loader reports a missing file in a message box.
        Assert.Equal({"Could not find the file: /no/such.lcxml"}, Answering(DialogResult.OK, Sub() tool.LoadBatchScenarioVerbose("/no/such.lcxml")))
    End Sub

    <Fact>
    Public Sub NewContactOwnerFallsBackToActiveUsers()
        ProgramSession.EnsureLoggedIn()
        Dim current = StartupGlobals.DTGlobalUserVars.CurrentUserID
        Dim inactive = Query("SELECT Id FROM User WHERE IsActive = false")(0).Id
        Dim other = Query("SELECT Id FROM User WHERE IsActive = true AND Id != '" & current & "'")(0).Id
        ' The lead's owner is inactive and InactiveOwnership is accountOwner, so the owner falls
        ' to the active account owner `other`.
        Dim lead As New SingleDemandToolsLeadToConvert With {.CurrentLeadOwnerId = inactive, .CurrentAccountOwnerId = other,
            .LeadSettings = New DTdataStore.LM_LeadSettings With {.InactiveOwnership = LeadConvertInactiveOwner.accountOwner}}
        Assert.Equal(other, lead.OwnerId)
        ' With the account owner inactive too, the owner becomes the current user.
        lead.CurrentAccountOwnerId = inactive
        Assert.Equal(current, lead.OwnerId)
        ' A custom owner set in the settings is used whatever the other owners are.
        lead.LeadSettings.NewContactOwner = LeadConvertNewContactOwnership.customOwner
        lead.LeadSettings.NewContactGivenCustomOwnerId = other
        Assert.Equal(other, lead.OwnerId)
    End Sub

    <Fact>
    Public Sub AdditionalTaskReminderKeepsItsMomentOffUtc()
        ProgramSession.EnsureLoggedIn()
        Dim tz = Environment.GetEnvironmentVariable("TZ")
        ' TZ is set to India's zone, five and a half hours off UTC, and the cached zone data is
        ' cleared so local time is re-read. A local time written as if it were UTC would be 330
        ' minutes out.
        Environment.SetEnvironmentVariable("TZ", "Asia/Kolkata")
        TimeZoneInfo.ClearCachedData()
        Try
            Dim lead As New SingleDemandToolsLeadToConvert With {.CurrentLeadOwnerId = StartupGlobals.DTGlobalUserVars.CurrentUserID,
                .LeadSettings = New DTdataStore.LM_LeadSettings With {.AdditionalTaskDueDate = "Tomorrow", .AdditionalTaskSetReminder = True}}
            Dim fields As String() = Nothing, values As String() = Nothing
            lead.CreateExtraTaskFieldsAndData(fields, values)
            ' The ReminderDateTime value is found by its position in the field array and parsed
            ' with the invariant culture.
            Dim reminder = DateTimeOffset.Parse(values(Array.IndexOf(fields, "ReminderDateTime")), Globalization.CultureInfo.InvariantCulture)
            ' The reminder's UTC moment must lie within one minute of now plus one day.
            Assert.InRange((reminder.UtcDateTime - DateTime.UtcNow.AddDays(1)).TotalMinutes, -1, 1)
        Finally
            ' The old TZ value is restored and the cache cleared again, even if the test fails.
            Environment.SetEnvironmentVariable("TZ", tz)
            TimeZoneInfo.ClearCachedData()
        End Try
    End Sub

    <Fact>
    Public Sub ConvertDialogsFindContactsAndAccounts()
        Dim m = "LC" & Guid.NewGuid.ToString("N").Substring(0, 10)
        Dim acct = Create("Account", {"Name=" & m & " Search"})(0)
        Dim con = Create("Contact", {"LastName=Z" & m, "Email=z" & m & "@x.example", "AccountId=" & acct})(0)
        Dim check As New ConvertAndCheck With {.Email = "z" & m & "@x.example", .LastName = "Z" & m}
        check.Show()
        ' On show, the dialog searches by the e-mail and last name it was given. Node keys take
        ' the form "contactId|accountId".
        Assert.True(Pump(Function() check.tcContact.Nodes.Count > 0, 10))
        Assert.Equal({con & "|" & acct}, check.tcContact.Nodes.Cast(Of Crownwood.DotNetMagic.Controls.Node).Select(Function(n) CStr(n.Key)).ToArray)
        check.UiTab1.SelectedTab = check.UiTabPage3
        check.tbSearchAccountName.Text = m
        check.UiButtonSearchAccount.PerformClick()
        Assert.True(Pump(Function() check.tcContact.Nodes.Count > 0, 10))
        ' The account search tab finds accounts alone, so its key has an empty contact part: "|"
        ' followed by the account id.
        Assert.Equal("|" & acct, CStr(check.tcContact.Nodes(0).Key))
        check.Close()
        Dim pick As New SelectAccount With {.AccountName = m}
        pick.Show()
        pick.UiButtonSearch.PerformClick()
        Assert.True(Pump(Function() pick.tcContact.Nodes.Count > 0, 10))
        ' SelectAccount keys its nodes by the account id alone.
        Assert.Equal(acct, CStr(pick.tcContact.Nodes(0).Key))
        pick.Close()
    End Sub
End Class
