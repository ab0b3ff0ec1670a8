' Holds lookup collections and plain records for data read from the Salesforce API: the global
' object list, describe results per object, record types, users, key prefixes and custom object
' link settings, plus an append-only text log for merge decisions. sObjectDictionary and
' sfMetaDataStoreCollection lowercase every key on the way in and out, so callers may pass any
' casing. RecordTypeDictionary and UserDataCollection store keys exactly as given.
' RecordTypeDictionary fills itself at construction by paging a query through
' StartupGlobals.globalSforce, so that session must be ready first. UserDataCollection keeps a
' second table from contact Id to user key, filled as users are added, and DumpDataLog writes only
' while UseLog is set.
Imports salesforce
Imports salesforce.Sforce

Namespace DTGlobals
''' <summary>
''' Maps lowercased object names to their global describe entries so lookups ignore case; for
''' example, add("Account", r) followed by sObjectItem("ACCOUNT") returns r.
''' </summary>
Public Class sObjectDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal key As String, ByVal sObj As Sforce.DescribeGlobalSObjectResult)
        ' Hashtable.Add throws ArgumentException when the lowercased key is already present, so
        ' adding "Account" after "account" fails.
        Dictionary.Add(key.ToLower, sObj)
    End Sub
    Public Sub remove(ByVal key As String)
        Dictionary.Remove(key.ToLower)
    End Sub
    ''' <summary>
    ''' An unknown name gives Nothing rather than an exception, while a Nothing TableName throws
    ''' NullReferenceException from ToLower.
    ''' </summary>
    Public Overloads ReadOnly Property sObjectItem(ByVal TableName As String) As Sforce.DescribeGlobalSObjectResult
        Get
            If Dictionary.Contains(TableName.ToLower) Then
                Return CType(Dictionary(TableName.ToLower), Sforce.DescribeGlobalSObjectResult)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is the default property, so coll("Contact") yields True or False for presence, not the
    ''' describe entry; use sObjectItem to get the entry.
    ''' </summary>
    Default Public ReadOnly Property tableExists(ByVal TableName As String) As Boolean
        Get
            Return Dictionary.Contains(TableName.ToLower)
        End Get
    End Property
End Class

''' <summary>
''' Pairs an object name with its full describe result; the empty constructor lets the collection
''' fill both fields itself.
''' </summary>
Public Class sfMetaDataStore
    Public sfObjRes As Sforce.DescribeSObjectResult
    Public ObjectName As String
    Sub New()

    End Sub
    Sub New(ByVal ObjName As String, ByVal ObjRes As Sforce.DescribeSObjectResult)
        ObjectName = ObjName
        sfObjRes = ObjRes
    End Sub
End Class
''' <summary>
''' Describe results per object, keyed by lowercased name; Item and Exists give Nothing or False for
''' missing keys because the underlying Hashtable returns Nothing instead of throwing.
''' </summary>
Public Class sfMetaDataStoreCollection
    Inherits DictionaryBase
    Public Sub Add(ByVal Key As String, ByVal Item As sfMetaDataStore)
        ' Insert or replace: a second Add for the same name overwrites the stored entry instead of
        ' throwing.
        If IsNothing(Dictionary.Item(Key.ToLower)) Then
            Dictionary.Add(Key.ToLower, Item)
        Else
            Dictionary.Item(Key.ToLower) = Item
        End If
    End Sub
    ''' <summary>
    ''' Stores only when the name is absent and leaves an existing entry unchanged, so this overload
    ''' never refreshes metadata; ObjectName keeps the caller's casing while the key is lowercased.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal Item As Sforce.DescribeSObjectResult)
        If IsNothing(Dictionary.Item(Key.ToLower)) Then
            Dim msds As New sfMetaDataStore
            msds.ObjectName = Key
            msds.sfObjRes = Item
            If IsNothing(Dictionary.Item(Key.ToLower)) Then
                Dictionary.Add(Key.ToLower, msds)
            Else
                Dictionary.Item(Key.ToLower) = msds
            End If
        End If
    End Sub
    Public Sub Remove(ByVal Key As String)
        Dictionary.Remove(Key.ToLower)
    End Sub
    Default Public Overloads ReadOnly Property Item(ByVal Key As String) As sfMetaDataStore
        Get
            Return CType(Dictionary.Item(Key.ToLower), sfMetaDataStore)
        End Get
    End Property
    ''' <summary>
    ''' Walks the object's describe fields and returns the first whose name matches ignoring case.
    ''' An unknown object yields a Nothing entry whose sfObjRes access throws, and that, like a
    ''' Nothing fields array, is caught and turned into Nothing.
    ''' </summary>
    Public ReadOnly Property FieldInfo(ByVal Key As String, ByVal fName As String) As Sforce.Field
        Get
            Try
                Dim objRes As Sforce.DescribeSObjectResult = CType(Dictionary.Item(Key.ToLower), sfMetaDataStore).sfObjRes
                For Each f As Sforce.Field In objRes.fields
                    If f.name.ToLower.Equals(fName.ToLower) Then
                        Return f
                    End If
                Next
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    ''' <summary>
    ''' A pure presence test on the lowercased name; it is True even when the stored entry's
    ''' describe result is Nothing.
    ''' </summary>
    Public ReadOnly Property Exists(ByVal sfObject As String) As Boolean
        Get
            If Not IsNothing(Dictionary.Item(sfObject.ToLower)) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class


