' EmailConnect: the e-mail addresses of contacts or leads picked by conditions go to the BriteVerify
' stand-in as a list job; the status of each comes back into the field chosen, with the date, and
' the chart counts them by status. Scenario files save, load and run in batch.
Imports DemandTools
Imports salesforce.Sforce

Public Class EmailConnectTests
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>The tool in a window, as the main window opens it (hst_snMain.ShowEmailConnectAsync).</summary>
    Private Shared Function OpenTool(key As String) As EmailConnect
        ProgramSession.EnsureLoggedIn()
        ' As an interactive start leaves them: no scenario on the command line, prompts shown.
        StartupGlobals.DTGlobalPrims.commandLineParse = New Utility.CommandParser({"DemandTools.exe"})
        StartupGlobals.DTGlobalUserVars.ShowPrompts = True
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        ' The licence stand-in refuses, so the licence gives no key: the test sets it.
        StartupGlobals.DTGlobalUserVars.StrikeIronKey = key
        StartupGlobals.DTGlobalUserVars.BVCheckStatusDelay = 50
        Dim tool As New EmailConnect With {.ShowPrompts = StartupGlobals.DTGlobalUserVars.ShowPrompts}
        DemandTools.My.MyProject.Forms.hst_snMain.EmailConnect1 = tool
        Dim host As New Form With {.Width = 1100, .Height = 750}
        host.Controls.Add(tool)
        host.Show()
        StartupGlobals.DTGlobalPrims.CurrentUserControl = tool
        Return tool
    End Function

    ''' <summary>Object, a condition on the marker, and the e-mail, status and date fields.</summary>
    Private Shared Sub Choose(tool As EmailConnect, lead As Boolean, m As String)
        If lead Then tool.UiLeadRd.Checked = True Else tool.UIContactRd.Checked = True
        tool.RadioButtonUseConditions.Checked = True
        tool.WhereCond31.AddToWhere("LastName", "starts with", m, True)
        tool.ComboEmailTypes.SelectedValue = "Email"
        tool.UiComboBoxVerificationStatus.SelectedValue = "Email_Status__c"
        tool.UiComboBoxVerificationDate.SelectedValue = "Email_Verified__c"
    End Sub

    ''' <summary>
    ''' Runs the scenario of a command line as the start hands it to the tool (hst_snMain.RunScenarioAsync).
    ''' The run ends the program by closing the main window; a new one then stands in for it.
    ''' </summary>
    Private Shared Function RunBatch(key As String, scenario As String) As EmailConnect
        Dim cmd As New Utility.CommandParser({"DemandTools.exe", scenario})
        Assert.Equal(".ecxml", cmd.ScenarioExtension)
        Dim batch = OpenTool(key)
        Dim main = DemandTools.My.MyProject.Forms.hst_snMain
        batch.ShowPrompts = False
        batch.BatchMode = Not cmd.LoadOnly
        batch.Scenario_loadScenario(cmd.ScenarioFile)
        ' The program's end closes the window once the message loop idles, which DoEvents alone does not raise.
        Assert.True(Pump(Function()
                             GetType(Application).GetMethod("RaiseIdle", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {EventArgs.Empty})
                             Return main.IsDisposed
                         End Function, 60), "batch run did not end the program")
        StartupGlobals.DTGlobalPrims.ToolsControl = DemandTools.My.MyProject.Forms.hst_snMain
        Return batch
    End Function

    ''' <summary>Runs act answering message boxes (Yes/OK) and file dialogs (fileName); returns the messages.</summary>
    Private Shared Function Answering(act As Action, Optional fileName As String = "") As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList
                                   Dim fd = TryCast(f.GetType.GetField("owner", Flags)?.GetValue(f), FileDialog)
                                   Dim text = f.GetType.GetField("msgbox_text", Flags)
                                   If fd IsNot Nothing Then
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(fd), ComboBox).Text = fileName
                                       CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(fd), Button).PerformClick()
                                   ElseIf text IsNot Nothing OrElse TypeOf f Is DtMsgBox Then
                                       seen.Add(If(text Is Nothing, CType(f, DtMsgBox).MessageText, CStr(text.GetValue(f))))
                                       f.DialogResult = If(text Is Nothing, DialogResult.OK, DialogResult.Yes)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>New records of the object, one per e-mail address (Nothing: no address); returns their ids.</summary>
    Private Shared Function Create(objectName As String, m As String, ParamArray emails As String()) As String()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument
        Dim recs = emails.Select(Function(e, i)
                                     Dim els As New List(Of Xml.XmlElement)
                                     For Each p In {"LastName=" & m & i, "Company=Test Co", "Email=" & e}
                                         If p.EndsWith("=") OrElse (objectName = "Contact" AndAlso p.StartsWith("Company")) Then Continue For
                                         Dim el = doc.CreateElement(p.Split("="c)(0))
                                         el.InnerText = p.Substring(p.IndexOf("="c) + 1)
                                         els.Add(el)
                                     Next
                                     Return New sObject With {.type = objectName, .Any = els.ToArray}
                                 End Function).ToArray
        Return StartupGlobals.globalSforce.create(recs).Select(Function(r) r.id).ToArray
    End Function

    Private Shared Function Field(objectName As String, id As String, name As String) As String
        Dim r = StartupGlobals.globalSforce.retrieve(name, objectName, {id})(0)
        Return r.Any.First(Function(e) e.LocalName = name).InnerText
    End Function

    <Fact>
    Public Sub Contacts_are_verified_and_their_status_and_date_written_back()
        Dim m = "EC" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim ids = Create("Contact", m, "ok1@good.example", "bad@host.x", "ok2@good.example", Nothing)
        Dim tool = OpenTool("1000000")
        Choose(tool, False, m)
        tool.UiButtonProcessRecords.PerformClick()
        Assert.True(Pump(Function() tool.UiButtonVerifyRecords.Enabled AndAlso Not tool.Timer1.Enabled, 30), "download did not end")
        Assert.Equal("4", tool.nRecords.Text)
        Assert.Equal("3", tool.emailCountLabel.Text)
        Dim shown = Answering(Sub()
                                  tool.UiButtonVerifyRecords.PerformClick()
                                  Assert.True(Pump(Function() tool.UiButtonBack.Enabled AndAlso tool.status.Text = "Complete", 60), "verification did not end")
                              End Sub)
        Assert.Equal("valid", Field("Contact", ids(0), "Email_Status__c"))
        Assert.Equal("invalid", Field("Contact", ids(1), "Email_Status__c"))
        Assert.Equal("valid", Field("Contact", ids(2), "Email_Status__c"))
        Assert.Equal(Now.ToUniversalTime.ToString("yyyy-MM-dd"), Field("Contact", ids(0), "Email_Verified__c"))
        Assert.Equal("", Field("Contact", ids(3), "Email_Status__c"))
        Dim pts = tool.Chart1.Series("ChartInv").Points
        Assert.Equal({2.0, 1.0}, {pts(0).YValues(0), pts(1).YValues(0)})
        Dim done = shown.Single(Function(s) s.StartsWith("EmailConnect is complete and there were 0 errors."))
        Dim restore = done.Substring(done.IndexOf("Restore file has been saved as: file://") + 39).Replace("~", " ")
        Assert.Equal(4, File.ReadAllLines(restore).Length)
        Assert.Contains(ids(1).Substring(0, 15), File.ReadAllText(restore))

        ' The monthly count: this run's three are in it, and a run that would reach the limit is refused.
        Dim used = DemandTools.My.MySettings.Default.DemandTools_DemandToolsCount
        Assert.True(used >= 3)
        StartupGlobals.DTGlobalUserVars.StrikeIronKey = CStr(used + 3)
        shown = Answering(Sub()
                              tool.UiButtonVerifyRecords.PerformClick()
                              Assert.True(Pump(Function() tool.UiButtonBack.Enabled, 30), "verification did not end")
                          End Sub)
        Assert.StartsWith("Processing this number of records would exceed the monthly limit of " & (used + 3), shown.Last)
        Assert.Equal(used, DemandTools.My.MySettings.Default.DemandTools_DemandToolsCount)

        ' An API key has no monthly limit: the job goes to the newer list-job address with the key.
        StartupGlobals.DTGlobalUserVars.StrikeIronKeyIsApiKey = True
        Try
            shown = Answering(Sub()
                                  tool.UiButtonVerifyRecords.PerformClick()
                                  Assert.True(Pump(Function() tool.UiButtonBack.Enabled AndAlso tool.status.Text = "Complete", 60), "verification did not end")
                              End Sub)
        Finally
            StartupGlobals.DTGlobalUserVars.StrikeIronKeyIsApiKey = False
        End Try
        Assert.Contains(shown, Function(s) s.StartsWith("EmailConnect is complete and there were 0 errors."))
        Assert.Equal(used + 3, DemandTools.My.MySettings.Default.DemandTools_DemandToolsCount)
    End Sub

    <Fact>
    Public Sub Lead_scenario_saves_loads_and_runs_in_batch()
        Dim m = "EC" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim ids = Create("Lead", m, "lead.ok@good.example", "lead.bad@host.x")
        Dim tool = OpenTool("1000000")
        Choose(tool, True, m)
        Dim scenario = Path.Combine(Path.GetTempPath, m & ".ECxml")
        Answering(Sub() tool.UiButtonSaveScenario.PerformClick(), scenario)
        Assert.True(File.Exists(scenario))

        Dim batch = RunBatch("1000000", scenario)
        Assert.True(batch.UiLeadRd.Checked)
        Assert.Equal("Email_Status__c", batch.UiComboBoxVerificationStatus.SelectedValue)
        Assert.Equal("Complete", batch.status.Text)
        Assert.Equal("valid", Field("Lead", ids(0), "Email_Status__c"))
        Assert.Equal("invalid", Field("Lead", ids(1), "Email_Status__c"))
        File.Delete(scenario)
    End Sub

    <Fact>
    Public Sub Mistakes_and_a_missing_key_get_the_tools_own_messages()
        Dim tool = OpenTool("")
        Assert.False(tool.UiButtonVerifyRecords.Enabled)
        Dim shown = Answering(Sub() tool.UiButtonProcessRecords.PerformClick())
        Assert.Equal({"You must select an object to verify", "You must select an email field to verify"}, shown)
        tool.UIContactRd.Checked = True
        tool.RadioButtonUseConditions.Checked = True
        shown = Answering(Sub() tool.UiButtonProcessRecords.PerformClick())
        Assert.Equal({"Limiting conditions selected but no conditions provided"}, shown)

        ' Without the licence's key the download runs, but nothing can be verified.
        tool.RadioButtonUseAll.Checked = True
        tool.UiButtonProcessRecords.PerformClick()
        Assert.True(Pump(Function() Not tool.Timer1.Enabled, 30), "download did not end")
        Assert.True(tool.licenseErrorLabel.Visible)
        Assert.False(tool.UiButtonVerifyRecords.Enabled)

        ' In batch the refusal is logged and the run ends.
        Dim scenario = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & ".ECxml")
        Dim store As New DTdataStore.EmailConnectStore With {.ObjectType = "Contact", .VerificationField = "Email",
            .VerificationStatusField = "Email_Status__c", .VerificationDateField = "Email_Verified__c"}
        Assert.True(New DTdataStore().SerializeToFile(store, scenario, store.GetType))
        Dim batch = RunBatch("", scenario)
        Assert.True(batch.licenseErrorLabel.Visible)
        Assert.Contains(batch.licenseErrorLabel.Text, File.ReadAllText(StartupGlobals.DTGlobalLogFile.LogFileName))
        File.Delete(scenario)
    End Sub
End Class
