' Moves the child records of merged-away parent records onto a surviving master parent. It either
' updates each child's lookup field in place or clones each child under the master. Callers set
' the properties, including CurrentReassignOwnerTable, which both paths read, and then call
' Process, which runs ReparentObjects or CloneNewObjects. Both paths query the children of the
' slave ids into a DataSet, rewrite owners from the reassignment rules and the inactive-owner
' option, and queue batch updates or inserts. Before cloning, the Clean* helpers fetch what the
' master already has and prune duplicate rows. Inactive owners that get replaced along the way
' accumulate in CurrentInactiveReassign.
Option Strict Off
Option Explicit On
Imports salesforce
Imports System.Text
Public Class STD_MergeObject
  ''' <summary>
  ''' Stored and returned by MetaTable only. Both processing paths read field metadata from
  ''' StartupGlobals instead.
  ''' </summary>
  Private m_MetaTable As DataTable
  Private m_MasterID As String
  Private m_MasterOwnerID As String
  ''' <summary>
  ''' Ids of the parent records being merged away. Their children are selected with "RefField IN
  ''' (...)".
  ''' </summary>
  Private m_SlaveID() As String
  Private m_ObjectType As String
  ''' <summary>
  ''' Lookup field on ObjectType that points at the parent. Its value is replaced by MasterID on
  ''' update or on clone.
  ''' </summary>
  Private m_RefField As String
  Private m_Clone As Boolean = False
  Private m_HasOwnerID As Boolean = False
  Private m_UpdateOwner As Boolean = False
  ''' <summary>
  ''' Decides what happens to a row whose owner isActive reports as inactive. Only the three cases
  ''' handled in the Select Case blocks change anything.
  ''' </summary>
  Private m_FixInactive As STD_InactiveUserOptions = STD_InactiveUserOptions.useCurrentUser
  Private m_Status As String
  Private m_CurrentReassignOwnerTable As DataTable
  ''' <summary>
  ''' Accumulates (object, record id, inactive owner) entries across calls. Clone entries first get
  ''' an "AlvoRixCount_n" placeholder, which is swapped for the new record id after the insert.
  ''' </summary>
  Private m_CurrentInactiveReassign As New UserReassignList
  Private m_CampaignUseMaster As Boolean = True
  Private m_LogField As String = ""
  ''' <summary>
  ''' Together with ForceCloneReparent, decides whether children of cloned records are moved onto
  ''' the clones afterwards.
  ''' </summary>
  Private m_ReparentClonedCustom As Boolean = False
  Private m_ForceCloneReparent As Boolean = False
  Private m_ParentObject As String = ""
  Private m_UseQueryAll As Boolean = True
  ''' <summary>
  ''' Shared query helper used by both paths to load the slave children into the working DataSet.
  ''' </summary>
  Private DTselectObjs As New sForceDT
  ''' <summary>
  ''' Replaced with a new instance at the start of each cloning Process call. After forceInsert, its
  ''' keyList and extraKeyList pair each new id with the source record's id.
  ''' </summary>
  Private DTinsertObjs As New sForceDT.BatchInsertObjects
  Private DTupdateObjs As New sForceDT.BatchUpdateObjects

  Public Property UseQueryAll() As Boolean
    Get
      Return m_UseQueryAll
    End Get
    Set(ByVal value As Boolean)
      m_UseQueryAll = value
    End Set
  End Property
  Public Property ParentObject() As String
    Get
      Return m_ParentObject
    End Get
    Set(ByVal Value As String)
      m_ParentObject = Value
    End Set
  End Property
  Public Property LogField() As String
    Get
      Return m_LogField
    End Get
    Set(ByVal Value As String)
      m_LogField = Value
    End Set
  End Property
  Public Property CampaignUseMaster() As Boolean
    Get
      Return m_CampaignUseMaster
    End Get
    Set(ByVal Value As Boolean)
      m_CampaignUseMaster = Value
    End Set
  End Property
  Public ReadOnly Property CurrentInactiveReassign() As UserReassignList
    Get
      Return m_CurrentInactiveReassign
    End Get
  End Property
  ''' <summary>
  ''' Must be set before Process. Both paths filter it by "Object" and "Use", and read its "SOQL"
  ''' and "Field" columns.
  ''' </summary>
  Public WriteOnly Property CurrentReassignOwnerTable() As DataTable
    Set(ByVal value As DataTable)
      m_CurrentReassignOwnerTable = value
    End Set
  End Property
  Public Property Status() As String
    Get
      Return m_Status
    End Get
    Set(ByVal Value As String)
      m_Status = Value
    End Set
  End Property
  Public Property MetaTable() As DataTable
    Get
      MetaTable = m_MetaTable
    End Get
    Set(ByVal Value As DataTable)
      m_MetaTable = Value
    End Set
  End Property
  Public Property MasterID() As String
    Get
      MasterID = m_MasterID
    End Get
    Set(ByVal Value As String)
      m_MasterID = Value
    End Set
  End Property
  ''' <summary>
  ''' Both paths quote these ids into the query's IN list. A Nothing array makes cloning skip all
  ''' work.
  ''' </summary>
  Public Property SlaveID() As String()
    Get
      SlaveID = m_SlaveID
    End Get
    Set(ByVal Value As String())
      m_SlaveID = Value
    End Set
  End Property
  Public Property ObjectType() As String
    Get
      ObjectType = m_ObjectType
    End Get
    Set(ByVal Value As String)
      m_ObjectType = Value
    End Set
  End Property
  Public Property MasterOwnerID() As String
    Get
      MasterOwnerID = m_MasterOwnerID
    End Get
    Set(ByVal Value As String)
      m_MasterOwnerID = Value
    End Set
  End Property
  Public Property RefField() As String
    Get
      RefField = m_RefField
    End Get
    Set(ByVal Value As String)
      m_RefField = Value
    End Set
  End Property
  Public Property Clone() As Boolean
    Get
      Clone = m_Clone
    End Get
    Set(ByVal Value As Boolean)
      m_Clone = Value
    End Set
  End Property
  Public Property HasOwnerID() As Boolean
    Get
      HasOwnerID = m_HasOwnerID
    End Get
    Set(ByVal Value As Boolean)
      m_HasOwnerID = Value
    End Set
  End Property
  Public Property UpdateOwner() As Boolean
    Get
      UpdateOwner = m_UpdateOwner
    End Get
    Set(ByVal Value As Boolean)
      m_UpdateOwner = Value
    End Set
  End Property
  Public Property FixInactive() As STD_InactiveUserOptions
    Get
      FixInactive = m_FixInactive
    End Get
    Set(ByVal Value As STD_InactiveUserOptions)
      m_FixInactive = Value
    End Set
  End Property
  Public Property ReparentClonedCustom() As Boolean
    Get
      ReparentClonedCustom = m_ReparentClonedCustom
    End Get
    Set(ByVal Value As Boolean)
      m_ReparentClonedCustom = Value
    End Set
  End Property
  Public Property ForceCloneReparent() As Boolean
    Get
      ForceCloneReparent = m_ForceCloneReparent
    End Get
    Set(ByVal Value As Boolean)
      m_ForceCloneReparent = Value
    End Set
  End Property
  ''' <summary>
  ''' True only when the global UpdateWithInactiveOwner setting is on and the object is one of the
  ''' listed standard objects or a name ending in "__c". Both paths use it in the keepInactive case.
  ''' </summary>
  Public ReadOnly Property CanUpdateInactiveOwner() As Boolean
    Get
      Dim FoundStandard As Boolean
      Dim updateableStandardObjs() As String = {"Account", "Asset", "Case", "Contact", "Lead", "Note", "Opportunity", "Order", "PersonAccount", "ServiceContract", "SalesTeam"}
      If StartupGlobals.DTGlobalUserVars.UpdateWithInactiveOwner Then
        FoundStandard = util.InListArray(ObjectType, updateableStandardObjs, False)
        If FoundStandard Then Return True
        If ObjectType.ToLower.EndsWith("__c") Then Return True
      End If
      Return False
    End Get
  End Property
  ''' <summary>
  ''' Fresh batch objects are created per call, so rows queued by an earlier Process call are not
  ''' sent again.
  ''' </summary>
  Public Sub Process()
    If m_Clone Then
      DTinsertObjs = New sForceDT.BatchInsertObjects
      CloneNewObjects()
    Else
      DTupdateObjs = New sForceDT.BatchUpdateObjects
      ReparentObjects()
    End If
  End Sub
  ''' <summary>
  ''' Copies every child of the slave ids as a new record under MasterID. The steps are: build the
  ''' field list, query, reassign owners, prune duplicates through the Clean* helpers, and queue
  ''' inserts. After the insert it optionally reparents the clones' own children and resolves the
  ''' placeholder ids.
  ''' </summary>
  Private Sub CloneNewObjects()
    Dim dummyDs As DataSet
    Dim MainSoql As New StringBuilder
    Dim LoadRows() As DataRow
    Dim UserReassigned As Boolean = False
    Dim row As DataRow
    Dim tmpSoql As String
    'Handle The Activation of the Users
    Dim uup As New sForceDT.BatchUpdateObjects
    Dim updCol As String() = {"IsActive"}
    Dim updVal(0) As String
    uup.tableName = "SelfServiceUser"
    Dim soapFields() As String
    Dim soapTypes() As Integer
    Dim ThisRow As Integer = 0
    Dim thisrowcause As String
    Dim MetaRows() As DataRow
    Dim soapField As String = ""
    Dim valStore As String
    Dim addit As Boolean = False
    Dim SoapIndex As Integer = 0
    If Not IsNothing(SlaveID) Then

      StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Cloning " & m_ObjectType & " Objects", "", "Insert", "", "", "", "", ""))

      DTinsertObjs.tableName = m_ObjectType

      ' The filter keeps reassignment rules for this object whose boolean Use column is true. Any
      ' match turns on rule-based owner overwriting below.
      LoadRows = m_CurrentReassignOwnerTable.Select("Object = '" & m_ObjectType & "' AND Use", "Object")
      If LoadRows.Length > 0 Then
        UserReassigned = True
      End If
      ' Only createable fields are copied. For example, 3 createable metadata rows give
      ' soapFields(0..2). Zero rows give an empty array, and the loop does not run.
      MetaRows = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType).Select("Createable")
      ReDim soapFields(MetaRows.Length - 1)
      ReDim soapTypes(MetaRows.Length - 1)
      For ThisRow = 0 To UBound(MetaRows)
        soapFields(ThisRow) = CStr(MetaRows(ThisRow)("Field"))
        soapTypes(ThisRow) = CInt(MetaRows(ThisRow)("SoapType"))
      Next
      ' Share objects always read RowCause, even when it is not createable. The insert loop
      ' filters on it and CleanShareData drops "owner" rows.
      If m_ObjectType.ToLower.Equals("accountshare") Or m_ObjectType.ToLower.Equals("opportunityshare") Or m_ObjectType.ToLower.Equals("caseshare") Or m_ObjectType.ToLower.Equals("leadshare") Or IsObjectShare(m_ObjectType, ParentObject) Then
        If Not util.InListArray("rowcause", soapFields, False) Then
          ReDim Preserve soapFields(UBound(soapFields) + 1)
          ReDim Preserve soapTypes(UBound(soapTypes) + 1)
          soapFields(UBound(soapFields)) = "RowCause"
          soapTypes(UBound(soapTypes)) = 0
        End If
      End If
      ' CampaignMember reads LastModifiedDate (type 7) so that CleanCampaignData can compare the
      ' slave's membership age against the master's.
      If m_ObjectType.ToLower.Equals("campaignmember") Then
        If Not util.InListArray("LastModifiedDate", soapFields, False) Then
          ReDim Preserve soapFields(UBound(soapFields) + 1)
          ReDim Preserve soapTypes(UBound(soapTypes) + 1)
          soapFields(UBound(soapFields)) = "LastModifiedDate"
          soapTypes(UBound(soapTypes)) = 7
        End If
      End If
      ' Id is always read last. It is passed as the extra key of each insert, which lets clones be
      ' mapped back to their source records.
      ReDim Preserve soapFields(UBound(soapFields) + 1)
      ReDim Preserve soapTypes(UBound(soapTypes) + 1)
      soapFields(UBound(soapFields)) = "Id"
      soapTypes(UBound(soapTypes)) = 0
      ' TotalPrice and ValidatedFromAddress are removed from both parallel arrays at the same
      ' index, so that field names and types stay aligned.
      If m_ObjectType.ToLower.Equals("opportunitylineitem") Then
        If util.InListArray("totalprice", soapFields, False) Then
          ThisRow = util.ArrayIndexOf("totalprice", soapFields)
          soapFields = util.RemoveIndexFromArray(soapFields, ThisRow, GetType(String))
          soapTypes = util.RemoveIndexFromArray(soapTypes, ThisRow, GetType(Integer))
        End If
      End If
      If m_ObjectType.ToLower.Equals("emailmessage") Then
        If util.InListArray("validatedfromaddress", soapFields, False) Then
          ThisRow = util.ArrayIndexOf("validatedfromaddress", soapFields)
          soapFields = util.RemoveIndexFromArray(soapFields, ThisRow, GetType(String))
          soapTypes = util.RemoveIndexFromArray(soapTypes, ThisRow, GetType(Integer))
        End If
      End If
      ' The working DataSet is built from the same field and type arrays used for the SELECT list.
      ' Column names therefore match the query.
      dummyDs = sfUtility.BuildDumpDataSet("tempLoad", m_ObjectType, soapFields, soapTypes)
      MainSoql.Length = 0
      MainSoql.Append("SELECT ")
      For Each soapField In soapFields
        MainSoql.Append(soapField & ",")
      Next
      ' Drops the trailing comma left by the field loop.
      MainSoql.Length -= 1
      MainSoql.Append(" FROM " & m_ObjectType & " WHERE " & m_RefField & " IN (")
      MainSoql.Append(util.strArray2CSV(SlaveID, ",", "'", "", ""))
      MainSoql.Append(")")
      ' Deleted rows are excluded only when the object's metadata has an IsDeleted field.
      ' Converted leads are excluded as well.
      If util.MetaFieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType), "IsDeleted") Then MainSoql.Append(" AND (IsDeleted = false)")
      If m_ObjectType.ToLower.Equals("lead") Then MainSoql.Append(" AND (isconverted = false)")

      'GET ALL OF THE OBJECTS' FIELDS TO CAPTURE
      DTselectObjs.SoqlIntoDataSet(dummyDs, m_ObjectType, MainSoql.ToString, True)
      ' With no children there is nothing to insert. Nothing is reparented either, and the
      ' placeholder pass is skipped.
      If dummyDs.Tables(m_ObjectType).Rows.Count = 0 Then
        StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Cloning " & m_ObjectType & " Objects", "", "Insert", "", "", "", "", "No Objects To Clone"))
        Exit Sub
      Else
        StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Cloning " & dummyDs.Tables(m_ObjectType).Rows.Count & " " & m_ObjectType & " Objects", "", "Insert", "", "", "", "", ""))
      End If


      'HANDLE OWNER ADDRESSES AND ROW CAUSES 
      If m_HasOwnerID Then
        ' Every matching rule overwrites OwnerId with the master's owner, and later rules
        ' overwrite earlier ones. A rule with empty SOQL applies to every row.
        If UserReassigned Then
          For Each loadRow As DataRow In LoadRows
            tmpSoql = util.DbVarAsString(loadRow.Item("SOQL"))
            ' The rule text is a DataTable filter. "Now()" is swapped for a date literal of the
            ' current UTC time before Select evaluates it.
            tmpSoql = tmpSoql.Replace("Now()", util.DataTableDateLiteral(Now.ToUniversalTime))
            If tmpSoql.Length > 0 Then
              For Each repRow As DataRow In dummyDs.Tables(m_ObjectType).Select(tmpSoql)
                repRow.Item("OwnerId") = m_MasterOwnerID
              Next
            Else
              For Each repRow As DataRow In dummyDs.Tables(m_ObjectType).Rows
                repRow.Item("OwnerId") = m_MasterOwnerID
              Next
            End If
          Next
        End If
        ' Runs after the rule pass, so an owner set from a rule is still checked for being active.
        For Each row In dummyDs.Tables(m_ObjectType).Rows
          Dim lu As Boolean = ddwUtil.isOwnerActive(row.Item("OwnerId"), True)
          Select Case lu
            Case False
              Select Case m_FixInactive
                Case STD_InactiveUserOptions.keepInactive
                  ' When inactive owners are allowed for this object, the row keeps its owner
                  ' unchanged.
                  If CanUpdateInactiveOwner Then Continue For
                  ' Encodes both owners in one value as "inactive_current", for example "U1_U2".
                  ' The insert loop later splits it, sending U2 and recording U1.
                  row.Item("OwnerId") = row("OwnerId") & "_" & StartupGlobals.DTGlobalUserVars.CurrentUserID
                Case STD_InactiveUserOptions.useCurrentUser
                  row.Item("OwnerId") = StartupGlobals.DTGlobalUserVars.CurrentUserID
                Case STD_InactiveUserOptions.useMasterOwner
                  row.Item("OwnerId") = m_MasterOwnerID
              End Select
          End Select
        Next
      End If

      ' And binds tighter than Or, so this reads as (custom object And ReparentClonedCustom) Or
      ' ForceCloneReparent. Force alone is therefore enough for any object.
      If m_ObjectType.ToLower.EndsWith("__c") And m_ReparentClonedCustom Or m_ForceCloneReparent Then
        addit = True
      End If
      Dim soapArray() As String = Nothing
      Dim vArray() As String = Nothing
      Dim soapIndex2 As Integer = 0
      Dim ValueIndex As Integer = 0
      Dim insertRow As Boolean
      Dim countIndex As Integer = 0
      'Partially Clean shared items by Refetching them from the org to compare what's being inserted.
      If m_ObjectType.ToLower.Equals("accountshare") Or m_ObjectType.ToLower.Equals("opportunityshare") Or m_ObjectType.ToLower.Equals("caseshare") Or m_ObjectType.ToLower.Equals("leadshare") Or IsObjectShare(m_ObjectType, ParentObject) Then
        CleanShareData(dummyDs, m_ObjectType, m_RefField, m_MasterID)
      End If
      If m_ObjectType.ToLower.Equals("accountteammember") Or m_ObjectType.ToLower.Equals("opportunityteammember") Then
        CleanTeamMemberData(dummyDs, m_ObjectType, m_RefField, m_MasterID)
      End If
      If m_ObjectType.ToLower.Equals("partner") And m_ParentObject.ToLower.Equals("account") Then
        ' For account partners, the AccountToId side returns here with nothing inserted. Only the
        ' other side is cloned, through CleanPartnerData.
        If m_RefField.ToLower.Equals("accounttoid") Then Exit Sub
        CleanPartnerData(dummyDs, m_ObjectType, m_RefField, m_MasterID)
      End If
      If m_ObjectType.ToLower.Equals("partner") And m_ParentObject.ToLower.Equals("opportunity") Then
        CleanPartnerOpportunityData(dummyDs, m_ObjectType, m_RefField, m_MasterID)
      End If
      If m_ObjectType.ToLower.Equals("campaignmember") Then
        If m_ParentObject.ToLower.Equals("campaign") Then
          CleanCampaignDataForCampaignObject(dummyDs, m_MasterID)
        Else
          CleanCampaignData(dummyDs, m_ObjectType, m_RefField, m_MasterID)
        End If
      End If
      ' soapArray and vArray are reused across rows and only grown. Each row writes entries from
      ' index 0, and a row with fewer non-empty fields sends the tail left from an earlier row.
      For Each row In dummyDs.Tables(m_ObjectType).Rows
        ValueIndex = 0
        insertRow = True
        ' Only share rows with RowCause "manual" or "team" are cloned. Other causes are skipped.
        If m_ObjectType.ToLower.Equals("accountshare") Or m_ObjectType.ToLower.Equals("opportunityshare") Or m_ObjectType.ToLower.Equals("caseshare") Or m_ObjectType.ToLower.Equals("leadshare") Or IsObjectShare(m_ObjectType, ParentObject) Then
          thisrowcause = util.DbVarAsString(row.Item("RowCause")).ToLower
          If thisrowcause = "manual" OrElse thisrowcause = "team" Then
            insertRow = True
          Else
            insertRow = False
          End If
        End If
        If insertRow Then
          For soapIndex2 = 0 To UBound(soapFields)
            ' Empty values are never sent. Id, LastModifiedDate and RowCause are read only for
            ' mapping, comparing and filtering, so they are always left out of the insert.
            If util.DbVarAsString(row.Item(soapFields(soapIndex2))).Length > 0 And soapFields(soapIndex2).ToLower.Equals("id") = False And soapFields(soapIndex2).ToLower.Equals("lastmodifieddate") = False And soapFields(soapIndex2).ToLower.Equals("rowcause") = False Then
              ReDim Preserve soapArray(ValueIndex)
              ReDim Preserve vArray(ValueIndex)
              soapArray(ValueIndex) = soapFields(soapIndex2)
              valStore = util.DbVarAsString(row.Item(soapFields(soapIndex2)))
              Select Case soapArray(ValueIndex).ToLower()
                Case "ownerid"
                  ' Only a value with "_" past its first character is treated as "X_Y". The
                  ' current user is inserted, and the inactive owner is recorded under the
                  ' placeholder id "AlvoRixCount_n".
                  If valStore.IndexOf("_") > 0 Then
                    vArray(ValueIndex) = valStore.Split("_")(1)
                    m_CurrentInactiveReassign.AddUR(m_ObjectType, "AlvoRixCount_" & countIndex, valStore.Split("_")(0))
                  Else
                    vArray(ValueIndex) = valStore
                  End If
                ' The Case expression is evaluated at run time. The reference field's value is
                ' replaced with MasterID, which attaches the clone to the master.
                Case m_RefField.ToLower
                  vArray(ValueIndex) = MasterID
                Case Else
                  vArray(ValueIndex) = valStore
              End Select
              ValueIndex += 1
            End If
          Next
          ' The source SelfServiceUser row's IsActive is queued as 0, since Option Strict Off
          ' turns the number into "0". This batch is sent before the inserts.
          If m_ObjectType.ToLower.Equals("selfserviceuser") Then
            updVal(0) = 0
            uup.addUpdateObject(row.Item("id"), updCol, updVal, Nothing, "")
          End If
          ' The source Id is passed as the extra key. It reappears in extraKeyList at the same
          ' position as the new id in keyList.
          DTinsertObjs.addInsertObject(soapArray, vArray, Nothing, util.DbVarAsString(row.Item("Id")))
          ' countIndex counts only rows actually queued, so "AlvoRixCount_n" is the row's position
          ' in the insert batch. It is read back as an index into DTinsertObjs.keyList.
          countIndex += 1
          StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Clone " & m_ObjectType & " Objects", "", "Insert", "", "", "", "", ""))
        End If
      Next
      If m_ObjectType.ToLower.Equals("selfserviceuser") Then uup.forceUpdate()
      DTinsertObjs.forceInsert()
      ' keyList is Nothing when nothing was inserted. Positions with an empty key are skipped.
      If addit And Not IsNothing(DTinsertObjs.keyList) Then
        Dim replaceCloneChildren As New STD_MergeSubObjects
        Dim replaceSoapID(0) As String
        For SoapIndex = 0 To DTinsertObjs.keyList.Length - 1
          If DTinsertObjs.keyList(SoapIndex).Length > 0 Then
            replaceCloneChildren.Reset()
            ' Each clone is treated as a merge of one slave, its source record, into the new
            ' record. This moves the source's children onto the clone.
            replaceSoapID(0) = DTinsertObjs.extraKeyList(SoapIndex)
            replaceCloneChildren.CampaignUseMaster = m_CampaignUseMaster
            replaceCloneChildren.FixInactive = m_FixInactive
            replaceCloneChildren.MasterID = DTinsertObjs.keyList(SoapIndex)
            replaceCloneChildren.MasterOwnerID = m_MasterOwnerID
            replaceCloneChildren.SlaveIDs = replaceSoapID
            replaceCloneChildren.Objecttype = m_ObjectType
            replaceCloneChildren.childObjectTable = StartupGlobals.DTGlobalMetaData.ChildTable(m_ObjectType)
            replaceCloneChildren.ReassignOwnerTable = m_CurrentReassignOwnerTable
            replaceCloneChildren.ShowEndMsg = False
            replaceCloneChildren.ProcessSerial()
          End If
        Next
      End If
      ' Swaps each "AlvoRixCount_n" placeholder for the id of the record inserted at position n.
      If Not IsNothing(m_CurrentInactiveReassign.urList) Then
        ' Entries added by earlier calls, or by ReparentObjects, hold real ids that do not contain
        ' the placeholder text, so they are left unchanged.
        For Each ur As UserReassign In m_CurrentInactiveReassign.urList
          If ur.sfID.ToLower.IndexOf("alvorixcount") >= 0 Then
            ' For example, "AlvoRixCount_2" becomes keyList(2), the id of the third record
            ' inserted in this call.
            ur.sfID = DTinsertObjs.keyList(CInt(ur.sfID.Split("_")(1)))
          End If
        Next
      End If
    End If
  End Sub
  ''' <summary>
  ''' True when the object is the share object of a custom parent. For example, parent "Invoice__c"
  ''' matches "Invoice__Share" case-insensitively. A parent without "__c" makes Substring(0, -1)
  ''' throw, and the Catch returns False; an empty ParentObject ends the same way.
  ''' </summary>
  Private Function IsObjectShare(ByVal objectName As String, ByVal parentObjectName As String) As Boolean
    Try
      Return objectName.ToLower.Equals(parentObjectName.ToLower.Substring(0, parentObjectName.ToLower.IndexOf("__c", StringComparison.Ordinal)) & "__share")
    Catch ex As Exception
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Backslashes are doubled before quotes are escaped, so the backslash added for a quote is not
  ''' doubled again. For example, O'Brien becomes O\'Brien. Nothing or DBNull gives "".
  ''' </summary>
  Private Shared Function EscapeSoql(ByVal value As Object) As String
    If value Is Nothing OrElse IsDBNull(value) Then Return ""
    Return CStr(value).Replace("\", "\\").Replace("'", "\'")
  End Function
  ''' <summary>
  ''' Updates the reference field of each slave child in place to MasterID. OwnerId is also set when
  ''' the object has one. Opportunities under an account get their partner rows re-created
  ''' afterwards.
  ''' </summary>
  Private Sub ReparentObjects()
    Dim MainSoql As New System.Text.StringBuilder
    Dim DtSelect(0) As String
    Dim FldSelect(0) As String
    Dim dtUpdate(1) As String
    Dim FldUpdate(1) As String
    Dim dummyDs As DataSet
    Dim SoapFields(0) As String
    Dim soapTypes(0) As Integer
    Dim LoadRows() As DataRow
    Dim UserReassigned As Boolean = False

    StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Reparenting " & m_ObjectType & " Objects", "", "Update", "", "", "", "", ""))

    DTupdateObjs.tableName = m_ObjectType

    LoadRows = m_CurrentReassignOwnerTable.Select("Object = '" & m_ObjectType & "' AND Use", "Object")
    If LoadRows.Length > 0 Then
      UserReassigned = True
    End If
    ' Id is always read. OwnerId is read only when HasOwnerID is set, because the owner pass below
    ' needs it.
    SoapFields(0) = "id"
    soapTypes(0) = 0
    If m_HasOwnerID Then
      ReDim Preserve SoapFields(SoapFields.Length)
      ReDim Preserve soapTypes(soapTypes.Length)
      SoapFields(UBound(SoapFields)) = "OwnerId"
      soapTypes(UBound(soapTypes)) = 0
    End If
    ' Only the first matching rule's Field is added to the query, so rule filters can reference
    ' that column in the DataTable.
    If UserReassigned Then
      If util.DbVarAsString(LoadRows(0).Item("Field")).Length > 0 Then
        ReDim Preserve SoapFields(SoapFields.Length)
        ReDim Preserve soapTypes(soapTypes.Length)
        SoapFields(UBound(SoapFields)) = LoadRows(0).Item("Field")
        soapTypes(UBound(soapTypes)) = LoadRows(0).Item("SoapType")
      End If
    End If

    dummyDs = sfUtility.BuildDumpDataSet("tempLoad", m_ObjectType, SoapFields, soapTypes)
    ' FldSelect and DtSelect update only the reference field. FldUpdate and dtUpdate send OwnerId
    ' plus the reference field, and slot 0 is filled per row.
    FldSelect(0) = m_RefField
    FldUpdate(0) = "OwnerId"
    FldUpdate(1) = m_RefField
    DtSelect(0) = m_MasterID
    dtUpdate(1) = m_MasterID
    MainSoql.Length = 0
    MainSoql.Append("SELECT ")
    For Each soapField As String In SoapFields
      MainSoql.Append(soapField & ",")
    Next
    MainSoql.Length -= 1
    MainSoql.Append(" FROM " & m_ObjectType & " WHERE " & m_RefField & " IN (")
    MainSoql.Append(util.strArray2CSV(SlaveID, ",", "'", "", ""))
    MainSoql.Append(")")
    If util.MetaFieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(m_ObjectType), "IsDeleted") Then MainSoql.Append(" AND (IsDeleted = false)")
    If m_ObjectType.ToLower.Equals("lead") Then MainSoql.Append(" AND (isconverted = false)")

    DTselectObjs.SoqlIntoDataSet(dummyDs, m_ObjectType, MainSoql.ToString, True)

    If dummyDs.Tables(m_ObjectType).Rows.Count = 0 Then
      StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Reparenting " & m_ObjectType & " Objects", "", "Update", "", "", "", "", "No Objects To Reparent"))
      Exit Sub
    Else
      StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Reparenting " & dummyDs.Tables(m_ObjectType).Rows.Count & " " & m_ObjectType & " Objects", "", "Update", "", "", "", "", ""))
    End If
    Dim rowx As DataRow
    Dim tmpSoql As String
    If m_HasOwnerID Then
      If UserReassigned Then
        For Each loadRow As DataRow In LoadRows
          tmpSoql = util.DbVarAsString(loadRow.Item("SOQL"))
          ' This path substitutes local time for "Now()", while the cloning path uses UTC.
          tmpSoql = tmpSoql.Replace("Now()", util.DataTableDateLiteral(Now))
          If tmpSoql.Length > 0 Then
            For Each rowy As DataRow In dummyDs.Tables(m_ObjectType).Select(tmpSoql)
              rowy.Item("OwnerId") = m_MasterOwnerID
            Next
          Else
            For Each rowy As DataRow In dummyDs.Tables(m_ObjectType).Rows
              rowy.Item("OwnerId") = m_MasterOwnerID
            Next
          End If
        Next
      End If
      For Each rowx In dummyDs.Tables(m_ObjectType).Rows
        Dim lu As Boolean = ddwUtil.isOwnerActive(rowx.Item("OwnerId"), True)
        Select Case lu
          Case False
            Select Case m_FixInactive
              ' When inactive owners cannot be kept, the original owner is recorded against the
              ' record id and the current user becomes the owner.
              Case STD_InactiveUserOptions.keepInactive
                If CanUpdateInactiveOwner Then
                  ' leave it the way it is
                  rowx.Item("OwnerId") = rowx("OwnerId")
                  Continue For
                End If
                m_CurrentInactiveReassign.AddUR(m_ObjectType, rowx.Item("id"), rowx.Item("OwnerId"))
                rowx.Item("OwnerId") = StartupGlobals.DTGlobalUserVars.CurrentUserID
              Case STD_InactiveUserOptions.useCurrentUser
                rowx.Item("OwnerId") = StartupGlobals.DTGlobalUserVars.CurrentUserID
              Case STD_InactiveUserOptions.useMasterOwner
                rowx.Item("OwnerId") = m_MasterOwnerID
            End Select
        End Select
      Next
    End If

    ' Partners are captured before the update is sent, because the comparison reads each
    ' opportunity's AccountId as it stands in the org before reparenting.
    Dim PartnerData As New DataSet
    If m_ParentObject.ToLower.Equals("account") And m_ObjectType.ToLower.Equals("opportunity") Then
      PartnerData = StoreOpPartnerData(dummyDs)
    End If
    For Each rowx In dummyDs.Tables(m_ObjectType).Rows
      If m_HasOwnerID Then
        dtUpdate(0) = rowx.Item("OwnerId")
        ' A row with a blank OwnerId is not updated. It is logged, added to Status and counted as
        ' an error.
        If util.DbVarAsString(rowx.Item("OwnerId")).Length = 0 Then
          StartupGlobals.DTGlobalLogFile.WriteLog(New DTGlobals.LogFileEntry("Single Table Dedupe", "Reparent " & m_ObjectType & " Objects", "", "Update", rowx.Item("id"), "", "", "", "not reparented due to an inactive owner"))
          m_Status &= m_ObjectType & " ID:" & rowx.Item("id") & " was not reparented due to an inactive owner" & vbCrLf
          StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
        Else
          DTupdateObjs.addUpdateObject(rowx.Item("id"), FldUpdate, dtUpdate, Nothing, "")
        End If
      Else
        DTupdateObjs.addUpdateObject(rowx.Item("id"), FldSelect, DtSelect, Nothing, "")
      End If
    Next
    ' Sends whatever is still queued in the batch.
    DTupdateObjs.forceUpdate()

    If m_ParentObject.ToLower.Equals("account") And m_ObjectType.ToLower.Equals("opportunity") Then
      ' MakePartners runs only after the updates are sent, and only when the Partner table exists
      ' in the captured data.
      If sfUtility.tabExists(PartnerData, "Partner") Then MakePartners(PartnerData)
    End If

  End Sub
  ''' <summary>
  ''' Loads Partner rows for the downloaded opportunities and their current AccountId. It keeps only
  ''' partners whose AccountFromID equals that AccountId. Rows always exist here, because
  ''' ReparentObjects returns early on an empty result.
  ''' </summary>
  Private Function StoreOpPartnerData(ByRef DownLoadData As DataSet) As DataSet
    Dim PartnerData As New DataSet
    Dim MainSoql As New System.Text.StringBuilder
    Dim PartnerField(5) As String
    Dim PartnerTypes(5) As Integer
    Dim OpFlds(1) As String
    Dim OpTypes(1) As Integer
    Dim sfdt As New sForceDT
    PartnerField(0) = "Id"
    PartnerField(1) = "AccountFromID"
    PartnerField(2) = "OpportunityId"
    PartnerField(3) = "AccountToID"
    PartnerField(4) = "Role"
    PartnerField(5) = "IsPrimary"
    PartnerTypes(0) = 0
    PartnerTypes(1) = 0
    PartnerTypes(2) = 0
    PartnerTypes(3) = 0
    PartnerTypes(4) = 0
    PartnerTypes(5) = 0
    OpFlds(0) = "Id"
    OpFlds(1) = "AccountId"
    OpTypes(0) = 0
    OpTypes(1) = 0
    sfUtility.BuildDumpDataTable(PartnerData, "Partner", PartnerField, PartnerTypes, True)
    sfUtility.BuildDumpDataTable(PartnerData, "Opportunity", OpFlds, OpTypes, True)
    MainSoql.Length = 0
    MainSoql.Append("SELECT Id, AccountToID, AccountFromID, OpportunityID, Role, IsPrimary from Partner WHERE ")
    For Each row As DataRow In DownLoadData.Tables("Opportunity").Rows
      MainSoql.Append(" OpportunityID = '" & EscapeSoql(row.Item("id")) & "' OR")
    Next
    ' Removes the trailing " OR" left by the loop.
    MainSoql.Length -= 3
    sfdt.SoqlIntoDataSet(PartnerData, "Partner", MainSoql.ToString, False)
    Dim KeyList() As String = Nothing
    ReDim Preserve KeyList(DownLoadData.Tables("Opportunity").Rows.Count - 1)
    Dim rowIndex As Integer
    For rowIndex = 0 To DownLoadData.Tables("Opportunity").Rows.Count - 1
      KeyList(rowIndex) = DownLoadData.Tables("Opportunity").Rows(rowIndex).Item("Id")
    Next
    sfdt.RetreiveIntoDataSet(PartnerData, "id,AccountId", "Opportunity", KeyList, "")
    ' The relation is built without constraints. Each Partner row then reaches its opportunity
    ' through GetParentRow("OpClean").
    PartnerData.Relations.Add("OpClean", PartnerData.Tables("Opportunity").Columns("Id"), PartnerData.Tables("Partner").Columns("OpportunityId"), False)
    For Each row As DataRow In PartnerData.Tables("Partner").Rows
      If Not row.Item("AccountFromID") = row.GetParentRow("OpClean").Item("AccountId") Then
        row.Delete()
      End If
    Next
    ' AcceptChanges removes the rows marked deleted, so only the kept partners are returned.
    PartnerData.AcceptChanges()
    Return PartnerData
  End Function
  ''' <summary>
  ''' Inserts one Partner per kept row, copying OpportunityId, AccountToId, IsPrimary and Role.
  ''' AccountFromId is not sent.
  ''' </summary>
  Private Sub MakePartners(ByRef PartnerData As DataSet)
    Dim DTpartners As New sForceDT.BatchInsertObjects
    Dim col() As String = {"OpportunityId", "AccountToId", "IsPrimary", "Role"}
    Dim value(3) As String
    DTpartners.tableName = "Partner"
    For Each row As DataRow In PartnerData.Tables("Partner").Rows
      value(0) = util.DbVarAsString(row.Item("OpportunityId"))
      value(1) = util.DbVarAsString(row.Item("AccountToId"))
      value(2) = util.DbVarAsString(row.Item("IsPrimary"))
      value(3) = util.DbVarAsString(row.Item("Role"))
      DTpartners.addInsertObject(col, value, Nothing, "")
    Next
    DTpartners.forceInsert()
  End Sub
  ''' <summary>
  ''' Used when the parent is a Campaign. It drops slave members whose lead or contact already
  ''' belongs to the master campaign, and keeps only ContactId when both ids are present.
  ''' </summary>
  Private Sub CleanCampaignDataForCampaignObject(ByRef dData As DataSet, ByVal curMasterId As String)
    Dim SoqlString As String
    Dim dtLoad() As String = {"Id", "ContactId", "LeadId"}
    Dim sfb As New sForceDT
    SoqlString = "SELECT Id, ContactId, LeadId from CampaignMember WHERE CampaignId = '" & EscapeSoql(curMasterId) & "'"
    sfUtility.BuildDumpDataTable(dData, "CampFix", dtLoad, "CampaignMember")

    sfb.SoqlIntoDataSet(dData, "CampFix", SoqlString, False)
    ' A CurrencyIsoCode of "000" is blanked, and the insert loop never sends empty values.
    If sfUtility.colExists(dData.Tables(ObjectType), "CurrencyIsoCode") Then
      For Each dr As DataRow In dData.Tables(ObjectType).Rows
        If util.DbVarAsString(dr("CurrencyIsoCode")).Equals("000") Then dr("CurrencyIsoCode") = ""
      Next
      dData.Tables(ObjectType).AcceptChanges()
    End If
    ' The relations run from the slave rows to the master's members, so any child row means that
    ' lead or contact is already in the master campaign.
    dData.Relations.Add("LeadClean", dData.Tables(ObjectType).Columns("LeadId"), dData.Tables("CampFix").Columns("LeadId"), False)
    dData.Relations.Add("ContactClean", dData.Tables(ObjectType).Columns("ContactId"), dData.Tables("CampFix").Columns("ContactId"), False)
    If Not dData.Tables("CampFix").Rows.Count.Equals(0) Then
      For Each dr As DataRow In dData.Tables(ObjectType).Rows
        If dr.GetChildRows("LeadClean").Count > 0 Then
          dr.Delete()
        ElseIf dr.GetChildRows("ContactClean").Count > 0 Then
          dr.Delete()
        End If
      Next
    End If
    dData.AcceptChanges()
    ' For example, a row with both ContactId and LeadId loses LeadId and is inserted for the
    ' contact only.
    For Each dr As DataRow In dData.Tables(ObjectType).Rows
      If util.DbVarAsString(dr("ContactId")).Length > 0 Then dr("LeadId") = ""
    Next
    ' The relations and the CampFix table are removed, leaving dData with only the object table
    ' for the insert loop.
    dData.Relations.Clear()
    dData.Tables.Remove("CampFix")
    dData.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Used for CampaignMember under a non-campaign parent. Per campaign, it keeps the newest slave
  ''' membership, then compares it against any membership the master already has in that campaign.
  ''' </summary>
  Private Sub CleanCampaignData(ByRef dData As DataSet, ByVal ObjectType As String, ByVal RefField As String, ByVal MasterID As String)
    Dim SoqlString As String
    Dim dtLoad(1) As String
    Dim ftLoad(1) As Integer
    Dim sfb As New sForceDT
    dtLoad(0) = "CampaignId"
    dtLoad(1) = "LastModifiedDate"
    ftLoad(0) = 0
    ftLoad(1) = 7
    SoqlString = "SELECT CampaignId, LastModifiedDate from " & ObjectType & " WHERE " & RefField & " = '" & EscapeSoql(MasterID) & "'"
    sfUtility.BuildDumpDataTable(dData, "CampFix", dtLoad, ftLoad, True)
    sfb.SoqlIntoDataSet(dData, "CampFix", SoqlString, False)
    dData.Relations.Add("CampClean", dData.Tables("CampFix").Columns("CampaignId"), dData.Tables(ObjectType).Columns("CampaignId"), False)
    ' The starting value only needs to differ from the first CampaignId. For example, sorted rows
    ' (C1, Mar), (C1, Jan), (C2, Feb) delete (C1, Jan).
    Dim lastCampName As String = "ZZZZZZZZZZZZZZZZZZZZZ"
    Dim currentCampName As String = ""
    ' Rows are walked grouped by campaign, newest first; a row is dropped when its CampaignId equals
    ' that of the row just before it.
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Select("CampaignId <> ''", "CampaignId, LastModifiedDate DESC")
      currentCampName = CStr(tmpRow.Item("CampaignId"))
      If currentCampName.Equals(lastCampName) Then
        tmpRow.Delete()
      Else
        lastCampName = currentCampName
      End If
    Next
    dData.Tables(ObjectType).AcceptChanges()
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
      If tmpRow.GetParentRows("CampClean").Length > 0 Then
        ' When CampaignUseMaster is set, the master's membership wins. Otherwise the slave row is
        ' dropped only if it is older than the master's row, so a newer one is cloned.
        If m_CampaignUseMaster Then
          tmpRow.Delete()
        ElseIf CDate(tmpRow.Item("LastModifiedDate")) < CDate(tmpRow.GetParentRow("CampClean").Item("LastModifiedDate")) Then
          tmpRow.Delete()
        End If
      End If
    Next
    dData.Relations.Remove("CampClean")
    dData.Tables.Remove("CampFix")
    dData.Tables(ObjectType).AcceptChanges()
    dData.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Used for account partners. It drops slave rows that duplicate a master partner with the same
  ''' AccountToID and OpportunityId. It then fills Role and IsPrimary from the reverse Partner row
  ''' and points AccountToID at the master.
  ''' </summary>
  Private Sub CleanPartnerData(ByRef dData As DataSet, ByVal ObjectType As String, ByVal RefField As String, ByVal MasterID As String)
    Dim SoqlString As String
    Dim dtLoad(3) As String
    Dim ftLoad(3) As Integer
    Dim sfb As New sForceDT
    Dim rowRole As String = ""
    Dim rowIsPrimary As String = ""
    dtLoad(0) = "Id"
    dtLoad(1) = "AccountFromID"
    dtLoad(2) = "OpportunityId"
    dtLoad(3) = "AccountToID"
    ftLoad(0) = 0
    ftLoad(1) = 0
    ftLoad(2) = 0
    ftLoad(3) = 0
    SoqlString = "SELECT Id, AccountToID, AccountFromID, OpportunityID from " & ObjectType & " WHERE " & RefField & " = '" & EscapeSoql(MasterID) & "'"
    sfUtility.BuildDumpDataTable(dData, "PartnerFix", dtLoad, ftLoad, True)
    sfb.SoqlIntoDataSet(dData, "PartnerFix", SoqlString, False)
    dData.Relations.Add("PartnerClean", dData.Tables("PartnerFix").Columns("AccountToID"), dData.Tables(ObjectType).Columns("AccountToID"), False)
    Dim tmpRows() As DataRow
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
      tmpRows = tmpRow.GetParentRows("PartnerClean")
      ' A slave row is dropped when any master partner row has the same AccountToID and also the
      ' same OpportunityId.
      For iLoop As Integer = 0 To tmpRows.Length - 1
        If util.DbVarAsString(tmpRows(iLoop).Item("OpportunityId")) = util.DbVarAsString(tmpRow.Item("OpportunityId")) Then
          tmpRow.Delete()
          Exit For
        End If
      Next
    Next
    dData.Relations.Remove("PartnerClean")
    dData.Tables.Remove("PartnerFix")
    dData.Tables(ObjectType).AcceptChanges()
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
      If util.DbVarAsString(tmpRow.Item("OpportunityId")).Length > 0 Then
        rowRole = "SELECT role FROM partner WHERE OpportunityId = '" & EscapeSoql(tmpRow.Item("OpportunityID")) & _
                  "' AND AccountFromId = '" & EscapeSoql(tmpRow.Item("AccountToId")) & _
                  "' AND AccountToId = '" & EscapeSoql(tmpRow.Item("AccountFromId")) & "'"
        rowIsPrimary = "SELECT IsPrimary FROM partner WHERE OpportunityId = '" & EscapeSoql(tmpRow.Item("OpportunityID")) & _
                       "' AND AccountFromId = '" & EscapeSoql(tmpRow.Item("AccountToId")) & _
                       "' AND AccountToId = '" & EscapeSoql(tmpRow.Item("AccountFromId")) & "'"
        ' Each value is read from the reverse row, where AccountFromId and AccountToId are swapped
        ' relative to this row.
        tmpRow.Item("Role") = sfb.SOQLintoSingleField(rowRole, "role")
        tmpRow.Item("IsPrimary") = sfb.SOQLintoSingleField(rowIsPrimary, "IsPrimary")
        ' AccountFromId is blanked, and the insert loop skips empty values, so it is not sent.
        tmpRow.Item("AccountToID") = MasterID
        tmpRow.Item("AccountFromId") = ""
      End If
    Next
    dData.Tables(ObjectType).AcceptChanges()
    dData.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Used for partners under an opportunity. It keeps rows whose AccountFromId matches their
  ''' opportunity's AccountId and moves them onto MasterID. It then drops any row whose AccountToID
  ''' the master opportunity already has.
  ''' </summary>
  Private Sub CleanPartnerOpportunityData(ByRef dData As DataSet, ByVal ObjectType As String, ByVal RefField As String, ByVal MasterID As String)
    Dim SoqlString As String
    Dim dtLoad(3) As String
    Dim ftLoad(3) As Integer
    Dim sfb As New sForceDT
    Dim curAcct As String = "ZZZZZZZ"
    Dim currentAcct As String = ""
    dtLoad(0) = "Id"
    dtLoad(1) = "AccountFromID"
    dtLoad(2) = "OpportunityId"
    dtLoad(3) = "AccountToID"
    ftLoad(0) = 0
    ftLoad(1) = 0
    ftLoad(2) = 0
    ftLoad(3) = 0
    For Each dr As DataRow In dData.Tables(ObjectType).Rows
      currentAcct = CStr(dr.Item("OpportunityID"))
      ' Only the first row of each run with the same OpportunityID is checked and rewritten. Later
      ' rows in the run are left as loaded.
      If Not currentAcct.ToLower.Equals(curAcct) Then
        Dim tmpSoql As String = sfb.RetreiveSingleField("Opportunity", currentAcct, "AccountId")
        curAcct = currentAcct
        If Not tmpSoql.Equals(util.DbVarAsString(dr.Item("AccountFromId"))) Then
          dr.Delete()
        Else
          dr.Item("AccountFromId") = ""
          dr.Item("OpportunityId") = MasterID
        End If
      End If
    Next
    dData.Tables(ObjectType).AcceptChanges()
    dData.AcceptChanges()
    ' This runs after the rewrite above, so slave rows are compared against the master
    ' opportunity's existing partners.
    SoqlString = "SELECT Id, AccountToID, AccountFromID, OpportunityID from " & ObjectType & " WHERE " & RefField & " = '" & EscapeSoql(MasterID) & "'"
    sfUtility.BuildDumpDataTable(dData, "PartnerFix", dtLoad, ftLoad, True)

    sfb.SoqlIntoDataSet(dData, "PartnerFix", SoqlString, False)

    dData.Relations.Add("PartnerClean", dData.Tables("PartnerFix").Columns("AccountToID"), dData.Tables(ObjectType).Columns("AccountToID"), False)
    For Each dr As DataRow In dData.Tables(ObjectType).Rows
      If dr.GetParentRows("PartnerClean").Length > 0 Then
        dr.Delete()
      End If
    Next
    dData.Relations.Remove("PartnerClean")
    dData.Tables.Remove("PartnerFix")
    dData.Tables(ObjectType).AcceptChanges()
    dData.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Drops slave share rows whose user or group already shares the master, and rows whose RowCause
  ''' is "owner".
  ''' </summary>
  Private Sub CleanShareData(ByRef dData As DataSet, ByVal ObjectType As String, ByVal RefField As String, ByVal MasterID As String)
    Dim SoqlString As String
    Dim dtLoad(1) As String
    Dim ftLoad(1) As Integer
    Dim sfb As New sForceDT
    dtLoad(0) = "UserOrGroupID"
    dtLoad(1) = RefField
    ftLoad(0) = 0
    ftLoad(1) = 0
    SoqlString = "SELECT UserOrGroupId from " & ObjectType & " WHERE " & RefField & " = '" & EscapeSoql(MasterID) & "'"
    sfUtility.BuildDumpDataTable(dData, "ShareFix", dtLoad, ftLoad, True)
    sfb.SoqlIntoDataSet(dData, "ShareFix", SoqlString, False)
    dData.Relations.Add("ShareClean", dData.Tables("ShareFix").Columns("UserOrGroupId"), dData.Tables(ObjectType).Columns("UserOrGroupId"), False)
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
      If tmpRow.GetParentRows("ShareClean").Length > 0 Then
        tmpRow.Delete()
      End If
    Next
    dData.Tables(ObjectType).AcceptChanges()
    ' The RowCause filter runs only when the column exists.
    If sfUtility.colExists(dData.Tables(ObjectType), "RowCause") Then
      For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
        If tmpRow.Item("RowCause").ToString.ToLower.Equals("owner") Then tmpRow.Delete()
      Next
      dData.Tables(ObjectType).AcceptChanges()
    End If
    dData.Relations.Remove("ShareClean")
    dData.Tables.Remove("ShareFix")
    dData.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Drops slave team members whose UserId is already on the master's team.
  ''' </summary>
  Private Sub CleanTeamMemberData(ByRef dData As DataSet, ByVal ObjectType As String, ByVal RefField As String, ByVal MasterID As String)
    Dim SoqlString As String
    Dim dtLoad(1) As String
    Dim ftLoad(1) As Integer
    Dim sfb As New sForceDT
    dtLoad(0) = "UserID"
    dtLoad(1) = RefField
    ftLoad(0) = 0
    ftLoad(1) = 0
    SoqlString = "SELECT UserId from " & ObjectType & " WHERE " & RefField & " = '" & EscapeSoql(MasterID) & "'"
    sfUtility.BuildDumpDataTable(dData, "ShareFix", dtLoad, ftLoad, True)
    sfb.SoqlIntoDataSet(dData, "ShareFix", SoqlString, False)
    ' The relation links the master's team members to slave rows by UserId. Any parent row means
    ' the member is a duplicate.
    dData.Relations.Add("ShareClean", dData.Tables("ShareFix").Columns("UserId"), dData.Tables(ObjectType).Columns("UserId"), False)
    For Each tmpRow As DataRow In dData.Tables(ObjectType).Rows
      If tmpRow.GetParentRows("ShareClean").Length > 0 Then
        tmpRow.Delete()
      End If
    Next
    dData.Relations.Remove("ShareClean")
    dData.Tables.Remove("ShareFix")
    dData.Tables(ObjectType).AcceptChanges()
    dData.AcceptChanges()
  End Sub
End Class