Public Class SingleRecordType
    'Holds a record type.
    '-------------------------------------------------------------------------------------------------------
    Public Id As String
    Public Name As String
    Public DeveloperName As String
    Public Description As String
    Public IsActive As Boolean
    Public sObjectType As String
    Public BusinessProcessId As String
    Public CreatedById As String
    Public CreatedDate As DateTime
    Public LastModifiedDate As DateTime
End Class
''' <summary>
''' Record types keyed by their Id exactly as returned, loaded once from the org when the object is
''' constructed; Item returns Nothing for an unknown Id.
''' </summary>
Public Class RecordTypeDictionary
    Inherits DictionaryBase
    ''' <summary>
    ''' A duplicate Id throws ArgumentException, which would end the constructor's load at that
    ''' record.
    ''' </summary>
    Public Shadows Sub Add(ByVal Key As String, ByVal Item As SingleRecordType)
        Dictionary.Add(Key, Item)
    End Sub
    Public Default ReadOnly Property Item(ByVal Key As String) As SingleRecordType
        Get
            Return CType(Dictionary.Item(Key), SingleRecordType)
        End Get
    End Property
    ''' <summary>
    ''' Constructing this object queries every record type and pages through all batches, one round
    ''' trip per batch; any exception from the query or from parsing propagates to the caller.
    ''' </summary>
    Sub New()
        'We want to pull them into a special collection for ease.
        '-------------------------------------------------------------------------------------------------------------------
        Dim qr As QueryResult = StartupGlobals.globalSforce.query("SELECT Id, createdbyid, createddate,description,developername,isactive,lastmodifieddate,name,sobjecttype FROM RecordType")
        Dim rec As sObject
        'Now, we need to put this into a RecordTypeDictionary.
        '----------------------------------------------------------------------------------------------------------------------------
        If Not qr.size.Equals(0) Then
            ' Here done means keep looping: it starts True and is set False only once the server
            ' reports the last batch.
            Dim done As Boolean = True
            Do Until Not done
                For Cntr = 0 To qr.records.GetUpperBound(0)
                    rec = qr.records(Cntr)
                    ' Non-Id fields arrive as raw XML elements in Any; each one is matched by its
                    ' lowercased local name, and unmatched names are ignored.
                    Dim XmlElements() As System.Xml.XmlElement = rec.Any
                    Dim rt As New SingleRecordType
                    For eleCntr = 0 To XmlElements.Length - 1
                        Select Case XmlElements(eleCntr).LocalName.ToLower
                            Case "createdbyid" : rt.CreatedById = XmlElements(eleCntr).InnerText
                            ' CType from text follows the current culture's parse rules, and an
                            ' unparsable value throws and aborts the whole load.
                            Case "createddate" : rt.CreatedDate = CType(XmlElements(eleCntr).InnerText, DateTime)
                            Case "description" : rt.Description = XmlElements(eleCntr).InnerText
                            Case "developername" : rt.DeveloperName = XmlElements(eleCntr).InnerText
                            Case "isactive" : rt.IsActive = CType(XmlElements(eleCntr).InnerText, Boolean)
                            Case "lastmodifieddate" : rt.LastModifiedDate = CType(XmlElements(eleCntr).InnerText, Date)
                            Case "name" : rt.Name = XmlElements(eleCntr).InnerText
                            Case "sobjecttype" : rt.sObjectType = XmlElements(eleCntr).InnerText
                        End Select
                    Next
                    ' The Id is read from the sObject itself rather than from the XML elements.
                    rt.Id = rec.Id
                    Me.Add(rt.Id, rt)
                Next
                ' After the final batch the loop stops; otherwise the next batch is fetched with
                ' the current locator and processed on the next pass.
                If qr.done Then
                    done = False
                Else
                    qr = StartupGlobals.globalSforce.queryMore(qr.queryLocator)
                End If
            Loop
        End If
    End Sub
