' Options, proxy and endpoint, About, help icons, the settings export and its load at the start, the
' error form and the log. The settings store (Mono's registry under ~/.mono) is shared with other
' runs: a test that saves settings first waits until no write of the store is pending, then saves
' and puts back everything within the three seconds Mono waits before it writes the store to disk.
Imports DemandTools
Imports Microsoft.Win32

Public Class OptionsTests
    ''' <summary>
    ''' The key under which Visual Basic's SaveSetting and GetSetting keep the sections of an
    ''' application.
    ''' </summary>
    Private Const SettingsKey As String = "Software\VB and VBA Program Settings\DemandTools\"
    Private Shared ReadOnly Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Runs act, then puts back the settings store, the program's globals and the session.</summary>
    Private Shared Sub Preserving(act As Action)
        ProgramSession.EnsureLoggedIn()
        ' 3100 ms is just past the three seconds, so anything queued by an earlier test has
        ' reached disk before the store is read.
        Threading.Thread.Sleep(3100)
        Dim store As New Dictionary(Of String, Dictionary(Of String, Object))
        For Each section In {"Globals", "Login"}
            ' The key is opened read-only and both sections have to exist already; a missing one
            ' leaves k Nothing and the snapshot fails.
            Using k = Registry.CurrentUser.OpenSubKey(SettingsKey & section)
                store(section) = k.GetValueNames.ToDictionary(Function(n) n, Function(n) k.GetValue(n))
            End Using
        Next
        Dim prims = StartupGlobals.DTGlobalPrims
        ' Only the public fields are captured, and reference fields keep pointing at the same
        ' objects, so an object changed in place would not be restored by this snapshot alone.
        Dim fields = GetType(DTGlobals.Primary).GetFields.ToDictionary(Function(f) f, Function(f) f.GetValue(prims))
        ' MemberwiseClone makes a shallow copy of the style object, so changes act makes to that
        ' object do not reach the saved copy.
        Dim style = GetType(Object).GetMethod("MemberwiseClone", Hidden).Invoke(prims.VisualStyleInformationDT, Nothing)
        Dim proxy = Net.WebRequest.DefaultWebProxy, check = Net.ServicePointManager.ServerCertificateValidationCallback
        Try
            act()
        Finally
            For Each section In store
                Using k = Registry.CurrentUser.OpenSubKey(SettingsKey & section.Key, True)
                    ' Values that act added are deleted first; then every saved value is written
                    ' back, so each section ends up holding exactly its old values.
                    For Each n In k.GetValueNames.Except(section.Value.Keys).ToList : k.DeleteValue(n) : Next
                    For Each v In section.Value : k.SetValue(v.Key, v.Value) : Next
                End Using
            Next
            For Each f In fields : f.Key.SetValue(prims, f.Value) : Next
            ' This runs after the field loop, which put back the original reference that act may
            ' have changed in place; the clone replaces it.
            prims.VisualStyleInformationDT = style
            Net.WebRequest.DefaultWebProxy = proxy
            Net.ServicePointManager.ServerCertificateValidationCallback = check
            ' Runs only after the store, globals and network state are back, so the session it
            ' sets up sees the old settings.
            ProgramSession.EnsureLoggedIn(True)
            ' Refreshes the main window's status bar from the restored settings; the Options test
            ' checks that panel after Preserving returns.
            prims.ToolsControl.SetAssignmentRuleWarning()
        End Try
    End Sub

    ''' <summary>Runs act, answering message boxes with answer and file dialogs with file; returns the messages.</summary>
    Private Shared Function Answering(act As Action, Optional answer As DialogResult = DialogResult.Yes, Optional file As String = Nothing) As List(Of String)
        Dim seen As New List(Of String), done As New HashSet(Of Form), t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                ' done.Add is False for a form seen before, so each window is handled once even
                ' when it is still open on a later tick.
                For Each f In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal AndAlso w.Visible AndAlso done.Add(w)).ToList
                    ' A file dialog's window is found through its non-public "owner" field. ?.
                    ' gives Nothing when a form lacks that field, and the form is then treated as
                    ' a message box.
                    Dim dlg = TryCast(f.GetType.GetField("owner", Hidden)?.GetValue(f), FileDialog)
                    If dlg IsNot Nothing Then
                        ' The file name is typed into the dialog's own combo box and its open/save
                        ' button is pressed, both reached through non-public fields.
                        CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dlg), ComboBox).Text = file
                        CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dlg), Button).PerformClick()
                    Else
                        ' A window without msgbox_text adds Nothing to the list.
                        seen.Add(CStr(f.GetType.GetField("msgbox_text", Hidden)?.GetValue(f)))
                        f.DialogResult = answer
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

    ''' <summary>The Options dialog as the welcome screen opens it (shown without blocking).</summary>
    Private Shared Function OpenOptions() As Options
        ProgramSession.EnsureLoggedIn()
        Dim opts As New Options
        ' The style is applied as the welcome screen does before showing the dialog.
        util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, opts, opts.officeFormAdornerDT)
        opts.Show()
        Return opts
    End Function

    Private Shared Function Scratch(name As String) As String
        Dim dir = Path.Combine(Path.GetTempPath, "OptionsTests", name & Guid.NewGuid.ToString("N").Substring(0, 6))
        Directory.CreateDirectory(dir)
        ' The folder gets a trailing "/" because callers append file names to it directly.
        Return dir & "/"
    End Function

    <Fact>
    Public Sub OptionsAreSavedAndAppliedToTheWindowAndTheNextCalls()
        Dim cache = Scratch("cache")
        Preserving(
            Sub()
                Dim opts = OpenOptions()
                opts.NudMassEffect.Value = 50
                opts.CheckBoxUseAssRule.Checked = True
                opts.CheckBoxSendEmail.Checked = True
                opts.uIComboBoxUIColor.Text = "Black"
                opts.cbHelpIcons.Checked = False
                opts.TextBoxCache.Text = cache
                ' OK shows two warnings in order, first for the assignment rule, then for user
                ' emails, and both are answered Yes.
                Dim said = Answering(Sub() opts.UiButtonOk.PerformClick())
                Assert.StartsWith("WARNING: This setting will change the ownership of Leads", said(0))
                Assert.StartsWith("The setting for sending user emails will not be saved", said(1))
                Assert.False(opts.Visible)
                ' "Black" is saved as scheme 3, the same number the main window's adorner shows
                ' further down.
                For Each saved In {"MassEffectBatchSize=50", "UseDefaultAssignmentRule=True", "UseEmailSOAPHeader=True", "VisualStyleOfficeColourScheme=3", "ShowHelpIcons=False", "CacheDirectory=" & cache}
                    Dim name = saved.Split("="c)(0)
                    Assert.Equal(saved, name & "=" & GetSetting("DemandTools", "Globals", name))
                Next
                Dim main = StartupGlobals.DTGlobalPrims.ToolsControl
                Assert.Equal("Default assignment rule is in use", main.UiStatusBarMain.Panels(3).Text)
                Assert.Equal(3, CInt(main.officeFormAdornerMain.OfficeColorScheme))
                Assert.True(StartupGlobals.globalSforce.EmailHeaderValue.triggerUserEmail)
                ' The next call carries the assignment rule: a new lead goes to the rule's queue.
                Dim doc As New Xml.XmlDocument, fields = {doc.CreateElement("LastName"), doc.CreateElement("Company")}
                fields(0).InnerText = "Options" : fields(1).InnerText = "Options Test"
                ' The lead is created after OK, so the call carries the saved assignment rule
                ' setting.
                Dim id = StartupGlobals.globalSforce.create({New salesforce.Sforce.sObject With {.type = "Lead", .Any = fields}})(0).id
                Dim owner = StartupGlobals.globalSforce.query("SELECT OwnerId FROM Lead WHERE Id = '" & id & "'").records(0).Any.First(Function(e) e.LocalName = "OwnerId").InnerText
                Assert.Equal(StartupGlobals.globalSforce.query("SELECT Id FROM Group WHERE DeveloperName = 'Lead_Queue'").records(0).Id, owner)
            End Sub)
        ' Once Preserving has restored everything, the assignment rule notice is gone from the
        ' status bar.
        Assert.Equal("", StartupGlobals.DTGlobalPrims.ToolsControl.UiStatusBarMain.Panels(3).Text)
    End Sub

    <Fact>
    Public Sub OptionsRefuseASmallBatchSizeOrAMissingFolder()
        Preserving(
            Sub()
                ' The size saved before, or "" when none is stored, so the check below also holds
                ' when the setting does not exist.
                Dim opts = OpenOptions(), size = GetSetting("DemandTools", "Globals", "MassEffectBatchSize", "")
                ' Under 10 the size is asked about first; No leaves everything as it was.
                opts.NudMassEffect.Value = 5
                Assert.StartsWith("Warning....  Reduced batch sizes", Answering(Sub() opts.UiButtonOk.PerformClick(), DialogResult.No).Single)
                Assert.Equal(size, GetSetting("DemandTools", "Globals", "MassEffectBatchSize", ""))
                ' A folder that does not exist is refused and the dialog stays open.
                opts.NudMassEffect.Value = 100
                opts.TextBoxCache.Text = "/no/such/folder"
                ' A folder that does not exist is refused with this one message and nothing else.
                Assert.Equal({"/no/such/folder is an invalid directory"}, Answering(Sub() opts.UiButtonOk.PerformClick()))
                Assert.True(opts.Visible)
                opts.Close()
            End Sub)
    End Sub

    ''' <summary>A proxy that carries requests for the endpoint's host name, which only it knows, to this
    ''' machine and refuses the others; it notes the first line of each.</summary>
    Private Shared Function StartProxy(seen As Collections.Concurrent.ConcurrentQueue(Of String)) As Net.Sockets.TcpListener
        ' Port 0 lets the system pick a free port; the test reads the chosen one from
        ' LocalEndpoint.
        Dim proxy As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        proxy.Start()
        Threading.Tasks.Task.Run(
            Async Function()
                ' The accept loop runs until the test calls Stop, after which the pending accept
                ' fails and the loop ends.
                Do
                    Dim client = Await proxy.AcceptTcpClientAsync()
                    Dim unused = Threading.Tasks.Task.Run(
                        Async Function()
                            Dim down = client.GetStream(), head As New List(Of Byte)
                            ' Reads one byte at a time until CR LF CR LF, the end of the HTTP
                            ' headers, so no byte of the body is read yet.
                            Do Until head.Count >= 4 AndAlso head.Skip(head.Count - 4).SequenceEqual({13, 10, 13, 10})
                                head.Add(CByte(down.ReadByte()))
                            Loop
                            Dim line = System.Text.Encoding.ASCII.GetString(head.ToArray).Split(ChrW(13))(0)
                            seen.Enqueue(line)
                            ' Only a POST to the endpoint's host is carried. Any other request is
                            ' noted and then closed without a reply.
                            If line.StartsWith("POST http://login.proxy.test:") Then
                                ' A request sent through a proxy carries the full URI on its first
                                ' line; its port is where the server listens on this machine.
                                Using server As New Net.Sockets.TcpClient("localhost", New Uri(line.Split(" "c)(1)).Port)
                                    ' The header bytes already read are sent on first; then both
                                    ' directions are copied until either one ends.
                                    Await server.GetStream.WriteAsync(head.ToArray, 0, head.Count)
                                    Await Threading.Tasks.Task.WhenAny(down.CopyToAsync(server.GetStream), server.GetStream.CopyToAsync(down))
                                End Using
                            End If
                            client.Close()
                        End Function)
                Loop
            End Function)
        Return proxy
    End Function

    <Fact>
    Public Sub NextLoginGoesThroughTheProxyToTheEndpoint()
        ' Requests to localhost itself never use a proxy, so the endpoint has a name only the proxy knows.
        Dim seen As New Collections.Concurrent.ConcurrentQueue(Of String)
        Dim proxy = StartProxy(seen)
        Try
            Preserving(
                Sub()
                    Dim dlg As New ProxySetting
                    dlg.Show()
                    dlg.uICheckBoxUseCustomEndpoint.Checked = True
                    ' An empty endpoint with the custom endpoint ticked is refused and the dialog
                    ' stays open.
                    dlg.TextBoxEndPoint.Text = ""
                    Assert.Equal({"You have selected to use a custom endpoint but have not provided one"}, Answering(Sub() dlg.uIButtonOK.PerformClick()))
                    Assert.True(dlg.Visible)
                    ' The host name resolves nowhere else; only the proxy maps it to this machine.
                    dlg.TextBoxEndPoint.Text = "http://login.proxy.test:" & ProgramSession.StandInPort & "/services/Soap/u/44.0"
                    dlg.uICheckBoxUseProxy.Checked = True
                    dlg.OptionsTbProxyServer.Text = "localhost"
                    dlg.OptionTbPort.Text = CType(proxy.LocalEndpoint, Net.IPEndPoint).Port.ToString
                    ' Bypass is off so that the login request is sent to the proxy.
                    dlg.uICheckBoxByPassProxy.Checked = False
                    Assert.StartsWith("Please Restart", Answering(Sub() dlg.uIButtonOK.PerformClick()).Single)
                    Assert.Equal("True", GetSetting("DemandTools", "Globals", "UseProxy"))
                    Assert.Equal(dlg.TextBoxEndPoint.Text, GetSetting("DemandTools", "Globals", "EndPoint"))
                    ' A new login reads the saved settings, so it goes through the proxy to the
                    ' endpoint.
                    Dim login As New DT_Login
                    login.goLoginBatch()
                    Assert.Equal("Successful Login", login.LastLoginResult)
                    ' The proxy saw the full endpoint URI on the request line, which shows the
                    ' request went through it.
                    Assert.Contains("POST " & dlg.TextBoxEndPoint.Text & " HTTP/1.1", seen)
                End Sub)
        Finally
            proxy.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        ProgramSession.EnsureLoggedIn()
        Using about As New About
            about.Show()
            ' The assembly version followed by the bitness of the running process.
            Assert.Equal(GetType(About).Assembly.GetName.Version.ToString & If(Environment.Is64BitProcess, " - 64Bit", " - 32Bit"), about.HSTVersion.Text)
            Assert.EndsWith(" user licenses", about.LblUserInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HelpIconsShowTheirHelpText()
        Using opts = OpenOptions()
            ' An icon takes its text when it first shows: each tab page in turn.
            For i = 0 To opts.UiTab1.TabPages.Count - 1
                opts.UiTab1.SelectedIndex = i
                Application.DoEvents()
            Next
            Dim icons = All(opts).OfType(Of HelpIcon).ToList
            ' No two icons share an index, which lets each one find a single help row below.
            Assert.Equal(icons.Count, icons.Select(Function(i) i.IconIndex).Distinct.Count)
            For Each icon In icons
                Dim row = StartupGlobals.DTGlobalPrims.HelpIconDataSet.Tables("HelpIconData").Select("IconIndex = '" & icon.IconIndex & "'").Single
                ' The help text is the row's Description followed by <hr>, and the bubble shows
                ' that same text with the row's Title.
                Assert.StartsWith(CStr(row("Description")) & "<hr>", icon.IconHelpText)
                Assert.Equal(icon.IconHelpText, icon.IconHelpBubble.GetHelpText(icon.PictureBox1))
                Assert.Equal(row("Title"), icon.IconHelpBubble.GetTitle(icon.PictureBox1))
            Next
        End Using
        ' An icon whose index has no help text shows the failure instead.
        Using lost As New HelpIcon With {.IconIndex = 9999}
            lost.SetupCtl()
            Assert.DoesNotContain("<hr>", lost.IconHelpBubble.GetHelpText(lost.PictureBox1))
        End Using
    End Sub

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        ' Each control comes before its own children, so the walk reaches every control inside c,
        ' however deeply nested.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) All(k).Prepend(k))
    End Function

    <Fact>
    Public Sub SettingsExportToARegFileThatTheStartLoads()
        Dim dir = Scratch("reg"), file = dir & "settings.reg"
        Using opts = OpenOptions()
            ' The export button is pressed with its tab selected.
            opts.UiTab1.SelectedTab = opts.UiTabPage2
            Answering(Sub() opts.UiButtonExportRegSettings.PerformClick(), file:=file)
        End Using
        Dim endPoint = GetSetting("DemandTools", "Globals", "EndPoint")
        Dim exported = IO.File.ReadAllText(file)
        Assert.Contains("""EndPoint""=""" & endPoint & """", exported)
        ' A run with a home of its own: the start loads the file, so the log
        ' of the refused scenario goes to the folder the file names.
        IO.File.WriteAllText(file, System.Text.RegularExpressions.Regex.Replace(exported, """LogFileDirectory""=""[^""]*""", """LogFileDirectory""=""" & dir & """"), System.Text.Encoding.Unicode)
        Dim run As New Diagnostics.ProcessStartInfo("mono", String.Join(" ", {"DemandTools.exe", file, dir & "missing.mixml"}.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        ' A HOME of its own gives the child run an empty Mono registry, so it reads only what the
        ' start loads from the file and does not touch this test's store.
        run.EnvironmentVariables("HOME") = dir & "home"
        Using p = Diagnostics.Process.Start(run)
            ' A run that has not ended after 60 seconds is killed, and the asserts below then fail
            ' instead of the test hanging.
            If Not p.WaitForExit(60000) Then p.Kill()
        End Using
        ' The endpoint in the child's own store shows that the start loaded the file.
        Assert.Contains(">" & endPoint & "<", IO.File.ReadAllText(dir & "home/.mono/registry/CurrentUser/software/vb and vba program settings/demandtools/globals/values.xml"))
        ' Exactly one log was written under the scratch folder, and it records the refused
        ' scenario.
        Assert.Contains("""The scenario file " & dir & "missing.mixml does not exist""", IO.File.ReadAllText(Directory.GetFiles(dir, "DemandToolsLog_*.txt", SearchOption.AllDirectories).Single))
    End Sub

    <Fact>
    Public Sub UnhandledErrorShowsInErrFormAndTheLog()
        ProgramSession.EnsureLoggedIn()
        Dim message = "Options test failure " & Guid.NewGuid.ToString("N")
        DemandTools.My.MyApplication.ShowError(New InvalidOperationException(message))
        Using errors = Application.OpenForms.OfType(Of ErrForm).Single
            Application.DoEvents()
            Assert.Equal(message, errors.TextBoxError.Text)
            ' Timer1 is running once the form is shown.
            Assert.True(errors.Timer1.Enabled)
        End Using
        ' The log line has the "Exception" entry with empty columns before the quoted message.
        Assert.Contains(",""Exception"",,,,,,,""" & message & """", IO.File.ReadAllText(StartupGlobals.DTGlobalLogFile.LogFileName))
    End Sub

    <Fact>
    Public Sub LogHoldsEntriesUntilWrittenAndKeepsEachOnOneLine()
        ProgramSession.EnsureLoggedIn()
        Dim log = StartupGlobals.DTGlobalLogFile
        ' Entries already pending are flushed first, so the line count is a clean baseline.
        log.ForceWriteLog()
        Dim lines = IO.File.ReadAllLines(log.LogFileName).Length
        log.QuickWriteLogEntry("Options", "two" & vbCrLf & "lines", "Lead", "say ""hi"" " & New String("x"c, 1200))
        ' The entry is held back: the file has no new line until the next forced write.
        Assert.Equal(lines, IO.File.ReadAllLines(log.LogFileName).Length)
        log.ForceWriteLog()
        Dim last = IO.File.ReadAllLines(log.LogFileName).Last
        ' CR and LF become <CR><LF> and double quotes become single ones. The value is cut to 1000
        ' characters, "say 'hi' " (9) plus 991 x's, and then "... [Trimmed]" is added.
        Assert.Matches(",Options,""two<CR><LF>lines"",Lead,,,,,,""say 'hi' x{991}\.\.\. \[Trimmed\]""$", last)
    End Sub

    <Fact>
    Public Sub InputBoxGivesTheTextOrTheStartingValue()
        ' OK gives the text typed; OK on an empty box, or Cancel, gives the starting value.
        For Each c In {({"new", "OK"}, "new"), ({"", "OK"}, "start"), ({"new", "Cancel"}, "start")}
            Using box As New InputBoxDTform With {.UserString = "start"}
                box.Show()
                box.txtTextBoxText.Text = c.Item1(0)
                If c.Item1(1) = "OK" Then box.uIButtonOK.PerformClick() Else box.uIButtonCancel.PerformClick()
                Assert.Equal(c.Item2, box.UserString)
            End Using
        Next
    End Sub
End Class
