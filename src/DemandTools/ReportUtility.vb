' Builds a one-table report DataSet from Salesforce report metadata and records which reports are
' named inside other metadata items. The AddReportsLinkedInDashboards overloads read each source
' item's XML from a retrieved metadata zip and add that item's Id to every report it names.
' CreateReportMetaDataSet copies those references into linkedReport and linkedObjectIds, so it
' must run after them, and flags reports that have no entry in the zip as DeleteOnly.
' LoadReportWsdLinfo then fills the name, description and date columns of the existing Report
' rows, and CheckRows sets the selection column through a grid bound to that table.
Imports System.Xml
Imports System.Windows.Forms
Imports System.IO
Imports AlvoRixDataLoader
Imports System.Data.OleDb
Imports salesforce
Imports System.Windows.Forms.DataVisualization.Charting
Imports Ionic.Zip

Module ReportUtility

    ''' <summary>
    ''' Cached namespace manager, created on the first read of NsMgr and reused by every later XPath
    ''' query.
    ''' </summary>
    Private _nsMgr As XmlNamespaceManager

    Public ReadOnly Property NsMgr() As XmlNamespaceManager
        Get
            ' XPath 1.0 cannot match elements in a default namespace without a prefix, so the
            ' metadata namespace is bound to "ns" and queries are written as //ns:report.
            If _nsMgr Is Nothing Then
                Dim xmlDoc As New XmlDocument
                _nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                _nsMgr.AddNamespace("ns", "http://soap.sforce.com/2006/04/metadata")
            End If
            Return _nsMgr
        End Get
    End Property

    ''' <summary>
    ''' For each item of metaDataListing, finds its file in the zip, parses it and, for every report
    ''' element it contains, adds the item's Id to the report in sfdcReportListing with that full
    ''' name. Nothing is returned; the effect is the references stored on sfdcReportListing's items.
    ''' </summary>
    Public Sub AddReportsLinkedInDashboards(ByVal inZipFile As String, ByRef metaDataListing As MetaListing, ByRef sfdcReportListing As MetaListing)
        ' Any exception, whether from reading the zip, parsing the XML or the lookups, is
        ' swallowed. References added before the failure stay, and the caller gets no signal.
        Try
            'now read in all dashboards and add lookups
            Using zip As ZipFile = ZipFile.Read(inZipFile)
                'iterate through all objects
                For Each metaListObjectItem As MetaListingItem In metaDataListing.Items
                    ' Entries are addressed as "unpackaged/" plus the item's FileName. An item
                    ' with no such entry is skipped without error.
                    Dim xEntry As ZipEntry = zip("unpackaged/" & metaListObjectItem.FileName)
                    If IsNothing(xEntry) = False Then
                        Dim xStream As System.IO.Stream = New System.IO.MemoryStream()
                        xEntry.Extract(xStream)
                        ' Extract leaves the stream at its end. Without rewinding, Load would read
                        ' nothing and throw, and the Catch would end the whole pass.
                        xStream.Position = 0
                        Dim xmlStream As New XmlTextReader(xStream)
                        ' With the resolver set to Nothing, the reader does not fetch any external
                        ' DTD or entity that the document refers to.
                        xmlStream.XmlResolver = Nothing
                        Dim xmlDoc As XmlDocument = New XmlDocument
                        xmlDoc.Load(xmlStream)
                        xmlStream.Close()
                        ' //ns:report matches report elements at any depth, and each InnerText is
                        ' used as a report full name. A name that appears twice in one file calls
                        ' AddReferenceObjectId twice with the same Id.
                        For Each dashboardComponentItem As XmlNode In xmlDoc.SelectNodes("//ns:report", ReportUtility.NsMgr)
                            Dim listObjectItem As MetaListingItem = sfdcReportListing.ItemByFullName(dashboardComponentItem.InnerText)
                            ' Names that have no matching report in sfdcReportListing are ignored.
                            If IsNothing(listObjectItem) = False Then
                                listObjectItem.AddReferenceObjectId(metaListObjectItem.Id)
                            End If
                        Next
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pass as the MetaListing overload, for MetaListing39 listings. Items are still read as
    ''' MetaListingItem.
    ''' </summary>
    Public Sub AddReportsLinkedInDashboards(ByVal inZipFile As String, ByRef metaDataListing As MetaListing39, ByRef sfdcReportListing As MetaListing39)
        Try
            'now read in all dashboards and add lookups
            Using zip As ZipFile = ZipFile.Read(inZipFile)
                'iterate through all objects
                For Each metaListObjectItem As MetaListingItem In metaDataListing.Items
                    Dim xEntry As ZipEntry = zip("unpackaged/" & metaListObjectItem.FileName)
                    If IsNothing(xEntry) = False Then
                        Dim xStream As System.IO.Stream = New System.IO.MemoryStream()
                        xEntry.Extract(xStream)
                        xStream.Position = 0
                        Dim xmlStream As New XmlTextReader(xStream)
                        xmlStream.XmlResolver = Nothing
                        Dim xmlDoc As XmlDocument = New XmlDocument
                        xmlDoc.Load(xmlStream)
                        xmlStream.Close()
                        For Each dashboardComponentItem As XmlNode In xmlDoc.SelectNodes("//ns:report", ReportUtility.NsMgr)
                            Dim listObjectItem As MetaListingItem = sfdcReportListing.ItemByFullName(dashboardComponentItem.InnerText)
                            If IsNothing(listObjectItem) = False Then
                                listObjectItem.AddReferenceObjectId(metaListObjectItem.Id)
                            End If

                        Next
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a DataSet holding one "Report" table with one row per item of sfdcReportListing. An
    ''' empty inZipFile skips the zip, and DeleteOnly is False on every row. Otherwise DeleteOnly is
    ''' True for each item whose file has no entry in the zip. Name, Description and developername
    ''' are left empty for LoadReportWsdLinfo to fill.
    ''' </summary>
    Public Function CreateReportMetaDataSet(ByVal inZipFile As String, ByRef sfdcReportListing As MetaListing39, ByRef sfdcFolderInformation As FolderInformation) As DataSet
        Dim retVal As New DataSet
        Dim dataTable As DataTable
        dataTable = retVal.Tables.Add("Report")
        ' CheckRows writes these CRMfusion__ flag columns, and only this overload creates them;
        ' the MetaListing overload names them AlvoRix__.
        dataTable.Columns.Add(New DataColumn("CRMfusion__Update", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("CRMfusion__MarkForDeletion", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("CRMfusion__Use", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__Icon", GetType(Short)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__DashBoard", GetType(Short)))
        dataTable.Columns.Add(New DataColumn("Id", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Name", GetType(String)))
        ' Each __Org column pairs with its same-named column, and both receive the same value when
        ' filled: reportFolder here, Name and Description in LoadReportWsdLinfo.
        dataTable.Columns.Add(New DataColumn("Name__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Description", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Description__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportFolder", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportFolder__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("developername", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdById", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdByName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdDate", GetType(DateTime)))
        dataTable.Columns.Add(New DataColumn("fileName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("fullName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedById", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedByName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedDate", GetType(DateTime)))
        dataTable.Columns.Add(New DataColumn("manageableState", GetType(String)))
        dataTable.Columns.Add(New DataColumn("namespacePrefix", GetType(String)))
        dataTable.Columns.Add(New DataColumn("type", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportName", GetType(String)))
        ' Only this overload has lastvieweddate and lastreferenceddate. LoadReportWsdLinfo writes
        ' them when the metadata API version is "39.0".
        dataTable.Columns.Add(New DataColumn("lastvieweddate", GetType(Date)))
        dataTable.Columns.Add(New DataColumn("lastreferenceddate", GetType(Date)))
        dataTable.Columns.Add(New DataColumn("lastrundate", GetType(Date)))
        dataTable.Columns.Add(New DataColumn("linkedReport", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("DeleteOnly", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("linkedObjectIds", GetType(String)))
        dataTable.AcceptChanges()
        Dim dataRow As DataRow
        Dim checkDeletion As Boolean
        ' An empty string selects the no-zip branch. inZipFile must not be Nothing, because
        ' reading Length would throw.
        If inZipFile.Length.Equals(0) Then
            For Each metaListItem As MetaListingItem In sfdcReportListing.Items
                dataRow = dataTable.NewRow
                dataRow("CRMfusion__Use") = False
                dataRow("CRMfusion__Update") = False
                dataRow("CRMfusion__MarkForDeletion") = False
                dataRow("CRMfusion__Use") = False
                dataRow("AlvoRix__Icon") = 0
                dataRow("AlvoRix__DashBoard") = 0
                dataRow("Id") = metaListItem.Id
                dataRow("createdById") = metaListItem.CreatedById
                dataRow("createdByName") = metaListItem.CreatedByName
                dataRow("createdDate") = metaListItem.CreatedDate
                dataRow("fileName") = metaListItem.FileName
                dataRow("fullName") = metaListItem.Fullname
                dataRow("lastModifiedById") = metaListItem.LastModifiedById
                dataRow("lastModifiedByName") = metaListItem.LastModifiedByName
                dataRow("lastModifiedDate") = metaListItem.LastModifiedDate
                dataRow("manageableState") = metaListItem.ManageableState
                dataRow("namespacePrefix") = metaListItem.NamespacePrefix
                dataRow("reportName") = metaListItem.ReportName
                ' Both folder columns get the name returned by getFRI for the item's ReportFolder
                ' key, so they start out identical.
                dataRow("reportFolder") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                dataRow("reportFolder__Org") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                dataRow("type") = metaListItem.Type
                ' The item's references are read at this point. Links added by
                ' AddReportsLinkedInDashboards appear only if that call ran before this one.
                dataRow("linkedReport") = metaListItem.HasReferenceIds
                dataRow("linkedObjectIds") = metaListItem.ReferenceIds
                dataRow("DeleteOnly") = False
                dataTable.Rows.Add(dataRow)
            Next
        Else
            Using zip As ZipFile = ZipFile.Read(inZipFile)
                For Each metaListItem As MetaListingItem In sfdcReportListing.Items
                    ' Only the file-name part is looked up. For example, FileName
                    ' "reports/Sales/Pipeline.report" is searched as "Pipeline.report", and a
                    ' Nothing result makes checkDeletion True.
                    If IsNothing(util.getEntryGivenFileName(zip, IO.Path.GetFileName(metaListItem.FileName))) Then
                        checkDeletion = True
                    Else
                        checkDeletion = False
                    End If

                    dataRow = dataTable.NewRow
                    dataRow("CRMfusion__Use") = False
                    dataRow("CRMfusion__Update") = False
                    dataRow("CRMfusion__MarkForDeletion") = False
                    dataRow("CRMfusion__Use") = False
                    dataRow("AlvoRix__Icon") = 0
                    dataRow("AlvoRix__DashBoard") = 0
                    dataRow("Id") = metaListItem.Id
                    dataRow("createdById") = metaListItem.CreatedById
                    dataRow("createdByName") = metaListItem.CreatedByName
                    dataRow("createdDate") = metaListItem.CreatedDate
                    dataRow("fileName") = metaListItem.FileName
                    dataRow("fullName") = metaListItem.Fullname
                    dataRow("lastModifiedById") = metaListItem.LastModifiedById
                    dataRow("lastModifiedByName") = metaListItem.LastModifiedByName
                    dataRow("lastModifiedDate") = metaListItem.LastModifiedDate
                    dataRow("manageableState") = metaListItem.ManageableState
                    dataRow("namespacePrefix") = metaListItem.NamespacePrefix
                    dataRow("reportName") = metaListItem.ReportName
                    dataRow("reportFolder") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                    dataRow("reportFolder__Org") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                    dataRow("type") = metaListItem.Type
                    dataRow("linkedReport") = metaListItem.HasReferenceIds
                    dataRow("linkedObjectIds") = metaListItem.ReferenceIds
                    ' DeleteOnly is True exactly when the lookup above found no zip entry for this
                    ' report.
                    dataRow("DeleteOnly") = checkDeletion
                    dataTable.Rows.Add(dataRow)
                Next
            End Using
        End If
        ' Accepting here leaves every row Unchanged, so later edits show up as Modified rows.
        dataTable.AcceptChanges()
        retVal.AcceptChanges()
        Return retVal
    End Function

    ''' <summary>
    ''' Builds the same Report table from a MetaListing. The flag columns are prefixed AlvoRix__,
    ''' and there is no empty-path branch, so inZipFile must name a readable zip.
    ''' </summary>
    Public Function CreateReportMetaDataSet(ByVal inZipFile As String, ByRef sfdcReportListing As MetaListing, ByRef sfdcFolderInformation As FolderInformation) As DataSet
        Dim retVal As New DataSet
        Dim dataTable As DataTable
        dataTable = retVal.Tables.Add("Report")
        dataTable.Columns.Add(New DataColumn("AlvoRix__Update", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__MarkForDeletion", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__Use", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__Icon", GetType(Short)))
        dataTable.Columns.Add(New DataColumn("AlvoRix__DashBoard", GetType(Short)))
        dataTable.Columns.Add(New DataColumn("Id", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Name", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Name__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Description", GetType(String)))
        dataTable.Columns.Add(New DataColumn("Description__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportFolder", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportFolder__Org", GetType(String)))
        dataTable.Columns.Add(New DataColumn("developername", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdById", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdByName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("createdDate", GetType(DateTime)))
        dataTable.Columns.Add(New DataColumn("fileName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("fullName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedById", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedByName", GetType(String)))
        dataTable.Columns.Add(New DataColumn("lastModifiedDate", GetType(DateTime)))
        dataTable.Columns.Add(New DataColumn("manageableState", GetType(String)))
        dataTable.Columns.Add(New DataColumn("namespacePrefix", GetType(String)))
        dataTable.Columns.Add(New DataColumn("type", GetType(String)))
        dataTable.Columns.Add(New DataColumn("reportName", GetType(String)))
        ' This table has no lastvieweddate or lastreferenceddate column. LoadReportWsdLinfo writes
        ' both when the API version is "39.0", so that version must not be used with a DataSet
        ' from this overload.
        dataTable.Columns.Add(New DataColumn("lastrundate", GetType(Date)))
        dataTable.Columns.Add(New DataColumn("linkedReport", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("DeleteOnly", GetType(Boolean)))
        dataTable.Columns.Add(New DataColumn("linkedObjectIds", GetType(String)))
        dataTable.AcceptChanges()
        Dim dataRow As DataRow
        Dim checkDeletion As Boolean
        Using zip As ZipFile = ZipFile.Read(inZipFile)
            For Each metaListItem As MetaListingItem In sfdcReportListing.Items
                ' As in the MetaListing39 overload, only the file-name part of FileName is looked
                ' up. A missing entry marks the row DeleteOnly.
                If IsNothing(util.getEntryGivenFileName(zip, IO.Path.GetFileName(metaListItem.FileName))) Then
                    checkDeletion = True
                Else
                    checkDeletion = False
                End If

                dataRow = dataTable.NewRow
                dataRow("AlvoRix__Use") = False
                dataRow("AlvoRix__Update") = False
                dataRow("AlvoRix__MarkForDeletion") = False
                dataRow("AlvoRix__Use") = False
                dataRow("AlvoRix__Icon") = 0
                dataRow("AlvoRix__DashBoard") = 0
                dataRow("Id") = metaListItem.Id
                dataRow("createdById") = metaListItem.CreatedById
                dataRow("createdByName") = metaListItem.CreatedByName
                dataRow("createdDate") = metaListItem.CreatedDate
                dataRow("fileName") = metaListItem.FileName
                dataRow("fullName") = metaListItem.Fullname
                dataRow("lastModifiedById") = metaListItem.LastModifiedById
                dataRow("lastModifiedByName") = metaListItem.LastModifiedByName
                dataRow("lastModifiedDate") = metaListItem.LastModifiedDate
                dataRow("manageableState") = metaListItem.ManageableState
                dataRow("namespacePrefix") = metaListItem.NamespacePrefix
                dataRow("reportName") = metaListItem.ReportName
                dataRow("reportFolder") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                dataRow("reportFolder__Org") = sfdcFolderInformation.getFRI(metaListItem.ReportFolder).name
                dataRow("type") = metaListItem.Type
                dataRow("linkedReport") = metaListItem.HasReferenceIds
                dataRow("linkedObjectIds") = metaListItem.ReferenceIds
                dataRow("DeleteOnly") = checkDeletion
                dataTable.Rows.Add(dataRow)
            Next
        End Using
        ' Rows start Unchanged, so later edits can be told apart from loaded values.
        dataTable.AcceptChanges()
        retVal.AcceptChanges()
        Return retVal
    End Function

    ''' <summary>
    ''' Queries the Report object for each report's name, description, developer name and last-run
    ''' date, and copies the results into matching rows of the existing Report table. Rows are
    ''' matched on Id through a temporary AlvoRix_LastRun table, which is joined and then dropped.
    ''' The Report table must already hold the columns CreateReportMetaDataSet adds.
    ''' </summary>
    Public Sub LoadReportWsdLinfo(ByVal sfdcReportMetaData As DataSet)
        Dim lastRunDT As New sForceDT

        Dim columns() As String = {"id", "lastrundate", "description", "developername", "name"}
        ' For "39.0" the array grows from 5 to 7 elements. UBound goes from 4 to 6, so indices 5
        ' and 6 receive the two extra field names.
        If StartupGlobals.DTGlobalPrims.MetaDataApiVersion.Equals("39.0") Then
            ReDim Preserve columns(UBound(columns) + 2)
            columns(UBound(columns) - 1) = "lastvieweddate"
            columns(UBound(columns)) = "lastreferenceddate"
        End If
        ' The same column array defines the temporary table's layout and the SELECT list, so the
        ' two stay in step when a field is added.
        sfUtility.BuildDumpDataTable(sfdcReportMetaData, "AlvoRix_LastRun", columns, "report")
        lastRunDT.SoqlIntoDataSet(sfdcReportMetaData, "AlvoRix_LastRun", "SELECT " & util.strArray2CSV(columns, ",", "", "", "") & " FROM Report", False)
        ' Passing False creates no unique or foreign-key constraint. Query rows whose id has no
        ' Report row can still load, and GetParentRow returns Nothing for them.
        sfdcReportMetaData.Relations.Add("lastrunlink", sfdcReportMetaData.Tables("Report").Columns("Id"), sfdcReportMetaData.Tables("AlvoRix_LastRun").Columns("id"), False)
        Dim reportDR As DataRow
        For Each lastRunDR As DataRow In sfdcReportMetaData.Tables("AlvoRix_LastRun").Rows
            reportDR = lastRunDR.GetParentRow("lastrunlink")
            If IsNothing(reportDR) = False Then 'we might have orphans in the AlvoRix_LastRun table
                ' ADO.NET falls back to case-insensitive column lookup, so "description__Org",
                ' "name__Org" and "id" find their differently cased columns.
                reportDR("description__Org") = lastRunDR("description")
                reportDR("description") = lastRunDR("description")
                reportDR("developername") = lastRunDR("developername")
                reportDR("name__Org") = lastRunDR("name")
                reportDR("name") = lastRunDR("name")
                If StartupGlobals.DTGlobalPrims.MetaDataApiVersion.Equals("39.0") Then
                    reportDR("lastvieweddate") = lastRunDR("lastvieweddate")
                    reportDR("lastreferenceddate") = lastRunDR("lastreferenceddate")
                End If
                ' A DBNull last-run date is not copied, so the Report row keeps the value it
                ' already had.
                If IsDBNull(lastRunDR("lastrundate")) = False Then
                    reportDR("lastrundate") = lastRunDR("lastrundate")
                End If
            End If
        Next
        ' Accepting after the copy makes the queried values the baseline, so only later edits
        ' count as changes.
        sfdcReportMetaData.Tables("Report").AcceptChanges()
        ' The relation has to go first, because ADO.NET will not remove a table that still takes
        ' part in a relation.
        sfdcReportMetaData.Relations.Remove("lastrunlink")
        sfdcReportMetaData.Tables.Remove("AlvoRix_LastRun")
        sfdcReportMetaData.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets CRMfusion__Use on every record under this row, recursing through nested group headers.
    ''' Other row types are left alone.
    ''' </summary>
    Public Sub CheckRows(ByRef curGridRow As Janus.Windows.GridEX.GridEXRow, ByVal checkSet As Boolean)
        Dim dsRow As Janus.Windows.GridEX.GridEXRow
        ' Only direct children are listed here. Nested groups are reached through the recursive
        ' call below.
        For Each dsRow In curGridRow.GetChildRows
            If dsRow.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                ' Headers are recursed into rather than written, so records under nested groups at
                ' any depth are reached.
                CheckRows(dsRow, checkSet)
            End If
            If dsRow.RowType = Janus.Windows.GridEX.RowType.Record Then
                ' Writing to the bound DataRow changes the underlying table row, and an Unchanged
                ' row becomes Modified. The grid's table must have a CRMfusion__Use column, which
                ' only the MetaListing39 overload of CreateReportMetaDataSet creates.
                dsRow.DataRow("CRMfusion__Use") = checkSet
            End If
        Next
    End Sub

End Module
