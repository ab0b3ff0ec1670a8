' Builds in-memory lookups over Salesforce metadata, plus helpers for grid filtering and duplicate
' tracking. FolderInformation runs a SOQL query on Folder records when it is constructed. It turns
' each row into a FolderItem keyed by type, namespace prefix and developer name, stores them in a
' FolderCollection, and its properties filter that collection into name arrays and Janus grid
' value lists. MetaListing39 turns Metadata API file properties into MetaListingItem entries keyed
' by a normalized id, with side hashes that map a full name or file name back to an id.
' MasterFilterConditions joins one condition per grid column with Or so a single text value can
' drive them all.
Imports System.Data.SqlClient
Imports System.Net.HttpStatusCode
Imports System.Text
Imports DataTableExport
Imports Janus.Windows.GridEX
Imports Microsoft.VisualBasic.ApplicationServices
Imports DemandTools.My.Resources
Imports sforce
Imports System.Web.Services
Imports System.IO

Public Class FolderInformation
    ''' <summary>
    ''' Every lookup in this class reads this collection. It is filled only by LoadFolders and by
    ''' add.
    ''' </summary>
    Private _mfrCollection As New Global.DemandTools.FolderCollection
    ''' <summary>
    ''' Cache for ReportFolderNames. It stays Nothing while no Report folder exists, so in that case
    ''' each read runs FolderNames again.
    ''' </summary>
    Private _reportFolderNames As String() = Nothing
    ''' <summary>
    ''' The raw query result that LoadFolders reads. It stays available after construction.
    ''' </summary>
    Public FolderDataSet As DataSet

    Sub SetReportFolderValueList(ByRef vList As GridEXValueListItemCollection)

        Dim newValueItem As GridEXValueListItem
        ' The type match ignores case, so "Report" and "REPORT" both pass. Each matching folder
        ' adds its ReportDirectory as both the value and the display text of a list entry.
        For Each fri1 As FolderItem In _mfrCollection.Items.Where(Function(fri) fri.type.ToLower.Equals("report"))
            newValueItem = New GridEXValueListItem(fri1.ReportDirectory, fri1.ReportDirectory)
            vList.Add(newValueItem)
        Next
    End Sub
    Default ReadOnly Property ItemFromFolderName(folder As String, folderType As String) As Global.DemandTools.FolderItem
        Get
            ' Name and type are compared case-sensitively here, and with And both comparisons run
            ' for every item. If nothing matches, the lookup falls back to getFRI, which treats
            ' the folder text as a collection key.
            For Each itm As Global.DemandTools.FolderItem In Me.items
                If itm.name.Equals(folder) And itm.type.Equals(folderType) Then
                    Return itm
                End If
            Next
            Return getFRI(folder)
        End Get
    End Property

    Sub add(fi As Global.DemandTools.FolderItem)
        ' The key is taken from the item, and FolderCollection.Add throws if that key is already
        ' present.
        _mfrCollection.Add(fi.key, fi)
    End Sub
    Public Sub New()
        ' LoadFolders clears the collection again before it fills it, so constructing this class
        ' always issues the Folder query.
        _mfrCollection.Clear()
        ' fill it for the first time...
        Call LoadFolders()
    End Sub
    Public ReadOnly Property items() As Global.DemandTools.FolderItem()
        Get
            Return _mfrCollection.Items
        End Get
    End Property

    Public ReadOnly Property ReportFolderNames() As String()
        Get
            If IsNothing(_reportFolderNames) Then
                _reportFolderNames = FolderNames("Report")
            End If
            Return _reportFolderNames
        End Get
    End Property
    ''' <summary>
    ''' Returns the ReportDirectory of each writable folder whose type matches folderType, ignoring
    ''' case. It returns Nothing, not an empty array, when no folder matches, so callers must test
    ''' for Nothing before using the result.
    ''' </summary>
    Public ReadOnly Property NonReadOnlyFolderNames(folderType As String) As String()
        Get
            Dim rtn As String() = Nothing
            Dim CurItem As Integer = 0
            For Each test As Global.DemandTools.FolderItem In _mfrCollection.Items
                If test.type.ToLower.Equals(folderType.ToLower) And test.isReadOnly = False Then
                    ' The array grows by one slot per match. For example, the third match runs
                    ' ReDim Preserve rtn(2) and keeps the first two names.
                    ReDim Preserve rtn(CurItem)
                    rtn(CurItem) = test.ReportDirectory
                    CurItem += 1
                End If
            Next

            Return rtn
        End Get
    End Property

    ''' <summary>
    ''' Works like NonReadOnlyFolderNames but does not check isReadOnly. It also returns Nothing
    ''' when nothing matches.
    ''' </summary>
    Public ReadOnly Property FolderNames(folderType As String) As String()
        Get
            Dim rtn As String() = Nothing
            Dim CurItem As Integer = 0
            For Each test As Global.DemandTools.FolderItem In _mfrCollection.Items
                If test.type.ToLower.Equals(folderType.ToLower) Then
                    ReDim Preserve rtn(CurItem)
                    rtn(CurItem) = test.ReportDirectory
                    CurItem += 1
                End If
            Next

            Return rtn
        End Get
    End Property

    Public ReadOnly Property getFRI(Key As String) As Global.DemandTools.FolderItem
        Get
            ' The collection indexer returns Nothing for a missing key. In that case a new,
            ' unstored FolderItem is built that uses the key as its key, name and developer name,
            ' so callers always get an object back.
            Dim NewFolder As Global.DemandTools.FolderItem = _mfrCollection.Item(Key)
            If IsNothing(NewFolder) Then
                NewFolder = New Global.DemandTools.FolderItem()
                NewFolder.key = Key
                NewFolder.name = Key
                NewFolder.developerName = Key
                getFRI = NewFolder
            Else
                getFRI = NewFolder
            End If
        End Get
    End Property

    Public ReadOnly Property getFRI(folderType As String, nameSpacePrefix As String, developerName As String) As Global.DemandTools.FolderItem
        Get
            ' The lookup key is built the same way LoadFolders builds keys. Trim removes only
            ' leading and trailing underscores. For example, type "Report", prefix "ns" and
            ' developer name "Q1" look up "Report__ns__Q1".
            Dim NewFolder As Global.DemandTools.FolderItem = _mfrCollection.Item((folderType + "__" + nameSpacePrefix + "__" + developerName).Trim("_"))
            If IsNothing(NewFolder) Then
                NewFolder = New Global.DemandTools.FolderItem()
                ' On a miss, the new item keeps the untrimmed key, and namespacePrefix holds the
                ' prefix and developer name joined by "__". The item is not added to the
                ' collection.
                NewFolder.key = folderType + "__" + nameSpacePrefix + "__" + developerName
                NewFolder.namespacePrefix = nameSpacePrefix + "__" + developerName
                getFRI = NewFolder
            Else
                getFRI = NewFolder
            End If
        End Get
    End Property

    Private Sub LoadFolders()
        _mfrCollection.Clear()
        FolderDataSet = GetReportFolderData()
        Dim fri As Global.DemandTools.FolderItem
        ' The "Folder" table name must match the table that GetReportFolderData prepares and
        ' fills.
        For Each rowA As DataRow In FolderDataSet.Tables("Folder").Rows
            fri = New Global.DemandTools.FolderItem()

            With fri
                ' Every column except namespacePrefix goes through a direct CStr, CDate or CBool
                ' conversion. A DBNull in any of those columns throws InvalidCastException.
                .createdDate = CDate(rowA("CreatedDate"))
                .developerName = CStr(rowA("developerName"))
                .isReadOnly = CBool(rowA("isReadOnly"))
                .name = CStr(rowA("name"))
                .namespacePrefix = util.DbVarAsString(rowA("namespacePrefix"))
                .type = CStr(rowA("type"))
                .accessType = CStr(rowA("accessType"))
                .createdById = CStr(rowA("createdById"))
                ' The key joins type, prefix and developer name. For example, "Report", "" and
                ' "Sales" give "Report____Sales", because Trim removes underscores only at the
                ' ends.
                .key = (.type + "__" + .namespacePrefix + "__" + .developerName).Trim("_")
            End With

            ' Add throws on a repeated key, which ends construction. Two rows that share a type,
            ' prefix and developer name would do this.
            _mfrCollection.Add(fri.key, fri)
        Next

    End Sub

    Private Function GetReportFolderData() As DataSet
        Dim rtn As New DataSet
        ' The same list supplies the column types, the prepared table schema and the SELECT
        ' columns, so their order stays in step.
        Dim selList As String() = {"id", "createddate", "developername", "isreadonly", "name", "namespaceprefix", "type", "accessType", "CreatedById"}

        Dim selType() As Integer
        Dim selectStr As New StringBuilder
        Dim s As New sForceDT
        selType = sfUtility.buildTypeList("Folder", selList)
        ' The "Folder" table is set up on rtn before the query runs, and SoqlIntoDataSet is then
        ' given that same table name.
        sfUtility.BuildDumpDataTable(rtn, "Folder", selList, selType, True)
        selectStr.Append("SELECT ")
        For Each f As String In selList
            selectStr.Append(f)
            selectStr.Append(",")
        Next
        ' Drops the comma left after the last field. The result looks like "SELECT
        ' id,createddate,...,CreatedById FROM Folder WHERE developername != ''".
        selectStr.Length -= 1
        selectStr.Append(" FROM Folder WHERE developername != ''")
        s.SoqlIntoDataSet(rtn, "Folder", selectStr.ToString, False)
        Return rtn
    End Function
