' Wraps a Dynamics 365 Web API connection: it holds the login settings, starts a password or
' client-credential login through LoginAPI, and fills in user and organization details once the
' token comes back. Entity metadata is fetched on demand through DataAccess into one shared
' DataSet cache. Each entity gets an attribute table plus "__PickList" and "__Relationship"
' tables, and each fill is skipped when its table is already cached. The default Item property and
' the two Get...MetaData properties all go through FillMetaData, which loads attributes first,
' then picklists (which can append multi-select fields to the attribute table), then
' relationships. Every request needs the token stored by TokenLoginDone. Metadata fetch failures
' are swallowed and leave the table absent, so a later read tries again.
Imports DemandTools.DTGlobals
Imports System.Web.Services.Protocols
Imports Janus.Windows.GridEX
Imports System.Collections.Specialized
Imports DynamicsApiGW
Imports Newtonsoft.Json.Linq
Imports System.Linq
Imports System.Collections.Generic

Public Class CrmApi

    ''' <summary>
    ''' Declared WithEvents so TokenLoginDone can handle its TokenReturn event; the login methods
    ''' only start a request, and the result arrives through that event.
    ''' </summary>
    Friend WithEvents LoginAPI As New Login_API
    ''' <summary>
    ''' Shared cache of metadata tables, looked up by name: crmObject for attributes, crmObject +
    ''' "__PickList" for option values and crmObject + "__Relationship" for one-to-many
    ''' relationships.
    ''' </summary>
    Private _mMetaDataCache As New DataSet
    Private _mUserMetaDataSet As DataSet = Nothing

    ''' <summary>
    ''' Assigned only in TokenLoginDone after a successful token return; every DataAccess request
    ''' built here sends it.
    ''' </summary>
    Private _mAuthenticationToken As String = ""
    Public LoginHasError As Boolean = False
    Public LoginError As String

    Private _mBaseCompanyUrl As String = String.Empty 'The base url of your Dynamics 365 Online organization.
    Private _mCLientId As String = String.Empty 'The client ID you registered for your application. 
    Private _mClientSecret As String = String.Empty 'The client secret for the your application.
    Private _mAzureAdDomain As String = String.Empty 'The tenant for your organization
    Private _mLoginUserName As String = String.Empty ' The user ID of a CRM account with access to your Dynamics 365 Online organization.
    Private _mLoginUserPassword As String = String.Empty ' The password for your CRM Account

    Private _mApiVersion As String = "9.0" 'Default version 
    ''' <summary>
    ''' Receives each entity's picklist table from FillMetaData, keyed by the lower-cased entity
    ''' name.
    ''' </summary>
    Private _mPickListMeta As New PickListCollection

    'Variables to track and return current user and organization specific information 
    Public AvailableCrmObjects() As String = {"Account", "Contact", "Lead", "Incident"}
    Public UserFullName As String = ""
    Public UserId As String
    Public OrganizationId As String = "" 'used to validate if the login was a success if the login process did not throw an exception 
    Public BusinessUnitId As String = ""
    Public UserEmail As String = ""
    Public UserPhone As String = ""
    Public OrganizationName As String = ""
    Public InstanceType As String = ""


    ''' <summary>
    ''' Raised on every login outcome: when a login method throws, when LoginAPI reports an error,
    ''' and after the post-token lookups succeed or fail. Handlers should check LoginHasError.
    ''' </summary>
    Public Event LoginDone()
    Public Property ApiVersion() As String
        Get
            Return _mApiVersion
        End Get
        Set(ByVal value As String)
            _mApiVersion = value
        End Set
    End Property

    Public Property AzureAdDomain() As String
        Get
            Return _mAzureAdDomain
        End Get
        Set(ByVal value As String)
            _mAzureAdDomain = value
        End Set
    End Property

    Public ReadOnly Property PickListMeta() As PickListCollection
        Get
            Return _mPickListMeta
        End Get
    End Property

#Region "Properties"
    Public ReadOnly Property AuthenticationToken() As String
        Get
            Return _mAuthenticationToken
        End Get
    End Property
    ''' <summary>
    ''' Trailing slashes are trimmed before the path is appended, so a base URL with or without a
    ''' final "/" gives one separator; with the default version the path ends in "/api/data/v9.0/".
    ''' </summary>
    Public ReadOnly Property ServiceUri() As String
        Get
            Return _mBaseCompanyUrl.TrimEnd("/") + "/api/data/v" + _mApiVersion + "/"
        End Get
    End Property
    ''' <summary>
    ''' Any ".api." segment in the host is collapsed to a single dot. Trim("/") removes slashes at
    ''' both ends before exactly one "/" is appended.
    ''' </summary>
    Public ReadOnly Property ViewRecordUri() As String
        Get
            Return _mBaseCompanyUrl.Replace(".api.", ".").Trim("/") + "/"
        End Get
    End Property

    Public Property BaseCompanyUrl() As String
        Get
            Return _mBaseCompanyUrl
        End Get
        Set(ByVal Value As String)
            _mBaseCompanyUrl = Value
        End Set
    End Property

    Public Property ClientId() As String
        Get
            Return _mCLientId
        End Get
        Set(ByVal Value As String)
            _mCLientId = Value
        End Set
    End Property

    Public Property ClientSecret() As String
        Get
            Return _mClientSecret
        End Get
        Set(ByVal Value As String)
            _mClientSecret = Value
        End Set
    End Property

    Public Property LoginUserName() As String
        Get
            Return _mLoginUserName
        End Get
        Set(ByVal Value As String)
            _mLoginUserName = Value
        End Set
    End Property

    Public Property LoginUserPassword() As String
        Get
            Return _mLoginUserPassword
        End Get
        Set(ByVal Value As String)
            _mLoginUserPassword = Value
        End Set
    End Property
#End Region
    Public ReadOnly Property UserMetaDataSet As DataSet
        Get
            ' The set is built once and then reused. _mUserMetaDataSet is assigned before the
            ' fetch; if anything below throws, the exception is swallowed and the set is cleared,
            ' so a later read fetches again.
            If IsNothing(_mUserMetaDataSet) Then
                Dim objComparer As New caseInsensitiveComparer
                Dim lgRow As New ListDictionary(objComparer)
                Try
                    ' The set is assigned before the fetch, so the table is already in place while
                    ' rows are added; the catch clears it again on any failure.
                    _mUserMetaDataSet = BuildUserMetaDataSet()
                    Dim _dtUser = _mUserMetaDataSet.Tables("User")
                    Dim dapi As New DataAccess
                    Dim dr As DataRow
                    With dapi
                        .Reset()
                        ' The token and service URI come from the global
                        ' StartupGlobals.DTGlobalPrims.CrmApiWrapper, not from this instance, so
                        ' that wrapper must already hold a token when this property is first read.
                        .AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
                        .BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
                        .EntityName = "systemuser"
                        ' The field list is built from the column names of the table just created,
                        ' so a column added in BuildUserMetaDataSet is also requested from the
                        ' server.
                        .EntityFields = Util.ArrayColList(_mUserMetaDataSet.Tables("User"), True)
                        .FetchXmlObject = .GenerateDynamicsFetchXmlAllObjects("systemuser", .EntityFields)
                        .GetEntityRecordsWithFetchXmlPostSerial(True)
                        For Each lgRow In .ReturnData
                            dr = _dtUser.NewRow
                            For Each Field In .EntityFields
                                ' Returned rows are keyed by lower-case field names. A field
                                ' missing from a row is skipped and its column stays DBNull.
                                If Not IsNothing(lgRow(Field.ToLower)) Then
                                    dr(Field) = lgRow(Field.ToLower)
                                End If
                            Next
                            _dtUser.Rows.Add(dr)
                        Next
                    End With

                    'add the id column
                    _dtUser.Columns.Add("id", GetType(String))
                    ' id and IsActive are added only after the fetch, so they were not part of
                    ' EntityFields and were never requested from the server.
                    _dtUser.Columns.Add("IsActive", GetType(Boolean))
                    ' Worked case: isdisabled False with userlicensetype 3 gives IsActive True,
                    ' while userlicensetype 0 gives False. A DBNull isdisabled makes CBool throw,
                    ' and the catch then clears the whole set.
                    For Each r As DataRow In _dtUser.Rows
                        r("id") = r("systemuserid")
                        ' User is NOT disabled AND UserLicenseType is at least 1 
                        r("IsActive") = Not CBool(r("isdisabled")) And Util.DbVarAsInteger(r("userlicensetype")) > 0
                    Next
                    _mUserMetaDataSet.AcceptChanges()
                Catch ex As Exception
                    _mUserMetaDataSet = Nothing
                End Try
            End If
            Return _mUserMetaDataSet
        End Get
    End Property
    ''' <summary>
    ''' Builds the empty User table. Its column names are the systemuser fields to fetch, and its
    ''' column types decide how the returned values are stored.
    ''' </summary>
    Private Function BuildUserMetaDataSet() As DataSet
        Dim ds As New DataSet
        Dim dt_User As DataTable = ds.Tables.Add("User")
        dt_User.Columns.Add("systemuserid", GetType(String))
        dt_User.Columns.Add("firstname", GetType(String))
        dt_User.Columns.Add("lastname", GetType(String))
        dt_User.Columns.Add("internalemailaddress", GetType(String))
        dt_User.Columns.Add("isdisabled", GetType(Boolean))
        dt_User.Columns.Add("islicensed", GetType(Boolean))
        dt_User.Columns.Add("setupuser", GetType(Boolean))
        dt_User.Columns.Add("userlicensetype", GetType(Integer))
        dt_User.Columns.Add("organizationidname", GetType(String))
        dt_User.Columns.Add("businessunitidname", GetType(String))
        dt_User.Columns.Add("address1_telephone1", GetType(String))
        dt_User.AcceptChanges()
        Return ds
    End Function
    ''' <summary>
    ''' Builds the empty attribute-metadata table for one entity, named after crmObject so the cache
    ''' can find it by that name. The shown fills never set display, scale or relationshipOrder, so
    ''' those stay DBNull. DataRow column lookups ignore case, which lets writes such as "Field" or
    ''' "DIsplayValue" reach these lower-case columns.
    ''' </summary>
    Private Function BuildMetaDataTable(ByVal tableName As String) As DataTable
        Dim dt As New DataTable(tableName)
        Dim DcField As New DataColumn("field")
        DcField.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcField)
        Dim DcType As New DataColumn("type")
        DcType.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcType)
        Dim DcDisplay As New DataColumn("display")
        DcDisplay.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcDisplay)
        Dim DcDisplayType As New DataColumn("displayType")
        DcDisplayType.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcDisplayType)
        Dim DcDisplayValue As New DataColumn("displayValue")
        DcDisplayValue.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcDisplayValue)
        Dim DcLabel As New DataColumn("label")
        DcLabel.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcLabel)
        Dim DcNullable As New DataColumn("nullable")
        DcNullable.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(DcNullable)
        Dim DcLength As New DataColumn("length")
        DcLength.DataType = Type.GetType("System.Int32")
        dt.Columns.Add(DcLength)
        Dim DcScale As New DataColumn("scale")
        DcScale.DataType = Type.GetType("System.Int32")
        dt.Columns.Add(DcScale)
        Dim DcSoapType As New DataColumn("soapType")
        DcSoapType.DataType = Type.GetType("System.Int32")
        dt.Columns.Add(DcSoapType)
        Dim DcCreateable As New DataColumn("createable")
        DcCreateable.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(DcCreateable)
        Dim DcUpdateable As New DataColumn("updateable")
        DcUpdateable.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(DcUpdateable)
        Dim DcFilterable As New DataColumn("filterable")
        DcFilterable.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(DcFilterable)
        Dim DcSelectable As New DataColumn("selectable")
        DcSelectable.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(DcSelectable)
        Dim DcReference As New DataColumn("reference")
        DcReference.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcReference)
        Dim DcRelationship As New DataColumn("relationship")
        DcRelationship.DataType = Type.GetType("System.String")
        dt.Columns.Add(DcRelationship)
        Dim DcReference2 As New DataColumn("reference2")
        DcReference2.DataType = Type.GetType("System.String")
        ' The default means rows from NewRow read an empty string here, not DBNull, unless a value
        ' is assigned.
        DcReference2.DefaultValue = ""
        dt.Columns.Add(DcReference2)
        Dim RelationshipOrder As New DataColumn("relationshipOrder", Type.GetType("System.Int32"))
        dt.Columns.Add(RelationshipOrder)
        Dim ColFormat As New DataColumn("format", Type.GetType("System.String"))
        dt.Columns.Add(ColFormat)
        ' Expression columns are computed by the DataTable from other columns and are never
        ' assigned. ShowInFieldRules needs updateable and selectable both true and a displayType
        ' other than Uniqueidentifier. ShowInMassEffect tests the type column and excludes
        ' Uniqueidentifier and EntityName.
        Dim DcShowInFieldRules As New DataColumn("ShowInFieldRules", GetType(Boolean), "updateable AND selectable AND (displayType <> 'Uniqueidentifier')")
        dt.Columns.Add(DcShowInFieldRules)
        Dim DcShowInMassEffect As New DataColumn("ShowInMassEffect", GetType(Boolean), "(type <> 'Uniqueidentifier') AND (type <> 'EntityName')")
        dt.Columns.Add(DcShowInMassEffect)
        dt.AcceptChanges()
        Return dt
    End Function
    Private Function ConvertSoapToInt(ByVal itemValue As String) As String
        Dim retValue As String = "5"
        ' String - 5
        ' Int - 4
        ' Bool - 2
        ' Double - 3
        ' DateTime - 7
        If itemValue.Contains("String") OrElse itemValue.Contains("Lookup") OrElse itemValue.Contains("Status") OrElse itemValue.Contains("Memo") OrElse itemValue.Contains("State") Then
            retValue = "5"
        End If
        If itemValue.Contains("Int") Then
            retValue = "4"
        End If
        If itemValue.Contains("Bool") Then
            retValue = "2"
        End If
        If itemValue.Contains("Money") OrElse itemValue.Contains("Decimal") OrElse itemValue.Contains("Double") Then
            retValue = "3"
        End If
        If itemValue.Contains("Picklist") Then
            retValue = "5"
        End If
        If itemValue.Contains("DateTime") Then
            retValue = "7"
        End If
        Return retValue
    End Function
    ''' <summary>
    ''' Fills the three cached tables for one entity in a fixed order: attributes, then picklists,
    ''' then relationships. The picklist step appends multi-select rows to the attribute table, so
    ''' it needs that table to exist.
    ''' </summary>
    Public Sub FillMetaData(ByVal crmObject As String)
        ' The cache key is crmObject exactly as passed, while the request below uses the
        ' lower-cased name.
        If Not _mMetaDataCache.Tables.Contains(crmObject) Then
            Try
                Dim da As New DataAccess
                With da
                    .Reset()
                    .AuthToken = AuthenticationToken
                    .BaseUri = ServiceUri
                    Dim dtMeta As DataTable = BuildMetaDataTable(crmObject)
                    ' A single request returns every attribute of the entity; the "value" array
                    ' holds one token per attribute.
                    Dim metaResponse As JArray = da.GetJson("EntityDefinitions(LogicalName='" + crmObject.ToLower + "')/Attributes/")("value")
                    Dim mRow As DataRow
                    Dim fldName As String, ColLen As Integer, ColPrec As Integer, FldType As String, createField As Boolean
                    Dim updateField As Boolean, FldSoapType As Integer, FldDisplayValue As String, filterableField As Boolean
                    Dim FldLabel As String
                    Dim FldRelationShip As String, FldReference As String, FldReference2 As String, FldSelectable As Boolean
                    Dim FldNullable As Boolean
                    Dim fldFormat As String
                    With DirectCast(metaResponse, JArray)
                        For Each f As JToken In metaResponse
                            ' SchemaName becomes the row's field and LogicalName becomes
                            ' displayValue, so callers matching on either name must use the
                            ' matching column.
                            fldName = DbVarAsString(f.Item("SchemaName"))
                            ColLen = DbVarAsInteger(f.Item("MaxLength"))
                            ColPrec = DbVarAsInteger(f.Item("Precision"))
                            FldType = DbVarAsString(f.Item("AttributeType"))
                            createField = CBool(f.Item("IsValidForCreate"))
                            updateField = CBool(f.Item("IsValidForUpdate"))
                            ' Worked case: a RequiredLevel value of "None" or "Recommended" gives
                            ' Nullable True, while "ApplicationRequired" or "SystemRequired" ends
                            ' with "required" and gives False. A missing RequiredLevel counts as
                            ' nullable.
                            FldNullable = IsNothing(f.Item("RequiredLevel")) OrElse Not DbVarAsString(f.Item("RequiredLevel").Item("Value")).ToLower.EndsWith("required")
                            FldSoapType = ConvertSoapToInt(DbVarAsString(f.Item("@odata.type")))
                            FldDisplayValue = DbVarAsString(f.Item("LogicalName"))
                            FldLabel = ""
                            FldReference = ""
                            FldReference2 = ""
                            FldSelectable = True
                            ' Lookup attributes use their own logical name as the relationship
                            ' value; every other type gets an empty string.
                            If FldType.ToLower.Equals("lookup") Then
                                FldRelationShip = FldDisplayValue
                            Else
                                FldRelationShip = ""
                            End If
                            If Not IsNothing(f.Item("Format")) Then
                                fldFormat = CType(f.Item("Format"), String)
                            Else
                                fldFormat = ""
                            End If
                            ' Lookup targets are joined with "|" and the trailing pipe is trimmed.
                            ' Targets account and contact give "account|contact", and a single
                            ' target gives just its name.
                            If Not IsNothing(f.Item("Targets")) Then
                                For Each t As JToken In DirectCast(f.Item("Targets"), IEnumerable(Of JToken))
                                    FldReference += t.ToString & "|"
                                    FldReference2 += t.ToString & "|"
                                Next
                                FldReference = FldReference.Trim("|")
                                FldReference2 = FldReference2.Trim("|")
                            End If

                            ' Only the first localized label is kept; when there is none, the
                            ' label stays empty.
                            If Not IsNothing(f.Item("DisplayName").Item("LocalizedLabels")) Then
                                For Each t As JToken In DirectCast(f.Item("DisplayName").Item("LocalizedLabels"), IEnumerable(Of JToken))
                                    FldLabel = CType(t.Item("Label"), String)
                                    Exit For
                                Next
                            End If
                            ' Worked case: an attribute with an empty AttributeOf and
                            ' IsValidForRead True gives True, and so does any attribute with
                            ' IsRetrievable True. One with AttributeOf set and IsRetrievable False
                            ' gives False. The result is stored in the selectable column.
                            filterableField = (DbVarAsString(f.Item("AttributeOf")).Length.Equals(0) And CBool(f.Item("IsValidForRead")) = True) Or CBool(f.Item("IsRetrievable")) = True
                            ' Attributes of type Virtual get no row at all.
                            If Not FldType.ToLower.Equals("virtual") Then
                                mRow = dtMeta.NewRow
                                ' Attributes formatted DateOnly are stored with type "Date" and
                                ' soap type 6, replacing the values derived above.
                                If fldFormat.ToLower.Equals("dateonly") Then
                                    FldType = "Date"
                                    FldSoapType = 6
                                End If
                                mRow("Field") = fldName
                                mRow("Length") = ColLen
                                mRow("Type") = FldType
                                mRow("DisplayType") = FldType
                                mRow("Createable") = createField
                                mRow("Updateable") = updateField
                                mRow("SoapType") = FldSoapType
                                mRow("DIsplayValue") = FldDisplayValue
                                mRow("Filterable") = FldSelectable
                                mRow("Label") = FldLabel
                                mRow("Reference") = FldReference
                                mRow("Reference2") = FldReference2
                                mRow("Filterable") = FldSelectable
                                mRow("Relationship") = FldRelationShip
                                mRow("Nullable") = FldNullable
                                mRow("format") = fldFormat
                                mRow("selectable") = filterableField
                                dtMeta.Rows.Add(mRow)
                            End If
                        Next
                    End With

                    ' The table enters the cache only after every attribute has been read. An
                    ' exception at any point skips this line, so nothing is cached and the next
                    ' call fetches again.
                    _mMetaDataCache.Tables.Add(dtMeta.Copy)
                End With
            Catch ex As Exception
            End Try
        End If
        ' Runs whether or not the attribute fetch succeeded. The picklist table's name includes
        ' the entity name as passed, and it is registered in PickListMeta under the lower-cased
        ' name.
        If Not _mMetaDataCache.Tables.Contains(crmObject + "__PickList") Then
            FillPicklistMetaData(crmObject)
            _mPickListMeta.addMetaTable(crmObject.ToLower, _mMetaDataCache.Tables(crmObject + "__PickList"))
        End If
        If Not _mMetaDataCache.Tables.Contains("crmobject__Relationship") Then
            ' fillRelationshipMetaData checks the cache for crmObject + "__Relationship" itself,
            ' so a repeated call does not fetch again.
            fillRelationshipMetaData(crmObject)
        End If
    End Sub
    ''' <summary>
    ''' Adds one definition per entity in the organization to the given dictionary, keyed by
    ''' lower-cased logical name. An exception ends the loop silently, so entries added before the
    ''' failure remain.
    ''' </summary>
    Public Sub fillEntityDefinitions(ByRef entDictionary As EntityDefinitions)
        Try
            Dim da As New DataAccess
            With da
                .Reset()
                .AuthToken = AuthenticationToken
                .BaseUri = ServiceUri
                Dim metaResponse As JArray = da.GetJson("EntityDefinitions")("value")
                Dim entDefinition As SingleEntityDefinintion
                For Each m As JToken In DirectCast(metaResponse, JArray)
                    entDefinition = New SingleEntityDefinintion
                    With entDefinition
                        .LogicalName = DbVarAsString(m.Item("LogicalName"))
                        .SchemaName = DbVarAsString(m.Item("SchemaName"))
                        .EntitySetName = DbVarAsString(m.Item("EntitySetName"))
                        .MetaDataId = DbVarAsString(m.Item("MetaDataId"))
                        ' Each privilege type sets only its matching flag to True; privilege types
                        ' other than these four are ignored.
                        If Not IsNothing(m.Item("Privileges")) Then
                            For Each t As JToken In DirectCast(m.Item("Privileges"), IEnumerable(Of JToken))
                                Select Case t.Item("PrivilegeType").ToString.ToLower
                                    Case "create"
                                        entDefinition.CanCreate = True
                                    Case "read"
                                        entDefinition.CanRead = True
                                    Case "write"
                                        entDefinition.CanWrite = True
                                    Case "delete"
                                        entDefinition.CanDelete = True
                                End Select
                            Next
                        End If
                    End With
                    entDictionary.Add(entDefinition.LogicalName.ToLower, entDefinition)
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the cached attribute table and fetches it first when it is missing. If the fetch
    ''' failed, the lookup finds no table and returns Nothing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal crmObject) As DataTable
        Get
            If Not TabExists(_mMetaDataCache, crmObject) Then
                FillMetaData(crmObject)
            End If
            Return _mMetaDataCache.Tables(crmObject)
        End Get
    End Property

    ''' <summary>
    ''' Fetches through FillMetaData when the picklist table is missing, which also loads the
    ''' attribute table it depends on.
    ''' </summary>
    Public ReadOnly Property GetPicklistMetaData(ByVal crmObject As String) As DataTable
        Get
            If Not TabExists(_mMetaDataCache, crmObject + "__PickList") Then
                FillMetaData(crmObject)
            End If
            Return _mMetaDataCache.Tables(crmObject + "__PickList")
        End Get
    End Property

    ''' <summary>
    ''' Fetches through FillMetaData when the relationship table is missing; returns Nothing when
    ''' the fetch failed.
    ''' </summary>
    Public ReadOnly Property GetRelationshipMetaData(ByVal crmObject As String) As DataTable
        Get
            If Not TabExists(_mMetaDataCache, crmObject + "__Relationship") Then
                FillMetaData(crmObject)
            End If
            Return _mMetaDataCache.Tables(crmObject + "__Relationship")
        End Get
    End Property

    ''' <summary>
    ''' Builds one option row per picklist value from two requests, first single-select and then
    ''' multi-select picklists. It also appends multi-select fields missing from the attribute table
    ''' to that table. The picklist table is cached only at the end, so an exception caught below
    ''' discards all rows collected so far.
    ''' </summary>
    Public Sub FillPicklistMetaData(ByVal crmObject As String)

        Try
            If Not _mMetaDataCache.Tables.Contains(crmObject + "__PickList") Then
                Dim da As New DataAccess

                With da
                    .Reset()
                    .AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
                    .BaseUri = ServiceUri
                    Dim dtMeta As DataTable = buildPicklistMetaDataTable(crmObject)
                    Dim mRow As DataRow

                    'Picklist

                    Dim picklistResponse As JArray = da.GetJson("EntityDefinitions(LogicalName='" + crmObject.ToLower + "')/Attributes/Microsoft.Dynamics.CRM.PicklistAttributeMetadata?$select=LogicalName&$expand=GlobalOptionSet($select=Options)")("value")
                    'fill the picklist data 
                    Dim fldname As String = String.Empty, Pickvalue As Integer = -1, pickLabel As String = String.Empty
                    ' Options are read only from the expanded GlobalOptionSet. An attribute
                    ' without one, or an option without a user-localized label, throws, and the
                    ' catch drops the whole picklist table.
                    With DirectCast(picklistResponse, JArray)
                        For Each g As JToken In picklistResponse
                            fldname = g.Item("LogicalName")
                            For Each o As JToken In DirectCast(g.Item("GlobalOptionSet").Item("Options"), IEnumerable(Of JToken))
                                Pickvalue = CType(o.Item("Value"), Integer)
                                pickLabel = CType(o.Item("Label").Item("UserLocalizedLabel").Item("Label"), String)
                                mRow = dtMeta.NewRow
                                mRow("FieldName") = fldname
                                mRow("PickValue") = Pickvalue
                                mRow("PickName") = pickLabel
                                dtMeta.Rows.Add(mRow)
                            Next
                        Next
                    End With


                    'Multi Picklist 

                    da.Reset()
                    da.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
                    da.BaseUri = ServiceUri
                    ' The second request selects the extra properties needed to build an attribute
                    ' row, because multi-select fields may not be in the attribute table yet.
                    picklistResponse = da.GetJson("EntityDefinitions(LogicalName='" + crmObject.ToLower + "')/Attributes/Microsoft.Dynamics.CRM.MultiSelectPicklistAttributeMetadata?$select=LogicalName,SchemaName,IsValidForCreate,IsValidForUpdate,AttributeOf,IsValidForRead,IsRetrievable,DisplayName&$expand=GlobalOptionSet($select=Options)")("value")

                    'fill the MultiSelectPicklist data 
                    Dim fldDisplayName As String, fldSchemaName As String, ColCreateable As Boolean, ColUpdateable As Boolean
                    Dim colFilterable As Boolean, ColSelectable As Boolean
                    With DirectCast(picklistResponse, JArray)
                        For Each g As JToken In picklistResponse
                            fldname = g.Item("LogicalName")
                            fldSchemaName = DbVarAsString(g.Item("SchemaName"))
                            ' Matches by schema name against the field column, so a multi-select
                            ' field already listed is not added twice. The attribute table must be
                            ' cached before this point.
                            Dim FieldExists As Integer = _mMetaDataCache.Tables(crmObject).Select("field = '" + fldSchemaName + "'").Length
                            If FieldExists.Equals(0) Then
                                fldDisplayName = ""
                                ColCreateable = CBool(g.Item("IsValidForCreate"))
                                ColUpdateable = CBool(g.Item("IsValidForUpdate"))
                                Dim FldLength As Integer = DbVarAsString(g.Item("AttributeOf")).Length
                                colFilterable = (FldLength.Equals(0) And CBool(g.Item("IsValidForRead")) = True) Or CBool(g.Item("IsRetrievable")) = True
                                If Not IsNothing(g.Item("DisplayName").Item("LocalizedLabels")) Then
                                    For Each t As JToken In DirectCast(g.Item("DisplayName").Item("LocalizedLabels"), IEnumerable(Of JToken))
                                        fldDisplayName = CType(t.Item("Label"), String)
                                        Exit For
                                    Next
                                End If
                                ' The appended row uses fixed values: length 0, soap type 5,
                                ' Filterable and Nullable both True. Its selectable value is
                                ' worked out the same way as in FillMetaData.
                                mRow = _mMetaDataCache.Tables(crmObject).NewRow
                                mRow("Field") = fldSchemaName
                                mRow("Length") = 0
                                mRow("Type") = "MultiSelectPicklist"
                                mRow("Createable") = ColCreateable
                                mRow("Updateable") = ColUpdateable
                                mRow("SoapType") = 5
                                mRow("DIsplayValue") = fldname
                                mRow("DisplayType") = "MultiSelectPicklist"
                                mRow("Filterable") = True
                                mRow("Label") = fldDisplayName
                                mRow("Reference") = ""
                                mRow("Reference2") = ""
                                mRow("Relationship") = ""
                                mRow("selectable") = colFilterable
                                mRow("Nullable") = True
                                _mMetaDataCache.Tables(crmObject).Rows.Add(mRow)
                            End If
                            ' Option rows are added for every multi-select field, whether or not
                            ' an attribute row was just appended for it.
                            For Each p As JToken In g.Item("GlobalOptionSet").Item("Options")
                                Pickvalue = CType(p.Item("Value"), Integer)
                                pickLabel = CType(p.Item("Label").Item("UserLocalizedLabel").Item("Label"), String)
                                mRow = dtMeta.NewRow
                                mRow("FieldName") = fldname
                                mRow("PickValue") = Pickvalue
                                mRow("PickName") = pickLabel
                                dtMeta.Rows.Add(mRow)
                            Next
                        Next
                    End With


                    _mMetaDataCache.Tables.Add(dtMeta.Copy)
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One row per option value. FieldName holds the attribute's logical name, not its schema name,
    ''' and the table name carries the "__PickList" suffix that the cache lookups expect.
    ''' </summary>
    Private Function buildPicklistMetaDataTable(ByVal crmObject As String) As DataTable
        Dim dt As New DataTable(crmObject + "__PickList")
        With dt.Columns
            .Add(New DataColumn("FieldName", GetType(String)))
            .Add(New DataColumn("PickValue", GetType(Integer)))
            .Add(New DataColumn("PickName", GetType(String)))
        End With
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Caches the one-to-many relationships in which this entity is the referenced (parent) side,
    ''' one row per relationship.
    ''' </summary>
    Public Sub fillRelationshipMetaData(ByVal crmObject As String)
        Try
            If Not _mMetaDataCache.Tables.Contains(crmObject + "__Relationship") Then
                Dim da As New DataAccess
                With da
                    .Reset()
                    .AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
                    .BaseUri = ServiceUri
                    Dim dtMeta As DataTable = buildRelationshipMetaDataTable(crmObject)
                    Dim mRow As DataRow
                    ' The filter compares ReferencedEntity with the lower-cased entity name, so
                    ' only relationships pointing at this entity are returned.
                    Dim relationshipResponse As JArray = da.GetJson("RelationshipDefinitions/Microsoft.Dynamics.CRM.OneToManyRelationshipMetadata?$select=SchemaName,ReferencedEntity,ReferencedAttribute,ReferencingEntity,ReferencingAttribute,ReferencedEntityNavigationPropertyName,ReferencingEntityNavigationPropertyName,AssociatedMenuConfiguration&$filter=ReferencedEntity eq '" + crmObject.ToLower + "'")("value")
                    With DirectCast(relationshipResponse, JArray)
                        For Each r As JToken In relationshipResponse
                            mRow = dtMeta.NewRow
                            mRow("MetadataId") = DbVarAsString(r.Item("MetadataId"))
                            mRow("SchemaName") = DbVarAsString(r.Item("SchemaName"))
                            mRow("ReferencedEntity") = DbVarAsString(r.Item("ReferencedEntity"))
                            mRow("ReferencedAttribute") = DbVarAsString(r.Item("ReferencedAttribute"))
                            mRow("ReferencingEntity") = DbVarAsString(r.Item("ReferencingEntity"))
                            mRow("ReferencingAttribute") = DbVarAsString(r.Item("ReferencingAttribute"))
                            mRow("ReferencedEntityNavigationPropertyName") = DbVarAsString(r.Item("ReferencedEntityNavigationPropertyName"))
                            mRow("ReferencingEntityNavigationPropertyName") = DbVarAsString(r.Item("ReferencingEntityNavigationPropertyName"))
                            ' Relationships without an AssociatedMenuConfiguration get an empty
                            ' Behavior, not DBNull.
                            If Not IsNothing(r.Item("AssociatedMenuConfiguration")) Then
                                mRow("Behavior") = DbVarAsString(r("AssociatedMenuConfiguration").Item("Behavior"))
                            Else
                                mRow("Behavior") = ""
                            End If
                            dtMeta.Rows.Add(mRow)
                        Next
                    End With
                    _mMetaDataCache.Tables.Add(dtMeta.Copy)
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The "__Relationship" suffix in the name matches the key used by fillRelationshipMetaData and
    ''' GetRelationshipMetaData.
    ''' </summary>
    Private Function buildRelationshipMetaDataTable(ByVal crmObject As String) As DataTable
        Dim dt As New DataTable(crmObject + "__Relationship")
        With dt.Columns
            .Add(New DataColumn("MetadataId", GetType(String)))
            .Add(New DataColumn("SchemaName", GetType(String)))
            .Add(New DataColumn("ReferencedEntity", GetType(String)))
            .Add(New DataColumn("ReferencedAttribute", GetType(String)))
            .Add(New DataColumn("ReferencingEntity", GetType(String)))
            .Add(New DataColumn("ReferencingAttribute", GetType(String)))
            .Add(New DataColumn("ReferencedEntityNavigationPropertyName", GetType(String)))
            .Add(New DataColumn("ReferencingEntityNavigationPropertyName", GetType(String)))
            .Add(New DataColumn("Behavior", GetType(String)))
        End With
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' An exception thrown here sets LoginHasError and LoginError and raises LoginDone.
    ''' TokenLoginDone handles LoginAPI.TokenReturn.
    ''' </summary>
    Public Sub LoginViaPassword()
        ' LoginAPI's error state is cleared first, because TokenLoginDone decides the outcome from
        ' LoginAPI.HasError when the token returns.
        Try
            With LoginAPI
                .ClearErr()
                .ClientId = _mCLientId
                .UserName = _mLoginUserName
                .UserPassword = _mLoginUserPassword
                .CompanyUrl = _mBaseCompanyUrl
                .AzureAdDomain = _mAzureAdDomain
                .LoginViaUserPassword()
            End With
        Catch ex As Exception
            LoginHasError = True
            LoginError = ex.Message
            RaiseEvent LoginDone()
        End Try
    End Sub

    ''' <summary>
    ''' An exception thrown here sets LoginHasError and LoginError and raises LoginDone.
    ''' TokenLoginDone handles LoginAPI.TokenReturn.
    ''' </summary>
    Public Sub LoginViaClientId()
        ' Same flow as LoginViaPassword, but sends the client secret instead of a user name and
        ' password.
        Try
            With LoginAPI
                .ClearErr()
                .ClientId = _mCLientId
                .ClientSecret = _mClientSecret
                .CompanyUrl = _mBaseCompanyUrl
                .AzureAdDomain = _mAzureAdDomain
                .LoginViaClientId()
            End With
        Catch ex As Exception
            LoginHasError = True
            LoginError = ex.Message
            RaiseEvent LoginDone()
        End Try
    End Sub
    ''' <summary>
    ''' This method is called once the Token is obtained.  It completes the login process and raises LoginDone 
    ''' </summary>
    Public Sub TokenLoginDone() Handles LoginAPI.TokenReturn
        Dim dta As DataAccess
        Dim retVal As JObject
        ' On a failed token request, the error is copied from LoginAPI, written to the log when a
        ' log file exists, and LoginDone is raised with no further requests.
        If LoginAPI.HasError Then
            LoginHasError = True
            LoginError = LoginAPI.ErrorMessage
            If Not IsNothing(DTGlobalLogFile) Then DTGlobalLogFile.QuickWriteLogEntry("Login", "Login", "", "Login Failed: " & LoginAPI.ErrorMessage)
            RaiseEvent LoginDone()
        Else
            Dim OrgLen As Integer
            LoginHasError = False
            LoginError = ""
            Try
                ' Only the last ten characters of the token are logged. A token shorter than ten
                ' characters makes Substring throw, and the catch marks the login as failed.
                If Not IsNothing(DTGlobalLogFile) Then DTGlobalLogFile.QuickWriteLogEntry("Login", "Created authentication token: " & LoginAPI.AuthToken.ToString.Substring(LoginAPI.AuthToken.ToString.Length - 10), "", "")

                _mAuthenticationToken = LoginAPI.AuthToken
                ' The user and organization lookups run only while OrganizationId is empty. Later
                ' token returns just replace the token. If a failure happens after OrganizationId
                ' is set, the remaining lookups are skipped on the next return.
                OrgLen = OrganizationId.Length
                If OrgLen.Equals(0) Then
                    dta = New DynamicsApiGW.DataAccess
                    dta.AuthToken = AuthenticationToken
                    dta.BaseUri = ServiceUri
                    ' Each status text change is followed by DoEvents so the status bar repaints
                    ' before the blocking request.
                    hst_snMain.UiStatusBarMain.Panels(2).Text = "Accessing Current User Information"
                    Application.DoEvents()
                    ' WhoAmI supplies the business unit, organization and user ids; the user id
                    ' picks the user's row below.
                    retVal = dta.GetJson("/WhoAmI")
                    BusinessUnitId = retVal("BusinessUnitId").ToString
                    OrganizationId = retVal("OrganizationId").ToString
                    UserId = retVal("UserId").ToString
                    hst_snMain.UiStatusBarMain.Panels(2).Text = "Accessing Organization Information"
                    Application.DoEvents()
                    retVal = dta.GetJson("/RetrieveOrganizationInfo")
                    InstanceType = retVal("organizationInfo")("InstanceType").ToString
                    Dim usr As DataRow
                    hst_snMain.UiStatusBarMain.Panels(2).Text = "Accessing User Data"
                    Application.DoEvents()
                    ' UserMetaDataSet fetches every system user on its first read. Indexing (0)
                    ' throws when the set is Nothing or the user id has no row, and that ends the
                    ' login with an error.
                    usr = UserMetaDataSet.Tables("User").Select("systemuserid = '" & UserId & "'")(0)
                    UserFullName = DbVarAsString(usr("firstname")) & " " & DbVarAsString(usr("lastname"))
                    UserEmail = DbVarAsString(usr("internalemailaddress"))
                    UserPhone = DbVarAsString(usr("address1_telephone1"))
                    hst_snMain.UiStatusBarMain.Panels(2).Text = "Accessing Organization Details"
                    Application.DoEvents()
                    retVal = dta.GetJson("organizations?$select=name")
                    ' The organization name is taken from the first row returned by the
                    ' organizations query.
                    OrganizationName = retVal("value")(0)("name").ToString
                End If

            Catch ex As Exception
                LoginHasError = True
                LoginError = ex.Message
                hst_snMain.UiStatusBarMain.Panels(2).Text = ""
            End Try
            ' Raised after both success and a caught exception, so handlers must check
            ' LoginHasError.
            RaiseEvent LoginDone()
        End If
    End Sub

    ''' <summary>
    ''' Optionally keeps only the metadata columns listed in fieldFilter. When the table has no
    ''' selectable column, it adds one and rebuilds filterable as a Boolean column set to True on
    ''' every row.
    ''' </summary>
    Private Function AddSelectableColumn(ByVal inDataTable As DataTable, Optional ByVal removeNonMetaFields As Boolean = True) As DataTable
        Dim fieldFilter() As String
        If removeNonMetaFields Then
            fieldFilter = {"isvalidforread", "AttributeOf", "IsRetrievable", "field", "type", "display", "displaytype", "displayvalue", _
                           "label", "nullable", "length", "scale", "soaptype", _
                           "createable", "updateable", "filterable", "reference", _
                           "relationship", "reference2", "relationshiporder"}
            ' Runs from the last column down so that removing a column does not shift the ones not
            ' yet checked.
            For x As Integer = inDataTable.Columns.Count - 1 To 0 Step -1
                Dim c As DataColumn = inDataTable.Columns(x)
                If Not Util.InListArray(c.ColumnName, fieldFilter, False) Then
                    inDataTable.Columns.Remove(c)
                End If
            Next
        End If
        Dim rws() As DataRow
        ' Columns.Contains ignores case here, so an existing "Selectable" column also skips this
        ' block.
        If Not inDataTable.Columns.Contains("selectable") Then
            inDataTable.Columns.Add("Selectable", Type.GetType("System.Boolean"))
            For Each dr As DataRow In inDataTable.Rows
                dr("Selectable") = False
            Next
            ' Worked case: a row with IsValidForRead True, AttributeOf empty and IsRetrievable
            ' False is selectable. A row with AttributeOf set and IsRetrievable False stays False.
            rws = inDataTable.Select("(IsValidForRead = 'True') AND ((AttributeOf = '') OR (IsRetrievable = 'True'))")
            For Each dr As DataRow In rws
                dr("Selectable") = True
            Next
            ' Removing by name throws when no filterable column exists. After the removal it is
            ' added back as a Boolean column.
            inDataTable.Columns.Remove("filterable")
            inDataTable.AcceptChanges()
            inDataTable.Columns.Add("Filterable", Type.GetType("System.Boolean"))
            For Each dr As DataRow In inDataTable.Rows
                dr("Filterable") = True
            Next
            inDataTable.AcceptChanges()
        End If
        Return inDataTable
    End Function
    ''' <summary>
    ''' Replaces the filterable column with a Boolean column set to True on every row. Like
    ''' AddSelectableColumn, it requires that column to exist.
    ''' </summary>
    Private Function FixPelnerelMetaData(ByVal inDataTable As DataTable, Optional ByVal removeNonMetaFields As Boolean = True) As DataTable
        inDataTable.Columns.Remove("filterable")
        inDataTable.AcceptChanges()
        inDataTable.Columns.Add("Filterable", Type.GetType("System.Boolean"))
        For Each dr As DataRow In inDataTable.Rows
            dr("Filterable") = True
        Next
        inDataTable.AcceptChanges()
        Return inDataTable
    End Function
End Class