End Class

''' <summary>
''' Cached user fields default to empty strings, so the name properties and ContactId.Length checks
''' work without null tests; IsActive defaults to True.
''' </summary>
Public Class UserData
    Public OwnerID As String = ""
    Public FirstName As String = ""
    Public LastName As String = ""
    Public UserRoleID As String = ""
    Public IsActive As Boolean = True
    Public UserAlias As String = ""
    Public UserType As String = ""
    Public CompanyName As String = ""
    Public Email As String = ""
    Public Title As String = ""
    Public Street As String = ""
    Public City As String = ""
    Public State As String = ""
    Public Country As String = ""
    Public PostalCode As String = ""
    Public Phone As String = ""
    Public ContactId As String = ""
    Public ReadOnly Property FullName() As String
        Get
            Return FirstName & " " & LastName
        End Get
    End Property
    Public ReadOnly Property FullNameLastNameFirst() As String
        Get
            Return LastName & ", " & FirstName
        End Get
    End Property
    ''' <summary>
    ''' For example, FirstName "Ann", LastName "Lee" and IsActive False give "Ann Lee [Inactive]".
    ''' </summary>
    Public ReadOnly Property FullNameActive() As String
        Get
            If IsActive Then
                Return FirstName & " " & LastName
            Else
                Return FirstName & " " & LastName & " [Inactive]"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule as FullNameActive but with the last name first, for example "Lee, Ann [Inactive]".
    ''' </summary>
    Public ReadOnly Property FullNameActiveLastNameFirst() As String
        Get
            If IsActive Then
                Return LastName & ", " & FirstName
            Else
                Return LastName & ", " & FirstName & " [Inactive]"
            End If
        End Get
    End Property
End Class
''' <summary>
''' Users keyed by Id as given, with a side table that resolves a contact back to its user. The
''' lookups pass 15-character Ids through sfUtility.FixID before searching and use 18-character Ids
''' unchanged, so keys should be stored in the form those lookups produce.
''' </summary>
Public Class UserDataCollection
    Inherits DictionaryBase
    ''' <summary>
    ''' Plain Add throws on an existing key; use AddCheck to replace an entry.
    ''' </summary>
    Shadows Sub Add(ByVal Key As String, ByVal Item As UserData)
        Dictionary.Add(Key, Item)
        ' The contact link is registered only for a non-empty ContactId, so users without a
        ' contact never appear in ContactLookupHash.
        If Item.ContactId.Length > 0 Then AddContact(Item.ContactId, Key)
    End Sub
    ''' <summary>
    ''' Insert-or-replace version of Add; the contact link for Item's ContactId is pointed at Key.
    ''' </summary>
    Sub AddCheck(ByVal Key As String, ByVal Item As UserData)
        If IsNothing(Dictionary(Key)) Then
            Dictionary.Add(Key, Item)
        Else
            Dictionary(Key) = Item
        End If
        If Item.ContactId.Length > 0 Then AddContact(Item.ContactId, Key)
    End Sub
    ''' <summary>
    ''' Removes only the user entry; ContactLookupHash is not touched.
    ''' </summary>
    Public Shadows Sub Remove(ByVal Key As String)
        Dictionary.Remove(Key)
    End Sub
    ''' <summary>
    ''' The contact table must exist before any Add or AddCheck call, which is why it is created
    ''' here.
    ''' </summary>
    Public Sub New()
        ContactLookupHash = New Hashtable
    End Sub