End Class
Public Class FolderItem
    Public createdDate As Date = Now
    Public developerName As String = ""
    Public isReadOnly As Boolean = False
    Public name As String = ""
    Public namespacePrefix As String = ""
    Public type As String = ""
    Public accessType As String = ""
    Public createdById As String = ""
    Public key As String = ""

    ''' <summary>
    ''' A folder path without the type. For example, prefix "" and developer name "Sales" give
    ''' "__Sales", which trims to "Sales". Prefix "ns" gives "ns__Sales".
    ''' </summary>
    ReadOnly Property ReportDirectory() As String
        Get
            Return (Me.namespacePrefix + "__" + Me.developerName).Trim("_")
        End Get
    End Property


End Class
Public Class FolderCollection
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal Key As String, ByVal item As Global.DemandTools.FolderItem)
        ' The inner Hashtable throws ArgumentException on a duplicate key and
        ' ArgumentNullException on a Nothing key.
        Me.Dictionary.Add(Key, item)
    End Sub

    ''' <summary>
    ''' Inserts the item, or replaces the stored one, so the last item added for a key wins.
    ''' </summary>
    Public Sub AddCheck(ByVal Key As String, ByVal Item As FolderItem)
        If IsNothing(Me.Dictionary.Item(Key)) Then
            Me.Dictionary.Add(Key, Item)
        Else
            Me.Dictionary.Item(Key) = Item
        End If
    End Sub

    Public Sub Remove(ByVal Key As String)
        Me.Dictionary.Remove(Key)
    End Sub

    Default Public ReadOnly Property Item(ByVal Key As String) As Global.DemandTools.FolderItem
        Get
            Return CType(Me.Dictionary.Item(Key), Global.DemandTools.FolderItem)
        End Get
    End Property

    ''' <summary>
    ''' Builds the key as prefix and developer name only. This does not match keys that include a
    ''' type, such as those built by LoadFolders.
    ''' </summary>
    Default Public ReadOnly Property Item(nameSpacePrefix As String, developerName As String) As Global.DemandTools.FolderItem
        Get
            Return CType(Me.Dictionary.Item(nameSpacePrefix + "__" + developerName), Global.DemandTools.FolderItem)
        End Get
    End Property

    ''' <summary>
    ''' Copies the values into an array sized to the count. An empty collection yields a zero-length
    ''' array, and the order follows Hashtable enumeration, not insertion order.
    ''' </summary>
    Public ReadOnly Property Items() As Global.DemandTools.FolderItem()
        Get
            Dim rtn As Integer = 0
            Dim arr(Me.Dictionary.Count - 1) As Global.DemandTools.FolderItem
            For Each key As Object In Me.Dictionary.Values
                arr(rtn) = CType(key, Global.DemandTools.FolderItem)
                rtn = rtn + 1
            Next
            Return arr
        End Get
    End Property

End Class

Public Class MetaListing39
    Dim m_rlc As New Global.DemandTools.MetaListingCollection
    Dim _mNameIdHash As New Hashtable
    Dim _mUniqueNameHash As New Hashtable

    Public ReadOnly Property Items() As Global.DemandTools.MetaListingItem()
        Get
            Return m_rlc.Items
        End Get
    End Property

    ''' <summary>
    ''' A 15-character id is first converted with sfUtility.FixID, because stored keys come from
    ''' FixID. An 18-character id is used as given. Any other length returns Nothing without a
    ''' lookup.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As Global.DemandTools.MetaListingItem
        Get
            ' validate key
            Select Case key.Length
                Case 15
                    Return m_rlc.Item(sfUtility.FixID(key))
                Case 18
                    Return m_rlc.Item(key)
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public ReadOnly Property ItemByFullName(ByVal fName As String) As Global.DemandTools.MetaListingItem
        Get
            ' The hash stores the raw id from the file properties. Item then routes it by its
            ' length.
            Dim key As String = CType(_mNameIdHash.Item(fName), String)
            If Not IsNothing(key) Then
                Return Me.Item(key)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ItemByUniqueName(ByVal fName As String) As Global.DemandTools.MetaListingItem
        Get
            ' Keyed by the last path segment of the full name. For example, "Sales/Q1" is found
            ' under "Q1". Only the first id stored for a segment is kept, so other entries that
            ' share it are not reachable this way.
            Dim key As String = CType(_mUniqueNameHash.Item(fName), String)
            If Not IsNothing(key) Then
                Return Me.Item(key)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Sub LoadListingData(ByRef metaProps() As Global.DemandTools.SalesforceMetaData_39.FileProperties)
        Try
            ' The item collection and the name hashes are cleared, and the ContainsKey checks
            ' then keep the first id stored for a name within this load.
            m_rlc.Clear()
            _mNameIdHash.Clear()
            _mUniqueNameHash.Clear()
            Dim mef As Global.DemandTools.MetaListingItem
            For Each fileProp As Global.DemandTools.SalesforceMetaData_39.FileProperties In metaProps
                mef = New Global.DemandTools.MetaListingItem
                mef.CreatedById = fileProp.createdById
                mef.CreatedByName = fileProp.createdByName
                mef.CreatedDate = fileProp.createdDate
                mef.FileName = fileProp.fileName
                mef.Fullname = fileProp.fullName
                ' Only the first 15 characters go into FixID, so the 15- and 18-character forms of
                ' one id end up under the same key. An id shorter than 15 characters makes
                ' Substring throw.
                mef.Id = sfUtility.FixID(fileProp.id.Substring(0, 15))
                mef.LastModifiedById = fileProp.lastModifiedById
                mef.LastModifiedByName = fileProp.lastModifiedByName
                mef.LastModifiedDate = fileProp.lastModifiedDate
                mef.ManageableState = CType(fileProp.manageableState, Integer)
                mef.NamespacePrefix = fileProp.namespacePrefix
                mef.Type = fileProp.type
                ' AddCheck overwrites, so a later file property that has the same normalized id
                ' replaces the earlier item.
                m_rlc.AddCheck(mef.Id, mef)
                If Not _mNameIdHash.ContainsKey(fileProp.fullName) Then
                    _mNameIdHash.Add(fileProp.fullName, fileProp.id)
                End If
                If Not _mUniqueNameHash.ContainsKey(Path.GetFileName(fileProp.fullName)) Then
                    _mUniqueNameHash.Add(Path.GetFileName(fileProp.fullName), fileProp.id)
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
End Class
Public Class MetaListing
    Dim m_rlc As New Global.DemandTools.MetaListingCollection
    Dim _mNameIdHash As New Hashtable
    Dim _mUniqueNameHash As New Hashtable

    Public ReadOnly Property Items() As Global.DemandTools.MetaListingItem()
        Get
            Return m_rlc.Items
        End Get
    End Property

    ''' <summary>
    ''' Uses the same length rule as MetaListing39: 15 characters are converted with FixID, 18 are
    ''' used as is, and any other length returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As Global.DemandTools.MetaListingItem
        Get
            ' validate key
            Select Case key.Length
                Case 15
                    Return m_rlc.Item(sfUtility.FixID(key))
                Case 18
                    Return m_rlc.Item(key)
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property
    Public ReadOnly Property ItemByFullName(ByVal fName As String) As Global.DemandTools.MetaListingItem
        Get
            Dim key As String = CType(_mNameIdHash.Item(fName), String)
            If Not IsNothing(key) Then
                Return Me.Item(key)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property ItemByUniqueName(ByVal fName As String) As Global.DemandTools.MetaListingItem
        Get
            Dim key As String = CType(_mUniqueNameHash.Item(fName), String)
            If Not IsNothing(key) Then
                Return Me.Item(key)
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class
Public Class MetaListingCollection
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal key As String, ByVal item As Global.DemandTools.MetaListingItem)
        Me.Dictionary.Add(key, item)
    End Sub
    Public Sub AddCheck(ByVal key As String, ByVal Item As MetaListingItem)
        ' The Hashtable indexer returns Nothing for a missing key, which routes new keys to Add
        ' and existing keys to replacement.
        If IsNothing(Me.Dictionary.Item(key)) Then
            Me.Dictionary.Add(key, Item)
        Else
            Me.Dictionary.Item(key) = Item
        End If
    End Sub
    Public Sub Remove(ByVal key As String)
        Me.Dictionary.Remove(key)
    End Sub
    Default Public ReadOnly Property Item(ByVal key As String) As Global.DemandTools.MetaListingItem
        Get
            Return CType(Me.Dictionary.Item(key), Global.DemandTools.MetaListingItem)
        End Get
    End Property
    ''' <summary>
    ''' Returns a snapshot array in Hashtable order. It is empty, not Nothing, when no items exist.
    ''' </summary>
    Public ReadOnly Property Items() As Global.DemandTools.MetaListingItem()
        Get
            Dim rtn As Integer = 0
            Dim arr(Me.Dictionary.Count - 1) As Global.DemandTools.MetaListingItem
            For Each key As Object In Me.Dictionary.Values
                arr(rtn) = CType(key, Global.DemandTools.MetaListingItem)
                rtn = rtn + 1
            Next
            Return arr
        End Get
    End Property

End Class


Public Class MetaListingItem
    Public Id As String = ""
    Public CreatedById As String = ""
    Public CreatedByName As String = ""
    Public CreatedDate As Date = Now
    Public FileName As String = ""
    Public Fullname As String = ""
    Public LastModifiedById As String = ""
    Public LastModifiedByName As String = ""
    Public LastModifiedDate As Date = Now
    Public ManageableState As String = ""
    Public NamespacePrefix As String = ""
    Public Type As String = ""
    ''' <summary>
    ''' Holds distinct referenced ids in the order they were first added. AddReferenceObjectId keeps
    ''' them unique, but the setter can replace the whole list.
    ''' </summary>
    Private _mReferencedObjectIds As New ArrayList

    ReadOnly Property ReportName() As String
        Get
            ' Expects a full name of the form "folder/report". For example, "Sales/Q1" gives "Q1".
            ' A name with no slash throws IndexOutOfRangeException.
            Return Me.Fullname.Split("/")(1)
        End Get
    End Property
    ''' <summary>
    ''' Gives the text before the first slash. For example, "Sales/Q1" gives "Sales", and a name
    ''' with no slash is returned whole.
    ''' </summary>
    ReadOnly Property ReportFolder() As String
        Get
            Return Me.Fullname.Split("/")(0)
        End Get
    End Property
    Sub AddReferenceObjectId(refId As String)
        If Not _mReferencedObjectIds.Contains(refId) Then
            _mReferencedObjectIds.Add(refId)
        End If
    End Sub
    Property ReferencedObjectIds() As System.Collections.ArrayList
        Get
            Return _mReferencedObjectIds
        End Get
        Set(value As ArrayList)
            _mReferencedObjectIds = value
        End Set
    End Property
    ReadOnly Property HasReferenceIds() As Boolean
        Get
            If _mReferencedObjectIds.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins the ids with commas and then trims the final comma. For example, ids "a" and "b" build
    ''' "a,b," and return "a,b". No ids give an empty string.
    ''' </summary>
    ReadOnly Property ReferenceIds() As String
        Get
            Dim rtnStr As String = String.Empty
            For Each refId As String In _mReferencedObjectIds.ToArray()
                rtnStr = rtnStr + refId + ","
            Next
            Return rtnStr.Trim(",")
        End Get
    End Property

End Class

Public Class MasterFilterConditions

    ''' <summary>
    ''' The root condition. Each later column is attached to it as a child joined with Or.
    ''' </summary>
    Dim _allConditions As Janus.Windows.GridEX.GridEXFilterCondition = Nothing

    Public Sub New()
    End Sub

    Sub Add(colName As GridEXColumn)
        If IsNothing(_allConditions) Then
            ' "XXX" is only a starting value. SetConditionValue overwrites it on the root and on
            ' each child.
            _allConditions = New GridEXFilterCondition(colName, CType(8, ConditionOperator), "XXX")
        Else
            Dim nCondition As GridEXFilterCondition = New GridEXFilterCondition(colName, CType(8, ConditionOperator), "XXX")
            _allConditions.AddCondition(LogicalOperator.Or, nCondition)
        End If
    End Sub
    ''' <summary>
    ''' Add must run at least once before this is called, otherwise _allConditions is Nothing and
    ''' the first line throws.
    ''' </summary>
    Sub SetConditionValue(textStr As String)
        _allConditions.Value1 = textStr
        ' Walks only the direct children of the root, which is the only place Add puts conditions.
        For Each condition As GridEXFilterCondition In _allConditions.Conditions
            condition.Value1 = textStr
        Next
    End Sub

    ReadOnly Property FilterConditions As Janus.Windows.GridEX.GridEXFilterCondition
        Get
            Return _allConditions
        End Get

    End Property

