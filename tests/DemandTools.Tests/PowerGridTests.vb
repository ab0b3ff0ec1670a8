' PowerGrid: records of the stand-in in a grid, edited, posted, deleted, merged, converted and saved
' to a file; its scenarios save and load. Modal windows are answered by a timer (Answering).
Imports DemandTools

Public Class PowerGridTests

    ''' <summary>The tool as the main window opens it (hst_snMain.ShowPowerGridAsync).</summary>
    Friend Shared Function OpenGrid() As PowerGrid
        ' EnsureLoggedIn logs in only on the first call of the run, sets the trial state each
        ' time, and shows the main window again if a batch run of an earlier test closed it; it
        ' must come before the main window is read.
        ProgramSession.EnsureLoggedIn()
        ' The default instance from My.Forms, so each test reaches the same main window, and the
        ' same PowerGRID1 control, while that window lives.
        Dim main As hst_snMain = DemandTools.My.MyProject.Forms.hst_snMain
        ' The start sets the start page's address (none here) before the main window opens.
        If StartupGlobals.DTGlobalPrims.TodayScreenURL Is Nothing Then StartupGlobals.DTGlobalPrims.TodayScreenURL = ""
        If Not main.Visible Then main.Show()
        main.ShowPowerGridAsync()
        Return main.PowerGRID1
    End Function

    ''' <summary>
    ''' Runs act while each modal window that opens goes to the first answer that takes it (returns
    ''' True); the others (message boxes) are answered Yes. Returns the texts of the messages. Windows
    ''' open before act are left alone.
    ''' </summary>
    Friend Shared Function Answering(act As Action, ParamArray answers As Func(Of Form, Boolean)()) As List(Of String)
        ' The handled set starts with every window already open, so HashSet.Add returns False for
        ' them and they are never answered; each later window is also answered at most once, even
        ' if it stays open.
        Dim seen As New List(Of String), handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        ' A forms timer with a Tick event fires on the UI thread through the message loop, and a
        ' modal window runs its own loop, so ticks keep firing while act is blocked inside
        ' ShowDialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' A snapshot, because an answer can open or close windows and so
                               ' change OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If Not f.Modal OrElse Not f.Visible OrElse Not handled.Add(f) Then Continue For
                                   ' Answers are tried in the order given and Any stops at the
                                   ' first that returns True; a window taken this way is neither
                                   ' recorded nor answered Yes.
                                   If answers.Any(Function(a) a(f)) Then Continue For
                                   Dim fi = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   ' The recorded text is a DtMsgBox's MessageText, else a private
                                   ' msgbox_text field found by reflection on the window's type,
                                   ' else the window's title.
                                   seen.Add(If(TypeOf f Is DtMsgBox, DirectCast(f, DtMsgBox).MessageText, If(fi Is Nothing, f.Text, CStr(fi.GetValue(f)))))
                                   ' Setting DialogResult on a modal form closes it and makes its
                                   ' ShowDialog return Yes.
                                   f.DialogResult = DialogResult.Yes
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' Stopped in Finally, so a failing act does not leave a timer answering the windows of
            ' later tests.
            t.Stop()
        End Try
        ' Only windows answered Yes appear here; texts seen by the nested Answering calls inside
        ' answers are not included.
        Return seen
    End Function

    ''' <summary>Get Data: the download dialog filled with an object, fields and one condition.</summary>
    Private Shared Function Download(grid As PowerGrid, obj As String, fields As String(), field As String, op As String, value As String) As List(Of String)
        Return Answering(Sub()
                             ' Cleared first, so the condition given to Pump can only become True
                             ' through this download, not one from an earlier test.
                             grid.DataLoaded = False
                             grid.UiButtonGetData.PerformClick()
                             Pump(Function() grid.DataLoaded)
                         End Sub,
                         Function(f)
                             Dim d = TryCast(f, DownloadData)
                             If d Is Nothing Then Return False
                             d.DownloadObject = obj
                             d.FieldSelection1.SetFieldSelectData(fields)
                             ' A single condition; with "starts with" and a marker such as
                             ' "PG1a2b3c4d-", only this test's records match.
                             d.wc3.AddToWhere(field, op, value, True)
                             ' Nested, so the messages the download click raises are answered Yes;
                             ' this inner call skips the download dialog itself because it was
                             ' already open when the call started.
                             Answering(Sub() d.UiButtonDownload.PerformClick())
                             ' The dialog is closed only if the download left it open.
                             If d.Visible Then d.Close()
                             Return True
                         End Function)
    End Function

    ''' <summary>Answers a dialog of type T with a click on one of its buttons.</summary>
    Friend Shared Function Click(Of T As Form)(button As Func(Of T, Button)) As Func(Of Form, Boolean)
        Return Function(f)
                   If Not TypeOf f Is T Then Return False
                   ' The click runs under its own Answering, so windows it opens are answered Yes
                   ' instead of blocking.
                   Answering(Sub() button(DirectCast(CObj(f), T)).PerformClick())
                   Return True
               End Function
    End Function

    ''' <summary>Answers Mono's file dialog with a path.</summary>
    Friend Shared Function FileDialog(path As String) As Func(Of Form, Boolean)
        Return Function(f)
                   ' Matched by type name, because the file dialog's form classes are looked up by
                   ' their full-name prefix, not a public type.
                   If Not f.GetType.FullName.StartsWith("System.Windows.Forms.CommonDialog") Then Return False
                   ' The file name box is the first ComboBox of exactly that type with DropDown
                   ' style; First throws if the dialog has none.
                   f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   ' The same answer serves saving and opening, whichever of the two buttons the
                   ' dialog shows.
                   Answering(Sub() f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick())
                   Return True
               End Function
    End Function

    ''' <summary>New accounts (or leads) named marker + n, in Springfield; returns their ids.</summary>
    Friend Shared Function NewAccounts(marker As String, count As Integer, Optional type As String = "Account") As String()
        ProgramSession.EnsureLoggedIn()
        Dim doc As New Xml.XmlDocument
        ' For count 2 and marker "PG1a2b3c4d-", the names are "PG1a2b3c4d-1" and "PG1a2b3c4d-2"; a
        ' Lead gets LastName and Company, anything else gets Name and BillingCity.
        Dim recs = Enumerable.Range(1, count).Select(Function(i)
                                                         Dim n = doc.CreateElement(If(type = "Lead", "LastName", "Name")) : n.InnerText = marker & i
                                                         Dim c = doc.CreateElement(If(type = "Lead", "Company", "BillingCity")) : c.InnerText = "Springfield"
                                                         Return New salesforce.Sforce.sObject With {.type = type, .Any = {n, c}}
                                                     End Function).ToArray
        Return StartupGlobals.globalSforce.create(recs).Select(Function(r) r.id).ToArray
    End Function

    ''' <summary>A file in a folder of its own (a file dialog lists the folder it saves into).</summary>
    Friend Shared Function OutFile(name As String) As String
        ' CreateDirectory also succeeds when the folder exists, so every test shares one folder
        ' and the marker in the name keeps the files apart.
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "DemandTools.PowerGridTests")).FullName, name)
    End Function

    Friend Shared Function Marker() As String
        ' Eight hex digits of a new GUID, so each test's records can be told apart from all others
        ' by a "starts with" filter.
        Return "PG" & Guid.NewGuid.ToString("N").Substring(0, 8) & "-"
    End Function

    ''' <summary>A field of the stand-in's records (deleted ones are left out).</summary>
    Private Shared Function Server(field As String, ParamArray ids As String()) As String()
        ' The object type is taken from the first id alone, so at least one id is needed and all
        ' must be of that type; Nothing results are dropped, so the count of values is the count
        ' of surviving records.
        Return StartupGlobals.globalSforce.retrieve(field, If(ids(0).StartsWith("00Q"), "Lead", "Account"), ids).Where(Function(r) r IsNot Nothing).
            Select(Function(r) r.Any.First(Function(e) e.LocalName = field).InnerText).ToArray
    End Function

    ''' <summary>Calls a command of the grid's context menu as the menu does.</summary>
    Friend Shared Sub MenuCommand(tool As Control, handler As String, text As String)
        ' The private handler is found by name and invoked with a MenuItem carrying the command's
        ' text as sender, which is how one handler serves several commands.
        tool.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tool, {New MenuItem(text), EventArgs.Empty})
    End Sub

    ''' <summary>Post Data, answered Yes; returns the messages.</summary>
    Private Shared Function Post(grid As PowerGrid) As List(Of String)
        Return Answering(Sub()
                             grid.UiButtonPostData.PerformClick()
                             ' Post Data is finished once UpdateTimer is off, so the messages
                             ' gathered include its final report.
                             Pump(Function() Not grid.UpdateTimer.Enabled)
                         End Sub)
    End Function

    <Fact>
    Public Sub DownloadLoadsTheChosenRecords()
        Dim m = Marker(), ids = NewAccounts(m, 2)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "Phone", "BillingCity"}, "Name", "starts with", m)
        Assert.True(grid.DataLoaded)
        ' Sorted, because the order of the grid's rows is not what is tested.
        Assert.Equal({m & "1", m & "2"}, Enumerable.Range(0, grid.pGrid.RowCount).Select(Function(i) CStr(grid.pGrid.GetRow(i).Cells("Name").Value)).OrderBy(Function(n) n).ToArray)
    End Sub

    <Fact>
    Public Sub PostSendsAnEditedCell()
        Dim m = Marker(), ids = NewAccounts(m, 2)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "Phone"}, "Name", "starts with", m)
        Dim row = grid.pGrid.GetRow(0)
        ' Only row 0 is edited, so the confirmation counts 1 update although two records are
        ' loaded.
        row.BeginEdit() : row.Cells("Phone").Value = "555-0101" : row.EndEdit()
        Dim msgs = Post(grid)
        Assert.Contains("You are about to update 1 records and delete 0 records.  Continue?", msgs)
        Assert.StartsWith("PowerGrid Post Data is complete and there were 0 errors", msgs.Last)
        ' The value is read back from the server by the edited row's own Id.
        Assert.Equal("555-0101", Server("Phone", CStr(row.DataRow("Id")))(0))
    End Sub

    <Fact>
    Public Sub MarkedRowsAreDeletedOnPost()
        Dim m = Marker(), ids = NewAccounts(m, 3)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name"}, "Name", "starts with", m)
        grid.pGrid.SelectedItems.Clear()
        ' Rows 0 and 1 in column 1, so two of the three records are marked, leaving one on the
        ' server and one row in the grid.
        grid.pGrid.SelectCellRange(0, 1, 1, 1)
        MenuCommand(grid, "RowEvents_rowEvents_click", "Mark for deletion")
        Dim msgs = Post(grid)
        Assert.Contains("You are about to update 0 records and delete 2 records.  Continue?", msgs)
        Assert.Single(Server("Name", ids))
        Assert.Equal(1, grid.pGrid.RowCount)
    End Sub

    <Fact>
    Public Sub EditSetsTheColumnOfTheSelectedRows()
        Dim m = Marker(), ids = NewAccounts(m, 3)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "Phone"}, "Name", "starts with", m)
        ' The position of the Phone column, so the selection covers Phone in rows 0 and 1 and the
        ' third record keeps its value.
        Dim col = grid.pGrid.CurrentTable.Columns("Phone").Position
        grid.pGrid.SelectedItems.Clear()
        grid.pGrid.SelectCellRange(0, col, 1, col)
        Answering(Sub() MenuCommand(grid, "SalesforceEdit_Click", "Edit"),
                  Function(f)
                      Dim c = TryCast(f, MassEffectSetConstant)
                      If c Is Nothing Then Return False
                      c.TbValue.Text = "555-0123"
                      Answering(Sub() c.UiButtonAddConstant.PerformClick())
                      Return True
                  End Function)
        Post(grid)
        Assert.Equal(2, Server("Phone", ids).Count(Function(p) p = "555-0123"))
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesTheMatchingCells()
        Dim m = Marker(), ids = NewAccounts(m, 2)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        MenuCommand(grid, "FindInGrid_Click", "Find/Replace in Grid")
        Dim fr = grid.FindReplaceGridEx1
        fr.TextBoxFind.Text = "field"
        fr.TextBoxReplace.Text = "dale"
        Dim msgs = Answering(Sub() fr.UiButtonReplaceAll.PerformClick())
        ' "Springfield" holds "field" once in each of two rows, all in BillingCity, so 2 cells in
        ' 1 column.
        Assert.Equal({"Replace All updated 2 cells in 1 column(s)"}, msgs)
        Assert.Equal({"Springdale", "Springdale"}, Enumerable.Range(0, 2).Select(Function(i) CStr(grid.pGrid.GetRow(i).Cells("BillingCity").Value)).ToArray)
    End Sub

    <Fact>
    Public Sub ReplaceAllWithMatchCaseChangesOnlyThatCase()
        Dim m = Marker(), doc As New Xml.XmlDocument
        Dim n = doc.CreateElement("Name") : n.InnerText = m & "1"
        ' With match case on, "Field field" keeps "Field" and only the lower-case word becomes
        ' "dale", giving one changed cell.
        Dim c = doc.CreateElement("BillingCity") : c.InnerText = "Field field"
        ProgramSession.EnsureLoggedIn()
        StartupGlobals.globalSforce.create({New salesforce.Sforce.sObject With {.type = "Account", .Any = {n, c}}})
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        MenuCommand(grid, "FindInGrid_Click", "Find/Replace in Grid")
        Dim fr = grid.FindReplaceGridEx1
        fr.TextBoxFind.Text = "field"
        fr.TextBoxReplace.Text = "dale"
        fr.UiCheckBoxMatchCase.Checked = True
        Dim msgs = Answering(Sub() fr.UiButtonReplaceAll.PerformClick())
        Assert.Equal({"Replace All updated 1 cells in 1 column(s)"}, msgs)
        Assert.Equal("Field dale", CStr(grid.pGrid.GetRow(0).Cells("BillingCity").Value))
    End Sub

    <Fact>
    Public Sub SaveGridWritesTheRecordsToAFile()
        Dim m = Marker(), ids = NewAccounts(m, 2), file = OutFile(m & "grid.csv")
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        Dim msgs = Answering(Sub() grid.UiButtonExportData.PerformClick(), FileDialog(file),
                             Click(Of SaveGridChoice)(Function(c) c.UiButtonSaveDataFile))
        Assert.Equal({"Export data file has been save as: file://" & file}, msgs)
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains(m & "1", text)
        Assert.Contains("Springfield", text)
    End Sub

    <Fact>
    Public Sub ScenarioSavesAndLoads()
        Dim m = Marker(), ids = NewAccounts(m, 2), file = OutFile(m & "scenario.PGxml")
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        Answering(Sub() grid.UiButtonSaveScenario.PerformClick(), FileDialog(file))
        Assert.Equal(file, grid.CurrentScenarioFile)
        ' Clearing the scenario resets DataLoaded, so the assertions below show the load brought
        ' the records back.
        grid.UiButtonClearScenario.PerformClick()
        Assert.False(grid.DataLoaded)
        Answering(Sub()
                      grid.UiButtonLoadScenario.PerformClick()
                      Pump(Function() grid.DataLoaded)
                  End Sub, FileDialog(file), Click(Of DownloadData)(Function(d) d.UiButtonDownload))
        Assert.Equal(2, grid.pGrid.RowCount)
        Assert.Equal(file, grid.CurrentScenarioFile)
        ' PowerGrid has no batch run: the command line refuses its scenarios.
        Dim cmd As New Utility.CommandParser({"DemandTools.exe", file})
        Assert.True(cmd.MIsScenarioError)
        Assert.Equal("Incorrect extension for scenario", cmd.MScenarioError)
    End Sub

    <Fact>
    Public Sub SortKeepsTheGridFieldsWhenScenarioLoadsAreCancelled()
        Dim m = Marker(), ids = NewAccounts(m, 1), file = OutFile(m & "scenario.PGxml")
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        Answering(Sub() grid.UiButtonSaveScenario.PerformClick(), FileDialog(file))
        ' Each time the download dialog of the loaded scenario is closed unused: the grid stays.
        For i = 1 To 2
            Answering(Sub() grid.UiButtonLoadScenario.PerformClick(), FileDialog(file),
                      Function(f)
                          If Not TypeOf f Is DownloadData Then Return False
                          f.Close()
                          Return True
                      End Function)
        Next
        Assert.Equal(1, grid.pGrid.RowCount)
        ' "None" comes first, then Id, the downloaded fields and PG_Score.
        Assert.Equal({"None", "Id", "Name", "BillingCity", "PG_Score"}, grid.SortOrder1.SortColumn1.SortField.Items.Cast(Of Janus.Windows.EditControls.UIComboBoxItem).Select(Function(i) i.Text).ToArray)
    End Sub

    <Fact>
    Public Sub MergeRowsLeavesOneRecord()
        Dim m = Marker(), ids = NewAccounts(m, 2)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "BillingCity"}, "Name", "starts with", m)
        grid.pGrid.SelectedItems.Clear()
        ' Rows 0 and 1 are both selected, so the two accounts are merged into one.
        grid.pGrid.SelectCellRange(0, 1, 1, 1)
        Dim msgs = Answering(Sub()
                                 MenuCommand(grid, "CustomMerge_Click", "Merge Rows")
                                 ' The merge is finished once dupeTimer is off, so its final
                                 ' message is the last one seen.
                                 Pump(Function() Not grid.dupeTimer.Enabled)
                             End Sub, Click(Of STD_UserLevelDedupe)(Function(d) d.UiButtonOK))
        Assert.Equal("2 Accounts were merged into 1 Account with 0 errors", msgs.Last)
        Assert.Single(Server("Name", ids))
        Assert.Equal(1, grid.pGrid.RowCount)
    End Sub

    <Fact>
    Public Sub ConvertLeadsConvertsTheSelectedLead()
        Dim m = Marker(), ids = NewAccounts(m, 2, "Lead")
        Dim grid = OpenGrid()
        Download(grid, "Lead", {"LastName", "Company"}, "LastName", "starts with", m)
        grid.pGrid.SelectedItems.Clear()
        grid.pGrid.SelectCellRange(0, 1, 0, 1)
        ' Read before converting, because the converted lead's row leaves the grid.
        Dim converted = CStr(grid.pGrid.GetRow(0).DataRow("Id"))
        Dim msgs = Answering(Sub() MenuCommand(grid, "RowEvents_rowEvents_click", "Convert Leads"), Click(Of LeadConvertInfo)(Function(d) d.UiButtonConvert))
        Assert.Equal("Lead(s) converted and there were: 0 Errors", msgs.Last)
        ' The values follow the order of the ids passed: the converted lead first, then the other
        ' one.
        Assert.Equal({"true", "false"}, Server("IsConverted", converted, ids.First(Function(i) i <> converted)))
        Assert.Equal(1, grid.pGrid.RowCount)
    End Sub

    <Fact>
    Public Sub GetDataAndPostRefuseWhatTheyCannotDo()
        Dim grid = OpenGrid()
        Dim inDialog As New List(Of String)
        Answering(Sub() grid.UiButtonGetData.PerformClick(),
                  Function(f)
                      Dim d = TryCast(f, DownloadData)
                      If d Is Nothing Then Return False
                      ' Each click below meets the next check: no object, then no selection
                      ' condition, then no fields, in the order the messages are asserted.
                      d.UiComboBoxChangeObject.Text = ""
                      inDialog.AddRange(Answering(Sub() d.UiButtonUseObject.PerformClick()))
                      d.DownloadObject = "Account"
                      inDialog.AddRange(Answering(Sub() d.UiButtonDownload.PerformClick()))
                      d.wc3.AddToWhere("Name", "=", "x", True)
                      inDialog.AddRange(Answering(Sub() d.UiButtonDownload.PerformClick()))
                      d.Close()
                      Return True
                  End Function)
        Assert.Equal({"You must first select an object that you want to update", "You must define a selection criteria", "You must select at least one field to download"}, inDialog)
        Dim m = Marker(), ids = NewAccounts(m, 1)
        Download(grid, "Account", {"Name", "Phone"}, "Name", "starts with", m)
        ' An edit typed back to the original value is no change.
        Dim row = grid.pGrid.GetRow(0)
        row.BeginEdit() : row.Cells("Phone").Value = "555-0199" : row.EndEdit()
        ' The new account had no Phone, so DBNull is its original value and the row counts as
        ' unchanged.
        row.BeginEdit() : row.Cells("Phone").Value = DBNull.Value : row.EndEdit()
        Assert.Equal({"No data to post"}, Post(grid))
    End Sub

    <Fact>
    Public Sub JunkFilterMarksTheRowsScoringAboveItsThreshold()
        Dim m = Marker(), ids = NewAccounts(m, 3)
        Dim grid = OpenGrid()
        Download(grid, "Account", {"Name", "Phone"}, "Name", "starts with", m)
        ' Sorted by name, so rows(0) ends in 1, rows(1) in 2 and rows(2) in 3.
        Dim rows = Enumerable.Range(0, 3).Select(Function(i) grid.pGrid.GetRow(i)).OrderBy(Function(r) CStr(r.Cells("Name").Value)).ToArray
        grid.ExplorerBar1.Groups.Item("256").Expanded = True ' Filters and Scoring
        rows(0).BeginEdit() : rows(0).Cells("Phone").Value = "555-0100" : rows(0).EndEdit()
        rows(1).BeginEdit() : rows(1).Cells("Phone").Value = "n/a" : rows(1).EndEdit()
        ' In the filter editor: a name ending in 1 or 2 (a row filter) and a phone without a digit (a
        ' pattern; blanks never score) are worth 1 each; rows scoring over 1 are marked.
        Answering(Sub() grid.JunkFilterUI1.UiButtonEditJunkFilter.PerformClick(),
                  Function(f)
                      Dim j = TryCast(f, JunkFilter)
                      If j Is Nothing Then Return False
                      Dim t = j.GridDataSet.Tables(j.CurrentFilter)
                      ' The current filter's rows are cleared so only the two rules below score.
                      t.Rows.Clear()
                      For Each r In {({"Name", "Ends With", "1|2"}), ({"Phone", "Contains No Digit", ""})}
                          Dim n = t.NewRow : n("sfdcObject") = "Account" : n("Field") = r(0) : n("Filter") = r(1) : n("Value") = r(2) : t.Rows.Add(n)
                      Next
                      ' Worked scores: row 0 gets 1 for the name and 0 for a phone with digits, so
                      ' 1; row 1 gets 1 and 1 for "n/a", so 2; row 2 gets 0 and nothing for a
                      ' blank phone. Only row 1 is over 1.
                      j.ScoreValue = 1
                      Answering(Sub() j.UiButtonOK.PerformClick())
                      Return True
                  End Function)
        Assert.Empty(Answering(Sub() grid.JunkFilterUI1.UiButtonApplyJunkFilter.PerformClick()))
        Assert.Equal({1, 2, 0}, rows.Select(Function(r) CInt(r.DataRow("PG_Score"))).ToArray)
        ' Only the marked row carries the tool's selection set index; the others hold -1.
        Assert.Equal({-1, grid.JunkFilterUI1.SelectionSetIndex, -1}, rows.Select(Function(r) CInt(r.DataRow("AlvoRix__SelectionSet"))).ToArray)
    End Sub

End Class
