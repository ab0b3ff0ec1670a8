' Wraps the shared Salesforce SOAP binding globalSforce. It signs in either with a username and
' password or with an OAuth token hash, then runs describe, undelete, delete and update calls
' through that same binding. Both login paths set the same call headers from DTGlobalPrims flags,
' point the binding at the server URL returned for the session, store session and metadata
' details, and restart the relogin timer, so the other calls depend on a login having run first.
' RefreshOauthToken gets fresh token parameters and passes them to LoginViaToken. The bulk
' operations split their lists into batches and log per-record results and exceptions through
' DTGlobalLogFile instead of throwing to the caller.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Xml
Imports System.Web.HttpUtility
Imports System.Text
Imports salesforce
Imports salesforce.Sforce
Imports System.Text.RegularExpressions
Imports System.Web.Services.Protocols
Partial Public Class sForceDT

    ''' <summary>
    ''' The same DataSet instance is handed out by ResultDataSet every time; callers cannot replace
    ''' it but can change its contents.
    ''' </summary>
    Dim m_ResultDataSet As New System.Data.DataSet
    Private m_PercentDone As Integer = 0


    ''' <summary>
    ''' Exposed as a string but stored as an integer, so setting a non-numeric string such as "abc"
    ''' throws an InvalidCastException in the setter.
    ''' </summary>
    Public Property PercentDone() As String
        Get
            Return CStr(m_PercentDone)
        End Get
        Set(ByVal Value As String)
            m_PercentDone = CType(Value, Integer)
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes straight through to the binding's QueryOptionsValue, which both login
    ''' methods replace with a new QueryOptions whose batch size is RetrieveMax, so a value set
    ''' before login is overwritten by the login.
    ''' </summary>
    Public Property BatchSize() As Integer
        Get
            Return globalSforce.QueryOptionsValue.batchSize
        End Get
        Set(ByVal Value As Integer)
            globalSforce.QueryOptionsValue.batchSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Like BatchSize, this acts on the binding's current QueryOptions object, which each login
    ''' replaces with batchSizeSpecified set to True.
    ''' </summary>
    Public Property BatchSizeSpecified() As Boolean
        Get
            Return globalSforce.QueryOptionsValue.batchSizeSpecified
        End Get
        Set(ByVal Value As Boolean)
            globalSforce.QueryOptionsValue.batchSizeSpecified = Value
        End Set
    End Property

    Public ReadOnly Property ResultDataSet() As System.Data.DataSet
        Get
            Return m_ResultDataSet
        End Get
    End Property


    ''' <summary>
    ''' Returns True once the session details from a username/password login have been copied onto
    ''' the binding. Any failure returns False and leaves a message in
    ''' DTGlobalUserVars.LoginErrorString.
    ''' </summary>
    Public Function Login(ByVal UserName As String, ByVal Password As String) As Boolean

        Dim loginCO As salesforce.Sforce.CallOptions = New CallOptions
        Dim loginAR As AssignmentRuleHeader = New AssignmentRuleHeader
        Dim loginAF As AllowFieldTruncationHeader = New AllowFieldTruncationHeader

        ' Every header is assigned before the login call, so the settings apply to the login
        ' request and to every later call made through globalSforce.
        loginAF.allowFieldTruncation = DTGlobalPrims.AllowFieldTruncation
        globalSforce.AllowFieldTruncationHeaderValue = loginAF
        DTGlobalUserVars.LoginErrorString = ""

        loginCO.client = "DemandTools/1.0"
        ' A fresh SessionHeader is assigned here so that the session id can be set on it once the
        ' login succeeds.
        globalSforce.SessionHeaderValue = New salesforce.Sforce.SessionHeader
        globalSforce.CallOptionsValue = loginCO

        ' The custom endpoint is used only when the URL is non-empty and the flag is on; otherwise
        ' the binding keeps whatever Url it already had.
        If ((DTGlobalPrims.EndpointURL.Length > 0) And DTGlobalPrims.UseEndpointURL) Then
            globalSforce.Url = DTGlobalPrims.EndpointURL
        End If

        If DTGlobalPrims.DisableFeedTrackingHeader Then
            Dim loginDT As Sforce.DisableFeedTrackingHeader = New Sforce.DisableFeedTrackingHeader
            loginDT.disableFeedTracking = True

            globalSforce.DisableFeedTrackingHeaderValue = loginDT
        Else
            ' Each optional header is set back to Nothing when its flag is off, so a header left
            ' by an earlier login with other settings is not reused.
            globalSforce.DisableFeedTrackingHeaderValue = Nothing
        End If

        Dim limitHeder As New Sforce.LimitInfoHeader

        globalSforce.LimitInfoHeaderValue = limitHeder

        If DTGlobalPrims.UseDefaultAssignmentRule = True Then
            loginAR.useDefaultRule = New Nullable(Of Boolean)(True)
            globalSforce.AssignmentRuleHeaderValue = loginAR
        Else
            globalSforce.AssignmentRuleHeaderValue = Nothing
        End If

        If DTGlobalPrims.UseEmailSOAPHeader = True Then
            Dim loginEH = New Sforce.EmailHeader
            loginEH.triggerUserEmail = True
            globalSforce.EmailHeaderValue = loginEH
        Else
            globalSforce.EmailHeaderValue = Nothing
        End If


        ' Call the login method.
        Try
            DTGlobalDumpFile.WriteSingleLine("About to log in")
            DTGlobalDumpFile.WriteObjectData("Binding content", globalSforce, 2)
            loginRes = globalSforce.login(UserName, Password)
            DTGlobalDumpFile.WriteObjectData("login results", loginRes, 2)
        Catch soap As SoapHeaderException
            DTGlobalDumpFile.WriteObjectData("Login SOAP exception", soap, 2)
            DTGlobalUserVars.LoginErrorString = soap.Message
            Return False


        Catch e As Exception
            DTGlobalDumpFile.WriteObjectData("Login exception", e, 2)
            DTGlobalUserVars.LoginErrorString = e.Message
            ' This second assignment overwrites the plain message from the line before, so the
            ' stored text always includes the endpoint hint.
            DTGlobalUserVars.LoginErrorString = "Login Error: " & e.Message & vbNewLine & vbNewLine &
                "If you are accessing a sandbox account make sure you are using the Custom Endpoint from the Partner WSDL"
            Return False
        End Try

        Try
            '// Save off the service url, metadataServerUrl, sessionID, and instance to use later
            globalSforce.Url = loginRes.serverUrl
            DTGlobalPrims.MetaDataURL = loginRes.metadataServerUrl
            DTGlobalPrims.MetaDataSessionID = loginRes.sessionId
            DTGlobalPrims.MetaInstance = Regex.Match(DTGlobalPrims.MetaDataURL, "(?<=https://).+(?=\.salesforce\.com)").Groups(0).Value
            globalSforce.SessionHeaderValue.sessionId = loginRes.sessionId
            globalSforce.QueryOptionsValue = New salesforce.Sforce.QueryOptions
            globalSforce.QueryOptionsValue.batchSize = DTGlobalPrims.RetrieveMax
            globalSforce.QueryOptionsValue.batchSizeSpecified = True
            globalSforce.Timeout = DTGlobalPrims.WebServiceTimeOut
            ' An expired password still returns True from this method, but SuccessfullLogin is
            ' then set to False.
            DTGlobalPrims.SuccessfullLogin = Not loginRes.passwordExpired
            DTGlobalUserVars.SessionStartTime = Now
            ' Stopping the timer before starting it restarts the relogin interval from now, not
            ' from the previous session's start.
            DTGlobalPrims.ToolsControl.ReloginTimer.Stop()
            DTGlobalPrims.ToolsControl.ReloginTimer.Start()

            ' IsSandbox is only ever set to 1 here; it is not reset when a later login is not to a
            ' sandbox.
            If loginRes.sandbox = True Then DTGlobalPrims.IsSandbox = 1
        Catch e As Exception
            DTGlobalUserVars.LoginErrorString = "Login Error"
            Return False
        End Try


        Return True

    End Function

    ''' <summary>
    ''' Expects authHash to hold at least "access_token", "instance_url" and "id". It builds the
    ''' service and metadata URLs from these, uses the access token as the session id, and then
    ''' checks the session with GetUserInfo before it reports success.
    ''' </summary>
    Public Function LoginViaToken(ByVal authHash As Hashtable) As Boolean

        Dim loginCO As salesforce.Sforce.CallOptions = New CallOptions
        Dim loginAR As AssignmentRuleHeader = New AssignmentRuleHeader
        Dim loginAF As AllowFieldTruncationHeader = New AllowFieldTruncationHeader

        loginAF.allowFieldTruncation = DTGlobalPrims.AllowFieldTruncation
        globalSforce.AllowFieldTruncationHeaderValue = loginAF
        DTGlobalUserVars.LoginErrorString = ""

        loginCO.client = "DemandTools/1.0"
        globalSforce.SessionHeaderValue = New salesforce.Sforce.SessionHeader
        globalSforce.CallOptionsValue = loginCO

        If ((DTGlobalPrims.EndpointURL.Length > 0) And DTGlobalPrims.UseEndpointURL) Then
            globalSforce.Url = DTGlobalPrims.EndpointURL
        End If

        If DTGlobalPrims.DisableFeedTrackingHeader Then
            Dim loginDT As Sforce.DisableFeedTrackingHeader = New Sforce.DisableFeedTrackingHeader
            loginDT.disableFeedTracking = True

            globalSforce.DisableFeedTrackingHeaderValue = loginDT
        Else
            globalSforce.DisableFeedTrackingHeaderValue = Nothing
        End If

        Dim limitHeder As New Sforce.LimitInfoHeader

        globalSforce.LimitInfoHeaderValue = limitHeder

        If DTGlobalPrims.UseDefaultAssignmentRule = True Then
            loginAR.useDefaultRule = New Nullable(Of Boolean)(True)
            globalSforce.AssignmentRuleHeaderValue = loginAR
        Else
            globalSforce.AssignmentRuleHeaderValue = Nothing
        End If

        If DTGlobalPrims.UseEmailSOAPHeader = True Then
            Dim loginEH = New Sforce.EmailHeader
            loginEH.triggerUserEmail = True
            globalSforce.EmailHeaderValue = loginEH
        Else
            globalSforce.EmailHeaderValue = Nothing
        End If

        ' OAuth
        Try
            '// Save off the service url, metadataServerUrl, sessionID, and instance to use later
            Dim verStr As String
            ' The partner service URL uses either the custom OAuth API version or EndPointVersion;
            ' the metadata URL always uses MetaDataApiVersion.
            If DTGlobalPrims.OauthUseCustomApi Then
                verStr = CStr(DTGlobalPrims.OauthCustomApiVersion)
            Else
                verStr = DTGlobalPrims.EndPointVersion
            End If
            globalSforce.Url = buildInstanceUrlFromOauth(authHash, "u", verStr)

            DTGlobalPrims.MetaDataURL = buildInstanceUrlFromOauth(authHash, "m", DTGlobalPrims.MetaDataApiVersion)
            DTGlobalPrims.MetaDataSessionID = CType(authHash("access_token"), String)
            DTGlobalPrims.MetaInstance = Regex.Match(DTGlobalPrims.MetaDataURL, "(?<=https://).+(?=\.salesforce\.com)").Groups(0).Value
            globalSforce.SessionHeaderValue.sessionId = CType(authHash("access_token"), String)
            globalSforce.QueryOptionsValue = New salesforce.Sforce.QueryOptions
            globalSforce.QueryOptionsValue.batchSize = DTGlobalPrims.RetrieveMax
            globalSforce.QueryOptionsValue.batchSizeSpecified = True
            globalSforce.Timeout = DTGlobalPrims.WebServiceTimeOut
            ' Unlike Login, there is no password-expired flag to check here, so SuccessfullLogin
            ' is set to True before the token has been checked.
            DTGlobalPrims.SuccessfullLogin = True
            DTGlobalUserVars.SessionStartTime = Now
            DTGlobalPrims.ToolsControl.ReloginTimer.Stop()
            DTGlobalPrims.ToolsControl.ReloginTimer.Start()
        Catch e As Exception
            DTGlobalUserVars.LoginErrorString = "Login Error"
            Return False
        End Try

        Try
            ' Creating GetUserInfo makes the first real call with the new session; a non-empty
            ' ErrorMsg or an exception turns the login into a failure.
            Dim uGI As New GetUserInfo
            If uGI.ErrorMsg.Length > 0 Then
                DTGlobalUserVars.LoginErrorString = uGI.ErrorMsg
                Return False
            End If
        Catch ex As Exception
            DTGlobalUserVars.LoginErrorString = "Login Error: " & ex.Message
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sends a POST with no body to urlStr and reads the reply as form-encoded pairs. Keys are
    ''' lower-cased and values are URL-decoded before the table is passed to LoginViaToken.
    ''' </summary>
    Public Function RefreshOauthToken(ByVal urlStr As String) As Boolean

        Try
            Dim req As Net.HttpWebRequest = CType(Net.WebRequest.Create(urlStr), Net.HttpWebRequest)
            req.Method = "POST"
            Dim results As New Hashtable
            Using response As Net.HttpWebResponse = CType(req.GetResponse(), Net.HttpWebResponse)
                Using reader As New IO.StreamReader(response.GetResponseStream(), Encoding.UTF8)
                    For Each param As String In reader.ReadToEnd().Split("&"c)
                        Dim tmpA As String() = param.Split("="c)
                        ' A pair without "=" fails on tmpA(1), and a repeated key makes
                        ' Hashtable.Add throw; both end in the catch below and return False. For a
                        ' value that itself contains "=", only the text between the first and
                        ' second "=" is kept.
                        results.Add(tmpA(0).ToLower(), Net.WebUtility.UrlDecode(tmpA(1)))
                    Next
                End Using
            End Using

            Return LoginViaToken(results)

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Builds instance_url + "/services/Soap/" + serverType + "/" + apiVersion + "/" + the
    ''' second-to-last segment of the id URL. For example, an id ending "/id/ORG/USER" with
    ''' serverType "u" gives instance_url/services/Soap/u/apiVersion/ORG.
    ''' </summary>
    Private Function buildInstanceUrlFromOauth(ByRef authHash As Hashtable, ByRef serverType As String, apiVersion As String) As String
        Dim tmpA As String() = authHash.Item("id").Split("/")
        Return authHash.Item("instance_url") & "/services/Soap/" & serverType & "/" & apiVersion & "/" & tmpA(UBound(tmpA) - 1)
    End Function

    ''' <summary>
    ''' Undeletes the given ids in chunks of 100 and returns only the ids reported as successful, in
    ''' result order. It returns Nothing if none succeed or if any exception occurs, and in that
    ''' case ids already restored in earlier chunks are not returned.
    ''' </summary>
    Public Function UnDelete(ByVal sfObjs() As String) As String()

        Dim subArray As String() = Nothing, returnIDArray As String() = Nothing, cnt As Integer = 0
        Dim unV As UndeleteResult()
        'need to chunck out the objects based on the single batch size
        Try
            ' The loop relies on stringArraySplitN setting subArray to Nothing when no ids remain,
            ' and the same call at the end of the loop advances to the next chunk.
            stringArraySplitN(subArray, sfObjs, 100)
            Do Until IsNothing(subArray)
                'if we have a set to undelete
                unV = globalSforce.undelete(subArray)
                DTGlobalLogFile.WriteSalesforceUnDeleteReturnErorrs(unV)

                For Each ur As UndeleteResult In unV
                    If ur.success Then
                        ReDim Preserve returnIDArray(cnt)
                        returnIDArray(cnt) = ur.id
                        cnt = cnt + 1
                    End If
                Next
                'start the cycle again
                stringArraySplitN(subArray, sfObjs, 100)
            Loop
        Catch sohe As SoapHeaderException
            DTGlobalLogFile.WriteSoapException(sohe, "Delete")
            Return Nothing
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Delete")
            Return Nothing
        End Try

        Return returnIDArray

    End Function

    ''' <summary>
    ''' Returns describe results for the named objects. In single-load mode each object is described
    ''' alone, and failures are logged and skipped, so the result can be shorter than sfObjs.
    ''' Otherwise objects are described in chunks of maxLines, and an exception stops the loop and
    ''' returns the chunks gathered so far. Nothing comes back if nothing was described.
    ''' </summary>
    Public Function describeSObjectsNoLimit(ByVal sfObjs() As String, Optional ByVal maxLines As Integer = 99) As Sforce.DescribeSObjectResult()

        Dim returnResult() As Sforce.DescribeSObjectResult = Nothing
        Dim descRes As Sforce.DescribeSObjectResult
        Dim tmpRes() As Sforce.DescribeSObjectResult = Nothing
        Dim subObjs() As String = Nothing, startsWithString() As String = {"apttus", "appliance", "ae_", "application_"}
        Dim loc1 As Integer


        If DTGlobalPrims.MEMetaDataSingleLoad Then
            DTGlobalDumpFile.WriteSingleLine("Loading Mass Effect Meta Data")
            Dim tmpArrayPos As Integer = 0
            For Each objT As String In sfObjs
                Try
                    descRes = globalSforce.describeSObject(objT)
                    ReDim Preserve returnResult(tmpArrayPos)
                    returnResult(tmpArrayPos) = descRes
                    tmpArrayPos = tmpArrayPos + 1
                    DTGlobalDumpFile.WriteSingleLine("Successfully loaded object: " & objT)
                Catch ex As Exception
                    DTGlobalLogFile.QuickWriteLogEntry("Describe Objects No Limit", "describeSObect", objT, ex.Message)
                    DTGlobalDumpFile.WriteSingleLine("Exception getting meta data on object: " & objT)
                    DTGlobalDumpFile.WriteObjectData("Exception", ex, 2)
                End Try

            Next
        Else

            stringArraySplitN(subObjs, sfObjs, maxLines)
            Try
                Do Until IsNothing(subObjs)
                    tmpRes = globalSforce.describeSObjects(subObjs)
                    If IsNothing(returnResult) Then
                        returnResult = tmpRes
                    Else
                        ' Appending one chunk to the next. With 99 results held and 30 new ones,
                        ' loc1 is 99 and the array is resized to upper bound 98 + 30 = 128 (129
                        ' items), so CopyTo fills indexes 99 to 128.
                        loc1 = returnResult.Length
                        ReDim Preserve returnResult(UBound(returnResult) + tmpRes.Length)
                        tmpRes.CopyTo(returnResult, loc1)
                    End If
                    stringArraySplitN(subObjs, sfObjs, maxLines)
                Loop
            Catch ex As Exception
                DTGlobalDumpFile.WriteSingleLine("Exception getting meta data")
                DTGlobalDumpFile.WriteObjectData("Exception", ex, 2)
                DTGlobalDumpFile.WriteSingleLine("Value for SubObjects")
                DTGlobalDumpFile.WriteObjectData("subObjs", subObjs, 2)
                DTGlobalDumpFile.WriteSingleLine("Global Binding")
                DTGlobalDumpFile.WriteObjectData("Binding", globalSforce, 2)
            End Try
        End If

        Return returnResult

    End Function

    ''' <summary>
    ''' Keeps only names without any underscore, so {"Account", "My__c"} gives {"Account"}. Returns
    ''' Nothing if every name is removed.
    ''' </summary>
    Private Function removeCustomObjs(ByVal inArray() As String) As String()

        Dim returnArray As String() = Nothing
        Dim cnt As Integer = 0

        For Each str As String In inArray
            If str.Contains("_") = False Then
                ReDim Preserve returnArray(cnt)
                returnArray(cnt) = str
                cnt = cnt + 1
            End If
        Next

        Return returnArray
    End Function

    ''' <summary>
    ''' Drops names whose lower-cased form starts with any of the prefixes. Only the names are
    ''' lower-cased, so the prefixes must be given in lower case: "Apttus_Quote" is dropped by
    ''' "apttus" but not by "Apttus". Returns Nothing when every name is dropped.
    ''' </summary>
    Private Function removeStartsWithArray(ByVal startsWithStrs() As String, ByVal inArray() As String) As String()

        Dim returnArray As String() = Nothing
        Dim cnt As Integer = 0, flg As Boolean

        For Each str As String In inArray
            flg = True
            For Each co As String In startsWithStrs
                If str.ToLower.StartsWith(co) Then flg = False
            Next
            If flg = True Then
                ReDim Preserve returnArray(cnt)
                returnArray(cnt) = str
                cnt = cnt + 1
            End If
        Next

        Return returnArray

    End Function

    ''' <summary>
    ''' Sends the whole array in one delete call with no chunking. Per-record errors and exceptions
    ''' are logged, not returned or thrown.
    ''' </summary>
    Public Sub DeleteObjects(ByVal ids() As String)
        Dim delR As Sforce.DeleteResult()
        Try
            delR = globalSforce.delete(ids)
            DTGlobalLogFile.WriteSalesforceDeleteReturnErorrs(delR)
        Catch soapEx As SoapHeaderException
            DTGlobalLogFile.WriteSoapException(soapEx, "Delete")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Delete")
        End Try

    End Sub
    ''' <summary>
    ''' Single-id form: wraps the id in a one-item array and logs results the same way as the array
    ''' overload.
    ''' </summary>
    Public Sub DeleteObjects(ByVal id As String)

        Dim ids(0) As String
        Dim delR As Sforce.DeleteResult()
        ids(0) = id
        Try
            delR = globalSforce.delete(ids)
            DTGlobalLogFile.WriteSalesforceDeleteReturnErorrs(delR)
        Catch soapEx As SoapHeaderException
            DTGlobalLogFile.WriteSoapException(soapEx, "Delete")
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Delete")
        End Try

    End Sub

    ''' <summary>
    ''' Sets the same field values on every listed record, in batches of UpdateMax. Each entry of
    ''' flist is paired with the dlist entry at the same index, and nullList names the fields to
    ''' clear on every record. A failed batch is logged and the loop goes on to the next batch.
    ''' </summary>
    Public Sub UpdateObjectsFromIDs(ByVal tableName As String, ByVal ids() As String, ByVal flist() As String, ByVal dlist() As String, Optional ByVal nullList() As String = Nothing)

        Dim xDoc As New Xml.XmlDocument, fieldsE() As Xml.XmlElement = Nothing, tmpObj As sObject
        Dim sObjs() As sObject
        Dim srRes() As Sforce.SaveResult
        Dim c1 As Integer, cnt As Integer, sidList() As String

        ' With 250 ids and UpdateMax 200, the first pass copies ids 0 to 199 and the second copies
        ' ids 200 to 249, so the last batch holds 50 records. An empty ids array has upper bound
        ' -1, so no batch runs.
        For cnt = 0 To UBound(ids) Step DTGlobalPrims.UpdateMax
            ReDim sidList(0)
            For c1 = cnt To Math.Min(UBound(ids), cnt + DTGlobalPrims.UpdateMax - 1)
                ReDim Preserve sidList(c1 - cnt)
                sidList(c1 - cnt) = ids(c1)
            Next

            If Not IsNothing(flist) Then
                ' The field elements are rebuilt for each batch, and dlist must have at least as
                ' many entries as flist or indexing it throws.
                ReDim fieldsE(UBound(flist))
                For c1 = 0 To UBound(flist)
                    fieldsE(c1) = xDoc.CreateElement(flist(c1))
                    fieldsE(c1).InnerText = dlist(c1)
                Next
            End If

            ReDim sObjs(UBound(sidList))

            For c1 = 0 To UBound(sidList)
                tmpObj = New Sforce.sObject
                tmpObj.type = tableName
                tmpObj.Id = sidList(c1)
                If Not IsNothing(flist) Then
                    ' Every sObject in the batch gets the same fieldsE array, so all of them carry
                    ' identical values for the listed fields.
                    tmpObj.Any = fieldsE
                End If
                If Not IsNothing(nullList) Then tmpObj.fieldsToNull = nullList
                sObjs(c1) = tmpObj
            Next

            For Each sw As sObject In sObjs
                ' Each record is logged before the update is sent, so the log shows the attempt
                ' even when the call then fails.
                DTGlobalLogFile.LogSobjectInformation(sw, "Update")
            Next

            Try
                srRes = globalSforce.update(sObjs)
                DTGlobalLogFile.LogSalesforceSaveResult(srRes, "Update")
            Catch soapEx As SoapException
                DTGlobalLogFile.WriteSoapException(soapEx, "Update")
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Update")
            End Try
        Next

    End Sub

End Class
