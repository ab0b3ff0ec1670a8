Imports DynamicsApiGW
Imports Newtonsoft.Json.Linq

Public Class FetchXmlTests
    Private Shared Function Table(cols As String, ParamArray rows As String()()) As DataTable
        Dim dt As New DataTable
        For Each c In cols.Split(","c)
            dt.Columns.Add(c)
        Next
        For Each r In rows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Reads FetchXml off the DataAccess and parses it, after asserting it has no XML declaration,
    ''' so every test also checks that the text starts directly at the fetch element.
    ''' </summary>
    Private Shared Function Fetch(da As DataAccess) As XElement
        Assert.DoesNotContain("<?xml", da.FetchXml)
        Return XElement.Parse(da.FetchXml)
    End Function

    Private Shared Function Cond(parent As XElement, attr As String) As XElement
        ' Looks only in the first filter child of the given element, and Single makes each lookup
        ' also assert that exactly one condition names that attribute.
        Return parent.Element("filter").Elements("condition").Single(Function(c) c.@attribute = attr)
    End Function

    <Fact>
    Public Sub BuildsFetchXmlWithLinkedFieldsAndFilters()
        ' Rows with an empty Relationship select attributes on the root entity. The row with a
        ' Relationship and a Parent must become a link-entity to that parent.
        Dim sel = Table("Relationship,Parent,Field", {"", "", "Name"}, {"", "", "AccountNumber"}, {"primarycontactid", "contact", "primarycontactid.fullname"})
        Dim where = Table("Relationship,Parent,Field,Operator,Value", {"", "", "name", "begins-with", "Acme"}, {"primarycontactid", "contact", "primarycontactid.emailaddress1", "not-null", ""})
        Dim da As New DataAccess With {.EntityName = "Account"}
        da.FetchXmlObject = da.GenerateDynamicsFetchXml("Account", sel, where, True)

        Dim x = Fetch(da)
        Assert.Equal("logical", x.@mapping)
        Assert.Equal("true", x.@returntotalrecordcount)
        Dim ent = x.Element("entity")
        Assert.Equal("account", ent.@name)
        ' Root attribute names come out lower-cased and in the order accountnumber, name, not in
        ' the order the rows were given.
        Assert.Equal({"accountnumber", "name"}, ent.Elements("attribute").Select(Function(a) a.@name))
        Assert.Equal("begins-with", Cond(ent, "name").@operator)
        Assert.Equal("Acme", Cond(ent, "name").@value)
        ' The merged row is added to the caller's table and becomes a root condition.
        Assert.Equal(1, where.Select("Field = 'merged'").Length)
        Assert.Equal("false", Cond(ent, "merged").@value)

        ' Two links to the same parent are expected: an outer one carrying the selected linked
        ' field and an inner one carrying the linked filter.
        Dim links = ent.Elements("link-entity").ToList
        Assert.Equal(2, links.Count)
        Dim outer = links.Single(Function(l) l.Attribute("link-type").Value = "outer")
        ' The link joins the parent's contactid to the relationship column, and the relationship
        ' name doubles as the alias.
        Assert.Equal({"contact", "contactid", "primarycontactid", "primarycontactid"}, {outer.@name, outer.@from, outer.@to, outer.@alias})
        Assert.Equal("fullname", outer.Element("attribute").@name)
        Dim inner = links.Single(Function(l) l.Attribute("link-type").Value = "inner")
        Assert.Equal("not-null", Cond(inner, "emailaddress1").@operator)
        ' A not-null condition is written without a value attribute, even though its row holds an
        ' empty Value.
        Assert.Null(Cond(inner, "emailaddress1").Attribute("value"))
    End Sub

    <Fact>
    Public Sub BuildsCountFetchXml()
        Dim da As New DataAccess
        da.FetchXmlObject = da.GenerateCountFetchXML("Lead")
        Dim x = Fetch(da)
        ' The count query is an aggregate, non-distinct fetch whose single attribute counts the
        ' entity's id column under the alias recordcount; for Lead that column is leadid.
        Assert.Equal({"true", "false"}, {x.@aggregate, x.@distinct})
        Dim attr = x.Element("entity").Element("attribute")
        Assert.Equal({"leadid", "count", "recordcount"}, {attr.@name, attr.@aggregate, attr.@alias})
        ' The count query carries the same merged condition as the full query, checked here
        ' through its eq operator.
        Assert.Equal("eq", Cond(x.Element("entity"), "merged").@operator)
    End Sub

    <Fact>
    Public Sub RetrieveByIdsUsesInValuesAndPagingCookie()
        Dim da As New DataAccess
        da.FetchXmlObject = da.GenerateDynamicsRetrieveXmlFromObjectFieldsNoParent("lead", {"FirstName"}, {"id1", "id2"})
        ' Sets the paging cookie and page number on the fetch object already generated; the cookie
        ' must survive as the literal attribute value.
        da.FetchXmlObject.addUpdatePagingCookieInformation("<cookie page=""1""/>", "2")
        Dim x = Fetch(da)
        Assert.Equal("2", x.@page)
        Assert.Equal("<cookie page=""1""/>", x.Attribute("paging-cookie").Value)
        ' Each id passed in becomes its own value element under one in condition on the entity's
        ' id column.
        Dim inCond = Cond(x.Element("entity"), "leadid")
        Assert.Equal("in", inCond.@operator)
        Assert.Equal({"id1", "id2"}, inCond.Elements("value").Select(Function(v) v.Value))
    End Sub

    <Fact>
    Public Sub UnknownOperatorIsRefused()
        Dim where = Table("Relationship,Parent,Field,Operator,Value", {"", "", "name", "bogus", "x"})
        Dim da As New DataAccess
        ' Operators are checked while the fetch is generated, so an unknown operator fails before
        ' any request is built.
        Assert.Throws(Of ArgumentException)(Function() da.GenerateCountFetchXML("account", where, False))
    End Sub

    <Fact>
    Public Sub GetEntityRecordsWithoutFetchXmlReportsError()
        ' BaseUri is set but FetchXmlObject is not, so GetEntityRecords stops at the missing-query
        ' check.
        Dim da As New DataAccess With {.EntityName = "account", .BaseUri = "http://localhost/"}
        Dim raised As Boolean = False
        AddHandler da.GetEntityRecordsWithFetchXml_Done, Sub() raised = True
        da.GetEntityRecords()
        ' The done event must already have fired by the time GetEntityRecords returns, while Done
        ' stays False on this early exit.
        Assert.True(raised)
        Assert.True(da.isError)
        Assert.Equal("Missing FetchXML", da.ErrorMsg)
        Assert.False(da.Done)
    End Sub

    <Fact>
    Public Async Function FailedPageRequestEndsLoadWithError() As Threading.Tasks.Task
        ' Binding to port 0 gets a free loopback port, which is released at once, so the request
        ' below targets a port with nothing listening.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Dim da As New DataAccess With {.EntityName = "account", .BaseUri = "http://127.0.0.1:" & port & "/"}
        da.FetchXmlObject = da.GenerateCountFetchXML("account")
        Dim finished As New Threading.Tasks.TaskCompletionSource(Of Boolean)
        AddHandler da.GetEntityRecordsWithFetchXml_Done, Sub() finished.TrySetResult(True)
        da.GetEntityRecords()
        ' Waits at most 30 seconds; Assert.Same fails if the delay task wins, meaning the done
        ' event never fired for the failed request.
        Assert.Same(finished.Task, Await Threading.Tasks.Task.WhenAny(finished.Task, Threading.Tasks.Task.Delay(30000)))
        Assert.True(da.isError)
        ' Unlike the missing FetchXML case, a failed page request ends with Done set as well as
        ' isError.
        Assert.True(da.Done)
    End Function

    <Fact>
    Public Sub PagingCookieIsDecodedTwice()
        Dim da As New DataAccess
        ' The pagingcookie attribute is percent-encoded twice, so a single decode would still
        ' leave escapes such as %3c in the result.
        Dim json As New JObject(New JProperty("@Microsoft.Dynamics.CRM.fetchxmlpagingcookie", "<cookie pagenumber=""2"" pagingcookie=""%253ccookie%2520page%253d%25221%2522%253e%253c%252fcookie%253e"" />"))
        Assert.Equal("<cookie page=""1""></cookie>", da.GetDecodedPagingCookie(json))
        ' A cookie element without a pagingcookie attribute gives an empty string and sets isError
        ' on the DataAccess.
        Assert.Equal("", da.GetDecodedPagingCookie(New JObject(New JProperty("@Microsoft.Dynamics.CRM.fetchxmlpagingcookie", "<cookie/>"))))
        Assert.True(da.isError)
    End Sub
End Class
