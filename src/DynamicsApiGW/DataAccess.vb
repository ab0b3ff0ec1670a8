' Builds FetchXML queries as FetchType objects, runs them against an OData v4 Web API endpoint
' with a bearer token, and flattens the returned records into a list of ListDictionary rows. The
' caller sets BaseUri, EntityName, AuthToken and FetchXmlObject (usually from one of the Generate*
' builders) and then calls GetEntityRecords once per page until Done is true. GetEntityRecords
' serializes the query through FetchXml and sends it either as a plain GET or inside a $batch
' POST, depending on its URL-encoded length. Each page's paging cookie and page number are kept in
' fields and written back into the FetchType before the next request. Results, errors and counters
' live in shared fields that only Reset restores to their starting values.
Imports Newtonsoft.Json.Linq
Imports System.Diagnostics
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net
Imports System.Net.Http
Imports System.Collections.Specialized

Public Class DataAccess
    ''' <summary>
    ''' Joined directly with PluralEntityName and with "$batch", so it must already end with the
    ''' path separator.
    ''' </summary>
    Private _mBaseUri As String = String.Empty
    Private _mEntityName As String = String.Empty
    ''' <summary>
    ''' Read through the EntityFields getter, which adds the "&lt;entity&gt;id" field whenever it is
    ''' missing.
    ''' </summary>
    Private _mEntityFields() As String = Nothing
    Private _mEntityFilter As String = String.Empty
    Private _fetchXmlObject As FetchType = Nothing
    Private _mShowCount As Boolean = True
    Private _mAuthToken As String = String.Empty
    Private _mMaxPageSize As Integer = -1
    Private _mTotalCount As Long = 0
    ''' <summary>
    ''' Adds the size of each page's "value" array and is never cleared between pages, so it is a
    ''' running total until Reset.
    ''' </summary>
    Private _mCurrentCount As Long = 0
    ''' <summary>
    ''' Set once a page comes back without a paging cookie or any request fails; from then on
    ''' GetEntityRecords returns without sending anything.
    ''' </summary>
    Private _mDoneLoading As Boolean = False
    Private _mReturnJson As JObject = Nothing
    Private _mIsError As Boolean = False
    Private _mErrorMsg As String = ""
    ''' <summary>
    ''' Cleared at the start of every GET or single-batch page, so after those calls it holds only
    ''' the latest page; the serial method clears it once and keeps every page.
    ''' </summary>
    Private _mReturnData As New List(Of ListDictionary)
    Private _mCurrentLoadDone As Boolean = False
    Private _mJsonSettings As JsonSerializerSettings = Nothing
    ''' <summary>
    ''' When not empty, FetchXml returns this text instead of serializing the FetchType.
    ''' </summary>
    Private _mFetchXmlTesting As String
    ''' <summary>
    ''' Compared with the URL-encoded FetchXML length; longer queries go through the $batch POST so
    ''' they are not placed in the request URL.
    ''' </summary>
    Private _UrlMaximumSizeForGet As Integer = 1800
    ''' <summary>
    ''' Chosen on the first GetEntityRecords call only and kept for every later page until Reset, so
    ''' all pages of one query use the same transport.
    ''' </summary>
    Private _LastCallPost As LastWebCall = LastWebCall.None
    ''' <summary>
    ''' Decoded cookie from the previous page; while it is non-empty it is written into the
    ''' FetchType before the next request.
    ''' </summary>
    Private fetchXmlPagingCookie As String = String.Empty
    Private fetchXMLPageNumber As Integer = 1
    ''' <summary>
    ''' Holds the last multipart body that was built, so it can be inspected after a call.
    ''' </summary>
    Public SendBody As String = ""
    ''' <summary>
    ''' Filled by ProcessReturnObjectsFieldsDefined with lower-cased field names. It is not cleared
    ''' per page, only by Reset.
    ''' </summary>
    Public FormattedFields As New List(Of String)     'Used as a place holder between steps used in merges
    Public LogicalNameFields As New List(Of String)   'Used as a place holder between steps used in merges
    ''' <summary>
    ''' Raised after each GET or single-batch page attempt and after each validation failure, so
    ''' listeners must check isError and Done themselves.
    ''' </summary>
    Public Event GetEntityRecordsWithFetchXml_Done()
    ''' <summary>
    ''' Created on first use and shared by every deserialization here: dates are written in ISO form
    ''' and parsed dates are converted to UTC.
    ''' </summary>
    Public ReadOnly Property JsonSettings() As JsonSerializerSettings
        Get
            If IsNothing(_mJsonSettings) Then
                _mJsonSettings = New JsonSerializerSettings
                _mJsonSettings.DateFormatHandling = DateFormatHandling.IsoDateFormat
                _mJsonSettings.DateTimeZoneHandling = DateTimeZoneHandling.Utc
            End If
            Return _mJsonSettings
        End Get
    End Property

    Public Property CurrentLoadDone() As Boolean
        Set(ByVal value As Boolean)
            _mCurrentLoadDone = value
        End Set
        Get
            Return _mCurrentLoadDone
        End Get
    End Property
    Public ReadOnly Property isError() As Boolean
        Get
            Return _mIsError
        End Get
    End Property
    Public ReadOnly Property ErrorMsg() As String
        Get
            Return _mErrorMsg
        End Get
    End Property
    Public ReadOnly Property ReturnData() As List(Of ListDictionary)
        Get
            Return _mReturnData
        End Get
    End Property
    Public ReadOnly Property CurrentCount() As Long
        Get
            Return _mCurrentCount
        End Get
    End Property
    Public ReadOnly Property TotalCount() As Long
        Get
            Return _mTotalCount
        End Get
    End Property
    Public ReadOnly Property ReturnJson() As JObject
        Get
            Return _mReturnJson
        End Get
    End Property
    Public Property MaxPageSize() As Integer
        Set(ByVal value As Integer)
            _mMaxPageSize = value
        End Set
        Get
            Return _mMaxPageSize
        End Get
    End Property
    Public ReadOnly Property Done() As Boolean
        Get
            Return _mDoneLoading
        End Get
    End Property
    Public Property AuthToken() As String
        Set(ByVal value As String)
            _mAuthToken = value
        End Set
        Get
            Return _mAuthToken
        End Get
    End Property
    ''' <summary>
    ''' The name is stored lower-cased, so the id field, the plural name and the "opportunity" check
    ''' all see lower case.
    ''' </summary>
    Public Property EntityName() As String
        Set(ByVal value As String)
            _mEntityName = value.ToLower
        End Set
        Get
            Return _mEntityName
        End Get
    End Property
    ''' <summary>
    ''' Forms the URL path segment by adding "s", e.g. "account" gives "accounts", with
    ''' "opportunity" as the one special case giving "opportunities"; an empty name gives an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property PluralEntityName() As String
        Get
            If String.IsNullOrEmpty(EntityName) Then
                Return String.Empty
            Else
                If EntityName.ToLower = "opportunity" Then
                    Return "opportunities"
                Else
                    Return EntityName & "s"
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter changes the stored array: it appends "&lt;entity&gt;id" when it is absent
    ''' (compared without case), so it never adds it twice. For EntityName "account" and fields
    ''' {"name"}, the result is {"name","accountid"}; with no fields set, it is {"accountid"}.
    ''' </summary>
    Public Property EntityFields() As String()
        Set(ByVal value As String())
            _mEntityFields = value
        End Set
        Get
            If IsNothing(_mEntityFields) Then
                ' ReDim Preserve on Nothing allocates a one-element array to hold the id field.
                ReDim Preserve _mEntityFields(0)
                _mEntityFields(0) = EntityName.ToLower & "id"
            Else
                If Not _mEntityFields.Contains(EntityName.ToLower & "id", StringComparer.CurrentCultureIgnoreCase) Then
                    ReDim Preserve _mEntityFields(_mEntityFields.Length)
                    _mEntityFields(UBound(_mEntityFields)) = EntityName.ToLower & "id"
                End If
            End If
            Return _mEntityFields
        End Get
    End Property

    Public Property FetchXmlObject() As FetchType
        Set(ByVal value As FetchType)
            _fetchXmlObject = value
        End Set
        Get
            Return _fetchXmlObject
        End Get
    End Property
    ''' <summary>
    ''' Same serialization as FetchXml but keeps the XML declaration; the case-sensitive Replace
    ''' changes every "_value" in the text to "_Value".
    ''' </summary>
    Public ReadOnly Property FormattedFetchXml() As String
        Get
            Dim xmlSerial As New System.Xml.Serialization.XmlSerializer(_fetchXmlObject.GetType)
            Dim stringWriter As New System.IO.StringWriter
            xmlSerial.Serialize(stringWriter, _fetchXmlObject)
            Return (stringWriter.ToString).Replace("_value", "_Value")
        End Get
    End Property
    Public Property FetchXml() As String
        Set(ByVal value As String)
            _mFetchXmlTesting = value
        End Set
        Get
            If Not String.IsNullOrEmpty(_mFetchXmlTesting) Then
                Return _mFetchXmlTesting
            End If

            ' Without a FetchType, an empty string is returned and no request can carry a query.
            If IsNothing(_fetchXmlObject) Then
                Return ""
            Else
                Dim xmlSerial As New System.Xml.Serialization.XmlSerializer(_fetchXmlObject.GetType)
                Dim stringWriter As New System.IO.StringWriter
                xmlSerial.Serialize(stringWriter, _fetchXmlObject)
                Dim returnDoc As New System.Xml.XmlDocument
                returnDoc.LoadXml(stringWriter.ToString)
                ' The declaration is removed so only the fetch element goes into the query string;
                ' the loop exits at once because the node list has just been changed.
                For Each childNode As System.Xml.XmlNode In returnDoc.ChildNodes
                    If childNode.NodeType = System.Xml.XmlNodeType.XmlDeclaration Then
                        returnDoc.RemoveChild(childNode)
                        Exit For
                    End If
                Next
                Return (returnDoc.InnerXml).Replace("_value", "_Value")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Measured after URL encoding, since that is the form placed in the GET URL; -1 means no
    ''' FetchType is set and always counts as short enough for GET.
    ''' </summary>
    Public ReadOnly Property FetchXmlLength() As Integer
        Get
            If IsNothing(_fetchXmlObject) Then
                Return -1
            Else
                Return System.Web.HttpUtility.UrlEncode(FetchXml).Length
            End If
        End Get
    End Property
    Public Property BaseUri() As String
        Set(ByVal value As String)
            _mBaseUri = value
        End Set
        Get
            Return _mBaseUri
        End Get
    End Property
    Public Property EntityFilteroken() As String
        Set(ByVal value As String)
            _mEntityFilter = value
        End Set
        Get
            Return _mEntityFilter
        End Get
    End Property
    Public Property mShowCount() As Boolean
        Set(ByVal value As Boolean)
            _mShowCount = value
        End Set
        Get
            Return _mShowCount
        End Get
    End Property

    ''' <summary>
    ''' Lower-cases the entries of the caller's array in place, then selects those fields from the
    ''' entity and adds an "in" condition on "&lt;entity&gt;id" over idList.
    ''' </summary>
    Public Function GenerateDynamicsRetrieveXmlFromObjectFieldsNoParent(ByVal fetchEntityName As String, ByVal fieldList() As String, ByVal idList() As String) As FetchType
        Dim xmlDoc As New FetchType
        For i As Integer = 0 To (fieldList.Length - 1)
            fieldList(i) = fieldList(i).ToLower
        Next

        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddGetRecordCountTrue()

        xmlDoc.AddEntity(fetchEntityName.ToLower, fieldList)
        xmlDoc.AddInOperator(fetchEntityName.ToLower & "id", idList)
        Return xmlDoc
    End Function

    ''' <summary>
    ''' SelectObjectContainer turns the DataTable rows into groups: a group with an empty
    ''' ParentObject supplies the main entity's attributes, and every other group becomes an
    ''' outer-joined linked entity.
    ''' </summary>
    Public Function GenerateDynamicsRetrieveXml(ByVal fetchEntityName As String, ByRef selectDataTable As DataTable, ByVal idList() As String) As FetchType
        Dim xmlDoc As New FetchType
        Dim selectContainer As New SelectObjectContainer

        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddGetRecordCountTrue()

        selectContainer.PopulateFromDataTable(selectDataTable)
        For Each selectObj As SelectObjects In selectContainer.SelectObjectsList
            If selectObj.ParentObject.Length.Equals(0) Then
                xmlDoc.AddEntity(fetchEntityName.ToLower, selectObj.Fields.ToArray)
            Else
                xmlDoc.AddLinkedEntity(selectObj.ReferenceObject, selectObj.ParentObject, selectObj.Fields.ToArray, "outer")
            End If
        Next

        xmlDoc.AddInOperator(fetchEntityName.ToLower & "id", idList)
        Return xmlDoc
    End Function
    ''' <summary>
    ''' Requests every attribute of the entity instead of a field list, limited to the given ids.
    ''' </summary>
    Public Function GenerateDynamicsAllAttributesRetrieveXml(ByVal fetchEntityName As String, ByVal idList() As String) As FetchType
        Dim xmlDoc As New FetchType

        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddGetRecordCountTrue()

        xmlDoc.AddEntityAllFields(fetchEntityName)

        xmlDoc.AddInOperator(fetchEntityName.ToLower & "id", idList)
        Return xmlDoc
    End Function
    ''' <summary>
    ''' Builds a select query plus optional filters. With ignoreMergedObjects, a "merged eq false"
    ''' condition is always added, either as a row in the caller's filter table or directly.
    ''' </summary>
    Public Function GenerateDynamicsFetchXml(ByVal fetchEntityName As String, ByRef selectDataTable As DataTable, Optional ByRef filterDataTable As DataTable = Nothing, Optional ByVal ignoreMergedObjects As Boolean = True) As FetchType
        Dim xmlDoc As New FetchType
        Dim selectContainer As New SelectObjectContainer
        Dim filterContainer As New FilterObjectContainer

        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddGetRecordCountTrue()

        selectContainer.PopulateFromDataTable(selectDataTable)
        For Each selectObj As SelectObjects In selectContainer.SelectObjectsList
            If selectObj.ParentObject.Length.Equals(0) Then
                xmlDoc.AddEntity(fetchEntityName.ToLower, selectObj.Fields.ToArray)
            Else
                xmlDoc.AddLinkedEntity(selectObj.ReferenceObject, selectObj.ParentObject, selectObj.Fields.ToArray, "outer")
            End If
        Next

        ' The filter table must have Relationship, Parent, Field, Operator and Value columns,
        ' because the merged row writes all five.
        If Not IsNothing(filterDataTable) Then
            If ignoreMergedObjects Then
                Dim mergeRow As DataRow
                ' Any existing "merged" row is overwritten rather than duplicated, so a caller's
                ' own merged condition is replaced by "eq false".
                Dim mergeRows() As DataRow = filterDataTable.Select("Field = 'merged'")
                Dim newRowNeeded As Boolean = False

                If IsNothing(mergeRows) OrElse mergeRows.Length = 0 Then
                    mergeRow = filterDataTable.NewRow
                    newRowNeeded = True
                Else
                    mergeRow = mergeRows(0)
                End If

                mergeRow.Item("Relationship") = ""
                mergeRow.Item("Parent") = ""
                mergeRow.Item("Field") = "merged"
                mergeRow.Item("Operator") = "eq"
                mergeRow.Item("Value") = "false"

                If newRowNeeded Then
                    ' The new row is added to the caller's table, so the table keeps the merged
                    ' condition after this call returns.
                    filterDataTable.Rows.Add(mergeRow)
                End If
            End If

            filterContainer.PopulateFromDataTable(filterDataTable)
            For Each filterObj As FilterObjects In filterContainer.FilterObjectsList
                ' As with selects, filter groups with no parent go on the main entity and the rest
                ' go on their linked entities, each group's conditions joined with AND.
                If filterObj.ParentObject.Length.Equals(0) Then
                    xmlDoc.AddEntityFilterAndCondition(filterObj.FilterConds.ToArray)
                Else
                    xmlDoc.AddLinkedEntityFilterAndCondition(filterObj.ReferenceObject, filterObj.ParentObject, filterObj.FilterConds.ToArray)
                End If
            Next
        ElseIf ignoreMergedObjects Then
            Dim mergedCondition As New BasicCondition
            Dim condAr(0) As BasicCondition
            mergedCondition.condAttibute = "merged"
            mergedCondition.condOperator = "eq"
            mergedCondition.condValue = "false"
            condAr(0) = mergedCondition
            xmlDoc.AddEntityFilterAndCondition(condAr)
        End If

        Return xmlDoc
    End Function
    ''' <summary>
    ''' Selects the given fields from every record of the entity, with no merged filter and no id
    ''' limit.
    ''' </summary>
    Public Function GenerateDynamicsFetchXmlAllObjects(ByVal fetchEntityName As String, ByVal downloadFields() As String) As FetchType
        Dim xmlDoc As New FetchType
        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddGetRecordCountTrue()

        xmlDoc.AddEntity(fetchEntityName.ToLower, downloadFields)
        Return xmlDoc
    End Function
    ''' <summary>
    ''' Builds an aggregate query that counts "&lt;entity&gt;id" under the alias "recordcount", with
    ''' the same filter and merged-row handling as GenerateDynamicsFetchXml, including changes to
    ''' the caller's table.
    ''' </summary>
    Public Function GenerateCountFetchXML(ByVal fetchEntityName As String, Optional filterDataTable As DataTable = Nothing, Optional ByVal ignoreMergedObjects As Boolean = True) As FetchType
        Dim xmlDoc As New FetchType
        Dim filterContainer As FilterObjectContainer
        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddAggregateTrue()
        xmlDoc.AddDistinctFalse()

        xmlDoc.AddCountEntityAndAggregate(fetchEntityName.ToLower, fetchEntityName.ToLower & "id", "recordcount")

        If Not IsNothing(filterDataTable) Then
            If ignoreMergedObjects Then
                Dim mergeRow As DataRow
                Dim mergeRows() As DataRow = filterDataTable.Select("Field = 'merged'")
                Dim newRowNeeded As Boolean = False

                If IsNothing(mergeRows) OrElse mergeRows.Length = 0 Then
                    mergeRow = filterDataTable.NewRow
                    newRowNeeded = True
                Else
                    mergeRow = mergeRows(0)
                End If

                mergeRow.Item("Relationship") = ""
                mergeRow.Item("Parent") = ""
                mergeRow.Item("Field") = "merged"
                mergeRow.Item("Operator") = "eq"
                mergeRow.Item("Value") = "false"

                If newRowNeeded Then
                    filterDataTable.Rows.Add(mergeRow)
                End If
            End If
            filterContainer = New FilterObjectContainer
            filterContainer.PopulateFromDataTable(filterDataTable)
            For Each filterObj As FilterObjects In filterContainer.FilterObjectsList
                If filterObj.ParentObject.Length.Equals(0) Then
                    xmlDoc.AddEntityFilterAndCondition(filterObj.FilterConds.ToArray)
                Else
                    xmlDoc.AddLinkedEntityFilterAndCondition(filterObj.ReferenceObject, filterObj.ParentObject, filterObj.FilterConds.ToArray)
                End If
            Next
        ElseIf ignoreMergedObjects Then
            Dim mergedCondition As New BasicCondition
            Dim condAr(0) As BasicCondition
            mergedCondition.condAttibute = "merged"
            mergedCondition.condOperator = "eq"
            mergedCondition.condValue = "false"
            condAr(0) = mergedCondition
            xmlDoc.AddEntityFilterAndCondition(condAr)
        End If

        Return xmlDoc
    End Function
    ''' <summary>
    ''' Aggregate query counting primary records under "recordcount", grouped through a linked
    ''' sub-entity joined on parentIdField and limited to parentIds.
    ''' </summary>
    Public Function GenerateCountSubObjectFetchXml(ByVal primaryObjectName As String, ByVal subObjectName As String, ByVal parentIdField As String, ByVal primaryFieldName As String, ByVal parentIds() As String) As FetchType
        Dim xmlDoc As New FetchType
        xmlDoc.AddLogicalMappingTrue()
        xmlDoc.AddAggregateTrue()
        xmlDoc.AddDistinctFalse()

        xmlDoc.AddEntity(primaryObjectName)
        xmlDoc.AddAttributeCount(primaryObjectName.ToLower & "id", "recordcount")
        xmlDoc.AddLinkedEntityGrouping(subObjectName, parentIdField, primaryFieldName, parentIds, "")

        Return xmlDoc
    End Function
    ''' <summary>
    ''' Returns every piece of query, paging, result and error state to its starting value,
    ''' including BaseUri and AuthToken, so both must be set again before the next query. ReturnData
    ''' is cleared in place, so references callers already hold become empty too.
    ''' </summary>
    Public Sub Reset()
        _mBaseUri = String.Empty
        _mEntityName = String.Empty
        _mEntityFields = Nothing
        _mEntityFilter = String.Empty
        _fetchXmlObject = Nothing
        _mShowCount = True
        _mAuthToken = String.Empty
        _mMaxPageSize = -1
        _mTotalCount = 0
        _mCurrentCount = 0
        _mDoneLoading = False
        _mReturnJson = Nothing
        fetchXmlPagingCookie = String.Empty
        fetchXMLPageNumber = 1
        _mReturnData.Clear()
        _mIsError = False
        _mErrorMsg = ""
        _LastCallPost = LastWebCall.None
        _mCurrentLoadDone = False
        FormattedFields.Clear()
        LogicalNameFields.Clear()
        _mFetchXmlTesting = ""
    End Sub
    Public Function GetJson(ByVal getString As String) As JObject
        ' Output, we should output something more meaningful possibly a data struct
        _mReturnData.Clear()

        Dim rStr As String = ""

        ' Create a new WebClient instance.
        Using webClient As New System.Net.WebClient
            webClient.Headers(HttpRequestHeader.Authorization) = "Bearer " & AuthToken
            webClient.Headers.Add("OData-MaxVersion", "4.0")
            webClient.Headers.Add("OData-Version", "4.0")

            ' getString is appended to BaseUri as given, so it must already be escaped for use in
            ' a URI.
            Dim myUri As New Uri(_mBaseUri & getString)
            Try
                rStr = webClient.DownloadString(myUri)
                Return JsonConvert.DeserializeObject(Of JObject)(rStr.Substring(rStr.IndexOf("{""@odata"), rStr.LastIndexOf("}") - rStr.IndexOf("{""@odata") + 1), JsonSettings)
            Catch ex As Net.WebException
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Using
    End Function

    ''' <summary>
    ''' POSTs the body as given to urlString, which is used as a full URL and not joined with
    ''' BaseUri. The reply is cut down the same way as in GetJson, and any failure returns Nothing.
    ''' </summary>
    Public Function GetJsonPost(ByVal urlString As String, ByVal postBody As String) As JObject
        ' Output, we should output something more meaningful possibly a data struct
        _mReturnData.Clear()

        Dim rStr As String = ""
        ' The body is sent as given, as JSON.

        ' Create a new WebClient instance.
        Using webClient As New System.Net.WebClient
            webClient.Headers(HttpRequestHeader.Authorization) = "Bearer " & AuthToken
            webClient.Headers.Add("OData-MaxVersion", "4.0")
            webClient.Headers.Add("OData-Version", "4.0")
            webClient.Headers.Add("Content-Type", "application/json")
            Dim myUri As New Uri(urlString)

            Try
                rStr = webClient.UploadString(myUri, postBody)
                Return JsonConvert.DeserializeObject(Of JObject)(rStr.Substring(rStr.IndexOf("{""@odata", StringComparison.Ordinal), rStr.LastIndexOf("}", StringComparison.Ordinal) - rStr.IndexOf("{""@odata", StringComparison.Ordinal) + 1), JsonSettings)
            Catch ex As Net.WebException
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Loads one page per call. It exits quietly once Done is true; otherwise it checks FetchType,
    ''' entity name and base URI in that order, and a failure there sets the error, marks the load
    ''' done and raises the event.
    ''' </summary>
    Public Sub GetEntityRecords()
        _mCurrentLoadDone = False
        If _mDoneLoading Then
            _mCurrentLoadDone = True
            Exit Sub
        End If
        If IsNothing(_fetchXmlObject) Then
            _mIsError = True
            _mErrorMsg = "Missing FetchXML"
            _mCurrentLoadDone = True
            RaiseEvent GetEntityRecordsWithFetchXml_Done()
            Exit Sub
        ElseIf _mEntityName.Length.Equals(0) Then
            _mIsError = True
            _mErrorMsg = "Missing Entity Name"
            _mCurrentLoadDone = True
            RaiseEvent GetEntityRecordsWithFetchXml_Done()
            Exit Sub
        ElseIf _mBaseUri.Length.Equals(0) Then
            _mIsError = True
            _mErrorMsg = "Missing Base URL"
            _mCurrentLoadDone = True
            RaiseEvent GetEntityRecordsWithFetchXml_Done()
            Exit Sub
        Else
            ' The transport is picked only when none is set yet, so it stays fixed across pages
            ' even if the paging cookie makes the XML longer than the limit.
            If _LastCallPost.Equals(LastWebCall.None) Then
                If FetchXmlLength > _UrlMaximumSizeForGet Then
                    _LastCallPost = LastWebCall.PostCall
                Else
                    _LastCallPost = LastWebCall.GetCall
                End If
            End If
        End If

        ' Both targets are Async Sub, so this call can return before the page arrives. Callers
        ' wait for the event or for CurrentLoadDone before reading ReturnData.
        If _LastCallPost.Equals(LastWebCall.GetCall) Then
            GetEntityRecordsWithFetchXml()
        Else
            GetEntityRecordsWithFetchXmlPost()
        End If
    End Sub

    ''' <summary>
    ''' Fetches every page in one blocking call, looping until no paging cookie comes back.
    ''' ReturnData is cleared only here, so it ends holding every page, and the event is raised once
    ''' at the end when fireCompletionEvent is true.
    ''' </summary>
    Public Sub GetEntityRecordsWithFetchXmlPostSerial(Optional ByVal fireCompletionEvent As Boolean = True)
        _mReturnData.Clear()

        ' A new boundary is made for each call; it appears in the Content-Type header and opens
        ' and closes the single batch part.
        Dim BatchID As String = "batch_" & Guid.NewGuid.ToString
        Dim Results As String = ""
        Dim responseValue As Object = Nothing
        Dim processComplete As Boolean = False

        Try
            While Not processComplete
                Using webClient As New System.Net.WebClient

                    webClient.Headers(HttpRequestHeader.Authorization) = "Bearer " & AuthToken
                    webClient.Headers.Add("OData-MaxVersion", "4.0")
                    webClient.Headers.Add("OData-Version", "4.0")
                    webClient.Headers.Add("Content-Type", "multipart/mixed;boundary=" & BatchID)
                    webClient.Headers.Add("Prefer", "odata.include-annotations=""*""")

                    Dim requestBody As New System.Text.StringBuilder
                    ' The cookie is stored in the FetchType before FetchXml is read below, so the
                    ' serialized query asks for the next page.
                    If fetchXmlPagingCookie.Length > 0 Then
                        _fetchXmlObject.addUpdatePagingCookieInformation(fetchXmlPagingCookie, fetchXMLPageNumber.ToString())
                    End If

                    requestBody.AppendLine("--" & BatchID)
                    requestBody.AppendLine("Content-Type: application/http")
                    requestBody.AppendLine("Content-Transfer-Encoding: binary")
                    requestBody.AppendLine()
                    ' The whole FetchXML query goes inside the POST body as the request line of an
                    ' inner GET, so the outer URL stays short however long the query is.
                    requestBody.AppendLine("GET " & _mBaseUri & PluralEntityName & "?fetchXml=" & HttpUtility.UrlEncode(Me.FetchXml) & " HTTP/1.1")
                    requestBody.AppendLine("Content-Type: application/json")
                    requestBody.AppendLine("OData-Version: 4.0")
                    requestBody.AppendLine("OData-MaxVersion: 4.0")
                    requestBody.AppendLine("Prefer: odata.include-annotations=""*""")
                    requestBody.AppendLine()
                    requestBody.AppendLine("--" & BatchID & "--")

                    SendBody = requestBody.ToString

                    Dim myUri As New Uri(_mBaseUri & "$batch")

                    Results = webClient.UploadString(myUri, requestBody.ToString)

                    ' The multipart reply wraps the JSON, so only the text from the first {"@odata
                    ' to the last closing brace is parsed.
                    _mReturnJson = JsonConvert.DeserializeObject(Of JObject)(
                       Results.Substring(Results.IndexOf("{""@odata", StringComparison.Ordinal), Results.LastIndexOf("}", StringComparison.Ordinal) - Results.IndexOf("{""@odata", StringComparison.Ordinal) + 1),
                       JsonSettings)

                    responseValue = _mReturnJson("value")

                    If Not IsNothing(responseValue) Then
                        ' responseValue is typed Object, so Count and the JArray argument are
                        ' resolved when the code runs.
                        _mCurrentCount += responseValue.count
                        ProcessReturnObjects(responseValue)
                    End If

                    ' An empty cookie means the last page, or a decoding failure that
                    ' GetDecodedPagingCookie has already reported; either one ends the loop.
                    fetchXmlPagingCookie = GetDecodedPagingCookie(_mReturnJson)
                    If Not String.IsNullOrEmpty(fetchXmlPagingCookie) Then
                        fetchXMLPageNumber += 1
                    Else
                        _mDoneLoading = True
                        processComplete = True
                    End If
                End Using
            End While
        Catch ex As Net.WebException
            ' Pages already processed stay in ReturnData, and Done is set so GetEntityRecords will
            ' not retry.
            _mDoneLoading = True
            _mIsError = True
            _mErrorMsg = "Post Response Error: " & ex.Message

        Catch ex As Exception
            _mDoneLoading = True
            _mIsError = True
            _mErrorMsg = "Post Response Error: " & ex.Message
        End Try
        _mCurrentLoadDone = True
        If fireCompletionEvent Then RaiseEvent GetEntityRecordsWithFetchXml_Done()
    End Sub

    ''' <summary>
    ''' EntityFields always contains the id field, so a length of 1 means no other fields were
    ''' named, and each record's properties are copied as they are.
    ''' </summary>
    Private Sub ProcessReturnObjects(ByRef jArr As JArray)
        If EntityFields.Length > 1 Then
            ProcessReturnObjectsFieldsDefined(jArr, EntityFields)
        Else
            ProcessReturnObjectsNoFieldsDefined(jArr)
        End If
    End Sub
    ''' <summary>
    ''' Copies every property of each record as a string keyed by its JSON name, annotation
    ''' properties included. An exception ends the page without setting isError.
    ''' </summary>
    Private Sub ProcessReturnObjectsNoFieldsDefined(ByRef jArr As JArray)
        Dim retDict As ListDictionary
        Try
            For Each jtoken As JToken In jArr
                retDict = New ListDictionary

                For Each jprop As JProperty In jtoken
                    retDict.Add(jprop.Name, jprop.Value.ToString)
                Next
                _mReturnData.Add(retDict)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For each requested field, adds up to three keys per record: the lower-cased name with the
    ''' value, "name__formatted" with the formatted-value annotation, and "name__logical" with the
    ''' lookup entity name. A field missing from the record gets no key.
    ''' </summary>
    Private Sub ProcessReturnObjectsFieldsDefined(ByRef jArr As JArray, ByVal fieldArray() As String)
        Dim sWatch As New System.Diagnostics.Stopwatch
        sWatch.Start()
        Dim jVal As JValue
        Dim retDict As ListDictionary
        Try
            For Each jToken As JToken In jArr
                retDict = New ListDictionary
                For Each fieldName As String In fieldArray

                    ' The API returns the owner lookup under the "_ownerid_value" property, so
                    ' ownerid is read from there and its annotations are read with that prefix.
                    If fieldName.ToLower.Equals("ownerid") Then
                        jVal = jToken.Item("_ownerid_value")
                        If Not IsNothing(jToken.Item("_ownerid_value@OData.Community.Display.V1.FormattedValue")) Then
                            retDict.Add(fieldName.ToLower & "__formatted", CType(jToken.Item("_ownerid_value@OData.Community.Display.V1.FormattedValue"), JValue).Value)
                            If Not FormattedFields.Contains(fieldName.ToLower) Then FormattedFields.Add(fieldName.ToLower)
                        End If
                        If Not IsNothing(jToken.Item("_ownerid_value@Microsoft.Dynamics.CRM.lookuplogicalname")) Then
                            retDict.Add(fieldName.ToLower & "__logical", CType(jToken.Item("_ownerid_value@Microsoft.Dynamics.CRM.lookuplogicalname"), JValue).Value)
                            If Not LogicalNameFields.Contains(fieldName.ToLower) Then LogicalNameFields.Add(fieldName.ToLower)
                        End If
                    Else
                        jVal = jToken.Item(fieldName.ToLower)
                        If Not IsNothing(jToken.Item(fieldName.ToLower & "@OData.Community.Display.V1.FormattedValue")) Then
                            retDict.Add(fieldName.ToLower & "__formatted", CType(jToken.Item(fieldName.ToLower & "@OData.Community.Display.V1.FormattedValue"), JValue).Value)
                            If Not FormattedFields.Contains(fieldName.ToLower) Then FormattedFields.Add(fieldName.ToLower)
                        End If
                        If Not IsNothing(jToken.Item(fieldName.ToLower & "@Microsoft.Dynamics.CRM.lookuplogicalname")) Then
                            retDict.Add(fieldName.ToLower & "__logical", CType(jToken.Item(fieldName.ToLower & "@Microsoft.Dynamics.CRM.lookuplogicalname"), JValue).Value)
                            If Not LogicalNameFields.Contains(fieldName.ToLower) Then LogicalNameFields.Add(fieldName.ToLower)
                        End If
                    End If

                    ' A field present in the response with a null value still gets a key, because
                    ' a JSON null is a JValue rather than Nothing.
                    If Not IsNothing(jVal) Then
                        If jVal.Type = JTokenType.Date Then
                            ' The "Z" is literal text; dates have already been converted to UTC by
                            ' JsonSettings.
                            retDict.Add(fieldName.ToLower, CDate(jVal.Value).ToString("yyyy-MM-ddTHH:mm:ssZ"))
                        Else
                            retDict.Add(fieldName.ToLower, jVal.Value)
                        End If
                    End If
                Next
                _mReturnData.Add(retDict)
            Next
        Catch ex As Exception
            ' Rows added before the failure stay in ReturnData; the rest of the page is dropped
            ' and the message is recorded.
            _mIsError = True
            _mErrorMsg = "ProcessReturnObjects Exception: " & ex.Message
        End Try
        sWatch.Stop()
    End Sub

    ''' <summary>
    ''' Creates the file or overwrites it and writes the text with the default StreamWriter
    ''' encoding; outString is not changed even though it is ByRef.
    ''' </summary>
    Public Sub StringFileExport(ByRef outString As String, ByVal fileName As String)
        Dim fileAns As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
        Dim mySw As New System.IO.StreamWriter(fileAns)
        mySw.Write(outString)
        mySw.Close()
        fileAns.Close()
    End Sub

    ''' <summary>
    ''' The annotation holds an XML element whose pagingcookie attribute is URL-encoded twice, so it
    ''' is decoded twice before being stored. A missing annotation returns empty, and a parse
    ''' failure sets the error but also returns empty, so callers treat both as the last page.
    ''' </summary>
    Public Function GetDecodedPagingCookie(ByVal returnJson As JObject) As String
        Try

            Dim pagingCookie As Object = returnJson("@Microsoft.Dynamics.CRM.fetchxmlpagingcookie")

            ' A missing annotation gives Nothing here, and String.IsNullOrEmpty treats it as
            ' empty.
            If String.IsNullOrEmpty(pagingCookie) Then Return String.Empty

            Dim xmlDoc As New Xml.XmlDocument()
            xmlDoc.LoadXml(pagingCookie.Value)
            Dim pagingXml As String = xmlDoc.FirstChild.Attributes.GetNamedItem("pagingcookie").Value

            If String.IsNullOrEmpty(pagingXml) Then Return String.Empty

            Return HttpUtility.UrlDecode(HttpUtility.UrlDecode(pagingXml))

        Catch ex As Exception
            _mIsError = True
            _mErrorMsg = "GetDecodedPagingCookie Exception: " & ex.Message
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Single-page GET with a two-minute timeout. Because it is Async Sub, GetEntityRecords returns
    ''' at the first Await, and the page is only ready once the event fires or CurrentLoadDone is
    ''' true.
    ''' </summary>
    Private Async Sub GetEntityRecordsWithFetchXml()
        Using client As New Net.Http.HttpClient()
            _mReturnData.Clear()
            Try

            client.Timeout = New TimeSpan(0, 2, 0)
            client.DefaultRequestHeaders.Authorization = New Net.Http.Headers.AuthenticationHeaderValue("Bearer", Me.AuthToken)

            Dim urlBuilder As New System.Text.StringBuilder
            ' The cookie is written into the FetchType before FetchXml is serialized, so the URL
            ' asks for the next page.
            If fetchXmlPagingCookie.Length > 0 Then
                _fetchXmlObject.addUpdatePagingCookieInformation(fetchXmlPagingCookie, fetchXMLPageNumber.ToString)
            End If
            urlBuilder.Append(_mBaseUri)
            urlBuilder.Append(PluralEntityName)

            urlBuilder.Append("?fetchXml=")

            urlBuilder.Append(HttpUtility.UrlEncode(Me.FetchXml))
            Dim myUri As New Uri(urlBuilder.ToString)

            Dim getJson As New Net.Http.HttpRequestMessage(Net.Http.HttpMethod.Get, myUri)

            ' Asks for all annotations so formatted values and lookup names arrive for
            ' ProcessReturnObjectsFieldsDefined.
            getJson.Headers.Add("Prefer", "odata.include-annotations=""*""")

            Dim response As System.Net.Http.HttpResponseMessage = Await client.SendAsync(getJson)

            Dim responseValue As Object

            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' A plain GET reply is parsed in full; only the batch reply needs the {"@odata
                ' substring.
                _mReturnJson = JsonConvert.DeserializeObject(Of JObject)(response.Content.ReadAsStringAsync().Result, JsonSettings)

                responseValue = _mReturnJson("value")
                If Not IsNothing(responseValue) Then
                    _mCurrentCount += responseValue.count
                    ProcessReturnObjects(responseValue)
                End If


                fetchXmlPagingCookie = GetDecodedPagingCookie(_mReturnJson)
                If Not String.IsNullOrEmpty(fetchXmlPagingCookie) Then
                    fetchXMLPageNumber += 1
                Else
                    _mDoneLoading = True
                End If
            Else
                ' Any status other than 200 ends loading with an error; the message carries the
                ' numeric status code.
                _mIsError = True
                _mErrorMsg = "Invalid http response: " & response.StatusCode
                _mDoneLoading = True
            End If

            Catch ex As Exception
                _mDoneLoading = True
                _mIsError = True
                _mErrorMsg = "Get Response Error: " & ex.Message
            End Try

            ' Reached after both success and failure, so the flag and the event always follow a
            ' GET attempt.
            _mCurrentLoadDone = True
            RaiseEvent GetEntityRecordsWithFetchXml_Done()
        End Using
    End Sub

    ''' <summary>
    ''' Sends one page as a single-part $batch POST. The body is built the same way as in the serial
    ''' method, but only one page is fetched per call, and the event is raised after each one.
    ''' </summary>
    Private Async Sub GetEntityRecordsWithFetchXmlPost()
        _mReturnData.Clear()

        Dim BatchID As String = "batch_" & Guid.NewGuid.ToString
        Dim Results As String = ""
        Dim responseValue As Object = Nothing

        Try

            Using webClient As New System.Net.WebClient

                webClient.Headers(HttpRequestHeader.Authorization) = "Bearer " & AuthToken
                webClient.Headers.Add("OData-MaxVersion", "4.0")
                webClient.Headers.Add("OData-Version", "4.0")
                webClient.Headers.Add("Content-Type", "multipart/mixed;boundary=" & BatchID)
                webClient.Headers.Add("Prefer", "odata.include-annotations=""*""")

                Dim requestBody As New System.Text.StringBuilder
                If fetchXmlPagingCookie.Length > 0 Then
                    _fetchXmlObject.addUpdatePagingCookieInformation(fetchXmlPagingCookie, fetchXMLPageNumber.ToString)
                End If

                requestBody.AppendLine("--" & BatchID)
                requestBody.AppendLine("Content-Type: application/http")
                requestBody.AppendLine("Content-Transfer-Encoding: binary")
                requestBody.AppendLine()
                requestBody.AppendLine("GET " & _mBaseUri & PluralEntityName & "?fetchXml=" & HttpUtility.UrlEncode(Me.FetchXml) & " HTTP/1.1")
                requestBody.AppendLine("Content-Type: application/json")
                requestBody.AppendLine("OData-Version: 4.0")
                requestBody.AppendLine("OData-MaxVersion: 4.0")
                requestBody.AppendLine("Prefer: odata.include-annotations=""*""")
                requestBody.AppendLine()
                requestBody.AppendLine("--" & BatchID & "--")

                SendBody = requestBody.ToString

                Dim myUri As New Uri(_mBaseUri & "$batch")


                ' The Await hands control back to GetEntityRecords, so the state below changes
                ' only after the reply arrives.
                Results = Await webClient.UploadStringTaskAsync(myUri, requestBody.ToString)

                _mReturnJson = JsonConvert.DeserializeObject(Of JObject)(
                   Results.Substring(Results.IndexOf("{""@odata", StringComparison.Ordinal), Results.LastIndexOf("}", StringComparison.Ordinal) - Results.IndexOf("{""@odata", StringComparison.Ordinal) + 1),
                   JsonSettings)

                responseValue = _mReturnJson("value")

                If Not IsNothing(responseValue) Then
                    _mCurrentCount += responseValue.count
                    ProcessReturnObjects(responseValue)
                End If


                ' A non-empty cookie moves to the next page number for the next GetEntityRecords
                ' call; an empty one marks loading as done.
                fetchXmlPagingCookie = GetDecodedPagingCookie(_mReturnJson)
                If Not String.IsNullOrEmpty(fetchXmlPagingCookie) Then
                    fetchXMLPageNumber += 1
                Else
                    _mDoneLoading = True
                End If


            End Using

        Catch ex As Net.WebException
            ' On failure Done is set, so the next GetEntityRecords call returns without another
            ' request.
            _mDoneLoading = True
            _mIsError = True
            _mErrorMsg = "Post Response Error: " & ex.Message

        Catch ex As Exception
            _mDoneLoading = True
            _mIsError = True
            _mErrorMsg = "Post Response Error: " & ex.Message
        End Try
        _mCurrentLoadDone = True
        RaiseEvent GetEntityRecordsWithFetchXml_Done()
    End Sub
End Class
