' ReportEdit (ReportCtl_28): report folders, reports and their dashboard links listed through the
' Metadata API; reports moved, renamed and deleted; scenarios load their selection and save it.
' (ReportUtility draws no chart, and CommandParser names no ReportEdit scenario for batch runs.)
Imports DemandTools
Imports MD = DemandTools.SalesforceMetaData_39

Public Class ReportEditTests

    ''' <summary>A new report in the folder, deployed through the Metadata API; returns its full name.</summary>
    Private Shared Function NewReport(folder As String, devName As String) As String
        ' The Metadata service uses the URL and session id from the globals, so the callers log in
        ' before calling NewReport.
        Dim md As New MD.MetadataService With {.Url = StartupGlobals.DTGlobalPrims.MetaDataURL,
            .SessionHeaderValue = New MD.SessionHeader With {.sessionId = StartupGlobals.DTGlobalPrims.MetaDataSessionID}}
        Dim ms As New IO.MemoryStream
        Using z As New Ionic.Zip.ZipFile
            ' A deploy zip with a single report under reports/<folder>/<name>.report; its name
            ' element is the developer name.
            z.AddEntry("reports/" & folder & "/" & devName & ".report", "<Report xmlns=""http://soap.sforce.com/2006/04/metadata""><name>" & devName &
                       "</name><reportType>LeadList</reportType></Report>")
            z.Save(ms)
        End Using
        ' The deploy id is checked with details requested, and the deploy must have succeeded.
        Assert.True(md.checkDeployStatus(md.deploy(ms.ToArray, New MD.DeployOptions).id, True).success)
        ' "folder/devName" is the full name the grid's fullName column uses.
        Return folder & "/" & devName
    End Function

    ''' <summary>Name and folder label of the report in the stand-in, or "deleted".</summary>
    Private Shared Function ServerReport(devName As String) As String
        Dim q = StartupGlobals.globalSforce.query("SELECT Name, FolderName FROM Report WHERE DeveloperName = '" & devName & "'")
        ' The record's field values are joined by "|", so a report gives "Name|FolderName", for
        ' example "Renamed X|Sales Reports".
        Return If(q.size = 0, "deleted", String.Join("|", q.records(0).Any.Select(Function(e) e.InnerText)))
    End Function

    ''' <summary>Runs act (which opens the report selection) and waits for the grid's data.</summary>
    Private Shared Sub LoadReports(tool As ReportCtl_28, act As Action, Optional scenario As String = "")
        ' Clearing the metadata first means the wait below can only be met by the load this call
        ' starts.
        tool.SfdcReportMetaData = Nothing
        Answering(Sub()
                      act()
                      ' The data is loaded once SfdcReportMetaData is filled and the status
                      ' display is hidden again, with 30 as the limit.
                      Assert.True(Pump(Function() tool.SfdcReportMetaData IsNot Nothing AndAlso Not tool.StatusReport.Visible, 30))
                  End Sub, scenario, Sub(f) CType(f, SelectReport).uIButtonGetReports.PerformClick())
    End Sub

    ''' <summary>As ShowReportEdit28Async opens it.</summary>
    Private Shared Function OpenReportEdit() As ReportCtl_28
        Dim tool = Hosted(New ReportCtl_28)
        tool.ControlStartup()
        Return tool
    End Function

    <Fact>
    Public Sub ListsReportsWithFoldersAndDashboardLinks()
        Dim tool = OpenReportEdit()
        ' StartGettingMeta opens the report selection; its Get Reports button is clicked to load
        ' every report.
        LoadReports(tool, AddressOf tool.StartGettingMeta)
        Dim reports = tool.SfdcReportMetaData.Tables("Report")
        Dim pipeline = reports.Select("fullName = 'Sales_Reports/Open_Pipeline'").Single
        ' The folder column holds the developer name with underscores, unlike the label with
        ' spaces that ServerReport reads.
        Assert.Equal({"Open Pipeline", "Sales_Reports", "Open opportunities by stage"}, {pipeline("Name"), pipeline("reportFolder"), pipeline("Description")})
        Assert.True(CBool(pipeline("linkedReport")))
        ' linkedObjectIds is the key into SfdcDashboardListing of the dashboard that uses the
        ' report.
        Assert.Equal("Company_Dashboards/Sales_Overview", tool.SfdcDashboardListing(CStr(pipeline("linkedObjectIds"))).Fullname)
        Assert.False(CBool(reports.Select("fullName = 'Marketing_Reports/Campaign_Leads'").Single()("linkedReport")))
        Assert.Contains("Marketing_Reports", tool.SfdcFolderInformation.ReportFolderNames)

        Dim msgs = Answering(Sub() tool.UiButtonChangeDirectoryChecked.PerformClick())
        msgs.AddRange(Answering(Sub() tool.UiButtonUpdateReports.PerformClick()))
        ' With no report checked, both the move and the update are refused, one message each.
        Assert.Equal({"No Reports are selected", "No updates or deletions to process"}, msgs)
    End Sub

    <Fact>
    Public Sub MovesRenamesAndDeletesReports()
        ProgramSession.EnsureLoggedIn()
        Dim tag = "Edit" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Three reports per run, told apart by the unique tag and the suffix.
        For Each n In {"_move", "_rename", "_delete"}
            NewReport("Sales_Reports", tag & n)
        Next
        Dim tool = OpenReportEdit()
        LoadReports(tool, AddressOf tool.StartGettingMeta)
        Dim reportRow = Function(n As String) tool.SfdcReportMetaData.Tables("Report").Select("developername = '" & tag & n & "'").Single

        ' CRMfusion__Use is the row's check box; only checked rows are moved by the folder dialog.
        reportRow("_move")("CRMfusion__Use") = True
        Answering(Sub() tool.UiButtonChangeDirectoryChecked.PerformClick(), answer:=Sub(f)
                                                                                   CType(f, NewReportFolder).UiComboBoxFolder.SelectedValue = "Marketing_Reports"
                                                                                   CType(f, NewReportFolder).UiButtonOK.PerformClick()
                                                                               End Sub)
        ' A new name typed into the grid's Name cell.
        Dim grid = tool.GridEXReport
        ' Groups are expanded so the report's row has a position in the grid to move to.
        grid.ExpandGroups()
        grid.Row = grid.GetRow(reportRow("_rename")).Position
        grid.CurrentColumn = grid.RootTable.Columns("Name")
        grid.EditMode = Janus.Windows.GridEX.EditMode.EditOn
        grid.SetValue("Name", "Renamed " & tag)
        ' UpdateData writes the edited cell back to the row behind it.
        grid.UpdateData()
        reportRow("_delete")("CRMfusion__Use") = True
        tool.UiButtonDeleteReports.PerformClick()

        Dim msgs = Answering(Sub() tool.UiButtonUpdateReports.PerformClick())
        ' The move and the rename both count as updates, so the run reports 2 updates and 1
        ' deletion.
        Assert.StartsWith("You are about to update 2 reports and delete 1 reports.", msgs(0))
        Assert.StartsWith("1 Reports deleted." & vbCrLf & vbCrLf & "2 Reports updated", msgs(1))
        ' Moved under its own name, now in the Marketing Reports folder.
        Assert.Equal(tag & "_move|Marketing Reports", ServerReport(tag & "_move"))
        Assert.Equal("Renamed " & tag & "|Sales Reports", ServerReport(tag & "_rename"))
        Assert.Equal("deleted", ServerReport(tag & "_delete"))
        ' The grid's row carries the new full name after the move.
        Assert.Equal("Marketing_Reports/" & tag & "_move", reportRow("_move")("fullName"))
    End Sub

    <Fact>
    Public Sub ScenarioLoadsItsConditionsAndSaves()
        ProgramSession.EnsureLoggedIn()
        Dim tag = "Scen" & Guid.NewGuid.ToString("N").Substring(0, 8)
        NewReport("Sales_Reports", tag & "_one")
        NewReport("Marketing_Reports", tag & "_two")
        Dim dir = NewFolder(), scenario = IO.Path.Combine(dir, "reports.xml"), saved = IO.Path.Combine(dir, "saved.xml")
        Dim where As New DataSet
        With where.Tables.Add("WhereCond").Columns
            ' The columns a ReportEdit scenario's condition table carries.
            .Add("Field") : .Add("Operator") : .Add("Value") : .Add("UseText", GetType(Boolean)) : .Add("GroupOrder", GetType(Integer))
        End With
        where.Tables(0).Rows.Add("Name", "starts with", tag, True, 1)
        Dim store As New DTdataStore
        ' ReportWhereUseAll is False, so the scenario's condition is used instead of all reports.
        Assert.True(store.SerializeToFile(New DTdataStore.ReportEdit With {.ReportWhereUseAll = False, .ReportWhereDataSet = where}, scenario, GetType(DTdataStore.ReportEdit)))

        Dim tool = OpenReportEdit()
        ' The scenario's file dialog is answered with its path, and the report selection is loaded
        ' from it.
        LoadReports(tool, Sub() tool.UiButtonLoadScenario.PerformClick(), scenario)
        ' Only the two tagged reports are listed, one in each folder, so the condition spans
        ' folders.
        Assert.Equal({tag & "_one", tag & "_two"}, tool.SfdcReportMetaData.Tables("Report").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("developername"))).OrderBy(Function(n) n))

        Answering(Sub() tool.UiButtonSaveScenario.PerformClick(), saved)
        Dim back As Object = Nothing
        Assert.True(store.DeSerializeFromFile(saved, back, GetType(DTdataStore.ReportEdit)))
        Assert.False(CType(back, DTdataStore.ReportEdit).ReportWhereUseAll)
        ' The saved SOQL holds "starts with" as a LIKE with a trailing %. The comparison ignores
        ' case.
        Assert.Contains("LIKE '" & tag & "%'", CType(back, DTdataStore.ReportEdit).ReportSOQL, StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub ReportChangesFollowTheirRules()
        ' A folder named like the start of the current one is still another folder.
        Dim toPrefix As New SingleReportToUpdate("00O", "Sales_Reports/Q1", "Sales", "", "Q1", False)
        Assert.True(toPrefix.RenameObject)
        Assert.Equal("Sales/Q1", toPrefix.NewFullName)
        ' When the report already sits in the target folder, no move is planned.
        Assert.False(New SingleReportToUpdate("00O", "Sales/Q1", "Sales", "", "Q1", True).RenameObject)

        ' Changes the stand-in refuses are counted as errors, not as done.
        ProgramSession.EnsureLoggedIn()
        Dim update As New UpdateMetaData39UsingUpdateCall
        update.AddUpdateMeta("00O000000000000", "Sales_Reports/No_Such_Report", "Marketing_Reports", "X", "", True)
        ' The update of a report that does not exist is marked as an error on its entry, keyed by
        ' full name.
        update.ForceInsertMeta()
        Assert.True(update.SingleReportsCol("Sales_Reports/No_Such_Report").HasError)
        Dim delete As New DeleteMetaData39
        delete.AddDeleteMata("Sales_Reports/No_Such_Report")
        delete.ForceDeleteMeta()
        Assert.Equal(1, delete.ErrorCount)
        ' The failed deletion is counted as an error, and no successful deletions are recorded.
        Assert.Null(delete.SuccessfulDeletions)
    End Sub
End Class