End Class

Public Class DupeID
    Public Key As String
    Public DupeKey As String
End Class
Public Class FoundDuplicatesByID
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal Key As String, ByVal Dupe As Global.DemandTools.DupeID)
        ' Throws if the key already exists, whereas AddCheck keeps the first pair and ignores
        ' later ones.
        Me.Dictionary.Add(Key, Dupe)
    End Sub
    Public Sub [Add](ByVal Key As String, ByVal DupeKey As String)
        Dim newDupe As New DupeID
        newDupe.Key = Key
        newDupe.DupeKey = DupeKey
        Me.Dictionary.Add(Key, newDupe)
    End Sub

    ''' <summary>
    ''' A duplicate key is ignored silently, so the first DupeKey recorded for an id wins.
    ''' </summary>
    Public Sub AddCheck(ByVal Key As String, ByVal DupeKey As String)
        Dim addDupe As New DupeID
        addDupe.Key = Key
        addDupe.DupeKey = DupeKey
        If Not Me.Dictionary.Contains(Key) Then
            Me.Dictionary.Add(Key, addDupe)
        End If
    End Sub

    Public ReadOnly Property Items() As System.Collections.ICollection
        Get
            Return Me.Dictionary.Values
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Key As String) As Global.DemandTools.DupeID
        Get
            Return CType(Me.Dictionary.Item(Key), Global.DemandTools.DupeID)
        End Get
    End Property

    ''' <summary>
    ''' IDList and DupeKeyList both walk Dictionary.Values. When the dictionary is not changed
    ''' between the two calls, entry ix of each array belongs to the same pair.
    ''' </summary>
    Public ReadOnly Property IDList() As String()
        Get
            Dim rtn(Me.Dictionary.Count - 1) As String
            Dim tmpDupe As DupeID
            Dim ix As Integer = 0
            For Each tmpDupe In Me.Dictionary.Values
                rtn(ix) = tmpDupe.Key
                ix += 1
            Next
            Return rtn
        End Get
    End Property

    Public ReadOnly Property DupeKeyList() As String()
        Get
            Dim rtn(Me.Dictionary.Count - 1) As String
            Dim tmpDupe As DupeID
            Dim ix As Integer = 0
            For Each tmpDupe In Me.Dictionary.Values
                rtn(ix) = tmpDupe.DupeKey
                ix += 1
            Next
            Return rtn
        End Get
    End Property
End Class

Public Class DupeSet
    Public Key As String
    Public Count As Integer = 0
    ''' <summary>
    ''' Starts with one slot for the id given to the constructor, and Count is set to 1 to match it.
    ''' </summary>
    Public Ids(0) As String
    Public CustomMergeData As String
    Public KeepBasedOnCompareId As Boolean = False

    Public Sub New(ByVal inputKey As String, ByVal inputId As String)
        Key = inputKey
        Ids(0) = inputId
        Count = 1
        CustomMergeData = ""
    End Sub
End Class
