' Reassign Ownership (ReassignOwnerCtl): conditions pick records of the stand-in, match steps and the
' final step plan their new owners, the update sets OwnerId on them and on their related records.
Imports DemandTools
Imports salesforce.Sforce

Public Class ReassignOwnerTests
    ''' <summary>
    ''' Binding flags for the private instance fields the dialog watcher reads by reflection: the
    ''' file dialog form's owner, the message box form's msgbox_text, and the FileDialog's
    ''' fileNameComboBox and openSaveButton.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>The tool in a window, as the main window opens it (hst_snMain.ShowReassignOwnerToolAsync).</summary>
    Private Shared Function OpenTool() As ReassignOwnerCtl
        ' Login comes first because UserId, Create and Owner all go through
        ' StartupGlobals.globalSforce. Each call builds a new control and a new host form and
        ' replaces CurrentUserControl, so a test that opens a second tool leaves the first one
        ' still shown.
        ProgramSession.EnsureLoggedIn()
        ' The start reads the command line before any tool opens; here it has no arguments.
        If StartupGlobals.DTGlobalPrims.commandLineParse Is Nothing Then StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        ' Installs a WinForms synchronization context on the test thread, so continuations awaited
        ' on this thread are posted to its message loop instead of the thread pool.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Dim tool As New ReassignOwnerCtl With {.ShowPrompts = StartupGlobals.DTGlobalUserVars.ShowPrompts}
        tool.schedData.EndOnBatchDone = False
        Dim host As New Form With {.Width = 1100, .Height = 750}
        tool.Dock = DockStyle.Fill
        host.Controls.Add(tool)
        ' The host is shown, and so has window handles, before CurrentUserControl is set and
        ' startupCtl runs.
        host.Show()
        StartupGlobals.DTGlobalPrims.CurrentUserControl = tool
        tool.startupCtl()
        Return tool
    End Function

    ''' <summary>Runs act answering each modal window: a file dialog gets fileName, a dialog of the tool
    ''' goes to onForm, a message box gets OK/Yes; returns the messages shown.</summary>
    Private Shared Function Answering(act As Action, Optional fileName As String = "", Optional onForm As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        ' A WinForms Timer ticks on the UI thread even while act is blocked in a nested modal loop
        ' (ShowDialog or a message box). That lets the handler find the modal window and answer
        ' it. Each box stays open for up to about 100 ms.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied with ToList because answering a form closes
                               ' it, which would change the collection during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   ' Only visible modal forms are answered, so the non-modal host
                                   ' window is left alone.
                                   If Not f.Modal OrElse Not f.Visible Then Continue For
                                   ' The file dialog's form keeps its FileDialog in a private
                                   ' owner field, and a message box form keeps its text in
                                   ' msgbox_text. These lookups tell the cases apart.
                                   Dim owner = f.GetType.GetField("owner", Flags)
                                   Dim text = f.GetType.GetField("msgbox_text", Flags)
                                   If owner IsNot Nothing AndAlso TypeOf owner.GetValue(f) Is FileDialog Then
                                       Dim fd = owner.GetValue(f)
                                       ' The name is typed and Open/Save is clicked as a user
                                       ' would. With the default empty fileName, the dialog is
                                       ' confirmed with nothing typed.
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(fd), ComboBox).Text = fileName
                                       CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(fd), Button).PerformClick()
                                   ElseIf text IsNot Nothing OrElse TypeOf f Is DtMsgBox Then
                                       ' Texts are collected in the order the boxes appear, so a
                                       ' confirmation followed by a completion message gives two
                                       ' entries.
                                       seen.Add(If(text Is Nothing, CType(f, DtMsgBox).MessageText, CStr(text.GetValue(f))))
                                       ' Setting DialogResult on a modal form closes it: a
                                       ' framework box gets Yes, so confirmations go ahead, and a
                                       ' DtMsgBox gets OK.
                                       f.DialogResult = If(text Is Nothing, DialogResult.OK, DialogResult.Yes)
                                   ElseIf onForm IsNot Nothing Then
                                       ' Any other modal form is handed to onForm. Without onForm
                                       ' it stays open and is seen again on every tick, so act
                                       ' does not return.
                                       onForm(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' Stopping in Finally ensures a failed assertion inside act does not leave the timer
            ' answering the windows of later tests.
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' fields alternate name and value, one XML element per pair. For example, Create("Account",
    ''' "Name", "X", "OwnerId", id) sends two elements, and an odd count fails at fields(i + 1).
    ''' </summary>
    Private Shared Function Create(type As String, ParamArray fields As String()) As String
        Dim doc As New Xml.XmlDocument
        Dim els As New List(Of Xml.XmlElement)
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim el = doc.CreateElement(fields(i))
            el.InnerText = fields(i + 1)
            els.Add(el)
        Next
        Dim r = StartupGlobals.globalSforce.create({New sObject With {.type = type, .Any = els.ToArray}})(0)
        ' The assertion stops the test at the failing create instead of at a later lookup of a
        ' missing id.
        Assert.True(r.success)
        Return r.id
    End Function

    Private Shared Function Owner(type As String, id As String) As String
        ' Only OwnerId is retrieved, and it is found by local name among the returned elements.
        Return StartupGlobals.globalSforce.retrieve("OwnerId", type, {id})(0).Any.First(Function(e) e.LocalName = "OwnerId").InnerText
    End Function

    Private Shared Function UserId(userName As String) As String
        ProgramSession.EnsureLoggedIn()
        ' The user's id is taken from the first record the Username query returns.
        Return StartupGlobals.globalSforce.query("SELECT Id FROM User WHERE Username = '" & userName & "'").records(0).Id
    End Function

    Private Shared Sub SelectOwner(combo As Janus.Windows.EditControls.UIComboBox, id As String)
        For i As Integer = 0 To combo.Items.Count - 1
            ' Each item's Value.Field is compared with the id. The last match wins, and with no
            ' match the selection stays as it was.
            If combo.Items(i).Value.Field = id Then combo.SelectedIndex = i
        Next
    End Sub

    ''' <summary>Step 1 as a user does it: the object, the fields to show and a condition on the name;
    ''' then on to step 2. Returns the messages shown.</summary>
    Private Shared Function ChooseAccounts(tool As ReassignOwnerCtl, marker As String) As List(Of String)
        ' The order matches the user's path: Use Object must load the object before the fields are
        ' chosen, and the conditions radio is set before the condition is added.
        tool.UiComboBoxRoObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.FieldSelectionRO.SetFieldSelectData({"Name", "OwnerId"})
        tool.RadioButtonLeadUseConditions.Checked = True
        ' The marker is unique to each test, so "starts with" picks only that test's records.
        tool.WhereCond31.AddToWhere("Name", "starts with", marker, True)
        ' The messages of the Next click are returned; callers assert an empty list to show the
        ' step passed.
        Return Answering(Sub() tool.UiButtonNext.PerformClick())
    End Function

    ''' <summary>A condition added in a match step's grid as a user adds it: the field and the constraint
    ''' picked from the grid's lists, then the value and the Or Group.</summary>
    Private Shared Sub AddCondition(match As RO_Match, field As String, constraint As String, value As String, Optional orGroup As Integer = 1)
        match.UiButtonAddMatchCondition.PerformClick()
        ' After Add, the new row's field cell is picked from the grid's list. Then column 1 is
        ' dropped down so its list offers the constraints.
        Pick(match.GridEXRO, field)
        match.GridEXRO.Col = 1
        match.GridEXRO.CurrentCellDroppedDown = True
        Pick(match.GridEXRO, constraint)
        ' Value and Or Group are written straight into the DataRow behind the grid's current row,
        ' not typed into cells.
        Dim row = CType(match.GridEXRO.CurrentRow.DataRow, DataRowView).Row
        row("Value") = value
        row("OrGroup") = orGroup
    End Sub

    Private Shared Sub Pick(grid As Janus.Windows.GridEX.GridEX, text As String)
        ' While a cell is dropped down, the grid shows its list as a child ComboBox; the first one
        ' is used.
        Dim list = grid.Controls.OfType(Of ComboBox).First
        ' FindStringExact returns -1 when the text is not in the list, which leaves nothing
        ' selected.
        list.SelectedIndex = list.FindStringExact(text)
        list.DroppedDown = False
        ' Pump is given the condition that the grid has no ComboBox child left, which means the
        ' edit has closed, with 2 as its limit.
        Pump(Function() Not grid.Controls.OfType(Of ComboBox).Any, 2)
    End Sub

    ''' <summary>Step 3: the records and their planned owners are read into the review grid.</summary>
    Private Shared Function Review(tool As ReassignOwnerCtl) As List(Of String)
        Return Answering(Sub()
                             tool.UiButtonNext.PerformClick()
                             ' The condition is that Next is enabled again and the found label has
                             ' its count, as in "Records found: 3". The limit is 20.
                             Pump(Function() tool.UiButtonNext.Enabled AndAlso tool.LabelObjectsFound.Text.Contains(":"), 20)
                         End Sub)
    End Function

    ''' <summary>Step 4: the update, until the tool is back on step 1.</summary>
    Private Shared Function Update(tool As ReassignOwnerCtl) As List(Of String)
        Return Answering(Sub()
                             tool.UiButtonNext.PerformClick()
                             ' The update is treated as done once Next is visible again, with 20
                             ' as the limit.
                             Pump(Function() tool.UiButtonNext.Visible, 20)
                         End Sub)
    End Function

    Private Shared Function SummaryEvents() As Integer
        ' Summary events are counted by subject across the whole org, so the test compares the
        ' count before and after its run.
        Return StartupGlobals.globalSforce.query("SELECT Id FROM Event WHERE Subject = 'Owner Reassignment Completed'").size
    End Function

    Private Shared Function EmailsSent() As Integer
        ' The server log sits at a fixed path relative to the test binaries.
        Dim log = IO.Path.Combine(AppContext.BaseDirectory, "../../../../../stubs/SalesforceServer/.run/server.log")
        ' FileShare.ReadWrite lets the log be read while the server still has it open for writing.
        Using r As New IO.StreamReader(New IO.FileStream(log, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            ' One line per sent mail with this subject. Like SummaryEvents, it is compared before
            ' and after the run.
            Return r.ReadToEnd.Split(CChar(vbLf)).Count(Function(l) l.Contains("subject=Salesforce ownership reassignment complete"))
        End Using
    End Function

    <Fact>
    Public Sub ReassignsByRulesWithRelatedRecordsAndSendsTheSummary()
        ' "RO", then 8 hex digits, then a space, so names read as "RO1a2b3c4d Alpha" and a "starts
        ' with" condition on the marker picks only this test's records.
        Dim marker As String = "RO" & Guid.NewGuid.ToString("N").Substring(0, 8) & " "
        Dim admin = UserId("admin@example.com"), bob = UserId("bob.seller@example.com"), carol = UserId("carol.chief@example.com")
        ' All three accounts start with carol as owner, so any other owner read back later was set
        ' by the tool.
        Dim alpha = Create("Account", "Name", marker & "Alpha", "OwnerId", carol)
        Dim beta = Create("Account", "Name", marker & "Beta", "OwnerId", carol)
        Dim gamma = Create("Account", "Name", marker & "Gamma", "OwnerId", carol)
        ' The opportunity and the contact hang off alpha and test which related records follow the
        ' account's new owner.
        Dim opp = Create("Opportunity", "Name", marker & "Opp", "AccountId", alpha, "StageName", "Prospecting", "CloseDate", Now.AddDays(30).ToString("yyyy-MM-dd"), "OwnerId", carol)
        Dim con = Create("Contact", "LastName", marker & "Con", "AccountId", alpha, "OwnerId", carol)
        Dim emails = EmailsSent()
        Dim events = SummaryEvents()
        Dim tool = OpenTool()
        ' No message means step 1 was accepted.
        Assert.Empty(ChooseAccounts(tool, marker))

        ' Match 1: names containing "Alpha" go to Bob; the final step shares the rest between Bob and Ada.
        tool.UiButtonAddMatch.PerformClick()
        ' The first match step's control is on tab 0. The final step follows it on tab 1.
        Dim match = CType(tool.UiTabMatch.TabPages(0).Controls(0), RO_Match)
        AddCondition(match, "Name", "contains", "Alpha")
        SelectOwner(match.UiComboBoxUser, bob)
        Dim final = CType(tool.UiTabMatch.TabPages(1).Controls(0), RO_Final)
        tool.UiTabMatch.SelectedTab = tool.UiTabMatch.TabPages(1)
        ' The distribution dialog gets two rows of user id and percentage, 50 each, so beta and
        ' gamma, which the match step does not take, are shared between bob and admin.
        Answering(Sub() final.UiButtonSelectOwners.PerformClick(),
                  onForm:=Sub(f)
                              Dim owners = CType(f, DistributedOwners)
                              owners.OwnerDataSet.Tables("Owner").Rows.Add(bob, 50)
                              owners.OwnerDataSet.Tables("Owner").Rows.Add(admin, 50)
                              owners.UiButtonOK.PerformClick()
                          End Sub)
        tool.UiCheckBoxCreateSummerEmail.Checked = True
        tool.UiCheckBoxCreateSummeryEvent.Checked = True

        Assert.Empty(Review(tool))
        ' Three records found and three to change: alpha by the match step, beta and gamma by the
        ' final step.
        Assert.Equal("Records found: 3", tool.LabelObjectsFound.Text)
        Assert.Equal("Records to change: 3", tool.LabelObjectsChange.Text)
        Dim report As String = ""
        Answering(Sub() tool.UiButtonStats.PerformClick(), onForm:=Sub(f)
                                                                       ' The report text is read and its window closed
                                                                       ' inside onForm, so the Stats click returns.
                                                                       report = CType(f, ReportForm).ReportText
                                                                       f.Close()
                                                                   End Sub)
        Assert.Contains("Opportunity records: 1", report)

        ' The update must show exactly one message, the completion one.
        Assert.StartsWith("Reassign Ownership is complete and there were 0 errors.", Update(tool).Single)
        Assert.Equal(bob, Owner("Account", alpha))
        ' The opportunity of alpha follows it to bob, while the contact keeps carol below.
        Assert.Equal(bob, Owner("Opportunity", opp))
        Assert.Equal(carol, Owner("Contact", con))
        ' Sorted on both sides because which of beta and gamma gets which of the two owners is not
        ' fixed.
        Assert.Equal({admin, bob}.OrderBy(Function(s) s), {Owner("Account", beta), Owner("Account", gamma)}.OrderBy(Function(s) s))
        ' The two summary options each add exactly one event and one mail.
        Assert.Equal(events + 1, SummaryEvents())
        Assert.Equal(emails + 1, EmailsSent())
    End Sub

    <Fact>
    Public Sub ScenarioSavesLoadsAndRunsInBatch()
        Dim marker As String = "RO" & Guid.NewGuid.ToString("N").Substring(0, 8) & " "
        Dim bob = UserId("bob.seller@example.com"), carol = UserId("carol.chief@example.com")
        Dim delta = Create("Account", "Name", marker & "Delta", "OwnerId", carol)
        Dim zeta = Create("Account", "Name", marker & "Zeta", "OwnerId", carol)
        Dim eta = Create("Account", "Name", marker & "Eta", "OwnerId", carol)
        ' The scenario file takes the marker's name without its trailing space.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, marker.Trim & ".ROxml")
        Dim tool = OpenTool()
        ChooseAccounts(tool, marker)
        ' One step of two alternatives (Or Groups 1 and 2); Eta matches neither and is left alone.
        tool.UiButtonAddMatch.PerformClick()
        Dim match = CType(tool.UiTabMatch.TabPages(0).Controls(0), RO_Match)
        ' The two conditions are in Or Groups 1 and 2, so a record needs to meet either one: Delta
        ' or Zeta goes to bob, and Eta meets neither.
        AddCondition(match, "Name", "ends with", "Delta")
        AddCondition(match, "Name", "ends with", "Zeta", 2)
        SelectOwner(match.UiComboBoxUser, bob)
        tool.TextBoxShortScenarioDescription.Text = "Delta and Zeta to Bob"
        tool.UiRadioButtonSingleTask.Checked = True
        tool.TextBoxSubject.Text = marker & "moved"
        ' The save dialog is answered with the temp file path.
        Answering(Sub() tool.UiButtonSaveScenario.PerformClick(), file)
        Assert.True(IO.File.Exists(file))

        Dim batch = OpenTool()
        ' BatchMode is set before loadScenario, so loading the scenario is what starts the run.
        batch.BatchMode = True
        batch.loadScenario(file)
        Assert.Equal("Delta and Zeta to Bob", batch.TextBoxShortScenarioDescription.Text)
        ' The condition is Next visible again and zeta owned by bob, with 30 as the limit.
        Pump(Function() batch.UiButtonNext.Visible AndAlso Owner("Account", zeta) = bob, 30)
        Assert.Equal(bob, Owner("Account", delta))
        Assert.Equal(bob, Owner("Account", zeta))
        Assert.Equal(carol, Owner("Account", eta))
        Dim tasks = StartupGlobals.globalSforce.query("SELECT WhatId FROM Task WHERE Subject = '" & marker & "moved'")
        ' The single-task option created one task per changed record, with its WhatId on delta and
        ' zeta and none on eta.
        Assert.Equal({delta, zeta}.OrderBy(Function(x) x), tasks.records.Select(Function(t) t.Any.First(Function(e) e.LocalName = "WhatId").InnerText).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub ExportOfThePlanIsRefusedInTrialAndWritesItOtherwise()
        Dim marker As String = "RO" & Guid.NewGuid.ToString("N").Substring(0, 8) & " "
        Dim bob = UserId("bob.seller@example.com"), carol = UserId("carol.chief@example.com")
        Dim epsilon = Create("Account", "Name", marker & "Epsilon", "OwnerId", carol)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, marker.Trim & ".csv")
        Dim tool = OpenTool()
        ChooseAccounts(tool, marker)
        ' With no match step added, the final step is the only tab, at index 0.
        Dim final = CType(tool.UiTabMatch.TabPages(0).Controls(0), RO_Final)
        SelectOwner(final.UiComboBoxUser, bob)
        Review(tool)
        ' In the trial state the export is refused with the dedupe tools' message.
        Assert.Equal({"The trial version of the tool does not allow you to export duplicates."}, Answering(Sub() tool.ButtonExportGrid.PerformClick()))
        ' IsTrial is a global shared by the tests, so it is set back to True in Finally even if
        ' the export fails.
        StartupGlobals.DTGlobalUserVars.IsTrial = False
        Try
            ' The SaveGridChoice dialog is answered with its data file button, then the save
            ' dialog with the csv path.
            Dim saved = Answering(Sub() tool.ButtonExportGrid.PerformClick(), file, Sub(f) CType(f, SaveGridChoice).UiButtonSaveDataFile.PerformClick())
            Assert.StartsWith("Grid has been saved in the file:", saved.Single)
        Finally
            StartupGlobals.DTGlobalUserVars.IsTrial = True
        End Try
        Dim plan = IO.File.ReadAllText(file)
        Assert.Contains(marker & "Epsilon", plan)
        Assert.Contains(bob, plan)
        ' The exported plan names epsilon with bob as new owner, yet the record itself keeps
        ' carol, since only review and export ran.
        Assert.Equal(carol, Owner("Account", epsilon))
    End Sub

    <Fact>
    Public Sub MistakesShowTheToolsMessages()
        Dim tool = OpenTool()
        ' Every mistake is answered by exactly one message, and each assertion checks its text.
        Assert.Equal({"You must first select an object that you want to update"}, Answering(Sub() tool.UiButtonUseObject.PerformClick()))
        Assert.Equal({"You must select a Salesforce object to use"}, Answering(Sub() tool.UiButtonNext.PerformClick()))
        tool.UiComboBoxRoObject.Text = "User"
        ' User is refused as having no owner to reassign.
        Assert.Equal({"This object does not contain an Owner"}, Answering(Sub() tool.UiButtonUseObject.PerformClick()))
        tool.UiComboBoxRoObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        Assert.Equal({"You must select more fields to display on the final screen"}, Answering(Sub() tool.UiButtonNext.PerformClick()))
        tool.FieldSelectionRO.SetFieldSelectData({"Name", "OwnerId"})
        tool.RadioButtonLeadUseConditions.Checked = True
        Assert.Equal({"You are using conditions but have not added any yet"}, Answering(Sub() tool.UiButtonNext.PerformClick()))
        tool.WhereCond31.AddToWhere("Name", "=", "nobody", True)
        ' A condition that matches nothing is accepted in step 1; the refusal comes at the next
        ' step, from the empty match step.
        Assert.Empty(Answering(Sub() tool.UiButtonNext.PerformClick()))
        tool.UiButtonAddMatch.PerformClick()
        Assert.Equal({"The Match Condition: Match: 1 is invalid" & vbCrLf & vbCrLf & "Error message: No match conditions found"},
                     Answering(Sub() tool.UiButtonNext.PerformClick()))
    End Sub

    <Fact>
    Public Sub OwnersGoInTurnOrByShareAndConditionsNeedTheirValues()
        Dim owners As New DataSet
        owners.Tables.Add("Owner").Columns.Add("UserID")
        owners.Tables(0).Columns.Add("Percentage", GetType(Double))
        owners.Tables(0).Rows.Add("A", 100)
        owners.Tables(0).Rows.Add("B", 0)
        Dim inTurn As New DTdataStore.RO_MatchStore With {.UseDistributedOwners = True, .UseDistributeEvenly = True, .DistributedOwnersDataSet = owners}
        ' With UseDistributeEvenly the owners go in turn, A, B, then A again, whatever their
        ' percentages, even B's 0.
        Assert.Equal({"A", "B", "A"}, {inTurn.getAssignedOwnerID, inTurn.getAssignedOwnerID, inTurn.getAssignedOwnerID})
        Dim byShare As New DTdataStore.RO_FinalStore With {.UseDistributedOwners = True, .DistributedOwnersDataSet = owners}
        ' By share, A holds 100% and B 0%, so all 20 draws give A.
        Assert.All(Enumerable.Range(0, 20).Select(Function(i) byShare.getAssignedOwnerID), Sub(o) Assert.Equal("A", o))

        Dim conditions As New DataSet
        conditions.Tables.Add("Account")
        For Each c In {"Field", "Match", "SelectLimit", "Value", "EditType"}
            conditions.Tables(0).Columns.Add(c)
        Next
        ' The condition's EditType "numeric" makes isValid check its Value; SelectLimit holds the
        ' SOQL pattern with its #FIELD# and #VALUE# slots.
        Dim cond = conditions.Tables(0).Rows.Add("NumberOfEmployees", "greater than", "#FIELD# > #VALUE#", "", "numeric")
        Dim rule As New DTdataStore.RO_MatchStore With {.RO_Object = "Account", .MatchDataSet = conditions, .UseReassignOwner = True, .SelectedOwnerID = "A"}
        ' An empty Value fails first as missing, then "many" fails as not numeric, and "100"
        ' passes.
        Assert.False(rule.isValid)
        Assert.Equal("Missing value for field: NumberOfEmployees", rule.ReturnError)
        cond("Value") = "many"
        Assert.False(rule.isValid)
        Assert.Equal("Non numeric value (many) entered for field: NumberOfEmployees", rule.ReturnError)
        cond("Value") = "100"
        Assert.True(rule.isValid)
    End Sub

    <Fact>
    Public Sub RecordsAndTheirOwnersFromAKeysFile()
        Dim marker As String = "RO" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim bob = UserId("bob.seller@example.com"), carol = UserId("carol.chief@example.com")
        Dim iota = Create("Account", "Name", marker & " Iota", "OwnerId", carol)
        Dim keys = IO.Path.Combine(IO.Path.GetTempPath, marker & ".csv")
        ' The keys file has a header row, then one row pairing the record's Id with its new owner.
        IO.File.WriteAllText(keys, "Id,NewOwner" & vbCrLf & iota & "," & bob & vbCrLf)
        Dim tool = OpenTool()
        tool.UiComboBoxRoObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.FieldSelectionRO.SetFieldSelectData({"Name", "OwnerId"})
        ' Tab 1 of step 1 is the data file source, where the keys file is loaded.
        tool.UiTab1.SelectedIndex = 1
        Assert.True(tool.DataFileLoader20081.loadBatchData(keys, ""))
        tool.UiComboBoxIDField.Text = "Id"
        ' Choosing the owner column must show no message.
        Assert.Empty(Answering(Sub() tool.UiComboBoxSetOwnerField.Text = "NewOwner"))
        Assert.Empty(Answering(Sub() tool.UiButtonNext.PerformClick()))
        Dim final = CType(tool.UiTabMatch.TabPages(0).Controls(0), RO_Final)
        ' The final step knows the owners come from the keys file.
        Assert.True(final.OwnerFromKey)
        ' The owner is taken from the file's column for each record.
        final.UiRadioButtonReassignDataOwner.Checked = True
        Review(tool)
        Assert.Equal("Records to change: 1", tool.LabelObjectsChange.Text)
        Update(tool)
        Assert.Equal(bob, Owner("Account", iota))
    End Sub

    <Fact>
    Public Sub AKeysFileOwnerTooShortForAnIdLeavesItsRecordAlone()
        Dim marker As String = "RO" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim bob = UserId("bob.seller@example.com"), carol = UserId("carol.chief@example.com")
        Dim lambda = Create("Account", "Name", marker & " Lambda", "OwnerId", carol)
        Dim mu = Create("Account", "Name", marker & " Mu", "OwnerId", carol)
        Dim keys = IO.Path.Combine(IO.Path.GetTempPath, marker & ".csv")
        ' mu's row gives "005" as owner, three characters, where lambda's row gives a full user
        ' id.
        IO.File.WriteAllText(keys, "Id,NewOwner" & vbCrLf & lambda & "," & bob & vbCrLf & mu & ",005" & vbCrLf)
        Dim tool = OpenTool()
        tool.UiComboBoxRoObject.Text = "Account"
        tool.UiButtonUseObject.PerformClick()
        tool.FieldSelectionRO.SetFieldSelectData({"Name", "OwnerId"})
        tool.UiTab1.SelectedIndex = 1
        Assert.True(tool.DataFileLoader20081.loadBatchData(keys, ""))
        tool.UiComboBoxIDField.Text = "Id"
        Answering(Sub() tool.UiComboBoxSetOwnerField.Text = "NewOwner")
        Answering(Sub() tool.UiButtonNext.PerformClick())
        CType(tool.UiTabMatch.TabPages(0).Controls(0), RO_Final).UiRadioButtonReassignDataOwner.Checked = True
        Review(tool)
        ' The short owner id is no id: its record is not planned, and is not sent with a blank owner.
        Assert.Equal("Records to change: 1", tool.LabelObjectsChange.Text)
        ' The run still ends with 0 errors, since mu's row is not sent at all.
        Assert.StartsWith("Reassign Ownership is complete and there were 0 errors.", Update(tool).Single)
        Assert.Equal(bob, Owner("Account", lambda))
        Assert.Equal(carol, Owner("Account", mu))
    End Sub

End Class