#Region "Contact Is User"
    ''' <summary>
    ''' Maps a contact Id to the user key it was added under; when several users carry the same
    ''' contact, the last one added wins.
    ''' </summary>
    Public ContactLookupHash As Hashtable
    Private Sub AddContact(ByVal contactId As String, ByVal userId As String)
        If ContactLookupHash.Contains(contactId) Then
            ContactLookupHash.Item(contactId) = userId
        Else
            ContactLookupHash.Add(contactId, userId)
        End If
    End Sub
    ''' <summary>
    ''' Default property: coll(contactId) reports whether any added user carries that contact Id,
    ''' compared exactly as stored.
    ''' </summary>
    Default Public ReadOnly Property ContactIsUser(ByVal contactId As String) As Boolean
        Get
            Return ContactLookupHash.Contains(contactId)
        End Get
    End Property
    ''' <summary>
    ''' Two-step lookup from contact Id to user key, then from user key to UserData; Nothing when
    ''' the contact is unknown.
    ''' </summary>
    Public ReadOnly Property UserFromContact(ByVal contactId As String) As UserData
        Get
            If ContactLookupHash.Contains(contactId) Then
                Return CType(Me.Dictionary.Item(ContactLookupHash.Item(contactId)), UserData)
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region
    Public ReadOnly Property UserCount() As Integer
        Get
            Return MyBase.Dictionary.Count
        End Get
    End Property
    Public ReadOnly Property Item(ByVal Key As String) As UserData
        Get
            Return CType(Dictionary.Item(Key), UserData)
        End Get
    End Property
    ''' <summary>
    ''' Ids that begin with "00G" count as groups; the check is case-sensitive and does not consult
    ''' the dictionary.
    ''' </summary>
    Public ReadOnly Property isGroup(ByVal Key As String) As Boolean
        Get
            If Key.StartsWith("00G") Then Return True Else Return False
        End Get
    End Property
    ''' <summary>
    ''' For a known user this returns the name with any [Inactive] marker. For an unknown Id the
    ''' missing entry throws on access and the catch returns the Id itself, so "abc" stays "abc"; a
    ''' Nothing UserID returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetFullNameActive(ByVal UserID As String) As String
        Get
            Try
                If UserID.Length = 15 Then UserID = sfUtility.FixID(UserID)
                Return CType(Dictionary.Item(UserID), UserData).FullNameActive
            Catch ex As Exception
                Return UserID
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Uses the same fallback as GetFullNameActive, but since UserID is reassigned first, a
    ''' 15-character Id that fails returns its FixID form rather than the text passed in.
    ''' </summary>
    Public ReadOnly Property GetFullName(ByVal UserID As String) As String
        Get
            Try
                If UserID.Length = 15 Then UserID = sfUtility.FixID(UserID)
                Return CType(Dictionary.Item(UserID), UserData).FullName
            Catch ex As Exception
                Return UserID
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Checks run in order: a "00G" prefix gives Group; a length other than 15 or 18 gives Unknown;
    ''' a missing user, whose UserType access throws, gives Unknown; a UserType other than
    ''' "standard" in any case gives Unknown; otherwise IsActive decides between Active and
    ''' Inactive.
    ''' </summary>
    Public ReadOnly Property GetActiveStatus(ByVal UserID As String) As DTConstants.ActiveStatus
        Get
            Dim ud As UserData
            Try
                If UserID.StartsWith("00G") Then Return DTConstants.ActiveStatus.Group
                Select Case UserID.Length
                    Case 15 : ud = CType(Dictionary.Item(sfUtility.FixID(UserID)), UserData)
                    Case 18 : ud = CType(Dictionary.Item(UserID), UserData)
                    Case Else : Return DTConstants.ActiveStatus.Unknown
                End Select
                If Not ud.UserType.ToLower.Equals("standard") Then Return DTConstants.ActiveStatus.Unknown
                If ud.IsActive Then Return DTConstants.ActiveStatus.Active Else Return DTConstants.ActiveStatus.Inactive
            Catch ex As Exception
                Return DTConstants.ActiveStatus.Unknown
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns DefaultReturn for Ids that are not 15 or 18 characters long, for unknown users and
    ''' for a Nothing Id, so callers choose how unknowns count.
    ''' </summary>
    Public ReadOnly Property isActive(ByVal UserID As String, Optional ByVal DefaultReturn As Boolean = False) As Boolean
        Get
            Try
                Select Case UserID.Length
                    Case 15 : Return CType(Dictionary.Item(sfUtility.FixID(UserID)), UserData).IsActive
                    Case 18 : Return CType(Dictionary.Item(UserID), UserData).IsActive
                    Case Else : Return DefaultReturn
                End Select
            Catch ex As Exception
                Return DefaultReturn
            End Try
        End Get
    End Property
