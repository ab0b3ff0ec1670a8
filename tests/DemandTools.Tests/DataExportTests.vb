' DataExport: an object's records (chosen fields, conditions, deleted rows through queryAll) go to a
' file in the formats 009's DataTableExporter writes; its scenario saves, loads and runs in batch.
Imports DemandTools
Imports salesforce.Sforce

Public Class DataExportTests

    ''' <summary>
    ''' The folder is made once, when the class is first used. CreateDirectory does nothing if it
    ''' already exists.
    ''' </summary>
    Private Shared ReadOnly Dir As String = IO.Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "de-tests")).FullName

    ''' <summary>The export window as hst_snMain's batch entry makes it (RunScenarioAsync, ".dexml").</summary>
    Private Shared Function OpenExport(outFile As String) As DataExport
        ProgramSession.EnsureLoggedIn()
        Dim export As New DataExport
        export.BatchMode = True
        export.ShowPrompts = False
        export.BatchFileName = outFile
        ' These settings are made before Show, so the window starts in batch mode without prompts.
        export.schedData.EndOnBatchDone = False
        export.Show()
        Application.DoEvents()
        Return export
    End Function

    ''' <summary>Three accounts named marker + A/B/C; B is deleted.</summary>
    Private Shared Function Seed() As String
        ProgramSession.EnsureLoggedIn()
        ' The marker is "DE" plus eight hex digits of a GUID, so the "starts with" condition finds
        ' only this seed's records.
        Dim m As String = "DE" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim doc As New Xml.XmlDocument
        Dim recs = {"A", "B", "C"}.Select(Function(n)
                                              Dim nm = doc.CreateElement("Name") : nm.InnerText = m & " " & n
                                              Dim ind = doc.CreateElement("Industry") : ind.InnerText = "Energy"
                                              Return New sObject With {.type = "Account", .Any = {nm, ind}}
                                          End Function).ToArray
        Dim ids = StartupGlobals.globalSforce.create(recs).Select(Function(r) r.id).ToArray
        ' ids(1) is account B, the one removed. Only a query that includes deleted rows returns
        ' it.
        StartupGlobals.globalSforce.delete({ids(1)})
        Return m
    End Function

    ''' <summary>Chooses the object, fields and a "starts with" condition in the window and saves
    ''' the scenario as its Save button does.</summary>
    Private Shared Function SaveScenario(marker As String, deleted As Boolean, ParamArray fields As String()) As String
        Dim export = OpenExport("")
        export.ObjectType = "Account"
        export.FieldTree1.ft_SetCheckFields(fields)
        export.deRbUseConditions.Checked = True
        export.WhereCondition.AddToWhere("Name", "starts with", marker, True)
        export.UiCheckBoxDeleted.Checked = deleted
        Dim scenario As String = Path.Combine(Dir, marker & ".DExml")
        ' SaveMapping is non-public, so reflection calls it with the scenario path, as the Save
        ' button would.
        GetType(DataExport).GetMethod("SaveMapping", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(export, {scenario})
        export.Close()
        Return scenario
    End Function

    Private Shared Sub RunBatch(scenario As String, outFile As String)
        Dim export = OpenExport(outFile)
        export.dataExportBatch(scenario)
        ' Done is polled until the batch run ends, for at most 60 seconds.
        Assert.True(Pump(Function() export.Done, 60), "the export did not end")
    End Sub

    <Fact>
    Public Sub ExportsChosenFieldsWithDeletedRowsToCsv()
        Dim m = Seed()
        Dim outFile = Path.Combine(Dir, m & ".csv")
        RunBatch(SaveScenario(m, True, "Name", "Industry"), outFile)
        Dim lines = File.ReadAllLines(outFile)
        ' Four lines are the header plus A, B and C. B is present because deleted rows were
        ' included.
        Assert.Equal(4, lines.Length)
        Assert.Contains("industry", lines(0))
        Assert.Contains(lines, Function(l) l.Contains(m & " B"))
    End Sub

    <Fact>
    Public Sub ExportsToXlsxWithoutDeletedRows()
        Dim m = Seed()
        Dim outFile = Path.Combine(Dir, m & ".xlsx")
        ' Without deleted rows only A and C remain, and they are sorted before comparing because
        ' row order is not fixed.
        RunBatch(SaveScenario(m, False, "Name"), outFile)
        Dim reader As New DataStreams.Xlsx.XlsxReader(outFile)
        reader.Settings.HasHeaders = True
        Dim names As New List(Of String)
        While reader.ReadRecord()
            names.Add(CStr(reader("name")))
        End While
        Assert.Equal({m & " A", m & " C"}, names.OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub ScenarioWithoutFieldsWritesNoFileAndLogsWhy()
        Dim m = Seed()
        Dim outFile = Path.Combine(Dir, m & "-none.csv")
        Dim export = OpenExport(outFile)
        export.dataExportBatch(SaveScenario(m, False))
        ' The result is ignored. Three seconds only gives the run time to refuse before the file
        ' and log are checked.
        Pump(Function() export.Done, 3)
        Assert.False(File.Exists(outFile))
        ' The log is forced to disk before the file is read, so the refusal message is there.
        StartupGlobals.DTGlobalLogFile.ForceWriteLog()
        Assert.Contains("You must select at least one field to download", File.ReadAllText(StartupGlobals.DTGlobalLogFile.LogFileName))
        export.Close()
    End Sub

End Class
