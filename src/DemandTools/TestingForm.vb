' A Windows form whose buttons exercise the data layer by hand against the session held in
' StartupGlobals. Each request button makes a fresh DataAccess, calls Reset, and then copies the
' authentication token and service URI from the global API wrapper. Go writes generated fetch XML
' into TextBoxGet, and Button1 sends whatever that box holds, showing the JSON or a failure text
' in TextBox4. Other handlers post a form-encoded token request, send an authorization request,
' print merge results to the console, and show the token's tail before and after a refresh.
Imports Newtonsoft.Json.Linq
Imports System.Data
Imports VesLibrary
Imports System.Text
Imports DynamicsApiGW
Imports WebApi.Helpers

Public Class TestingForm
    Private Sub Go_Click(sender As Object, e As EventArgs) Handles Go.Click
        Dim d As New DataAccess

        ' Fixed attribute identifiers passed with the entity name to build the all-attributes
        ' retrieve query.
        Dim attributes As String() = New String() {"ad70b864-5c9f-e811-a96b-000d3af4a818", "68f25f7c-5c9f-e811-a96b-000d3af4a818", "c0f75f7c-5c9f-e811-a96b-000d3af4a818", "9e4409bb-5c9f-e811-a96b-000d3af4a818", "a24409bb-5c9f-e811-a96b-000d3af4a818", "6a4609bb-5c9f-e811-a96b-000d3af4a818", "b14809bb-5c9f-e811-a96b-000d3af4a818", "995209bb-5c9f-e811-a96b-000d3af4a818", "9b5209bb-5c9f-e811-a96b-000d3af4a818", "c75a09bb-5c9f-e811-a96b-000d3af4a818", "cf5a09bb-5c9f-e811-a96b-000d3af4a818", "a96409bb-5c9f-e811-a96b-000d3af4a818", "fd22f0db-5c9f-e811-a96b-000d3af4a818", "e124f0db-5c9f-e811-a96b-000d3af4a818", "0b25f0db-5c9f-e811-a96b-000d3af4a818", "b929f0db-5c9f-e811-a96b-000d3af4a818", "bb29f0db-5c9f-e811-a96b-000d3af4a818", "dc12f6f9-5c9f-e811-a96b-000d3af4a818", "a4c8dd11-5d9f-e811-a96b-000d3af4a818", "a6c8dd11-5d9f-e811-a96b-000d3af4a818"}
        d.Reset()
        d.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        d.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        d.EntityName = "lead"
        d.FetchXmlObject = d.GenerateDynamicsAllAttributesRetrieveXml("lead", attributes)
        TextBoxGet.Text = d.FormattedFetchXml
        ' The query is shown in TextBoxGet before retrieval starts, so it stays visible even if
        ' GetEntityRecords throws.
        d.GetEntityRecords()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim d As New DataAccess
        d.Reset()
        d.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        d.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        TextBox4.Text = "Getting data"
        Dim obj As JObject
        Dim test As String
        Try
            ' Any exception, from the request or from the systemuser metadata lookup after it,
            ' replaces the box text with Call failed, even when the JSON was already shown.
            obj = d.GetJson(TextBoxGet.Text)
            TextBox4.Text = obj.ToString
            test = StartupGlobals.DTGlobalMetaData.EntityDefinitionMeta("systemuser").EntitySetName
        Catch ex As Exception
            TextBox4.Text = "Call failed"
        End Try
    End Sub
    ''' <summary>
    ''' Builds an empty DataSet holding a User table of string, Boolean and Integer columns;
    ''' AcceptChanges leaves it with no pending changes.
    ''' </summary>
    Private Function BuildUserMetaDataSet() As DataSet
        Dim metaData As New DataSet
        Dim userTable As DataTable = metaData.Tables.Add("User")
        userTable.Columns.Add("systemuserid", GetType(String))
        userTable.Columns.Add("firstname", GetType(String))
        userTable.Columns.Add("lastname", GetType(String))
        userTable.Columns.Add("internalemailaddress", GetType(String))
        userTable.Columns.Add("isdisabled", GetType(Boolean))
        userTable.Columns.Add("islicensed", GetType(Boolean))
        userTable.Columns.Add("setupuser", GetType(Boolean))
        userTable.Columns.Add("userlicensetype", GetType(Integer))
        userTable.AcceptChanges()
        Return metaData
    End Function
    Private Sub ButtonPost_Click(sender As Object, e As EventArgs) Handles ButtonPost.Click
        Dim url As String = "https://login.microsoftonline.com/common/oauth/token"
        Dim sb As New StringBuilder
        Dim d As New DataAccess
        d.Reset()
        d.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        d.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        ' The body is built as name=value pairs joined by ampersands, ending with the grant type
        ' without a trailing separator.
        sb.Append("client_id=" & StartupGlobals.DTGlobalPrims.CrmApiWrapper.ClientId & "&")
        sb.Append("username=test.user@sample.example&")
        sb.Append("password=<password>&")
        sb.Append("grant_type=password")
        Dim obj As JObject = d.GetJsonPost(url, sb.ToString)
    End Sub
    Private Sub ButtonMergeTest_Click(sender As Object, e As EventArgs) Handles ButtonMergeTest.Click


        Dim veq As New VesRequest
        Dim vea As New VesAuth
        Dim vear As VesResponse
        ' The authorization request takes the user count, user id, email, full name, tool version
        ' and organization id from the global session, with blank usage type and feature names.
        veq.accountName = "SampleAccount"
        veq.activeUserCount = StartupGlobals.DTGlobalMetaData.UserMetaInforation.UserCount
        veq.externalUserId = StartupGlobals.DTGlobalPrims.CrmApiWrapper.UserId
        veq.userEmail = StartupGlobals.DTGlobalPrims.CrmApiWrapper.UserEmail
        veq.userPhone = "555 1212"
        veq.userFullName = StartupGlobals.DTGlobalPrims.CrmApiWrapper.UserFullName
        veq.version = StartupGlobals.DTGlobalPrims.ToolVersion
        veq.usageTypeName = ""
        veq.environmentId = StartupGlobals.DTGlobalPrims.CrmApiWrapper.OrganizationId
        veq.featureName = ""
        vea.SendUrl = "https://license.sample.example/dev/license-check"
        vear = vea.GetAuthorizationData(veq, StartupGlobals.DTGlobalPrims.HMACkey)
    End Sub
    ''' <summary>
    ''' Shared handler that casts the sender to MergeRequests and prints the batch start time, end
    ''' time and failure count to the console; a sender of another type makes DirectCast throw.
    ''' </summary>
    Private Shared Sub Requests_OnProcessComplete(sender As Object, e As MergeProcessCompletedEventArgs)
        Dim requestObject As MergeRequests = DirectCast(sender, MergeRequests)
        Console.WriteLine(String.Format("Batch Start Time: {0}", e.ProcessStartTime))
        Console.WriteLine(String.Format("Batch End Time: {0}", e.ProcessEndTime))
        Console.WriteLine(String.Format("Failed Merges: {0}", e.NumberOfMergeFailed))
    End Sub
    Private Shared Sub Group1_OnMergeCompleted(sender As Object, e As MergeCompletedEventArgs)
        ' requestObject is declared As Object, so TargetId below is resolved by late binding at
        ' run time.
        Dim requestObject As Object = DirectCast(sender, MergeRequest)

        Dim mergeResponses As List(Of MergeResponse) = e.Responses
        Console.WriteLine(String.Format("Target Id: {0}", requestObject.TargetId))


        For Each response As MergeResponse In e.Responses

            ' Only faulted responses print their error message and subordinate id; successful ones
            ' print nothing.
            If response.OperationStatus = OperationStaus.Faulted Then
                Console.WriteLine(String.Format("Error Message: {0}", response.Fault.Message))
                Console.WriteLine(String.Format("Subordinate Id: {0}", response.SubordinateId))
            ElseIf response.OperationStatus = OperationStaus.Success Then
            End If
        Next
    End Sub
    Private Sub TestFetch_Click(sender As Object, e As EventArgs) Handles TestFetch.Click
        Dim d As New DataAccess

        d.Reset()

    End Sub
    Private Sub ButtonTokenRefresh_Click(sender As Object, e As EventArgs) Handles ButtonTokenRefresh.Click
        ' Keeps only the last ten characters of the token so the change made by RefreshTokenSerial
        ' can be shown without the whole token; a token shorter than ten characters makes
        ' Substring throw.
        Dim before As String = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken.Substring((StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken.Length - 10))
        StartupGlobals.DTGlobalPrims.CrmApiWrapper.LoginAPI.RefreshTokenSerial()
        Dim after As String = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken.Substring((StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken.Length - 10))
        ' Each refresh appends a before ==> after line, so the box builds up a history across
        ' clicks.
        TextBox4.Text = TextBox4.Text & before & " ==> " & after & vbCrLf
    End Sub


End Class