End Class

''' <summary>
''' ObjectType is lowercased on set so it matches the collection's lowercased keys, while Prefix is
''' stored as given.
''' </summary>
Public Class PrefixData
    Dim m_ObjectType As String
    Private m_Prefix As String
    Property ObjectType() As String
        Get
            Return m_ObjectType
        End Get
        Set(ByVal Value As String)
            m_ObjectType = Value.ToLower
        End Set
    End Property
    Property Prefix As String
        Get
            Return m_Prefix
        End Get
        Set(ByVal Value As String)
            m_Prefix = Value
        End Set
    End Property
End Class
Public Class PrefixDataCollection
    Inherits DictionaryBase
    ''' <summary>
    ''' Insert or replace, storing Key exactly as given, unlike the other overload; Item lowercases
    ''' its key before lookup.
    ''' </summary>
    Sub Add(ByVal Key As String, ByVal Item As PrefixData)
        If IsNothing(Dictionary(Key)) Then
            Dictionary.Add(Key, Item)
        Else
            Dictionary(Key) = Item
        End If
    End Sub
    ''' <summary>
    ''' A Nothing prefix is ignored. Otherwise an existing entry for the lowercased type is updated
    ''' in place, so references already handed out see the new prefix; if there is no entry, a new
    ''' one is added.
    ''' </summary>
    Sub Add(ByVal ObjectType As String, ByVal Prefix As String)
        Dim pd As PrefixData
        If Not IsNothing(Prefix) Then
            If IsNothing(Dictionary(ObjectType.ToLower)) Then
                pd = New PrefixData
                pd.ObjectType = ObjectType.ToLower
                pd.Prefix = Prefix
                Dictionary.Add(ObjectType.ToLower, pd)
            Else
                pd = CType(Dictionary(ObjectType.ToLower), PrefixData)
                pd.ObjectType = ObjectType.ToLower
                pd.Prefix = Prefix
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes by Key exactly as given, with no lowercasing.
    ''' </summary>
    Public Shadows Sub Remove(ByVal Key As String)
        Dictionary.Remove(Key)
    End Sub
    Public Default ReadOnly Property Item(ByVal Key As String) As PrefixData
        Get
            Return CType(Dictionary.Item(Key.ToLower), PrefixData)
        End Get
    End Property
End Class


''' <summary>
''' Plain holder of an object name, its account, contact and Op link field names, an edit flag for
''' each, and the CreateFields text; nothing here validates or parses them.
''' </summary>
Public Class CustomObjectData
    Private m_ObjectName As String
    Private m_AccountLinkIdField As String
    Private m_AccountisEdit As Boolean
    Private m_ContactLinkIdField As String
    Private m_ContactisEdit As Boolean
    Private m_OpLinkIdField As String
    Private m_OpisEdit As Boolean
    Private m_CreateFields As String

    Public Sub New(ByVal ObjectName As String, ByVal AccountLinkIdField As String, _
                   ByVal AccountisEdit As Boolean, ByVal ContactLinkIdField As String, _
                   ByVal ContactisEdit As Boolean, ByVal OpLinkIdField As String, _
                   ByVal OpisEdit As Boolean, ByVal CreateFields As String)
        Me.m_ObjectName = ObjectName
        Me.m_AccountLinkIdField = AccountLinkIdField
        Me.m_AccountisEdit = AccountisEdit
        Me.m_ContactLinkIdField = ContactLinkIdField
        Me.m_ContactisEdit = ContactisEdit
        Me.m_OpLinkIdField = OpLinkIdField
        Me.m_OpisEdit = OpisEdit
        Me.m_CreateFields = CreateFields
    End Sub
    Public Property ObjectName() As String
        Get
            Return Me.m_ObjectName
        End Get
        Set(ByVal value As String)
            Me.m_ObjectName = value
        End Set
    End Property
    Public Property AccountLinkIdField() As String
        Get
            Return Me.m_AccountLinkIdField
        End Get
        Set(ByVal value As String)
            Me.m_AccountLinkIdField = value
        End Set
    End Property
    Public Property AccountisEdit() As Boolean
        Get
            Return Me.m_AccountisEdit
        End Get
        Set(ByVal value As Boolean)
            Me.m_AccountisEdit = value
        End Set
    End Property
    Public Property ContactLinkIdField() As String
        Get
            Return Me.m_ContactLinkIdField
        End Get
        Set(ByVal value As String)
            Me.m_ContactLinkIdField = value
        End Set
    End Property
    Public Property ContactisEdit() As Boolean
        Get
            Return Me.m_ContactisEdit
        End Get
        Set(ByVal value As Boolean)
            Me.m_ContactisEdit = value
        End Set
    End Property
    Public Property OpLinkIdField() As String
        Get
            Return Me.m_OpLinkIdField
        End Get
        Set(ByVal value As String)
            Me.m_OpLinkIdField = value
        End Set
    End Property
    Public Property OpisEdit() As Boolean
        Get
            Return Me.m_OpisEdit
        End Get
        Set(ByVal value As Boolean)
            Me.m_OpisEdit = value
        End Set
    End Property
    Public Property CreateFields() As String
        Get
            Return Me.m_CreateFields
        End Get
        Set(ByVal value As String)
            Me.m_CreateFields = value
        End Set
    End Property
