' MassBackup and BulkBackup (MassBulkBackup): chosen objects backed up through Bulk API query jobs
' into CSV files; scenarios save, load and run in batch. The Access targets need OLE DB, which Mono
' lacks, so only their checks before it are tested.
Imports DemandTools

''' <summary>Runs the modal dialogs of a tool as a user would (Backup and ReportEdit tests).</summary>
Friend Module ToolDialogs
    ''' <summary>
    ''' Runs DoEvents every 20 ms until done is true or the time runs out. It returns False on
    ''' timeout instead of throwing. After the deadline it checks once more, so a condition that
    ''' turned true during the last sleep still counts.
    ''' </summary>
    Friend Function Pump(done As Func(Of Boolean), Optional seconds As Double = 20) As Boolean
        Dim stopAt As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < stopAt
        Return done()
    End Function

    ''' <summary>Runs act and answers each dialog it opens, once: file and folder dialogs with path,
    ''' the program's own forms with answer, message boxes with Yes/OK. Returns the messages shown.</summary>
    Friend Function Answering(act As Action, Optional path As String = "", Optional answer As Action(Of Form) = Nothing) As List(Of String)
        ' ticks counts, for each modal form, how many timer ticks have seen it. This lets a form
        ' be handled on its first tick and, for library dialogs, again every tenth tick.
        Dim seen As New List(Of String), ticks As New Dictionary(Of Form, Integer)
        Dim t As New Timer With {.Interval = 100}
        Dim handle = Sub(f As Form)
                         Dim all = f.Controls.Cast(Of Control).ToList
                         ' Message-box forms are recognised by this non-public field. For any
                         ' other form the lookup gives Nothing.
                         Dim msg = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                         ' DtMsgBox is tested first and closed with OK. Other forms that carry
                         ' message text are answered Yes.
                         If TypeOf f Is DtMsgBox Then
                             seen.Add(CType(f, DtMsgBox).MessageText)
                             f.DialogResult = DialogResult.OK
                         ElseIf msg IsNot Nothing Then
                             seen.Add(CStr(msg.GetValue(f)))
                             f.DialogResult = DialogResult.Yes
                         ElseIf f.GetType.Assembly Is GetType(Form).Assembly Then
                             Dim name = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                             If name IsNot Nothing Then name.Text = path
                             all.OfType(Of Button).First(Function(b) {"OK", "Save", "Open"}.Contains(b.Text)).PerformClick()
                         Else
                             ' answer defaults to Nothing, so a caller whose act opens one of the
                             ' program's own forms must pass it.
                             answer(f)
                         End If
                     End Sub
        ' Answered after the tick returns, so that a dialog the answer opens gets ticks too; a file
        ' dialog still open a second later (after its own message) is answered again.
        AddHandler t.Tick, Sub()
                               ' The list is copied first, because answering a dialog closes it
                               ' and changes OpenForms.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If Not f.Modal OrElse Not f.Visible Then Continue For
                                   Dim n As Integer
                                   ticks.TryGetValue(f, n)
                                   ticks(f) = n + 1
                                   ' AndAlso binds tighter than OrElse, so every dialog is
                                   ' answered on its first tick (n = 0). Only library dialogs are
                                   ' answered again at n = 10, 20 and so on, which is about one
                                   ' second apart at 100 ms.
                                   If n = 0 OrElse n Mod 10 = 0 AndAlso f.GetType.Assembly Is GetType(Form).Assembly Then f.BeginInvoke(handle, f)
                               Next
                           End Sub
        ' The timer runs on the UI thread, so it ticks only while act pumps messages, for example
        ' inside a modal dialog or Pump.
        t.Start()
        Try
            act()
        Finally
            ' Stopping in Finally keeps a failed act from leaving the timer to answer dialogs of
            ' later tests.
            t.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>The tool docked in a shown window, as hst_snMain shows it.</summary>
    Friend Function Hosted(Of T As Control)(tool As T) As T
        ' The session is logged in before the tool is shown, because tools such as MassBulkBackup
        ' query the server when they load.
        ProgramSession.EnsureLoggedIn()
        Dim host As New Form With {.Width = 1000, .Height = 700}
        tool.Dock = DockStyle.Fill
        host.Controls.Add(tool)
        host.Show()
        Return tool
    End Function

    ''' <summary>A left click on the field's node, as the user picks a field in a field tree.</summary>
    Friend Sub ClickField(tree As FieldTree, key As String)
        ' The node is selected first so that its Bounds are known. Then a mouse-down is raised
        ' inside it, 2 px in and halfway down. For example, Y = 40 and Height = 16 gives y = 48.
        ' OnMouseDown is protected, so reflection calls it, and the tree's own mouse handlers run.
        tree.ft_SelectField(key)
        Dim b As Drawing.Rectangle = tree.TreeViewField.SelectedNode.Bounds
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            tree.TreeViewField, {New MouseEventArgs(MouseButtons.Left, 1, b.X + 2, b.Y + b.Height \ 2, 0)})
    End Sub

    Friend Function NewFolder() As String
        ' A GUID in "N" format names the folder, so tests never share an output folder.
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "backup" & Guid.NewGuid.ToString("N"))).FullName
    End Function
End Module

Public Class BackupTests

    ''' <summary>As ShowMassBulkBackupAsync opens it.</summary>
    Private Shared Function OpenBulkBackup(ParamArray objects As String()) As MassBulkBackup
        Dim tool = Hosted(New MassBulkBackup)
        tool.mcLoad()
        For Each o In objects
            ' IndexOf gives -1 for a name that mcLoad did not list, and SetItemChecked then
            ' throws. Every object passed must therefore be offered.
            tool.CLBObjects.SetItemChecked(tool.CLBObjects.Items.IndexOf(o), True)
        Next
        Return tool
    End Function

    Private Shared Function ServerIds(sObject As String) As String()
        ' Both sides are sorted the same way, so the comparison with the CSV ignores the order of
        ' rows.
        Return StartupGlobals.globalSforce.query("SELECT Id FROM " & sObject).records.Select(Function(r) r.Id).OrderBy(Function(i) i).ToArray
    End Function

    ''' <summary>Column values of each CSV record after the header.</summary>
    Private Shared Function CsvRows(file As String, separator As String, encoding As Text.Encoding) As List(Of String())
        Dim rows As New List(Of String())
        Using p As New FileIO.TextFieldParser(file, encoding) With {.Delimiters = {separator}, .HasFieldsEnclosedInQuotes = True}
            ' The first ReadFields drops the header row. Quoted fields keep any separator they
            ' contain in one value.
            p.ReadFields()
            While Not p.EndOfData
                rows.Add(p.ReadFields)
            End While
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub BulkBackupWritesChosenObjectsToCsvFiles()
        Dim tool = OpenBulkBackup("Profile", "UserRole")
        Dim dir = NewFolder()
        tool.UiRadioButtonCSV.Checked = True
        tool.UiComboBoxCSVsep.Text = "Tab"
        tool.FolderBrowser.SelectedPath = dir
        ' The folder is chosen through the tool's own button, with its dialog answered with dir.
        Answering(Sub() tool.UiButtonSelectFile.PerformClick(), dir)
        Dim msgs = Answering(Sub()
                                 tool.UiButtonExport.PerformClick()
                                 ' Pump runs inside act so that the completion message, shown
                                 ' while the export runs, is answered. Single then requires
                                 ' exactly one message.
                                 Pump(Function() tool.LabelStatus.Text = "Done", 60)
                             End Sub)
        Assert.StartsWith("BulkBackup completed and there were 0 tables that did not backup.", msgs.Single)
        For Each o In {"Profile", "UserRole"}
            ' The first column of each row is taken as the record Id.
            Dim ids = CsvRows(IO.Path.Combine(dir, o & ".csv"), vbTab, Text.Encoding.Default).Select(Function(r) r(0)).OrderBy(Function(i) i)
            Assert.Equal(ServerIds(o), ids)
        Next
    End Sub

    <Fact>
    Public Sub BulkBackupScenarioSavesAndRunsInBatch()
        Dim tool = OpenBulkBackup("LeadStatus")
        Dim dir = NewFolder(), scenario = IO.Path.Combine(dir, "statuses.BBxml")
        tool.UiRadioButtonCSV.Checked = True
        tool.UiCheckBoxAppendDate.Checked = True
        Answering(Sub() tool.UiButtonSaveScenario.PerformClick(), scenario)
        Assert.Equal(scenario, tool.CurrentScenarioFile)

        ' As the start hands a .bbxml command line to the tool (hst_snMain.RunScenarioAsync).
        Dim cmd As New Utility.CommandParser({"DemandTools.exe", scenario, dir, "unicode"})
        Assert.Equal(".bbxml", cmd.ScenarioExtension)
        Dim batch = OpenBulkBackup()
        ' A load-only command line would load the scenario without running it.
        batch.BatchMode = Not cmd.LoadOnly
        batch.RunBatch(cmd.ExportFile, cmd.ScenarioFile, cmd.Encoding)
        Assert.True(Pump(Function() batch.LabelStatus.Text = "Done", 60))
        ' With the append-date option, the files go into a subfolder named after today's date in
        ' yyyyMMdd form.
        Dim file = IO.Path.Combine(dir, Now.ToString("yyyyMMdd"), "LeadStatus.csv")
        ' FF FE is the UTF-16 little-endian byte order mark, which matches the "unicode" encoding
        ' given on the command line.
        Assert.Equal({&HFF, &HFE}, IO.File.ReadAllBytes(file).Take(2).Select(Function(b) CInt(b)))
        Assert.Equal(ServerIds("LeadStatus"), CsvRows(file, ",", Text.Encoding.Unicode).Select(Function(r) r(0)).OrderBy(Function(i) i))
    End Sub

    <Fact>
    Public Sub BulkBackupShowsItsMessages()
        Dim tool = OpenBulkBackup()
        Dim msgs = Answering(Sub() tool.UiButtonExport.PerformClick())
        msgs.AddRange(Answering(Sub() tool.UiButtonSaveScenario.PerformClick()))
        ' The first two messages come with nothing checked, and this third one with a table but no
        ' target.
        tool.CLBObjects.SetItemChecked(0, True)
        msgs.AddRange(Answering(Sub() tool.UiButtonExport.PerformClick()))
        Assert.Equal({"You must select at least one table to export", "You must select at least one table to export or export all tables",
                      "You must provide a file or directory to export to"}, msgs)
    End Sub

    <Fact>
    Public Sub BulkTablesThatCannotLoadFail()
        ProgramSession.EnsureLoggedIn()
        Dim tables As New TableLoadDictionary With {.CsvDirectory = NewFolder()}
        ' add starts the load at once. The unknown object is already Failed when the next line
        ' runs, and LoadDone counts it as finished.
        tables.add("NoSuchObject__c")
        Assert.Equal(DTConstants.BulkLoadTableStatus.Failed, tables.bltItem("NoSuchObject__c").LoadStatus)
        Assert.Equal("Failed to create batch job", tables.bltItem("NoSuchObject__c").ErrorMsg)
        Assert.True(tables.LoadDone)
        Assert.Equal(1, tables.nonSuccessTables)

        ' A table built with no target database fails in LoadTable itself.
        Dim noTarget As New BulkAPI.BulkLoadTable With {.sfdcObject = "Account"}
        noTarget.LoadTable()
        Assert.Equal("No database name given", noTarget.ErrorMsg)
    End Sub

    <Fact>
    Public Sub BulkTableWhoseCsvCannotBeWrittenFails()
        ProgramSession.EnsureLoggedIn()
        Dim dir = NewFolder()
        Dim tables As New TableLoadDictionary With {.CsvDirectory = dir}
        tables.add("UserRole")
        Dim table = tables.bltItem("UserRole")
        ' BatchDoneHold is the state reached before the rows are written. The folder is still
        ' empty then, so Directory.Delete succeeds.
        Assert.True(Pump(Function() table.LoadStatus = DTConstants.BulkLoadTableStatus.BatchDoneHold, 30))
        ' The folder is gone by the time the rows are written.
        IO.Directory.Delete(dir)
        table.ProcessTableLoad()
        Assert.True(Pump(Function() tables.LoadDone, 30))
        Assert.Equal(DTConstants.BulkLoadTableStatus.Failed, table.LoadStatus)
        Assert.Equal(1, tables.nonSuccessTables)
    End Sub

    <Fact>
    Public Sub MassBackupOffersQueryableObjectsAndShowsItsMessages()
        Dim tool = Hosted(New MassBackup)
        tool.mcLoad()
        Dim offered = tool.CLBObjects.Items.Cast(Of String).ToList
        Assert.Contains("Account", offered)
        Assert.DoesNotContain("Attachment", offered)
        ' With export-all unchecked, an empty selection becomes an error instead of meaning every
        ' table.
        tool.CheckBoxExportAll.Checked = False
        Dim msgs = Answering(Sub() tool.ButtonExport.PerformClick())
        tool.CLBObjects.SetItemChecked(offered.IndexOf("Account"), True)
        msgs.AddRange(Answering(Sub() tool.ButtonExport.PerformClick()))
        Assert.Equal({"You must select at least one table to export", "You must provide a file to export to"}, msgs)
    End Sub

    <Fact>
    Public Sub FolderTreeListsEachFolderOnce()
        Dim dir = NewFolder()
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "a", "b"))
        Dim found As New ArrayList
        ' found gets the root first and then each subfolder below it, depth first, each one once.
        util.getAllSubs(dir, found)
        Assert.Equal({dir, IO.Path.Combine(dir, "a"), IO.Path.Combine(dir, "a", "b")}, found.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SavingOverALongerFileLeavesOnlyTheNewContent()
        Dim file = IO.Path.Combine(NewFolder(), "result.csv")
        IO.File.WriteAllText(file, "old content that is longer")
        ' Both savers truncate the target, so the file holds exactly "new" and none of the longer
        ' old text after it.
        util.SaveStreamToFile(New IO.MemoryStream(Text.Encoding.ASCII.GetBytes("new")), file)
        Assert.Equal("new", IO.File.ReadAllText(file))
        IO.File.WriteAllText(file, "old content that is longer")
        util.SaveMemoryStream(New IO.MemoryStream(Text.Encoding.ASCII.GetBytes("new")), file)
        Assert.Equal("new", IO.File.ReadAllText(file))
    End Sub
End Class
