Imports DemandTools.DTUtilities
Imports DemandTools.DTSforceUtil
Imports DemandTools.DTGlobals

Namespace DTGlobals
''' <summary>
''' Caches org metadata loaded on first request. Each property loads its data on first read and
''' keeps it until replaced.
''' </summary>
Public Class MetaData
    ''' <summary>
    ''' Shared metadata set in which each table is named after an object and has the column layout
    ''' of l_BuildMetaDataTable. l_getGeneralMetaData builds tables here in place. The Account,
    ''' Contact, Lead, Opportunity, Task, Campaign, Case and AccountTeamMember getters merge their
    ''' own copy in when no table of that name exists yet. MetaDataTable and GenericMetaDataSet can
    ''' therefore return a table from either source, whichever arrived first.
    ''' </summary>
    Private m_DTmetaData As New DataSet
    ''' <summary>
    ''' Holds one child relationship table per parent object, named after the parent and laid out by
    ''' l_BuildChildRelDataTable. Both ChildTable overloads read and fill this set, so the first one
    ''' to load a parent decides the rows the other returns.
    ''' </summary>
    Private m_ChildObjectsDataSet As New DataSet
    ''' <summary>
    ''' Kept apart from m_ChildObjectsDataSet. A table loaded here without child describes is never
    ''' returned by ChildTable, and loading one here does not stop ChildTable from loading the same
    ''' parent with full flags.
    ''' </summary>
    Private m_ChildObjectsNoFieldInfoDataSet As New DataSet
    ''' <summary>
    ''' Shared cache of describe results, used by the default property and by all the metadata
    ''' loaders.
    ''' </summary>
    Private m_SfMetaStore As New sfMetaDataStoreCollection
    ' Account Info
    Private m_AccountMetaData As DataSet
    ''' <summary>
    ''' Account field names not found in DTGlobalPrims.BadFields, in describe order.
    ''' m_AccountTypeArray holds the matching soapType codes at the same index. Both arrays are
    ''' written by the same l_getMetaData call that rebuilds m_AccountMetaData, so the three always
    ''' come from one describe.
    ''' </summary>
    Private m_AccountFieldArray As String()
    Private m_AccountTypeArray As Integer()
    ' Contact Info
    Private m_ContactMetaData As DataSet
    ''' <summary>
    ''' Contact, Lead and Opportunity each keep the same trio as Account: a metadata set, a name
    ''' array and a parallel soapType array, all written by one l_getMetaData call.
    ''' </summary>
    Private m_ContactFieldArray As String()
    Private m_ContactTypeArray As Integer()
    ' Lead Info
    Private m_LeadMetaData As DataSet
    Private m_LeadFieldArray As String()
    Private m_LeadTypeArray As Integer()
    ' Opportunity info
    Private m_OpportunityMetaData As DataSet
    Private m_OpportunityFieldArray As String()
    Private m_OpportunityTypeArray As Integer()
    ' Task Info
    Private m_TaskMetaData As DataSet
    ' Campaign Info
    Private m_CampaignMetaData As DataSet
    ' Case info
    Private m_CaseMetaData As DataSet
    ''' <summary>
    ''' One RecordType table with Name, Table and id columns. It holds the record types of every
    ''' object in one table, and callers pick out one object by the Table column.
    ''' </summary>
    Private m_RecordTypeMetaData As DataSet
    ' AccountTeamMember info 
    Private m_AccountTeamMemberMetaData As DataSet
    ' Used in assingment replay and to give the options of active rule tables
    Private m_AssignmentRuleMetaData As DataSet
    ''' <summary>
    ''' Stays Nothing until at least one active rule or territory rule is found.
    ''' </summary>
    Private m_AssignmentRuleObjects() As String = Nothing
    ''' <summary>
    ''' -1 means the rule list has not been built yet.
    ''' </summary>
    Private m_AssignmentRuleObjectCount As Integer = -1
    ''' <summary>
    ''' UserRole table with RollupDescription, Name and id columns, loaded by l_getUserRoleMetadata
    ''' on first read.
    ''' </summary>
    Private m_UserRoleMetaData As DataSet
    ''' <summary>
    ''' Group table with Name, Email and id columns. Both user collections append their group
    ''' entries from this set, and ClearUserMetaData leaves it in place.
    ''' </summary>
    Private m_GroupMetaData As DataSet
    ''' <summary>
    ''' Queue table whose columns end up named id, QueueName and Object after l_getQueueMetadata
    ''' renames them.
    ''' </summary>
    Private m_QueueMetaData As DataSet
    ''' <summary>
    ''' User table filtered by the ShowNonStandardUsers and HideInactiveUsers settings at load time.
    ''' ClearUserMetaData sets it back to Nothing, so a change to those settings takes effect on the
    ''' next load.
    ''' </summary>
    Private m_UserMetaData As DataSet
    Private m_VerbosityDataSet As DataSet
    ''' <summary>
    ''' One entry per object whose name ends in __c. Stays Nothing until getCustomObjects completes
    ''' without error and finds at least one such object.
    ''' </summary>
    Private m_CustomObjects() As CustomObjectData
    ''' <summary>
    ''' Maps lowercased object names to key prefixes. Within this class it is only added to by
    ''' l_FillChildObjectTable, one entry per described child object. PrefixInfo hands out this same
    ''' instance.
    ''' </summary>
    Private m_PrefixInfo As New PrefixDataCollection
    ''' <summary>
    ''' Built by UserMetaInforation from UserMetaData and GroupMetaData, and emptied by
    ''' ClearUserMetaData.
    ''' </summary>
    Private m_UserMetaInformation As New UserDataCollection
    ''' <summary>
    ''' Same kind of entries as m_UserMetaInformation, but with every user whatever the user
    ''' settings, followed by the same groups.
    ''' </summary>
    Private m_UserMetaInformationAllUsers As New UserDataCollection
    ''' <summary>
    ''' Result of describeGlobal, kept after the first successful call. It stays Nothing for as long
    ''' as the calls fail.
    ''' </summary>
    Private m_SalesforceObjects As salesforce.Sforce.DescribeGlobalResult = Nothing
    ''' <summary>
    ''' Built once from m_SalesforceObjects by SalesforceObjectDictionary. Nothing in this class
    ''' resets it, so it keeps the object list from its first build.
    ''' </summary>
    Private m_SalesforceObjectDictionary As sObjectDictionary = Nothing

    ''' <summary>
    ''' Creates an empty dictionary on first read and hands back that same instance on every later
    ''' read. Entries that callers add to it therefore persist for the life of this object.
    ''' </summary>
    Public ReadOnly Property RecordTypeInformation() As RecordTypeDictionary
        Get
            If IsNothing(m_RecordTypeInformation) Then m_RecordTypeInformation = New RecordTypeDictionary
            Return m_RecordTypeInformation
        End Get
    End Property
    Private m_RecordTypeInformation As RecordTypeDictionary = Nothing

    Public Property LeadStatus As String()
        Get
            ' The reset and the query run only while the array is Nothing. LeadStatusCount goes
            ' back to 0 so the labels fill the array from its first slot. For example, two
            ' converted statuses end with indexes 0 and 1 and a count of 2.
            If IsNothing(m_LeadStatus) Then
                LeadStatusCount = 0
                ' Only converted statuses are read, in the order the query returns them.
                Dim leadStatusQuery As String = "SELECT Id,masterlabel FROM LeadStatus WHERE isconverted = true ORDER BY IsDefault, SortOrder"

                Dim sf As New sForceDT
                ' The whole result comes back as one sObject array. Each record carries its
                ' queried fields as XmlElements in Any. Id is selected but never read here.
                Dim sobjs = sf.SOQLtoSObjectArray(leadStatusQuery)
                Dim selement As System.Xml.XmlElement
                For Each sobj In sobjs
                    For Each selement In sobj.Any
                        ' LocalName is lowercased before the comparison, so the element matches
                        ' whatever case the server uses for MasterLabel.
                        If selement.LocalName.ToLower = "masterlabel" Then
                            ' The array grows by one per label. LeadStatusCount counts the labels
                            ' added by this getter.
                            ReDim Preserve m_LeadStatus(LeadStatusCount)
                            m_LeadStatus(LeadStatusCount) = selement.InnerText
                            LeadStatusCount += 1
                        End If
                    Next
                Next
            End If
            ' With no converted statuses the field stays Nothing, and the query runs again on the
            ' next read.
            Return m_LeadStatus
        End Get
        Set(value As String())
            ' Setting the array does not change LeadStatusCount.
            m_LeadStatus = value
        End Set
    End Property
    Private m_LeadStatus() As String = Nothing
    ''' <summary>
    ''' A public, writable counter. After the getter builds the array it equals m_LeadStatus.Length,
    ''' for example 2 for two labels. Writing this field directly, or setting LeadStatus, can make
    ''' it differ from the array.
    ''' </summary>
    Public LeadStatusCount As Integer = 0

    Public ReadOnly Property CampaignMemberStatusDataSet() As DataSet
        Get
            ' The build step stores a non-Nothing set before the query runs. Whatever
            ' l_GetCampaignMemberStatusDataSet leaves behind, whether empty, partial or full,
            ' stays cached, and the query does not run again on later reads.
            If IsNothing(m_CampaignMemberStatusDataSet) Then
                m_CampaignMemberStatusDataSet = l_BuildCampaignMemberStatusDataSet()
                ' The Boolean result is ignored, so readers cannot tell a failed query from an org
                ' with no statuses. Both cases leave a table with zero rows.
                l_GetCampaignMemberStatusDataSet(m_CampaignMemberStatusDataSet)
            End If
            Return m_CampaignMemberStatusDataSet
        End Get
    End Property
    Private m_CampaignMemberStatusDataSet As DataSet
    ''' <summary>
    ''' Returns a new, empty set named CampaignMemberStatusData with a CampaignMemberStatus table of
    ''' Id, CampaignId, HasResponded, IsDefault and Label columns. Each load calls it twice: once in
    ''' the getter and again inside the loader.
    ''' </summary>
    Public Function l_BuildCampaignMemberStatusDataSet() As DataSet
        Dim aDataSet As New DataSet("CampaignMemberStatusData")
        Dim aDataTable As DataTable = aDataSet.Tables.Add("CampaignMemberStatus")
        Dim aDataCol As DataColumn = Nothing

        aDataTable.Columns.Add(New DataColumn("Id", GetType(System.String)))
        aDataTable.Columns.Add(New DataColumn("CampaignId", GetType(System.String)))
        aDataTable.Columns.Add(New DataColumn("HasResponded", GetType(System.Boolean)))
        aDataTable.Columns.Add(New DataColumn("IsDefault", GetType(System.Boolean)))
        aDataTable.Columns.Add(New DataColumn("Label", GetType(System.String)))

        ' Committing the empty schema leaves the set with no pending changes before any row is
        ' added.
        aDataTable.AcceptChanges()
        aDataSet.AcceptChanges()
        Return aDataSet
    End Function
    ''' <summary>
    ''' Returns True when every page has been read and committed. Returns False when the query
    ''' returns no rows or any step throws.
    ''' </summary>
    Private Function l_GetCampaignMemberStatusDataSet(ByRef cmsDataSet As DataSet) As Boolean
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aField As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataRow As DataRow

        ' The set built by the property getter is replaced here. Through ByRef,
        ' m_CampaignMemberStatusDataSet ends up pointing at this new set.
        cmsDataSet = l_BuildCampaignMemberStatusDataSet()
        Dim aCMSTable As DataTable = cmsDataSet.Tables("CampaignMemberStatus")
        Try
            ' The query has no WHERE clause, so the statuses of every campaign go into one table
            ' and callers separate them by CampaignId.
            aQR = globalSforce.query("Select id, CampaignId, HasResponded, IsDefault, Label FROM CampaignMemberStatus")
            ' With no records, False is returned and an empty table remains cached.
            If aQR.size = 0 Then Return False
            aContinue = True
            Do While aContinue
                aRecords = aQR.records
                For i = 0 To aRecords.GetUpperBound(0)
                    aRecord = aRecords(i)
                    aFields = aRecord.Any
                    aDataRow = aCMSTable.NewRow
                    ' Fields are matched by lowercased element name rather than by position, so
                    ' the order in which the server returns them does not matter.
                    For j = 0 To aFields.Length - 1
                        Select Case aFields(j).LocalName.ToLower
                            Case "campaignid"
                                aDataRow("CampaignId") = aFields(j).InnerText
                            Case "hasresponded"
                                ' HasResponded gets the raw text and leaves the conversion to the
                                ' Boolean column, while IsDefault is converted with CType before
                                ' it is stored.
                                aDataRow("HasResponded") = aFields(j).InnerText
                            Case "isdefault"
                                aDataRow("IsDefault") = CType(aFields(j).InnerText, Boolean)
                            Case "label"
                                aDataRow("Label") = aFields(j).InnerText
                        End Select
                    Next
                    ' Id is read from the sObject's Id property rather than from Any, which is why
                    ' the Select Case above has no id branch.
                    aDataRow("id") = aRecord.Id
                    aCMSTable.Rows.Add(aDataRow)
                Next
                ' queryMore is called until the server reports done. Each page's records are
                ' appended in the loop above.
                If aQR.done Then
                    aContinue = False
                Else
                    aQR = globalSforce.queryMore(aQR.queryLocator)
                End If
            Loop
            aCMSTable.AcceptChanges()
            cmsDataSet.AcceptChanges()
            Return True
        Catch ex As Exception
            ' Rows added before the failure are committed and kept, so the cached table can hold
            ' only some of the statuses.
            cmsDataSet.AcceptChanges()
            Return False
        End Try
    End Function

    Public ReadOnly Property CampaignDataSet As DataSet
        Get
            ' Follows the same lazy pattern as CampaignMemberStatusDataSet. The typed empty set is
            ' stored first and then filled, so the fill helper always receives a set that already
            ' holds a Campaign table.
            If IsNothing(m_CampaignDataSet) Then
                m_CampaignDataSet = l_BuildCurrentCampaignDataSet()
                l_GetCurrentCampaignData(m_CampaignDataSet)
            End If
            Return m_CampaignDataSet
        End Get
    End Property
    Private m_CampaignDataSet As DataSet
    Private Sub l_GetCurrentCampaignData(ByRef cDataSet As DataSet)
        ' Selects every campaign, active or not. IsActive, StartDate and EndDate are left for
        ' callers to filter on.
        Dim aQuery As String = "SELECT Id, IsActive, StartDate, EndDate, Name, Description FROM Campaign"

        Dim asf As New sForceDT
        ' Rows go into the table named Campaign in the passed set. This method catches nothing, so
        ' an exception thrown by the fill reaches whoever read CampaignDataSet, and the set is
        ' already cached by then.
        asf.SoqlIntoDataSet(cDataSet, "Campaign", aQuery, False)

    End Sub
    Private Function l_BuildCurrentCampaignDataSet() As DataSet
        Dim aDataSet As New DataSet("CampaignSet")
        Dim aDataTable As DataTable = aDataSet.Tables.Add("Campaign")
        Dim aDataCol As DataColumn = Nothing

        ' The columns are typed, with a Boolean IsActive and DateTime dates, and none of them has
        ' a default value.
        aDataTable.Columns.Add("Id", GetType(System.String))
        aDataTable.Columns.Add("IsActive", GetType(System.Boolean))
        aDataTable.Columns.Add("StartDate", GetType(System.DateTime))
        aDataTable.Columns.Add("EndDate", GetType(System.DateTime))
        aDataTable.Columns.Add("Name", GetType(System.String))
        aDataTable.Columns.Add("Description", GetType(System.String))

        aDataTable.AcceptChanges()
        aDataSet.AcceptChanges()
        Return aDataSet
    End Function

    Public ReadOnly Property SalesforceObjectDictionary() As sObjectDictionary
        Get
            ' Keys are lowercased object names, so lookups must use lowercase names.
            If IsNothing(m_SalesforceObjectDictionary) Then
                m_SalesforceObjectDictionary = New sObjectDictionary
                ' The dictionary is stored before this loop runs. If SalesforceObjects returns
                ' Nothing, or the loop throws, the empty or partly filled dictionary stays cached,
                ' and later reads do not rebuild it.
                For Each dgObject As salesforce.Sforce.DescribeGlobalSObjectResult In SalesforceObjects.sobjects
                    m_SalesforceObjectDictionary.add(dgObject.name.ToLower, dgObject)
                Next
            End If
            Return m_SalesforceObjectDictionary
        End Get
    End Property
    Public ReadOnly Property SalesforceObjects() As salesforce.Sforce.DescribeGlobalResult
        Get
            If Not IsNothing(m_SalesforceObjects) Then
                Return m_SalesforceObjects
            Else
                Try
                    ' On failure, Nothing is returned and the field stays Nothing, so the next
                    ' read tries again.
                    m_SalesforceObjects = globalSforce.describeGlobal()
                    Return m_SalesforceObjects
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    ''' Clears only the user caches. Group data stays cached and is reused on the next rebuild.
    ''' </summary>
    Public Sub ClearUserMetaData()
        m_UserMetaInformation.Clear()
        m_UserMetaInformationAllUsers.Clear()
        ' Setting this to Nothing makes UserMetaData query again. UserMetaInforation reads
        ' UserMetaData when it rebuilds its collection, so the rebuild picks up fresh users.
        m_UserMetaData = Nothing
    End Sub

    Public ReadOnly Property UserMetaInforation() As UserDataCollection
        Get
            ' The cache counts as empty whenever Count is 0, so it is rebuilt after
            ' ClearUserMetaData. An org with no users and no groups queries again on every read.
            If m_UserMetaInformation.Count = 0 Then
                Dim uData As UserData
                ' Reading UserMetaData here runs the filtered user query on first use. Which users
                ' appear therefore depends on ShowNonStandardUsers and HideInactiveUsers at that
                ' moment.
                For Each dr As DataRow In UserMetaData.Tables("User").Rows
                    uData = New UserData
                    ' CStr throws on DBNull. Every column read here has a "" default except id and
                    ' UserRoleId, so those two depend on each user record supplying a value.
                    uData.FirstName = CStr(dr("firstname"))
                    uData.LastName = CStr(dr("lastname"))
                    uData.UserRoleID = CStr(dr("userroleid"))
                    uData.IsActive = CBool(dr("isactive"))
                    uData.UserAlias = CStr(dr("alias"))
                    uData.OwnerID = CStr(dr("id"))
                    uData.UserType = CStr(dr("usertype"))
                    uData.CompanyName = CStr(dr("companyname"))
                    uData.Email = CStr(dr("email"))
                    uData.Title = CStr(dr("title"))
                    uData.Street = CStr(dr("Street"))
                    uData.City = CStr(dr("city"))
                    uData.State = CStr(dr("state"))
                    uData.Country = CStr(dr("country"))
                    uData.PostalCode = CStr(dr("postalcode"))
                    uData.Phone = CStr(dr("phone"))
                    uData.ContactId = CStr(dr("ContactId"))
                    ' Users and groups share one collection keyed by Id. Groups follow users.
                    m_UserMetaInformation.Add(uData.OwnerID, uData)
                Next
                For Each dr As DataRow In GroupMetaData.Tables("Group").Rows
                    uData = New UserData
                    ' The fixed first name "Group:" marks entries that are groups rather than
                    ' users.
                    uData.FirstName = "Group:"
                    ' For groups only the name, email and Id are filled. Every other UserData
                    ' member keeps whatever a new UserData starts with.
                    uData.LastName = CStr(dr("Name"))
                    uData.Email = CStr(dr("email"))
                    uData.OwnerID = CStr(dr("id"))
                    m_UserMetaInformation.Add(uData.OwnerID, uData)
                Next
            End If
            Return m_UserMetaInformation
        End Get
    End Property

    Public ReadOnly Property UserMetaInforationAllUsers() As UserDataCollection
        Get
            ' Count 0 means not built, the same test that UserMetaInforation uses.
            ' ClearUserMetaData therefore causes a full reload here too.
            If m_UserMetaInformationAllUsers.Count = 0 Then
                Dim uData As UserData
                Dim uds As New DataSet
                ' All users are fetched into a local set, bypassing the standard-user and inactive
                ' filters. This set is not stored in m_UserMetaData.
                l_getUserMetaData(uds, False)

                ' Uses the same field mapping as UserMetaInforation, but the entries go into the
                ' separate all-users collection, keyed by Id.
                For Each dr As DataRow In uds.Tables("User").Rows
                    uData = New UserData
                    uData.FirstName = CStr(dr("firstname"))
                    uData.LastName = CStr(dr("lastname"))
                    uData.UserRoleID = CStr(dr("userroleid"))
                    uData.IsActive = CBool(dr("isactive"))
                    uData.UserAlias = CStr(dr("alias"))
                    uData.OwnerID = CStr(dr("id"))
                    uData.UserType = CStr(dr("usertype"))
                    uData.CompanyName = CStr(dr("companyname"))
                    uData.Email = CStr(dr("email"))
                    uData.Title = CStr(dr("title"))
                    uData.Street = CStr(dr("Street"))
                    uData.City = CStr(dr("city"))
                    uData.State = CStr(dr("state"))
                    uData.Country = CStr(dr("country"))
                    uData.PostalCode = CStr(dr("postalcode"))
                    uData.Phone = CStr(dr("phone"))
                    uData.ContactId = CStr(dr("contactid"))
                    m_UserMetaInformationAllUsers.Add(uData.OwnerID, uData)
                Next
                ' Only drops the local reference. The values have already been copied into the
                ' UserData entries.
                uds = Nothing
                For Each dr As DataRow In GroupMetaData.Tables("Group").Rows
                    uData = New UserData
                    uData.FirstName = "Group:"
                    uData.LastName = CStr(dr("Name"))
                    uData.Email = CStr(dr("email"))
                    uData.OwnerID = CStr(dr("id"))
                    m_UserMetaInformationAllUsers.Add(uData.OwnerID, uData)
                Next
            End If
            Return m_UserMetaInformationAllUsers
        End Get
    End Property

    Public ReadOnly Property EntityDefinitionMeta() As EntityDefinitions
        Get
            ' The empty collection is stored before fillEntityDefinitions runs. If the fill
            ' throws, later reads return whatever the collection holds and do not call the fill
            ' again.
            If IsNothing(m_EntityDefinitionMeta) Then
                m_EntityDefinitionMeta = New EntityDefinitions
                DTGlobalPrims.CrmApiWrapper.fillEntityDefinitions(m_EntityDefinitionMeta)
            End If
            Return m_EntityDefinitionMeta
        End Get
    End Property
    Private m_EntityDefinitionMeta As EntityDefinitions = Nothing

    Public ReadOnly Property SfMetaStore() As sfMetaDataStoreCollection
        Get
            ' Hands out the internal store itself. Entries a caller adds or reads are the same
            ' ones that the describe property and the metadata loaders use.
            Return m_SfMetaStore
        End Get
    End Property

    Public ReadOnly Property PrefixInfo() As PrefixDataCollection
        Get
            ' Returns the live collection that l_FillChildObjectTable adds to, so prefixes appear
            ' here as child tables with describes are loaded.
            Return m_PrefixInfo
        End Get
    End Property

    Default Public ReadOnly Property sfDescribeObjectRes(ByVal TableName As String) As salesforce.Sforce.DescribeSObjectResult
        Get
            ' Describe results are cached per name as passed. The same store is used by the
            ' metadata loaders.
            If Not m_SfMetaStore.Exists(TableName) Then
                ' A failing describeSObject throws before Add runs, so nothing is stored and the
                ' next read tries again. Assigning to the property name sets the value that is
                ' returned.
                sfDescribeObjectRes = globalSforce.describeSObject(TableName)
                m_SfMetaStore.Add(TableName, sfDescribeObjectRes)
            Else
                sfDescribeObjectRes = m_SfMetaStore(TableName).sfObjRes
            End If
        End Get

    End Property

    Public ReadOnly Property ChildTableNoUpdateCreateFieldData(ByVal TableName As String) As DataTable
        Get
            ' Uses its own set, separate from ChildTable, because its rows lack the child field
            ' flags.
            If Not tabExists(m_ChildObjectsNoFieldInfoDataSet, TableName) Then
                ' The empty table is added before the fill runs. If the fill throws, that empty
                ' table stays and tabExists then reports true, so later reads return it without
                ' loading again.
                l_BuildChildRelDataTable(m_ChildObjectsNoFieldInfoDataSet, TableName)
                l_FillChildObjectTableNoUpdateCreateFieldData(m_ChildObjectsNoFieldInfoDataSet, TableName)
            End If
            Return m_ChildObjectsNoFieldInfoDataSet.Tables(TableName)
        End Get
    End Property

    Public ReadOnly Property ChildTable(ByVal TableName As String) As DataTable
        Get
            If Not tabExists(m_ChildObjectsDataSet, TableName) Then
                l_BuildChildRelDataTable(m_ChildObjectsDataSet, TableName)
                ' No describe result is passed, so the fill calls describeSObject itself. That
                ' result is not put into m_SfMetaStore.
                l_FillChildObjectTable(m_ChildObjectsDataSet, TableName)
            End If
            Return m_ChildObjectsDataSet.Tables(TableName)
        End Get

    End Property

    ''' <summary>
    ''' Takes a describe result the caller already has, avoiding another describe. Shares the set
    ''' with ChildTable(TableName), so whichever fills a table first supplies it to both.
    ''' </summary>
    Public ReadOnly Property ChildTable(ByVal TableName As String, ByVal dRes As salesforce.Sforce.DescribeSObjectResult) As DataTable
        Get
            If Not tabExists(m_ChildObjectsDataSet, TableName) Then
                ' The log lines bracket the two steps, so the dump file shows whether a failure
                ' came during table creation or during the load.
                DTGlobalDumpFile.WriteSingleLine("Creating storage data set")
                l_BuildChildRelDataTable(m_ChildObjectsDataSet, TableName)
                DTGlobalDumpFile.WriteSingleLine("Loading child objects")
                ' dRes is passed on, so the parent is not described a second time. If dRes is
                ' Nothing, the fill describes the parent anyway.
                l_FillChildObjectTable(m_ChildObjectsDataSet, TableName, dRes)
            End If
            Return m_ChildObjectsDataSet.Tables(TableName)
        End Get
    End Property

    Public ReadOnly Property GenericMetaDataSet(ByVal TableName As String) As DataSet
        Get
            ' Builds the table on first request. The whole shared set is returned, not only this
            ' table.
            If Not tabExists(m_DTmetaData, TableName) Then
                ' On failure, l_getGeneralMetaData removes the table again. The returned set then
                ' simply lacks it, and the next read retries.
                l_getGeneralMetaData(TableName, m_DTmetaData, "|")
            End If
            GenericMetaDataSet = m_DTmetaData
        End Get
    End Property
    Public ReadOnly Property MetaDataTable(ByVal TableName As String) As DataTable
        Get
            If Not tabExists(m_DTmetaData, TableName) Then
                l_getGeneralMetaData(TableName, m_DTmetaData, "|")
            End If
            ' Returns Nothing when the load failed, because the table was removed and the
            ' collection returns Nothing for a missing name.
            MetaDataTable = m_DTmetaData.Tables(TableName)
        End Get
    End Property

    Public ReadOnly Property AccountMetaData() As DataSet
        Get
            If IsNothing(m_AccountMetaData) Then
                ' This overload has no Try. The empty set is already stored in m_AccountMetaData
                ' when the describe runs. If the describe throws, later reads return that empty
                ' set, and the merge below never happens for this load.
                l_getMetaData("Account", m_AccountMetaData, m_AccountFieldArray, m_AccountTypeArray, pickSep:="|", ForceRefresh:=False)
                ' Only this getter copies the table into the shared set. The check stops it from
                ' overwriting a table that l_getGeneralMetaData has already built there.
                If Not tabExists(m_DTmetaData, "Account") Then
                    ' After the merge, MetaDataTable("Account") finds the table without another
                    ' describe call.
                    m_DTmetaData.Merge(m_AccountMetaData.Tables("Account"))
                End If
            End If
            ' Later reads skip both the load and the merge, so the shared set keeps whichever
            ' Account table reached it first.
            Return m_AccountMetaData
        End Get
    End Property
    Public ReadOnly Property AccountFieldArray() As String()
        Get
            If IsNothing(m_AccountFieldArray) Then
                ' Fills all three Account caches at once, including m_AccountMetaData, but does
                ' not merge into the shared set.
                l_getMetaData("Account", m_AccountMetaData, m_AccountFieldArray, m_AccountTypeArray, pickSep:="|")
            End If
            ' Reading this before AccountMetaData leaves the merge undone. A later AccountMetaData
            ' read finds m_AccountMetaData already set and skips the merge, so
            ' MetaDataTable("Account") then builds its own table through l_getGeneralMetaData.
            Return m_AccountFieldArray
        End Get
    End Property
    Public ReadOnly Property AccountTypeArray() As Integer()
        Get
            If IsNothing(m_AccountTypeArray) Then
                ' Each of the three Account getters checks only its own field. If every Account
                ' field is in BadFields, the arrays stay Nothing, and each read here rebuilds
                ' m_AccountMetaData from the cached describe.
                l_getMetaData("Account", m_AccountMetaData, m_AccountFieldArray, m_AccountTypeArray, pickSep:="|")
            End If
            Return m_AccountTypeArray
        End Get
    End Property
    '
    ' Contacts
    Public ReadOnly Property ContactMetaData() As DataSet
        Get
            ' Same steps as AccountMetaData, with ForceRefresh left at its default of False.
            If IsNothing(m_ContactMetaData) Then

                l_getMetaData("Contact", m_ContactMetaData, m_ContactFieldArray, m_ContactTypeArray, pickSep:="|")
                If Not tabExists(m_DTmetaData, "Contact") Then
                    m_DTmetaData.Merge(m_ContactMetaData.Tables("Contact"))
                End If
            End If
            Return m_ContactMetaData
        End Get
    End Property
    Public ReadOnly Property ContactFieldArray() As String()
        Get
            If IsNothing(m_ContactFieldArray) Then
                ' This is the same call as in the other two Contact getters, so one describe fills
                ' the set and both arrays.
                l_getMetaData("Contact", m_ContactMetaData, m_ContactFieldArray, m_ContactTypeArray, pickSep:="|")
            End If
            Return m_ContactFieldArray
        End Get
    End Property
    Public ReadOnly Property ContactTypeArray() As Integer()
        Get
            If IsNothing(m_ContactTypeArray) Then
                l_getMetaData("Contact", m_ContactMetaData, m_ContactFieldArray, m_ContactTypeArray, pickSep:="|")
            End If
            Return m_ContactTypeArray
        End Get
    End Property
    ' Leads
    Public ReadOnly Property LeadMetaData() As DataSet
        Get
            ' Lead follows the Account pattern. The first of the three Lead getters to run fills
            ' all three caches, and only this getter merges into the shared set.
            If IsNothing(m_LeadMetaData) Then
                l_getMetaData("Lead", m_LeadMetaData, m_LeadFieldArray, m_LeadTypeArray, pickSep:="|")
                If Not tabExists(m_DTmetaData, "Lead") Then
                    m_DTmetaData.Merge(m_LeadMetaData.Tables("Lead"))
                End If
            End If
            Return m_LeadMetaData
        End Get
    End Property
    Public ReadOnly Property LeadFieldArray() As String()
        Get
            If IsNothing(m_LeadFieldArray) Then
                l_getMetaData("Lead", m_LeadMetaData, m_LeadFieldArray, m_LeadTypeArray, pickSep:="|")
            End If
            Return m_LeadFieldArray
        End Get
    End Property
    Public ReadOnly Property LeadTypeArray() As Integer()
        Get
            If IsNothing(m_LeadTypeArray) Then
                l_getMetaData("Lead", m_LeadMetaData, m_LeadFieldArray, m_LeadTypeArray, pickSep:="|")
            End If
            Return m_LeadTypeArray
        End Get
    End Property
    '
    ' Opportunities
    Public ReadOnly Property OpportunityMetaData() As DataSet
        Get
            If IsNothing(m_OpportunityMetaData) Then
                ' As with Account, a describe failure here propagates to the caller while an empty
                ' set is already cached in m_OpportunityMetaData.
                l_getMetaData("Opportunity", m_OpportunityMetaData, m_OpportunityFieldArray, m_OpportunityTypeArray, pickSep:="|")
                If Not tabExists(m_DTmetaData, "Opportunity") Then
                    m_DTmetaData.Merge(m_OpportunityMetaData.Tables("Opportunity"))
                End If
            End If
            Return m_OpportunityMetaData
        End Get
    End Property
    Public ReadOnly Property OpportunityFieldArray() As String()
        Get
            If IsNothing(m_OpportunityFieldArray) Then
                l_getMetaData("Opportunity", m_OpportunityMetaData, m_OpportunityFieldArray, m_OpportunityTypeArray, pickSep:="|")
            End If
            Return m_OpportunityFieldArray
        End Get
    End Property
    Public ReadOnly Property OpportunityTypeArray() As Integer()
        Get
            If IsNothing(m_OpportunityTypeArray) Then
                l_getMetaData("Opportunity", m_OpportunityMetaData, m_OpportunityFieldArray, m_OpportunityTypeArray, pickSep:="|")
            End If
            Return m_OpportunityTypeArray
        End Get
    End Property

    '
    ' Tasks
    Public ReadOnly Property TaskMetaData() As DataSet
        Get
            If IsNothing(m_TaskMetaData) Then
                ' This overload catches every error internally and is called without Updateable,
                ' so the object-level flag is never read. A failed describe leaves an empty Task
                ' table, which is still merged below and cached.
                l_getMetaData("Task", m_TaskMetaData)
                If Not tabExists(m_DTmetaData, "Task") Then
                    m_DTmetaData.Merge(m_TaskMetaData.Tables("Task"))
                End If
            End If
            Return m_TaskMetaData
        End Get
    End Property

    '
    ' Campaigns
    Public ReadOnly Property CampaignMetaData() As DataSet
        Get
            If IsNothing(m_CampaignMetaData) Then
                ' Uses the same overload as Task, so an error ends up as an empty cached Campaign
                ' table rather than an exception.
                l_getMetaData("Campaign", m_CampaignMetaData)
                If Not tabExists(m_DTmetaData, "Campaign") Then
                    m_DTmetaData.Merge(m_CampaignMetaData.Tables("Campaign"))
                End If
            End If
            Return m_CampaignMetaData
        End Get
    End Property

    '
    ' Cases
    Public ReadOnly Property CaseMetaData() As DataSet
        Get
            If IsNothing(m_CaseMetaData) Then
                ' Case also uses the overload that swallows errors. The table is named Case, after
                ' the object name passed in.
                l_getMetaData("Case", m_CaseMetaData)
                If Not tabExists(m_DTmetaData, "Case") Then
                    m_DTmetaData.Merge(m_CaseMetaData.Tables("Case"))
                End If
            End If
            Return m_CaseMetaData
        End Get
    End Property
    Public ReadOnly Property RecordTypeMetaData() As DataSet
        Get
            ' l_getRecordTypeMetadata stores its set before querying, so even a failed first load
            ' leaves a cached table and is not retried.
            If IsNothing(m_RecordTypeMetaData) Then l_getRecordTypeMetadata(m_RecordTypeMetaData)
            Return m_RecordTypeMetaData
        End Get
    End Property
    '
    ' Account Team Members
    Public ReadOnly Property AccountTeamMemberMetaData() As DataSet
        Get
            If IsNothing(m_AccountTeamMemberMetaData) Then
                ' The name passed to Merge must match the object name, because l_BuildMetaDataSet
                ' names the table after it.
                l_getMetaData("AccountTeamMember", m_AccountTeamMemberMetaData)
                If Not tabExists(m_DTmetaData, "AccountTeamMember") Then
                    m_DTmetaData.Merge(m_AccountTeamMemberMetaData.Tables("AccountTeamMember"))
                End If
            End If
            Return m_AccountTeamMemberMetaData
        End Get
    End Property

    Public ReadOnly Property AssignmentRuleObjectCount() As Integer
        Get
            ' Reading AssignmentRuleObjects fills the count as a side effect. The local array is
            ' not used for anything else.
            If m_AssignmentRuleObjectCount < 0 Then
                Dim ss() As String = AssignmentRuleObjects
            End If
            Return m_AssignmentRuleObjectCount
        End Get
    End Property

    Public ReadOnly Property AssignmentRuleObjects() As String()
        Get
            ' The count of -1 means "not computed". Setting it to 0 before the loop means the list
            ' is built only once, even when no rule is active.
            If m_AssignmentRuleObjectCount < 0 Then
                m_AssignmentRuleObjectCount = 0
                ' Reading AssignmentRuleMetaData runs the rule query on first use. The Active
                ' column has no default value, so CBool depends on every rule record carrying an
                ' active element.
                For Each r As DataRow In AssignmentRuleMetaData.Tables("AssignmentRule").Rows
                    If CBool(r("Active")) = True Then
                        ' The array grows by one slot per active rule. It stays Nothing when
                        ' nothing is active, so callers must check for Nothing before using the
                        ' array, or use the count.
                        ReDim Preserve m_AssignmentRuleObjects(m_AssignmentRuleObjectCount)
                        ' Rule types are stored lowercased, for example "lead" or "case".
                        m_AssignmentRuleObjects(m_AssignmentRuleObjectCount) = r("ruletype").ToString.ToLower
                        m_AssignmentRuleObjectCount += 1
                    End If
                Next
                If SalesforceObjectDictionary("AccountTerritoryAssignmentRule") Then
                    ' Active territory rules add a single "account" entry however many there are.
                    ' If an Account assignment rule is also active, "account" appears twice.
                    Dim aQuery As String = "Select Id From AccountTerritoryAssignmentRule Where IsActive = true"
                    Dim sf As New sForceDT
                    Dim asobjAr() As salesforce.Sforce.sObject = sf.SOQLtoSObjectArray(aQuery)
                    ' The entry is added only when the query returns at least one active rule. A
                    ' Nothing result adds nothing.
                    If Not IsNothing(asobjAr) AndAlso asobjAr.Length >= 1 Then
                        ReDim Preserve m_AssignmentRuleObjects(m_AssignmentRuleObjectCount)
                        m_AssignmentRuleObjects(m_AssignmentRuleObjectCount) = "account"
                        m_AssignmentRuleObjectCount += 1
                    End If
                End If
            End If
            ' Returns Nothing when neither an active rule nor an active territory rule exists.
            ' Otherwise it returns an array with exactly m_AssignmentRuleObjectCount entries.
            Return m_AssignmentRuleObjects
        End Get
    End Property
    Public ReadOnly Property AssignmentRuleMetaData() As DataSet
        Get
            If IsNothing(m_AssignmentRuleMetaData) Then
                ' The Boolean result is ignored. The set is stored before the query, so empty,
                ' partial and failed loads all leave a cached set.
                l_getAssignmentRuleData(m_AssignmentRuleMetaData)
            End If
            Return m_AssignmentRuleMetaData
        End Get
    End Property
    Public ReadOnly Property VerbosityDataSet() As DataSet
        Get
            ' Built in memory on first read. No server call is involved.
            If IsNothing(m_VerbosityDataSet) Then l_BuildVerbosityDataSet(m_VerbosityDataSet)
            Return m_VerbosityDataSet
        End Get
    End Property
    Public ReadOnly Property UserRoleMetaData() As DataSet
        Get
            ' The query inside is not wrapped in Try, but the empty set is already stored. After a
            ' failed first read, later reads return the empty set without querying again.
            If IsNothing(m_UserRoleMetaData) Then l_getUserRoleMetadata(m_UserRoleMetaData)
            Return m_UserRoleMetaData
        End Get
    End Property

    Public ReadOnly Property GroupMetaData() As DataSet
        Get
            ' Behaves like UserRoleMetaData on failure. Both user collections read this set for
            ' their group entries.
            If IsNothing(m_GroupMetaData) Then l_getGroupMetadata(m_GroupMetaData)
            Return m_GroupMetaData
        End Get
    End Property

    Public ReadOnly Property QueueMetaData() As DataSet
        Get
            ' l_getQueueMetadata sets the field back to Nothing before rethrowing. Unlike the
            ' other loaders, a failed queue load is therefore retried on the next read.
            If IsNothing(m_QueueMetaData) Then l_getQueueMetadata(m_QueueMetaData)
            Return m_QueueMetaData
        End Get
    End Property

    Public ReadOnly Property UserMetaData() As DataSet
        Get
            If IsNothing(m_UserMetaData) Then
                ' The default LimitToStandardUsers of True applies both user settings.
                ' UserMetaInforationAllUsers loads into its own local set instead of this one.
                l_getUserMetaData(m_UserMetaData)
            End If
            Return m_UserMetaData
        End Get
    End Property

    Public ReadOnly Property CustomObjects() As CustomObjectData()
        Get
            If IsNothing(m_CustomObjects) Then
                m_CustomObjects = getCustomObjects()
            End If
            Return m_CustomObjects
        End Get
    End Property

    Public ReadOnly Property IsUpdateable(ByVal TableName As String) As Boolean
        Get
            Dim dRes As salesforce.Sforce.DescribeSObjectResult
            ' Describes the object on every read. This result is not kept in m_SfMetaStore.
            dRes = globalSforce.describeSObject(TableName)
            Try
                ' Only the read of updateable sits inside the Try. An exception from
                ' describeSObject above reaches the caller instead of producing False.
                IsUpdateable = dRes.updateable
            Catch ex As Exception
                Return False
            End Try
        End Get

    End Property

    Private Function getCustomObjects() As CustomObjectData()
        Dim aCO As CustomObjectData
        Dim i As Integer = 0
        Dim cos() As CustomObjectData = Nothing
        Try
            ' Reads the global describe through DTGlobalMetaData instead of this instance's
            ' SalesforceObjects property. A Nothing result throws here, is caught, and makes the
            ' method return Nothing.
            For Each sO As salesforce.Sforce.DescribeGlobalSObjectResult In DTGlobalMetaData.SalesforceObjects.sobjects
                ' Custom objects are recognised by the "__c" suffix of their name.
                If sO.name.ToLower.EndsWith("__c") Then
                    ' Each custom object costs one describeSObject call in l_getCustObjectInfo,
                    ' and those results are not kept in m_SfMetaStore.
                    aCO = l_getCustObjectInfo(sO.name)
                    ' Grows by one slot per custom object. Returns Nothing when there are none or
                    ' when any describe fails, and the getter then tries again on the next read.
                    ReDim Preserve cos(0 To i)
                    cos(i) = aCO
                    i += 1
                End If
            Next
        Catch ex As Exception
            Return Nothing
        End Try
        Return cos
    End Function
    ''' <summary>
    ''' From a single describe, collects the list of createable fields and the last field that
    ''' points to Account, Contact or Opportunity, each with its updateable flag. An object with no
    ''' such field keeps "" and False in that slot.
    ''' </summary>
    Private Function l_getCustObjectInfo(ByRef TableName As String) As CustomObjectData

        Dim aField As salesforce.Sforce.Field
        Dim accountField As String = ""
        Dim accountFieldUpdateable As Boolean = False
        Dim contactField As String = ""
        Dim contactFieldUpdateable As Boolean = False
        Dim oppField As String = ""
        Dim oppFieldUpdateable As Boolean = False
        Dim custFieldsString As String = ""
        Dim fieldSep As Char() = {","c}
        For Each aField In globalSforce.describeSObject(TableName).fields
            ' Builds a comma list of createable field names, such as "A__c,B__c,". The trailing
            ' comma is removed below.
            If aField.createable = True Then
                custFieldsString = custFieldsString & aField.name & ","
            End If
            ' Checks that the reference list exists and is not empty before indexing it, since
            ' fields that are not lookups have no targets.
            If Not IsNothing(aField.referenceTo) AndAlso aField.referenceTo.Length > 0 AndAlso Not IsNothing(aField.referenceTo(0)) Then
                ' Only the first reference target is checked. When several fields point to the
                ' same object, the last one in describe order wins.
                Select Case aField.referenceTo(0).ToLower
                    Case "account"
                        accountField = aField.name
                        accountFieldUpdateable = aField.updateable
                    Case "contact"
                        contactField = aField.name
                        contactFieldUpdateable = aField.updateable
                    Case "opportunity"
                        oppField = aField.name
                        oppFieldUpdateable = aField.updateable
                End Select
            End If
        Next
        ' For fields A__c and B__c, "A__c,B__c," becomes "A__c,B__c". With no createable field,
        ' the string stays "".
        custFieldsString = custFieldsString.TrimEnd(fieldSep)
        Dim aCO As New CustomObjectData(TableName, accountField, accountFieldUpdateable, contactField, contactFieldUpdateable, oppField, oppFieldUpdateable, custFieldsString)
        Return aCO
    End Function

    ''' <summary>
    ''' Builds one object's field table directly inside a passed, shared set, reusing the describe
    ''' store or adding to it. Unlike the l_getMetaData overloads, it removes its own table on any
    ''' failure.
    ''' </summary>
    Public Sub l_getGeneralMetaData(ByVal ObjTableName As String, ByRef ObjDataSet As DataSet, Optional ByVal pickSep As String = "|")
        Dim doResults As salesforce.Sforce.DescribeSObjectResult
        Dim dResult As salesforce.Sforce.Field
        Dim dMetaDataDatatable As DataTable
        Dim dRow As DataRow
        Dim dPickEntry As String = ""
        Dim picklistvalue As salesforce.Sforce.PicklistEntry
        Dim singleChar(0) As Char
        Try
            ' Only the first character of pickSep is used for trimming, while the whole string
            ' joins the values. With the default "|", the two agree.
            singleChar(0) = CChar(pickSep)
            ' The table is replaced inside the shared set before the describe call. If anything
            ' below fails, the table is removed again, so later reads retry.
            dMetaDataDatatable = l_BuildMetaDataTable(ObjDataSet, ObjTableName)

            ' The describe is looked up by the name as passed. A freshly fetched result is stored
            ' so the other loaders and the default property can reuse it.
            If m_SfMetaStore.Exists(ObjTableName) = False Then
                doResults = globalSforce.describeSObject(ObjTableName)
                m_SfMetaStore.Add(ObjTableName, doResults)
            Else
                doResults = m_SfMetaStore(ObjTableName).sfObjRes
            End If

            For Each dResult In doResults.fields
                ' Address and location compound fields are left out of this table. The
                ' l_getMetaData overloads keep them.
                If Not (dResult.soapType.Equals(salesforce.Sforce.soapType.tnsaddress) Or dResult.soapType.Equals(salesforce.Sforce.soapType.tnslocation)) Then
                    dRow = dMetaDataDatatable.NewRow()
                    dPickEntry = ""
                    ' Each kept field produces one row, in describe order.
                    dRow("createable") = dResult.createable
                    dRow("updateable") = dResult.updateable
                    dRow("filterable") = dResult.filterable
                    dRow("field") = dResult.name
                    dRow("type") = dResult.type
                    If dResult.type.ToString.ToLower.Equals("reference") Then
                        ' Only the first target of a multi-target reference is stored in
                        ' reference. The full list goes to reference2.
                        dRow("reference") = (dResult.referenceTo(0))
                        ' reference2 is a list of target names, each followed by "|". A
                        ' name-pointing field stores "Name|". A field pointing to Account and
                        ' Contact stores "Account|Contact|".
                        If dResult.namePointing = True Then
                            dRow("reference2") = dRow("reference2") & "Name" & "|"
                        Else
                            For Each sObjRef As String In dResult.referenceTo
                                dRow("reference2") = dRow("reference2") & sObjRef & "|"
                            Next
                        End If
                    End If

                    dRow("relationship") = DbVarAsString(dResult.relationshipName)
                    dRow("relationshipOrder") = dResult.relationshipOrder
                    dRow("label") = dResult.label
                    dRow("nullable") = dResult.nillable
                    dRow("length") = dResult.length
                    dRow("scale") = dResult.scale
                    ' displayType repeats the value of type, and none of the loaders here writes
                    ' the display column.
                    dRow("displayType") = dResult.type
                    ' The soapType enum is stored as its Integer value. This is the same number
                    ' that the soapType arrays of l_getMetaData hold.
                    dRow("soapType") = CInt(dResult.soapType)

                    If Not IsNothing(dResult.picklistValues) Then
                        For Each picklistvalue In dResult.picklistValues
                            If Not IsNothing(picklistvalue) Then
                                dPickEntry = dPickEntry & picklistvalue.value & pickSep
                            End If
                        Next
                    End If

                    ' Removes the separator from both ends: values A and B give "A|B|", which
                    ' becomes "A|B". Only the first character of pickSep is trimmed, and a value
                    ' that itself starts or ends with that character loses it too.
                    dPickEntry = dPickEntry.Trim(singleChar)
                    dRow("displayValue") = dPickEntry
                    dMetaDataDatatable.Rows.Add(dRow)
                End If

            Next
            dMetaDataDatatable.AcceptChanges()
            ObjDataSet.AcceptChanges()
        Catch ex As Exception
            ' A describe result fetched before the failure stays in m_SfMetaStore, even though the
            ' table is removed.
            If tabExists(ObjDataSet, ObjTableName) Then
                ObjDataSet.Tables.Remove(ObjTableName)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds a fresh set for one object and, in the same pass, the parallel name and soapType
    ''' arrays used by the Account, Contact, Lead and Opportunity caches. ForceRefresh bypasses the
    ''' cached describe.
    ''' </summary>
    Public Sub l_getMetaData(ByVal ObjTableName As String, ByRef ObjDataSet As DataSet, ByRef ObjFields() As String, ByRef ObjTypes() As Integer, Optional ByVal pickSep As String = "|", Optional ByVal ForceRefresh As Boolean = False)
        Dim doResults As salesforce.Sforce.DescribeSObjectResult
        Dim dResult As salesforce.Sforce.Field
        Dim dMetaDataDatatable As DataTable
        Dim dRow As DataRow
        Dim i As Integer = 0
        Dim dPickEntry As String = ""
        Dim picklistvalue As salesforce.Sforce.PicklistEntry
        Dim singleChar(0) As Char
        singleChar(0) = CChar(pickSep)
        ' This overload has no Try block. A failed describe reaches the caller, after ObjDataSet
        ' has already been replaced with an empty set.
        ObjDataSet = l_BuildMetaDataSet(ObjTableName)
        dMetaDataDatatable = ObjDataSet.Tables(ObjTableName)


        ' ForceRefresh describes the object again even when a cached result exists.
        If m_SfMetaStore.Exists(ObjTableName) = False Or ForceRefresh = True Then
            doResults = globalSforce.describeSObject(ObjTableName)
            m_SfMetaStore.Add(ObjTableName, doResults)
        Else
            doResults = m_SfMetaStore(ObjTableName).sfObjRes
        End If

        For Each dResult In doResults.fields
            dRow = dMetaDataDatatable.NewRow()
            dPickEntry = ""
            dRow("createable") = dResult.createable
            dRow("updateable") = dResult.updateable
            dRow("filterable") = dResult.filterable
            dRow("field") = dResult.name
            dRow("type") = dResult.type
            If dResult.type.ToString.ToLower.Equals("reference") Then
                dRow("reference") = (dResult.referenceTo(0))
                If dResult.namePointing = True Then
                    dRow("reference2") = dRow("reference2") & "Name" & "|"
                Else
                    For Each sObjRef As String In dResult.referenceTo
                        dRow("reference2") = dRow("reference2") & sObjRef & "|"
                    Next
                End If
            End If

            dRow("relationship") = DbVarAsString(dResult.relationshipName)
            dRow("relationshipOrder") = dResult.relationshipOrder
            dRow("label") = dResult.label
            dRow("nullable") = dResult.nillable
            dRow("length") = dResult.length
            dRow("scale") = dResult.scale
            dRow("displayType") = dResult.type
            dRow("soapType") = CInt(dResult.soapType)

            If Not IsNothing(dResult.picklistValues) Then
                For Each picklistvalue In dResult.picklistValues
                    If Not IsNothing(picklistvalue) Then
                        dPickEntry = dPickEntry & picklistvalue.value & pickSep
                    End If
                Next
            End If

            dPickEntry = dPickEntry.Trim(singleChar)
            dRow("displayValue") = dPickEntry
            dMetaDataDatatable.Rows.Add(dRow)
            ' Fields listed in BadFields still get a row in the table but are kept out of the
            ' field and type arrays.
            If Not InListArray(dResult.name, DTGlobalPrims.BadFields, False) Then
                ' ObjFields and ObjTypes grow together, so index i in each describes the same
                ' field. The arrays are only reassigned once a field passes the BadFields check.
                ReDim Preserve ObjFields(0 To i)
                ReDim Preserve ObjTypes(0 To i)
                ObjFields(i) = dResult.name
                ObjTypes(i) = CInt(dResult.soapType)
                ' With fields A, B and C where only B is in BadFields, the table gets three rows,
                ' ObjFields ends as {A, C}, ObjTypes holds two codes, and i ends at 2. If no field
                ' passes, the arrays keep whatever the caller passed in.
                i += 1
            End If
        Next
        dMetaDataDatatable.AcceptChanges()
        ObjDataSet.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Fills a fresh set for one object without building the name and type arrays. On request, it
    ''' also reports whether the object itself is updateable. All errors are swallowed, so callers
    ''' get back whatever ObjDataSet holds at that point.
    ''' </summary>
    Public Sub l_getMetaData(ByVal ObjTableName As String, ByRef ObjDataSet As DataSet, Optional ByRef Updateable As Boolean = False, Optional ByVal pickSep As String = "|")
        Dim doResults As salesforce.Sforce.DescribeSObjectResult
        Dim dResult As salesforce.Sforce.Field
        Dim dMetaDataDatatable As DataTable
        Dim dRow As DataRow
        Dim dPickEntry As String = ""
        Dim picklistvalue As salesforce.Sforce.PicklistEntry
        Dim singleChar(0) As Char
        ' If the first steps throw, ObjDataSet keeps the caller's value. A failure after the build
        ' leaves the new set, either empty or partly filled.
        Try
            singleChar(0) = CChar(pickSep)
            ObjDataSet = l_BuildMetaDataSet(ObjTableName)
            dMetaDataDatatable = ObjDataSet.Tables(ObjTableName)


            If m_SfMetaStore.Exists(ObjTableName) = False Then
                doResults = globalSforce.describeSObject(ObjTableName)
                m_SfMetaStore.Add(ObjTableName, doResults)
            Else
                doResults = m_SfMetaStore(ObjTableName).sfObjRes
            End If

            ' Updateable works as both a request and a result. Passing True replaces it with the
            ' object's updateable flag; passing False leaves it False. An error leaves the value
            ' as passed in.
            If Updateable = True Then
                Updateable = doResults.updateable
            End If

            For Each dResult In doResults.fields
                dRow = dMetaDataDatatable.NewRow()
                dPickEntry = ""
                dRow("createable") = dResult.createable
                dRow("updateable") = dResult.updateable
                dRow("filterable") = dResult.filterable
                dRow("field") = dResult.name
                dRow("type") = dResult.type
                If dResult.type.ToString.ToLower.Equals("reference") Then
                    dRow("reference") = (dResult.referenceTo(0))
                    If dResult.namePointing = True Then
                        dRow("reference2") = dRow("reference2") & "Name" & "|"
                    Else
                        For Each sObjRef As String In dResult.referenceTo
                            dRow("reference2") = dRow("reference2") & sObjRef & "|"
                        Next
                    End If
                End If

                dRow("relationship") = DbVarAsString(dResult.relationshipName)
                dRow("relationshipOrder") = dResult.relationshipOrder
                dRow("label") = dResult.label
                dRow("nullable") = dResult.nillable
                dRow("length") = dResult.length
                dRow("scale") = dResult.scale
                dRow("displayType") = dResult.type
                dRow("soapType") = CInt(dResult.soapType)

                If Not IsNothing(dResult.picklistValues) Then
                    For Each picklistvalue In dResult.picklistValues
                        If Not IsNothing(picklistvalue) Then
                            dPickEntry = dPickEntry & picklistvalue.value & pickSep
                        End If
                    Next
                End If

                dPickEntry = dPickEntry.Trim(singleChar)
                dRow("displayValue") = dPickEntry
                dMetaDataDatatable.Rows.Add(dRow)
            Next
            dMetaDataDatatable.AcceptChanges()
            ObjDataSet.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Does the same work as the overload above, and also returns the describe result through
    ''' doResults. That result also goes into m_SfMetaStore, so later loaders reuse it.
    ''' </summary>
    Public Sub l_getMetaData(ByVal ObjTableName As String, ByRef ObjDataSet As DataSet, ByRef doResults As salesforce.Sforce.DescribeSObjectResult, Optional ByRef Updateable As Boolean = False, Optional ByVal pickSep As String = "|")
        Dim dResult As salesforce.Sforce.Field
        Dim dMetaDataDatatable As DataTable
        Dim dRow As DataRow
        Dim dPickEntry As String = ""
        Dim picklistvalue As salesforce.Sforce.PicklistEntry
        Dim singleChar(0) As Char
        ' On an error before the describe, doResults keeps whatever the caller passed in. All
        ' errors are swallowed, as in the overload above.
        Try
            singleChar(0) = CChar(pickSep)
            ObjDataSet = l_BuildMetaDataSet(ObjTableName)
            dMetaDataDatatable = ObjDataSet.Tables(ObjTableName)


            If m_SfMetaStore.Exists(ObjTableName) = False Then
                ' The describe result is handed back through doResults, so the caller gets the
                ' cached or fresh describe without a second call.
                doResults = globalSforce.describeSObject(ObjTableName)
                m_SfMetaStore.Add(ObjTableName, doResults)
            Else
                doResults = m_SfMetaStore(ObjTableName).sfObjRes
            End If

            If Updateable = True Then
                Updateable = doResults.updateable
            End If

            For Each dResult In doResults.fields
                dRow = dMetaDataDatatable.NewRow()
                dPickEntry = ""
                dRow("createable") = dResult.createable
                dRow("updateable") = dResult.updateable
                dRow("filterable") = dResult.filterable
                dRow("field") = dResult.name
                dRow("type") = dResult.type
                If dResult.type.ToString.ToLower.Equals("reference") Then
                    dRow("reference") = (dResult.referenceTo(0))
                    If dResult.namePointing = True Then
                        dRow("reference2") = dRow("reference2") & "Name" & "|"
                    Else
                        For Each sObjRef As String In dResult.referenceTo
                            dRow("reference2") = dRow("reference2") & sObjRef & "|"
                        Next
                    End If
                End If

                dRow("relationship") = DbVarAsString(dResult.relationshipName)
                dRow("relationshipOrder") = dResult.relationshipOrder
                dRow("label") = dResult.label
                dRow("nullable") = dResult.nillable
                dRow("length") = dResult.length
                dRow("scale") = dResult.scale
                dRow("displayType") = dResult.type
                dRow("soapType") = CInt(dResult.soapType)

                If Not IsNothing(dResult.picklistValues) Then
                    For Each picklistvalue In dResult.picklistValues
                        If Not IsNothing(picklistvalue) Then
                            dPickEntry = dPickEntry & picklistvalue.value & pickSep
                        End If
                    Next
                End If

                dPickEntry = dPickEntry.Trim(singleChar)
                dRow("displayValue") = dPickEntry
                dMetaDataDatatable.Rows.Add(dRow)
            Next
            dMetaDataDatatable.AcceptChanges()
            ObjDataSet.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Adds a metadata table to an existing set, replacing any table of the same name, and returns
    ''' it. Its column list matches l_BuildMetaDataSet column for column.
    ''' </summary>
    Private Function l_BuildMetaDataTable(ByRef aDatSet As DataSet, ByVal TableName As String) As DataTable
        ' DataSet refuses two tables with the same name, so any existing table is removed first.
        If tabExists(aDatSet, TableName) Then
            aDatSet.Tables.Remove(TableName)
        End If
        Dim aDatTab As DataTable = aDatSet.Tables.Add(TableName)
        Dim aDatCol As DataColumn

        ' Columns are added in a fixed order, and tables merged in from l_BuildMetaDataSet sets
        ' carry the same order and types.
        aDatCol = New DataColumn("field")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("type")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("display")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("displayType")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("displayValue")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("label")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("nullable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("length")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("scale")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("soapType")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("createable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("updateable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("filterable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("reference")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("relationship")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("reference2")
        aDatCol.DataType = System.Type.GetType("System.String")
        ' The "" default lets reference2 be built by concatenation from the first target onward.
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        ' relationshipOrder has no default value. Every loader writes it for each row from the
        ' field's relationshipOrder.
        aDatCol = New DataColumn("relationshipOrder", System.Type.GetType("System.Int32"))
        aDatTab.Columns.Add(aDatCol)

        aDatTab.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatTab
    End Function

    ''' <summary>
    ''' Builds a fresh set, unlike l_BuildMetaDataTable, which adds to a shared one. The two column
    ''' lists must stay the same, because tables from here are merged into m_DTmetaData.
    ''' </summary>
    Private Function l_BuildMetaDataSet(Optional ByVal TableName As String = "Account") As DataSet
        Dim aDatTab As DataTable
        Dim aDatCol As DataColumn

        Dim aDatSet As New DataSet
        ' Every call in this class passes the object name, so the Account default goes unused here
        ' and the table takes the object's name.
        aDatTab = aDatSet.Tables.Add(TableName)

        aDatCol = New DataColumn("field")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("type")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("display")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("displayType")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("displayValue")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("label")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("nullable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("length")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("scale")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("soapType")
        aDatCol.DataType = System.Type.GetType("System.Int32")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("createable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("updateable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("filterable")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("reference")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("relationship")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("reference2")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("relationshipOrder", System.Type.GetType("System.Int32"))
        aDatTab.Columns.Add(aDatCol)

        aDatTab.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    ''' <summary>
    ''' Returns the new table, already added to the passed set. The caller then fills it with one of
    ''' the l_Fill methods.
    ''' </summary>
    Public Function l_BuildChildRelDataTable(ByRef childDatSet As DataSet, ByVal tabName As String) As DataTable
        ' Rebuilding removes any earlier rows for this object. The table is added again empty.
        If tabExists(childDatSet, tabName) Then
            childDatSet.Tables.Remove(tabName)
        End If
        Dim aDatCol As DataColumn
        Dim aDatTab As DataTable = childDatSet.Tables.Add(tabName)

        ' Use defaults to False, so no relationship starts out selected.
        aDatCol = aDatTab.Columns.Add("Use", GetType(System.Boolean))
        aDatCol.DefaultValue = False

        ' cascadeDelete, childSObject, field and relationshipName have no defaults. The fill
        ' methods set all four for each row.
        aDatCol = aDatTab.Columns.Add("cascadeDelete", GetType(System.Boolean))
        aDatCol = aDatTab.Columns.Add("childSObject", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("field", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("relationshipName", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("Updateable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("Queryable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("Createable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ObjectCreateable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ObjectDeleteable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ContainsOwnerID", GetType(System.Boolean))
        aDatCol.DefaultValue = False

        Return aDatTab
    End Function
    ''' <summary>
    ''' Same schema as l_BuildChildRelDataTable, but in a new set of its own.
    ''' </summary>
    Public Function l_BuildChildRelDataSet(ByVal tabName As String) As DataSet
        Dim aDatCol As DataColumn
        Dim aDatSet As New DataSet
        ' Each call creates a new set, so nothing built here touches the cached child sets.
        Dim aDatTab As DataTable = aDatSet.Tables.Add(tabName)

        aDatCol = aDatTab.Columns.Add("Use", GetType(System.Boolean))
        aDatCol.DefaultValue = False

        aDatCol = aDatTab.Columns.Add("cascadeDelete", GetType(System.Boolean))
        aDatCol = aDatTab.Columns.Add("childSObject", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("field", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("relationshipName", GetType(System.String))
        aDatCol = aDatTab.Columns.Add("Updateable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("Queryable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("Createable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ObjectCreateable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ObjectDeleteable", GetType(System.Boolean))
        aDatCol.DefaultValue = False
        aDatCol = aDatTab.Columns.Add("ContainsOwnerID", GetType(System.Boolean))
        aDatCol.DefaultValue = False

        Return aDatSet
    End Function
    ''' <summary>
    ''' Fills child relationship rows without describing the child objects. Updateable, Createable
    ''' and ContainsOwnerID keep their column default of False.
    ''' </summary>
    Public Sub l_FillChildObjectTableNoUpdateCreateFieldData(ByRef dSet As DataSet, ByVal TabName As String, Optional ByVal dRes As salesforce.Sforce.DescribeSObjectResult = Nothing)
        Dim aChildRel As salesforce.Sforce.ChildRelationship
        Dim aDT As DataTable = dSet.Tables(TabName)
        Dim aRow As DataRow
        ' When no describe is passed, one is fetched directly, and it is not stored in
        ' m_SfMetaStore.
        If IsNothing(dRes) Then
            DTGlobalDumpFile.WriteSingleLine("Describing object: " & TabName)
            dRes = globalSforce.describeSObject(TabName)
        End If
        ' A parent with no child relationships leaves the table empty but committed.
        If Not IsNothing(dRes.childRelationships) Then
            For Each aChildRel In dRes.childRelationships
                aRow = aDT.NewRow
                aRow("cascadeDelete") = aChildRel.cascadeDelete
                aRow("childSObject") = aChildRel.childSObject
                aRow("field") = aChildRel.field
                aRow("relationshipName") = aChildRel.relationshipName
                ' ObjectCreateable and ObjectDeleteable come from the parent describe, so they
                ' hold the same value on every row.
                aRow("ObjectCreateable") = dRes.createable
                aRow("ObjectDeleteable") = dRes.deletable
                ' Queryable comes from the cached global describe, which avoids a describe call
                ' per child.
                aRow("Queryable") = SalesforceObjectDictionary.sObjectItem(aChildRel.childSObject).queryable
                aDT.Rows.Add(aRow)
            Next
        End If
        aDT.AcceptChanges()
        dSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Fills child relationship rows in two passes. The first writes one row per relationship from
    ''' the parent describe. The second describes each child object once and copies field flags into
    ''' the matching rows.
    ''' </summary>
    Public Sub l_FillChildObjectTable(ByRef dSet As DataSet, ByVal TabName As String, Optional ByVal dRes As salesforce.Sforce.DescribeSObjectResult = Nothing)
        Dim aChildRel As salesforce.Sforce.ChildRelationship
        ' ObjsH collects distinct child object names and ObjsC counts them. ObjsH stays Nothing
        ' when the parent has no child relationships.
        Dim ObjsH() As String = Nothing
        Dim ObjsC As Integer = 0
        Dim aMetaSF As New sForceDT
        Dim DsDectObjs() As salesforce.Sforce.DescribeSObjectResult
        Dim aDT As DataTable = dSet.Tables(TabName)
        Dim aRow As DataRow
        If IsNothing(dRes) Then
            DTGlobalDumpFile.WriteSingleLine("Describing object: " & TabName)
            dRes = globalSforce.describeSObject(TabName)
        End If
        If Not IsNothing(dRes.childRelationships) Then
            For Each aChildRel In dRes.childRelationships
                ' Collects each child object name once, so an object with several relationships to
                ' the parent is described only once below.
                If Not InListArray(aChildRel.childSObject, ObjsH, False) Then
                    ReDim Preserve ObjsH(0 To ObjsC)
                    ObjsH(ObjsC) = aChildRel.childSObject
                    ObjsC += 1
                End If
                aRow = aDT.NewRow
                aRow("cascadeDelete") = aChildRel.cascadeDelete
                aRow("childSObject") = aChildRel.childSObject
                aRow("field") = aChildRel.field
                aRow("relationshipName") = aChildRel.relationshipName
                aRow("ObjectCreateable") = dRes.createable
                aRow("ObjectDeleteable") = dRes.deletable
                aRow("Queryable") = SalesforceObjectDictionary.sObjectItem(aChildRel.childSObject).queryable
                aDT.Rows.Add(aRow)
            Next
        End If


        '
        ' Retrieve child objects
        If ObjsC > 0 Then
            ' The child describe is skipped entirely when no relationship was found, so a parent
            ' without children costs no extra calls.
            DTGlobalDumpFile.WriteObjectData("Describing objects", ObjsH, 2)
            ' Describes every distinct child object in one call to this helper. The results fill
            ' in the per-field flags that the first pass left at False.
            DsDectObjs = aMetaSF.describeSObjectsNoLimit(ObjsH, 99)
            DTGlobalDumpFile.WriteSingleLine("Completed describing child objects")
            ' Results are matched back to rows by name, so their order does not need to follow
            ' ObjsH.
            For Each sf As salesforce.Sforce.DescribeSObjectResult In DsDectObjs
                ' Each child object's key prefix is recorded under its lowercased name.
                m_PrefixInfo.Add(sf.name.ToLower, sf.keyPrefix)
                For Each dField As salesforce.Sforce.Field In sf.fields
                    ' Matches the row for this relationship field. Only the first matching row is
                    ' updated.
                    Dim Rows() As DataRow = aDT.Select("ChildSObject = '" & sf.name & "' AND field = '" & dField.name & "'")
                    If Rows.Length >= 1 Then
                        ' For a parent Account and a child Contact, the row for Contact's
                        ' AccountId field takes that field's updateable and createable flags. Rows
                        ' whose field never matches keep False.
                        Rows(0)("Updateable") = dField.updateable
                        Rows(0)("Createable") = dField.createable
                    End If
                    ' If the child object has an OwnerId field, every relationship row for that
                    ' object is flagged, not only the row for the OwnerId field.
                    If dField.name.ToLower.Equals("ownerid") Then
                        For Each drOther As DataRow In aDT.Select("ChildSObject = '" & sf.name & "'")
                            drOther("ContainsOwnerID") = True
                        Next
                    End If

                Next
            Next
        End If


        aDT.AcceptChanges()
        dSet.AcceptChanges()

    End Sub

    ' RecordType Metadata
    Private Sub l_getRecordTypeMetadata(ByRef rtDataSet As DataSet)
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aField As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow

        ' Builds an empty set first, so even a failed or empty query leaves a usable table cached.
        rtDataSet = l_BuildRecordTypeDataSet()
        aDataTable = rtDataSet.Tables("RecordType")
        Try
            ' Reads every record type of every object. A paged result is followed with queryMore
            ' until the server reports done.
            aQR = globalSforce.query("Select id, Name, SobjectType From RecordType")
            ' With no rows, the method returns with the empty, committed table from the build
            ' step.
            If aQR.size = 0 Then Return
            aContinue = True
            Do While aContinue
                aRecords = aQR.records
                For i = 0 To aRecords.GetUpperBound(0)
                    aRecord = aRecords(i)
                    aFields = aRecord.Any
                    aDataRow = aDataTable.NewRow
                    For j = 0 To aFields.Length - 1
                        Select Case aFields(j).LocalName.ToLower
                            Case "name"
                                aDataRow("Name") = aFields(j).InnerText
                            Case "sobjecttype"
                                ' SobjectType is stored in the column named Table.
                                aDataRow("Table") = aFields(j).InnerText
                        End Select
                    Next
                    aDataRow("id") = aRecord.Id
                    aDataTable.Rows.Add(aDataRow)
                Next
                If aQR.done Then
                    aContinue = False
                Else
                    aQR = globalSforce.queryMore(aQR.queryLocator)
                End If
            Loop
            aDataTable.AcceptChanges()
            rtDataSet.AcceptChanges()
            Return
        Catch ex As Exception
            ' On a failure, the rows read so far are kept and committed.
            rtDataSet.AcceptChanges()
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Name and Table default to "", so a record missing either element still yields a string. id
    ''' is set from the sObject for each row.
    ''' </summary>
    Private Function l_BuildRecordTypeDataSet() As DataSet
        Dim aDatSet As New DataSet("RecordTypeData")
        Dim aDatCol As DataColumn
        Dim rtTable As New DataTable
        rtTable = aDatSet.Tables.Add("RecordType")
        aDatCol = New DataColumn("Name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        rtTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Table")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        rtTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("id")
        aDatCol.DataType = System.Type.GetType("System.String")
        rtTable.Columns.Add(aDatCol)

        rtTable.AcceptChanges()

        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    ' AssignmentRule Metadata
    Private Function l_getAssignmentRuleData(ByRef arDataSet As DataSet) As Boolean
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aField As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow

        arDataSet = l_BuildAssignmentRuleDataSet()
        aDataTable = arDataSet.Tables("AssignmentRule")
        Try
            ' Reads every assignment rule, active or not. AssignmentRuleObjects later picks out
            ' the active ones by the Active column.
            aQR = globalSforce.query("Select id, Name, SobjectType, Active From AssignmentRule")
            ' With no records the function returns Nothing, which converts to False.
            If aQR.size = 0 Then Return Nothing
            aContinue = True
            Do While aContinue
                aRecords = aQR.records
                For i = 0 To aRecords.GetUpperBound(0)
                    aRecord = aRecords(i)
                    aFields = aRecord.Any
                    aDataRow = aDataTable.NewRow
                    For j = 0 To aFields.Length - 1
                        Select Case aFields(j).LocalName.ToLower
                            Case "name"
                                aDataRow("Name") = aFields(j).InnerText
                            Case "sobjecttype"
                                ' The column is declared as "RuleType". DataRow column lookup
                                ' falls back to a case-insensitive match, so "ruletype" finds it.
                                aDataRow("ruletype") = aFields(j).InnerText
                            Case "active"
                                ' Active is converted with CType, so the row holds a Boolean that
                                ' CBool in AssignmentRuleObjects can read.
                                aDataRow("Active") = CType(aFields(j).InnerText, Boolean)
                        End Select
                    Next
                    aDataRow("id") = aRecord.Id
                    aDataTable.Rows.Add(aDataRow)
                Next
                If aQR.done Then
                    aContinue = False
                Else
                    aQR = globalSforce.queryMore(aQR.queryLocator)
                End If
            Loop
            aDataTable.AcceptChanges()
            arDataSet.AcceptChanges()
            Return True
        Catch ex As Exception
            ' Rows read before the failure stay in the committed table, and False is returned.
            arDataSet.AcceptChanges()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Name and RuleType default to "", while Active and id have no default.
    ''' </summary>
    Private Function l_BuildAssignmentRuleDataSet() As DataSet
        Dim aDatSet As New DataSet("AssignmentRuleData")
        Dim aDatCol As DataColumn
        Dim aDataTable As New DataTable
        aDataTable = aDatSet.Tables.Add("AssignmentRule")
        aDatCol = New DataColumn("Name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("RuleType")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("id")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Active", System.Type.GetType("System.Boolean"))
        aDataTable.Columns.Add(aDatCol)

        ' AssignmentRule Table
        aDataTable.AcceptChanges()

        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    Private Sub l_getUserRoleMetadata(ByRef RoleDataSet As DataSet)
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aField As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow

        RoleDataSet = l_BuildUserRoleMetaDataSet()
        aDataTable = RoleDataSet.Tables("UserRole")
        ' There is no Try here. A query failure reaches the caller, and the set assigned above is
        ' already stored in the field passed by reference.
        aQR = globalSforce.query("Select id, Name, RollupDescription From UserRole")
        ' An empty result returns with the empty table from the build step.
        If aQR.size = 0 Then Return
        aContinue = True
        Do While aContinue
            aRecords = aQR.records
            For i = 0 To aRecords.GetUpperBound(0)
                aRecord = aRecords(i)
                aFields = aRecord.Any
                aDataRow = aDataTable.NewRow
                For j = 0 To aFields.Length - 1
                    Select Case aFields(j).LocalName.ToLower
                        Case "rollupdescription"
                            aDataRow("RollupDescription") = aFields(j).InnerText
                        Case "name"

                            aDataRow("name") = aFields(j).InnerText
                    End Select
                Next

                aDataRow("id") = aRecord.Id
                aDataTable.Rows.Add(aDataRow)

            Next
            If aQR.done Then
                aContinue = False
            Else
                aQR = globalSforce.queryMore(aQR.queryLocator)
            End If
        Loop

        aDataTable.AcceptChanges()
        RoleDataSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Name and RollupDescription default to "", while id has no default.
    ''' </summary>
    Private Function l_BuildUserRoleMetaDataSet() As DataSet
        Dim aDatSet As New DataSet("UserRoleData")
        Dim aDatCol As DataColumn
        Dim aDataTable As New DataTable
        aDataTable = aDatSet.Tables.Add("UserRole")

        aDatCol = New DataColumn("RollupDescription")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("id")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDataTable.Columns.Add(aDatCol)
        aDataTable.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    ''' <summary>
    ''' Name and Email default to "", so CStr in the user collections gets "" rather than DBNull for
    ''' a group without an email.
    ''' </summary>
    Private Function l_BuildGroupMetaDataSet() As DataSet
        Dim aDatSet As New DataSet("GroupData")
        Dim aDatCol As DataColumn
        Dim aDataTable As New DataTable
        aDataTable = aDatSet.Tables.Add("Group")

        aDatCol = New DataColumn("Name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Email")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("id")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDataTable.Columns.Add(aDatCol)
        aDataTable.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    Private Sub l_BuildVerbosityDataSet(ByRef verbSet As DataSet)
        Dim aDatCol As DataColumn
        Dim bDataCol As DataColumn
        ' Each call replaces the passed set with a new one. The getter calls it only while the
        ' field is Nothing.
        verbSet = New DataSet
        aDatCol = New DataColumn("Display")
        bDataCol = New DataColumn("Value")
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow
        aDatCol.DataType = System.Type.GetType("System.String")
        bDataCol.DataType = System.Type.GetType("System.Int32")
        aDataTable = verbSet.Tables.Add("Verbosity")
        aDataTable.Columns.Add(aDatCol)
        aDataTable.Columns.Add(bDataCol)
        aDataTable.AcceptChanges()
        aDataRow = aDataTable.NewRow()
        aDataRow("Display") = "High"
        ' Verbosity levels run from 3 for High down to 1 for Low. Display is the text shown; Value
        ' is the number stored.
        aDataRow("Value") = 3
        aDataTable.Rows.Add(aDataRow)
        aDataRow = aDataTable.NewRow()
        aDataRow("Display") = "Medium"
        aDataRow("Value") = 2
        aDataTable.Rows.Add(aDataRow)
        aDataRow = aDataTable.NewRow()
        aDataRow("Display") = "Low"
        aDataRow("Value") = 1
        aDataTable.Rows.Add(aDataRow)
        aDataTable.AcceptChanges()
        verbSet.AcceptChanges()
    End Sub

    Private Function l_BuildQueueMetaDataSet() As DataSet
        Dim aDatSet As New DataSet("QueueData")
        Dim aDatCol As DataColumn
        Dim aDataTable As New DataTable
        aDataTable = aDatSet.Tables.Add("Queue")

        ' The column name contains the dot from the relationship path. l_getQueueMetadata renames
        ' it to QueueName after the fill.
        aDatCol = New DataColumn("Queue.Name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("queueId")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDataTable.Columns.Add(aDatCol)

        aDatCol = New DataColumn("sObjectType")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDataTable.Columns.Add(aDatCol)
        aDataTable.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatSet
    End Function
    Private Sub l_getQueueMetadata(ByRef QueueDataSet As DataSet)
        Dim aMetQ As New sForceDT
        Try
            QueueDataSet = l_BuildQueueMetaDataSet()
            ' The columns built for this set are named after the queried fields, including the
            ' relationship path "Queue.Name". They are renamed only after the fill.
            aMetQ.SoqlIntoDataSet(QueueDataSet, "Queue", "select queueid, sobjecttype, queue.name  from queuesobject", False)

            QueueDataSet.AcceptChanges()
            ' After the renames, callers see the columns as id, QueueName and Object.
            For Each col As DataColumn In QueueDataSet.Tables("Queue").Columns
                Select Case col.ColumnName.ToLower
                    Case "queueid"
                        col.ColumnName = "id"
                    ' The pieces join to "queue.name", the lowercased form of the column built as
                    ' "Queue.Name".
                    Case "queue" & "." & "name"
                        col.ColumnName = "QueueName"
                    Case "sobjecttype"
                        col.ColumnName = "Object"
                End Select
            Next
            QueueDataSet.AcceptChanges()
        Catch ex As Exception
            ' The set is dropped to Nothing and the exception is rethrown unchanged. The caller
            ' sees the original error, and the next read loads again.
            QueueDataSet.AcceptChanges()
            QueueDataSet = Nothing
            Throw
        End Try
    End Sub
    Private Sub l_getGroupMetadata(ByRef GroupDataSet As DataSet)
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow

        GroupDataSet = l_BuildGroupMetaDataSet()
        aDataTable = GroupDataSet.Tables("Group")
        ' There is no Try here. A failure reaches the caller with the empty Group set already
        ' stored in m_GroupMetaData.
        aQR = globalSforce.query("Select id, email, Name From Group")
        ' With no groups, the method returns early with the empty Group table.
        If aQR.size = 0 Then Return
        aContinue = True
        Do While aContinue
            aRecords = aQR.records
            For i = 0 To aRecords.GetUpperBound(0)
                aRecord = aRecords(i)
                aFields = aRecord.Any
                aDataRow = aDataTable.NewRow
                For j = 0 To aFields.Length - 1
                    Select Case aFields(j).LocalName.ToLower
                        Case "name"
                            aDataRow("Name") = aFields(j).InnerText
                        Case "email"
                            aDataRow("email") = aFields(j).InnerText
                    End Select
                Next

                aDataRow("id") = aRecord.Id
                aDataTable.Rows.Add(aDataRow)

            Next
            If aQR.done Then
                aContinue = False
            Else
                aQR = globalSforce.queryMore(aQR.queryLocator)
            End If
        Loop

        aDataTable.AcceptChanges()
        GroupDataSet.AcceptChanges()
    End Sub
    Private Sub l_getUserMetaData(ByRef UserDataSet As DataSet, Optional ByVal LimitToStandardUsers As Boolean = True)
        Dim aQR As salesforce.Sforce.QueryResult
        Dim aRecords() As salesforce.Sforce.sObject
        Dim aRecord As salesforce.Sforce.sObject
        Dim aFields() As System.Xml.XmlElement
        Dim aContinue As Boolean
        Dim aDataTable As DataTable
        Dim aDataRow As DataRow
        Dim query As String = ""


        UserDataSet = l_BuildUserMetaDataSet()
        aDataTable = UserDataSet.Tables("User")


        ' Title is not selected, so the Title column always keeps its "" default.
        query = "Select id, firstName, lastName, UserRoleId, IsActive,  Alias, UserType, CompanyName, Email, Street, City, State, Country, PostalCode, Phone, ContactId From user"
        ' Both filters apply only when LimitToStandardUsers is True. The all-users path passes
        ' False and ignores both settings.
        If LimitToStandardUsers And Not DTGlobalPrims.ShowNonStandardUsers Then
            query = query & " WHERE UserType = 'Standard'"
        End If
        If LimitToStandardUsers And DTGlobalPrims.HideInactiveUsers Then
            ' Adds the second condition with AND when a WHERE clause is already present. With both
            ' settings on, the query ends "WHERE UserType = 'Standard' AND IsActive = true".
            If query.IndexOf(" WHERE ") > 0 Then
                ' The base query contains no " WHERE ", so a match above can only come from the
                ' UserType filter.
                query = query & " AND IsActive = true"
            Else
                query = query & " WHERE IsActive = true"
            End If
        End If
        ' Unlike the other loaders, there is no size check. An empty result still goes through the
        ' loop once.
        aQR = globalSforce.query(query)
        aContinue = True
        Do While aContinue
            aRecords = aQR.records
            For i = 0 To aRecords.GetUpperBound(0)
                aRecord = aRecords(i)
                aFields = aRecord.Any
                aDataRow = aDataTable.NewRow
                For j = 0 To aFields.Length - 1
                    Select Case aFields(j).LocalName.ToLower
                        Case "firstname"
                            aDataRow("FirstName") = aFields(j).InnerText
                            ' The name column starts as "" from its default, so the first name is
                            ' put in front and the last name added behind whatever is already
                            ' there. Either field order gives "First Last": lastName "Smith" then
                            ' firstName "Ann" gives "Smith", then "Ann Smith"; the reverse order
                            ' gives "Ann ", then "Ann Smith".
                            aDataRow("name") = (aFields(j).InnerText & " ") & aDataRow("name")
                        Case "lastname"
                            aDataRow("LastName") = aFields(j).InnerText
                            ' Appends to any first name already placed. The trailing space added
                            ' with the first name supplies the gap.
                            aDataRow("name") = aDataRow("name") & aFields(j).InnerText

                        Case "userroleid"
                            aDataRow("UserRoleId") = aFields(j).InnerText
                        Case "isactive"
                            aDataRow("IsActive") = CType(aFields(j).InnerText, Boolean)
                        Case "alias"
                            aDataRow("Alias") = aFields(j).InnerText
                        Case "usertype"
                            aDataRow("UserType") = aFields(j).InnerText
                        Case "companyname"
                            aDataRow("companyname") = aFields(j).InnerText
                        Case "email"
                            aDataRow("email") = aFields(j).InnerText
                        Case "title"
                            aDataRow("title") = aFields(j).InnerText
                        Case "street"
                            aDataRow("street") = aFields(j).InnerText
                        Case "city"
                            aDataRow("city") = aFields(j).InnerText
                        Case "state"
                            aDataRow("state") = aFields(j).InnerText
                        Case "country"
                            aDataRow("country") = aFields(j).InnerText
                        Case "postalcode"
                            aDataRow("postalcode") = aFields(j).InnerText
                        Case "phone"
                            aDataRow("phone") = aFields(j).InnerText
                        Case "contactid"
                            aDataRow("contactid") = aFields(j).InnerText

                    End Select
                Next
                aDataRow("id") = aRecord.Id
                aDataTable.Rows.Add(aDataRow)

            Next
            If aQR.done = True Then
                aContinue = False
            Else

                aQR = globalSforce.queryMore(aQR.queryLocator)
            End If
        Loop
        Dim htext As String
        For Each aDataRow In aDataTable.Rows
            ' ActiveName is built only after every page is loaded, as "Last, First", for example
            ' "Smith, Ann".
            htext = CStr(aDataRow("LastName") & ", " & aDataRow("FirstName"))
            ' IsActive defaults to False, so a row whose record had no isactive element is treated
            ' as inactive here.
            If Not aDataRow("IsActive") Then
                ' Inactive users get the prefix "z_", for example "z_Smith, Ann". Sorting by this
                ' column then keeps them together under that prefix instead of mixing them with
                ' active users.
                htext = "z_" & htext
            End If
            ' ActiveName has no default, so this loop is what gives every row a value.
            aDataRow("ActiveName") = htext
        Next
        aDataTable.AcceptChanges()
        UserDataSet.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Most string columns default to "", which the name concatenation and the CStr calls in the
    ''' user collections depend on. ActiveName, id and UserRoleId have no default.
    ''' </summary>
    Private Function l_BuildUserMetaDataSet() As DataSet
        Dim aDatSet As New DataSet("UserData")
        Dim aDatTab As DataTable
        Dim aDatCol As DataColumn
        aDatTab = aDatSet.Tables.Add("User")

        aDatCol = New DataColumn("IsActive")
        aDatCol.DataType = System.Type.GetType("System.Boolean")
        aDatCol.DefaultValue = False
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("name")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("ActiveName")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("FirstName")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("LastName")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("id")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("UserRoleId")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Alias")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("UserType")
        aDatCol.DataType = System.Type.GetType("System.String")
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("CompanyName", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Email", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Title", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Street", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("City", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("State", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Country", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("PostalCode", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("Phone", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatCol = New DataColumn("ContactId", System.Type.GetType("System.String"))
        aDatCol.DefaultValue = ""
        aDatTab.Columns.Add(aDatCol)

        aDatTab.AcceptChanges()
        aDatSet.AcceptChanges()
        Return aDatSet
    End Function

    ''' <summary>
    ''' Only logs. All data is loaded lazily by the properties.
    ''' </summary>
    Public Sub New()
        DTGlobalDumpFile.WriteSingleLine("Created Meta Data Object")
    End Sub
End Class
End Namespace