End Class


''' <summary>
''' Optional text log for merge decisions. Each writer does nothing unless UseLog is True; it opens
''' the file in append mode, creating it if needed, writes a separator and its lines, closes, and
''' swallows any error so logging never stops the caller.
''' </summary>
Public Class DumpDataLog
    Private m_fileName As String
    Public UseLog As Boolean = False
    ReadOnly Property LogFileName() As String
        Get
            ' The name is built once, on first access, from that moment's month abbreviation,
            ' two-digit day and four-digit year, so a run that crosses midnight keeps writing to
            ' the first day's file.
            If IsNothing(m_fileName) Then m_fileName = StartupGlobals.DTGlobalFiles.baseDirLogFiles & "DumpDataLog_" & Now.ToString("MMMddyyyy") & ".txt"
            Return m_fileName
        End Get
    End Property

    Sub WriteSingleLine(ByVal info As String)
        If UseLog Then
            Try
                ' Each call opens a new FileStream, so no file handle stays open between writes.
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("===================================================")
                stmWriter.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & info)
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'Just ignore errors on logging.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Logs which rule governs fName along with the master and slave values for it. The field's row
    ''' in fieldData holds a RuleId that is looked up in the global FieldData table to get the rule
    ''' text; if either row is missing, indexing (0) throws before the file opens and nothing is
    ''' written.
    ''' </summary>
    Sub WriteVistaMasterSlaveValues(ByRef fieldData As DataTable, ByRef masterRow As VistaDB.DDA.IVistaDBRow,
                              ByRef slaveRows() As VistaDB.DDA.IVistaDBRow, ByVal fName As String)
        If UseLog Then
            Try
                ' Single quotes are doubled for the DataTable filter syntax, so O'Hara__c becomes
                ' Field = 'O''Hara__c'.
                Dim r = fieldData.Select("Field = '" & fName.Replace("'", "''") & "'")(0)
                Dim ruleID As Integer = CInt(r.Item("RuleId"))
                Dim rule As String = CStr(StartupGlobals.DTGlobalPrims.FieldRulesGlobalsData.Tables("FieldData").Select("Id = " & CStr(ruleID))(0).Item("Rule"))
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("===================================================")
                stmWriter.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " Rule: " & rule)
                stmWriter.WriteLine(getFieldRuleRowTxt(fieldData, fName))
                stmWriter.WriteLine(getFieldRuleFieldValues(masterRow, slaveRows, fName))
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'ignore issues writing. can't do anything about it.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like WriteVistaMasterSlaveValues but for reordering masters: scoreCol serves both as
    ''' the heading and as the column whose values are printed for each row.
    ''' </summary>
    Sub WriteVistaMasterSlaveReorderValues(ByRef masterRow As VistaDB.DDA.IVistaDBRow,
                              ByRef slaveRows() As VistaDB.DDA.IVistaDBRow, ByVal scoreCol As String)
        If UseLog Then
            Try
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("===================================================")
                stmWriter.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " Rule: " & scoreCol)
                stmWriter.WriteLine("Reorder Masters based on rule: " & scoreCol)
                stmWriter.WriteLine(getFieldRuleFieldValues(masterRow, slaveRows, scoreCol))
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'ignore issues writing. can't do anything about it.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uses a distinct =* banner and no timestamp, so field value changes stand out from the other
    ''' entries.
    ''' </summary>
    Sub WriteFieldListChange(ByVal fieldName As String, ByVal dataTxt As String)
        If UseLog Then
            Try
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*")
                stmWriter.WriteLine("Field: " & fieldName & " new value: " & dataTxt)
                stmWriter.WriteLine("=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*=*")
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'ignore issues writing. can't do anything about it.
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The levels value, 2 by default, is handed to ObjectDumper along with the object to set how
    ''' deep it renders.
    ''' </summary>
    Sub WriteObjectData(ByVal ObjectDesc As String, ByVal dataObj As Object, Optional levels As Integer = 2)
        If UseLog Then
            Try
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("===================================================")
                stmWriter.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & ObjectDesc)
                Dim Dmp As New ObjectDumper(0)
                stmWriter.WriteLine(Dmp.Item(dataObj, levels))
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'ignore issues writing. can't do anything about it.
            End Try
        End If
    End Sub
    Sub WriteXMLElementData(ByVal ObjectDesc As String, ByVal dataObj() As System.Xml.XmlElement, Optional levels As Integer = 2)
        If UseLog Then
            Try
                Dim fs As New IO.FileStream(LogFileName, IO.FileMode.Append)
                Dim stmWriter As New IO.StreamWriter(fs)
                stmWriter.WriteLine("===================================================")
                stmWriter.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & ObjectDesc)
                ' A Nothing array is logged as "Value is null"; otherwise each element is written
                ' as its full XML.
                If IsNothing(dataObj) Then
                    stmWriter.WriteLine("Value is null")
                Else
                    For Each el As Xml.XmlElement In dataObj
                        stmWriter.WriteLine(el.OuterXml)
                    Next
                End If
                stmWriter.Close()
                fs.Close()
            Catch ex As Exception
                'ignore issues writing. can't do anything about it.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds two lines: the field and rule name, then the rule row's value, update-if-empty,
    ''' merge, overwrite and score table settings. It repeats the lookups its caller already made
    ''' and throws if they fail.
    ''' </summary>
    Private Function getFieldRuleRowTxt(ByRef fieldData As DataTable, ByVal fName As String) As String
        Dim sb As New Text.StringBuilder
        Dim r = fieldData.Select("Field = '" & fName.Replace("'", "''") & "'")(0)
        Dim rule As String = CStr(StartupGlobals.DTGlobalPrims.FieldRulesGlobalsData.Tables("FieldData").Select(CStr("Id = " & r.Item("RuleId")))(0).Item("Rule"))
        'add some stuff to the log.
        '===================================================
        sb.Append("Field: " & fName)
        sb.Append(" Rule: " & rule)
        sb.Append(ControlChars.NewLine)
        sb.Append("Value:" & r.Item("value"))
        sb.Append(" UpdateIfEmpty:" & r.Item("updateifempty"))
        sb.Append(" MergeData:" & r.Item("mergedata"))
        sb.Append(" OverWrite:" & r.Item("overwritedata"))
        sb.Append(" ScoreTable:" & r.Item("scoretablename"))
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Formats the master's Id and fName value on one line, then each slave as {Id: value}. Any
    ''' error, such as fName missing from a row, stops formatting and returns the text built so far.
    ''' </summary>
    Private Function getFieldRuleFieldValues(ByRef mRow As VistaDB.DDA.IVistaDBRow, ByRef sRows() As VistaDB.DDA.IVistaDBRow, ByVal fName As String) As String
        Dim r As String = ""
        Try
            r = "MasterID: " & util.DbVarAsString(CType(mRow.Item("Id"), VistaDB.IVistaDBValue).Value) &
                " MasterValue: " & util.DbVarAsString(CType(mRow.Item(fName), VistaDB.IVistaDBValue).Value) & ControlChars.NewLine
            For Each sRow As VistaDB.DDA.IVistaDBRow In sRows
                r = r & "{" & util.DbVarAsString(CType(sRow.Item("Id"), VistaDB.IVistaDBValue).Value) &
                    ": " & util.DbVarAsString(CType(sRow.Item(fName), VistaDB.IVistaDBValue).Value) & "} "
            Next
        Catch ex As Exception
            'just ignore it. Nothing to do anyway.
        End Try
        Return r
    End Function
End Class


End Namespace
