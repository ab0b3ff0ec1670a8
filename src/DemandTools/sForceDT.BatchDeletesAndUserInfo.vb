' Queues record ids for Salesforce delete and undelete calls, sends them once a batch fills (200
' by default), and merges each per-id outcome into a dictionary of results that also keeps an
' error count and timestamped error text. Callers add ids one at a time; a partial batch is only
' sent when ForceDelete or forceDelete is called. Other classes read the current user's identity
' and permissions from the profile and permission sets, and read the organization's settings.
' Another class finds each account's newest opportunity date on a worker thread, filling one
' shared hashtable chunk by chunk.
Imports System.Runtime.InteropServices

Partial Public Class sForceDT

Partial Public Class BatchUnDeleteObjects
    ''' <summary>
    ''' Fixed here with no setter, so undelete batches send on every 200th id.
    ''' </summary>
    Private _mBatchSize As Integer = 200
    ''' <summary>
    ''' Number of ids now buffered, which is also the next free slot in the id array.
    ''' </summary>
    Private _unDeleteObjectIndex As Integer = 0
    Private _munDeleteResults As New DtUnDeleteResults
    ''' <summary>
    ''' Grows the id array by one slot per call and sends the batch when the count reaches the batch
    ''' size. For example, the 200th id triggers the call and the 201st starts a new array. The
    ''' return value is True on every path.
    ''' </summary>
    Public Function AddUnDeleteObject(idValue As String) As Boolean
        ReDim Preserve _mUnDeleteObjects(_unDeleteObjectIndex)
        _mUnDeleteObjects(_unDeleteObjectIndex) = idValue
        _unDeleteObjectIndex += 1
        If _unDeleteObjectIndex >= _mBatchSize Then
            Me.ForceDelete()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Does nothing if no id has been buffered since the last send. The per-id outcomes go to
    ''' _munDeleteResults and the server errors go to the log.
    ''' </summary>
    Public Sub ForceDelete()
        Try
            If IsNothing(_mUnDeleteObjects) Then
                Exit Sub
            End If
            Dim returns As salesforce.Sforce.UndeleteResult() = globalSforce.undelete(_mUnDeleteObjects)
            ' Results are paired with the sent ids by position. The sent id is used only when a
            ' result carries no id of its own.
            _munDeleteResults.Add(returns, _mUnDeleteObjects)
            DTGlobalLogFile.WriteSalesforceUnDeleteReturnErorrs(returns)
        Catch exSF As Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(exSF, "Delete")
            RecordBatchFailure()
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Delete")
            RecordBatchFailure()
        End Try
        ' The buffer is cleared whatever the outcome. Ids from a call that threw are dropped, not
        ' retried, and are recorded as failed with no server errors.
        _mUnDeleteObjects = Nothing
        _unDeleteObjectIndex = 0
    End Sub

    ''' <summary>
    ''' A default-constructed UndeleteResult has success False and errors Nothing. Each id therefore
    ''' adds one to the error count and a timestamped line with no message text.
    ''' </summary>
    Private Sub RecordBatchFailure()
        For Each idValue As String In _mUnDeleteObjects
            _munDeleteResults.Add(idValue, New salesforce.Sforce.UndeleteResult())
        Next
    End Sub
End Class

''' <summary>
''' Holds one SingleUnDelete per id. Merging can turn an entry from success to failure but never
''' back.
''' </summary>
Public Class DtUnDeleteResults
    Inherits Collections.DictionaryBase

    Private _errorStringBuilder As New Text.StringBuilder
    Private _errorCount As Integer = 0

    ''' <summary>
    ''' An existing key keeps its first Errors array and only takes the failure flag from the new
    ''' result. The error text and count grow on every call that leaves the entry failed, not once
    ''' per id. An id that fails and is then added again with success still adds a second error,
    ''' making ErrorCount 2.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal Item As salesforce.Sforce.UndeleteResult)
        Dim sfdcUnDelResult As SingleUnDelete
        If Me.Dictionary.Contains(Key) Then
            sfdcUnDelResult = CType(Me.Dictionary.Item(Key), SingleUnDelete)
            If Item.success = False Then sfdcUnDelResult.Success = False
        Else
            sfdcUnDelResult = New SingleUnDelete(Key, Item)
            Me.Dictionary.Add(Key, sfdcUnDelResult)
        End If

        ' Add error message
        If sfdcUnDelResult.Success = False Then
            _errorCount += 1
            ' Timestamp in year-month-day and 24-hour time with the UTC offset, followed by the
            ' messages of the stored entry.
            _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
            If Not IsNothing(sfdcUnDelResult.Errors) Then
                For Each sfError As salesforce.Sforce.[Error] In sfdcUnDelResult.Errors
                    _errorStringBuilder.Append(sfError.message & " ")
                Next
            End If
            _errorStringBuilder.Append(vbNewLine)
        End If
    End Sub
    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return _errorCount
        End Get
    End Property
    Public ReadOnly Property ErrorText() As String
        Get
            Return _errorStringBuilder.ToString
        End Get
    End Property
    ''' <summary>
    ''' An unknown key makes Item return Nothing, so reading Success throws. The Catch turns that
    ''' into False, the same answer as a failed id.
    ''' </summary>
    Public ReadOnly Property UnDeleteSuccessful(ByVal Key As String) As Boolean
        Get
            Try
                Return Me.Item(Key).Success
            Catch
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Assumes idList is in the same order as Item and at least as long, so a result with no id
    ''' takes the id sent at the same index.
    ''' </summary>
    Public Sub Add(ByRef Item() As salesforce.Sforce.UndeleteResult, ByVal idList() As String)
        For indx As Integer = 0 To Item.Length - 1
            If IsNothing(Item(indx).id) Then
                Me.Add(idList(indx), Item(indx))
            Else
                Me.Add(Item(indx).id, Item(indx))
            End If
        Next
    End Sub
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns Nothing for an id that was never added.
    ''' </summary>
    Public ReadOnly Property Item(ByVal key As String) As SingleUnDelete
        Get
            Return DirectCast(Me.Dictionary.Item(key), SingleUnDelete)
        End Get
    End Property
End Class

''' <summary>
''' Outcome for one id: the key it is stored under, the merged success flag and the server errors
''' from the first result.
''' </summary>
Public Class SingleUnDelete
    Public Id As String
    Public Success As Boolean = False
    Public Errors As salesforce.Sforce.Error() = Nothing

    Public Sub New()
    End Sub

    Public Sub New(ByVal Key As String, ByVal sfdcUnDelResult As salesforce.Sforce.UndeleteResult)
        Id = Key
        Success = sfdcUnDelResult.success
        Errors = sfdcUnDelResult.errors
    End Sub
End Class

''' <summary>
''' Same buffering and sending as the undelete batch, with a settable batch size and an id-prefix
''' check against the object type.
''' </summary>
Public Class BatchDeleteObjects
    Private m_tableName As String = ""
    Private m_batchSize As Integer = 200
    Private m_deleteObjects() As String
    Private deleteObjectIndex As Integer = 0
    ''' <summary>
    ''' Key prefix of the current object type. While it is empty, every id is accepted.
    ''' </summary>
    Private StartIDString As String = ""
    Private m_deleteResults As New dtDeleteResults
    Public ReadOnly Property deleteResults() As dtDeleteResults
        Get
            Return m_deleteResults
        End Get
    End Property
    Public Property tableName() As String
        Get
            Return m_tableName
        End Get
        Set(ByVal Value As String)
            ' The prefix is looked up from the object metadata, so tableName should be set before
            ' adding ids for the type check to apply. Changing it does not clear ids already
            ' buffered.
            StartIDString = util.DbVarAsString(StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(Value).keyPrefix)
            m_tableName = Value
        End Set
    End Property
    Public Property batchSize() As Integer
        Get
            Return m_batchSize
        End Get
        Set(ByVal Value As Integer)
            ' If set below the current count, the next add sends at once because the test is >=.
            ' With 150 buffered and the size set to 100, the 151st add sends all 151.
            m_batchSize = Value
        End Set
    End Property
    Public Function addDeleteObject(ByVal idValue As String) As Boolean
        ' creates an array of IDs
        If StartIDString.Length = 0 OrElse idValue.StartsWith(StartIDString) Then
            ReDim Preserve m_deleteObjects(deleteObjectIndex)
            m_deleteObjects(deleteObjectIndex) = idValue
            deleteObjectIndex += 1
            If deleteObjectIndex >= m_batchSize Then
                forceDelete()
            End If
        Else
            Dim le As New DTGlobals.LogFileEntry()
            le.DemandToolsComponent = "Delete"
            le.SalesforceObject = m_tableName
            le.Action = "Delete Object"
            le.ErrorMessage = "Unable to delete object as it is not the correct type"
            le.FromID = idValue
            DTGlobalLogFile.WriteLog(le)
            DTGlobalLogFile.IncrementErrorCount()
            ' Rejected ids never enter the batch, so a later send cannot overwrite this failure
            ' with a success.
            m_deleteResults.AddWrongObjectTypeFail(idValue)
        End If
        Return True
    End Function
    Public Sub forceDelete()
        Try
            ' This exit happens while the buffer is already Nothing, so skipping the reset lines
            ' below changes nothing.
            If IsNothing(m_deleteObjects) Then Exit Sub
            Dim deleteReturns As salesforce.Sforce.DeleteResult() = globalSforce.delete(m_deleteObjects)
            m_deleteResults.Add(deleteReturns, m_deleteObjects)
            DTGlobalLogFile.WriteSalesforceDeleteReturnErorrs(deleteReturns)
        Catch exSF As Web.Services.Protocols.SoapException
            DTGlobalLogFile.WriteSoapException(exSF, "Delete")
            recordBatchFailure()
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Delete")
            recordBatchFailure()
        End Try
        ' The buffer is reset after success or failure alike, so ids from a call that threw are
        ' not sent again.
        m_deleteObjects = Nothing
        deleteObjectIndex = 0
    End Sub

    ''' <summary>
    ''' Default DeleteResult objects mark each id in the batch as failed with no server messages.
    ''' </summary>
    Private Sub recordBatchFailure()
        For Each idValue As String In m_deleteObjects
            m_deleteResults.Add(idValue, New salesforce.Sforce.DeleteResult())
        Next
    End Sub
End Class
''' <summary>
''' Delete counterpart of DtUnDeleteResults, with the same merge rules and one extra path for ids
''' rejected before sending.
''' </summary>
Public Class dtDeleteResults
    Inherits Collections.DictionaryBase

    Private _errorStringBuilder As New Text.StringBuilder
    Private _errorCount As Integer = 0
    ''' <summary>
    ''' Counts an error and appends a line naming the id on every call, even for an id that was
    ''' already stored.
    ''' </summary>
    Public Sub AddWrongObjectTypeFail(ByVal key As String)
        Dim sfDelResult As singleDelete
        If Me.Dictionary.Contains(key) Then
            sfDelResult = CType(Me.Dictionary.Item(key), singleDelete)
            sfDelResult.success = False
        Else
            sfDelResult = New singleDelete
            sfDelResult.Id = key
            sfDelResult.success = False
            Me.Dictionary.Add(key, sfDelResult)
        End If
        _errorCount += 1
        _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: " & key & " is the wrong Id type")
        _errorStringBuilder.Append(vbNewLine)
    End Sub
    ''' <summary>
    ''' An existing key keeps its first errors and only takes the failure flag. Each call that
    ''' leaves the entry failed adds to the count and the text again.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal Item As salesforce.Sforce.DeleteResult)
        Dim singleDeleteObj As singleDelete
        If Me.Dictionary.Contains(Key) Then
            singleDeleteObj = CType(Me.Dictionary.Item(Key), singleDelete)
            If Item.success = False Then singleDeleteObj.success = False
        Else
            singleDeleteObj = New singleDelete(Key, Item)
            Me.Dictionary.Add(Key, singleDeleteObj)
        End If

        ' Add error message
        If singleDeleteObj.success = False Then
            _errorCount += 1
            _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
            If Not IsNothing(singleDeleteObj.errors) Then
                For Each sfError As salesforce.Sforce.[Error] In singleDeleteObj.errors
                    _errorStringBuilder.Append(sfError.message & " ")
                Next
            End If
            _errorStringBuilder.Append(vbNewLine)
        End If
    End Sub
    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return _errorCount
        End Get
    End Property
    Public ReadOnly Property ErrorText() As String
        Get
            Return _errorStringBuilder.ToString
        End Get
    End Property
    ''' <summary>
    ''' Unknown ids report False, because reading success on the Nothing that Item returns throws
    ''' and the exception is caught.
    ''' </summary>
    Public ReadOnly Property DeleteSuccessful(ByVal Key As String) As Boolean
        Get
            Try
                Return Me.Item(Key).success
            Catch
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Pairs each result with idList by index whenever the result has no id.
    ''' </summary>
    Public Sub Add(ByRef Item() As salesforce.Sforce.DeleteResult, ByVal idList() As String)
        For indx As Integer = 0 To Item.Length - 1
            If IsNothing(Item(indx).id) Then
                Me.Add(idList(indx), Item(indx))
            Else
                Me.Add(Item(indx).id, Item(indx))
            End If
        Next
    End Sub
    Public Sub New()
    End Sub

    Public ReadOnly Property Item(ByVal key As String) As singleDelete
        Get
            Return DirectCast(Me.Dictionary.Item(key), singleDelete)
        End Get
    End Property
End Class

''' <summary>
''' Outcome for one deleted id. The parameterless constructor leaves success False.
''' </summary>
Public Class singleDelete
    Public Id As String
    Public success As Boolean = False
    Public errors As salesforce.Sforce.Error() = Nothing

    Public Sub New()
    End Sub

    Public Sub New(ByVal Key As String, ByVal sfdcDelResult As salesforce.Sforce.DeleteResult)
        Id = Key
        success = sfdcDelResult.success
        errors = sfdcDelResult.errors
    End Sub
End Class

''' <summary>
''' All lookups run in the constructor. On any exception ErrorMsg gets the message, and fields not
''' yet filled keep their defaults, so callers should check ErrorMsg before using the flags.
''' </summary>
Public Class GetUserInfo
    Public userID As String = ""
    Public userFullName As String = ""
    Public userEmail As String = ""
    Public organizationName As String = ""
    Public organizationID As String = ""
    Public isAdmin As Boolean = False
    Public userCount As Integer = 0
    Public ErrorMsg As String = ""
    Public userLocale As String
    Public userName As String = ""
    Public SessionSecondsValid As Integer
    Public UpdateWithInactiveOwner As Boolean = False
    Public ViewEncryptedData As Boolean = False

    Public Sub New()
        Try
            Dim userInfo As salesforce.Sforce.GetUserInfoResult = globalSforce.getUserInfo
            userID = userInfo.userId
            userFullName = userInfo.userFullName
            userEmail = userInfo.userEmail
            organizationName = userInfo.organizationName
            organizationID = userInfo.organizationId
            userLocale = userinfo.userLocale
            userName = userinfo.userName
            SessionSecondsValid = userinfo.sessionSecondsValid


            Dim qResults As salesforce.Sforce.QueryResult
            Dim anys() As Xml.XmlElement
            Dim indx1 As Integer
            ' Profile-based checks run only when the metadata reports the Profile object.
            ' Otherwise a simpler user count is used.
            If DTGlobalMetaData.SalesforceObjectDictionary("Profile") Then
                ' A Count() query returns its answer in size, not in records.
                qResults = globalSforce.query("SELECT Count() FROM " & _
                                        "User WHERE IsActive = true AND Profile.UserLicense.Name in ( 'Salesforce', 'Salesforce Platform' )")
                userCount = qResults.size
                ' The second permission field is added to the query only when the Profile metadata
                ' lists it, so the query never names a field the org lacks.
                If sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("Profile"), "Field", "PermissionsUpdateWithInactiveOwner") Then
                    qResults = globalSforce.query("Select PermissionsModifyAllData, PermissionsUpdateWithInactiveOwner FROM Profile WHERE Id = '" & userInfo.profileId & "'")
                    ' Fields arrive as XmlElements. If no profile row comes back, indexing records
                    ' throws and the error ends up in ErrorMsg.
                    anys = qResults.records(0).Any
                    For indx1 = 0 To anys.Length - 1
                        ' Names are compared in lower case, and the text is converted with CType.
                        ' Text that is not a Boolean would throw and stop all the remaining
                        ' checks.
                        If anys(indx1).LocalName.ToLower = "permissionsmodifyalldata" AndAlso CType(anys(indx1).InnerText, Boolean) Then
                            isAdmin = True
                        End If
                        If anys(indx1).LocalName.ToLower = "permissionsupdatewithinactiveowner" AndAlso CType(anys(indx1).InnerText, Boolean) Then
                            UpdateWithInactiveOwner = True
                        End If
                    Next
                Else
                    qResults = globalSforce.query("Select PermissionsModifyAllData FROM Profile WHERE Id = '" & userInfo.profileId & "'")
                    anys = qResults.records(0).Any
                    For indx1 = 0 To anys.Length - 1
                        If anys(indx1).LocalName.ToLower = "permissionsmodifyalldata" AndAlso CType(anys(indx1).InnerText, Boolean) Then
                            isAdmin = True
                        End If
                    Next
                End If
                If sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("Profile"), "Field", "PermissionsViewEncryptedData") Then
                    qResults = globalSforce.query("Select PermissionsViewEncryptedData FROM Profile WHERE Id = '" & userInfo.profileId & "'")
                    anys = qResults.records(0).Any
                    For indx1 = 0 To anys.Length - 1
                        If anys(indx1).LocalName.ToLower = "permissionsviewencrypteddata" AndAlso CType(anys(indx1).InnerText, Boolean) Then
                            ViewEncryptedData = True
                        End If
                    Next
                End If

            Else
                ' Used when Profile is unavailable, counting active standard users instead. Admin
                ' stays False unless the permission-set check below grants it.
                qResults = globalSforce.query("SELECT Count() FROM " & _
                                        "User WHERE IsActive = true AND UserType = 'Standard'")
                ' Profile isn't available
                userCount = qResults.size
                isAdmin = False
            End If

            ' if isAdmin not yet set, then check Permission Set
            If Not isAdmin AndAlso DTGlobalMetaData.SalesforceObjectDictionary("PermissionSetAssignment") Then
                ' If any assignment of this user points to a permission set with modify-all-data,
                ' isAdmin becomes True.
                qResults = globalSforce.query("Select Count() FROM PermissionSetAssignment " & _
                                            " WHERE (assigneeid = '" & userInfo.userId & "') AND (permissionset.permissionsmodifyalldata = True)")
                If qResults.size >= 1 Then
                    isAdmin = True
                End If
            End If

            If Not UpdateWithInactiveOwner AndAlso DTGlobalMetaData.SalesforceObjectDictionary("PermissionSetAssignment") Then
                ' This field is checked on the PermissionSet metadata, not on Profile, because
                ' this query filters on the permission set.
                If sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("PermissionSet"), "Field", "permissionsupdatewithinactiveowner") Then
                    qResults = globalSforce.query("Select Count() FROM PermissionSetAssignment " & _
                                                " WHERE (assigneeid = '" & userInfo.userId & "') AND (permissionset.permissionsupdatewithinactiveowner = True)")
                    If qResults.size >= 1 Then
                        UpdateWithInactiveOwner = True
                    End If
                End If
            End If


            If Not ViewEncryptedData AndAlso DTGlobalMetaData.SalesforceObjectDictionary("PermissionSetAssignment") Then
                ' if not yet view encrypted data, then check Permission Set
                If sfUtility.fieldExists(DTGlobalMetaData.MetaDataTable("PermissionSet"), "Field", "permissionsviewencrypteddata") Then
                    qResults = globalSforce.query("Select Count() FROM PermissionSetAssignment " & _
                                                " WHERE (assigneeid = '" & userInfo.userId & "') AND (permissionset.permissionsviewencrypteddata = True)")
                    If qResults.size >= 1 Then
                        ViewEncryptedData = True
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorMsg = ex.Message
        End Try
    End Sub
End Class

''' <summary>
''' Reads the single Organization row once in the constructor. On any failure HasError is set and
''' fields not yet read keep their defaults, such as month 1.
''' </summary>
Public Class GetOrganizationInfo
    Public FiscalYearStartMonth As Integer = 1
    Public LanguageLocaleKey As String = ""
    Public OrganizationType As String = ""
    Public IsSandbox As Boolean = False
    Public HasError As Boolean = False
    Public Sub New()
        Try
            Dim qResults As salesforce.Sforce.QueryResult = _
                globalSforce.query("Select OrganizationType, FiscalYearStartMonth, LanguageLocaleKey, IsSandbox FROM Organization")
            Dim anys As Xml.XmlElement() = qResults.records(0).Any
            For indx = 0 To anys.Length - 1
                Select Case anys(indx).LocalName.ToLower
                    Case "fiscalyearstartmonth"
                        ' The text is converted to Integer implicitly. Non-numeric text would
                        ' throw, set HasError and skip the fields after it.
                        FiscalYearStartMonth = anys(indx).InnerText
                    Case "languagelocalekey"
                        LanguageLocaleKey = anys(indx).InnerText
                    Case "organizationtype"
                        OrganizationType = anys(indx).InnerText
                    Case "issandbox"
                        IsSandbox = CType(anys(indx).InnerText, Boolean)
                End Select
            Next
        Catch
            HasError = True
        End Try
    End Sub
End Class
''' <summary>
''' Runs the lookup on a worker thread. Callers poll IDS_curCount, IDS_Done and IDS_Error, and read
''' IDS_DateHash (account id to date) when the run finishes.
''' </summary>
Public Class GetRecentOpportunity
    Private sThread As System.Threading.Thread
    Private m_IDS_IDlist() As String
    Public IDS_curCount As Integer = 0
    Public IDS_totalCount As Integer
    Public IDS_Done As Boolean = False
    Public IDS_startTime As Date = Now
    Public IDS_ErrorMsg As String = ""
    Public IDS_Error As Boolean = False
    Public IDS_RetrieveMax As Integer = 100
    Private m_DateHash As New Hashtable
    Public WithEvents fillDataCounts As fillOppDates = Nothing
    Public ReadOnly Property IDS_DateHash() As Hashtable
        Get
            Return m_DateHash
        End Get
    End Property
    Public Property IDS_IDlist() As String()
        Get
            Return m_IDS_IDlist
        End Get
        Set(ByVal Value As String())
            ' The total used for progress is taken from the assigned array, so assigning Nothing
            ' throws here.
            IDS_totalCount = Value.Length
            m_IDS_IDlist = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns at once. IDS_IDlist must be set before this call because the worker reads it.
    ''' </summary>
    Public Sub SelectIntoDataSet()
        sThread = New System.Threading.Thread(AddressOf GetRecentDates_sub)
        sThread.Name = "GetRecentDates"
        sThread.Start()
    End Sub
    ''' <summary>
    ''' Abort is called only when the state equals Running exactly. A thread in any other or
    ''' combined state is left alone.
    ''' </summary>
    Public Sub killSelect()
        If Not IsNothing(sThread) AndAlso sThread.ThreadState = System.Threading.ThreadState.Running Then
            sThread.Abort()
        End If
    End Sub
    Private Sub GetRecentDates_sub()
        Dim soqlStr As String
        Dim qResults As salesforce.Sforce.QueryResult
        Dim curLen As Integer
        Dim curArray() As String
        Try
            IDS_Done = False
            ' The subquery keeps only the newest opportunity per account, sorted by CreatedDate
            ' descending with LIMIT 1.
            soqlStr = "SELECT Id, " & _
                "(SELECT CreatedDate FROM Opportunities ORDER BY CreatedDate DESC LIMIT 1)" & _
                " FROM Account " & _
                "WHERE Id IN "
            ' Splits the ids into chunks of IDS_RetrieveMax. With 250 ids and 100 per chunk, indx
            ' takes the values 0, 100 and 200, and curLen is 100, 100 and 50. An empty array gives
            ' UBound -1, so the loop is skipped and Done is set.
            For indx As Integer = 0 To UBound(m_IDS_IDlist) Step Me.IDS_RetrieveMax
                curLen = System.Math.Min(Me.IDS_RetrieveMax, m_IDS_IDlist.Length - indx)
                ReDim curArray(curLen - 1)
                Array.Copy(m_IDS_IDlist, indx, curArray, 0, curLen)
                qResults = globalSforce.query(soqlStr & "(" & util.strArray2CSV(curArray, ",", "'", "", "") & ")")
                ' Advanced after each chunk's query returns, so progress counts ids already
                ' queried.
                Me.IDS_curCount += curLen
                If qResults.size > 0 Then
                    ' A new filler is made for each chunk, and each one writes into the same
                    ' m_DateHash, so dates from every chunk end up in one table.
                    fillDataCounts = New fillOppDates
                    fillDataCounts.idCounts = Me.m_DateHash
                    fillDataCounts.qResults = qResults
                    fillDataCounts.fillDataSet()
                End If
            Next
            IDS_Done = True
        Catch exSF As Web.Services.Protocols.SoapException
            IDS_Error = True
            IDS_ErrorMsg = exSF.Message
            DTGlobalLogFile.WriteSoapException(exSF, "Select")
            IDS_Done = True
        Catch ex As Exception
            IDS_Error = True
            IDS_ErrorMsg = ex.Message
            DTGlobalLogFile.WriteException(ex, "Select")
            IDS_Done = True
        End Try
    End Sub
End Class

''' <summary>
''' Turns one query result into account-to-date entries in idCounts, then sets FillDone and raises
''' Done on the thread that called it.
''' </summary>
Public Class fillOppDates
    Public idCounts As Hashtable
    Public qResults As salesforce.Sforce.QueryResult
    Public Event Done()
    Public FillDone As Boolean = False
    Public Sub fillDataSet()
        Dim anys As Xml.XmlElement()
        Dim singleCount As RecentOpForAccount
        For indx = 0 To qResults.records.GetUpperBound(0)
            anys = qResults.records(indx).Any
            singleCount = New RecentOpForAccount
            For indx1 As Integer = 0 To anys.Length - 1
                LoadXDatax(singleCount, anys(indx1))
            Next
            ' An account with no opportunity keeps DateTime.MinValue, which equals Nothing for a
            ' Date, so it is left out of the table. A repeated AccountId overwrites its earlier
            ' entry.
            If singleCount.RecentOpDate <> Nothing Then idCounts(singleCount.AccountId) = singleCount.RecentOpDate
        Next
        FillDone = True
        RaiseEvent Done()
    End Sub
    ''' <summary>
    ''' Builds a dotted path from nested elements. An element with more than one child is treated as
    ''' a container, and its children from index 1 on are visited with the parent's name added to
    ''' the prefix. Only the paths "id" and "opportunities.records.createddate" are recorded, and
    ''' empty leaves are ignored.
    ''' </summary>
    Private Sub LoadXDatax(ByRef singleIdCount As RecentOpForAccount, ByRef singleAny As Xml.XmlElement, Optional ByVal Prefix As String = "")
        Dim subPrefix As String
        If singleAny.ChildNodes.Count > 1 Then
            ' does not have any data.  Child nodes are assumed to be objects
            subPrefix = Prefix & singleAny.LocalName & "."
            For I As Integer = 1 To singleAny.ChildNodes.Count - 1
                LoadXDatax(singleIdCount, singleAny.ChildNodes(I), subPrefix)
            Next
            Exit Sub
        End If
        If singleAny.InnerText.Length > 0 Then
            Select Case (Prefix & singleAny.LocalName).ToLower()
                Case "opportunities.records.createddate"
                    ' The text is converted to DateTime implicitly. A later match in the same
                    ' record would overwrite this value.
                    singleIdCount.RecentOpDate = singleAny.InnerText
                    Exit Sub
                Case "id"
                    singleIdCount.AccountId = singleAny.InnerText
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub
End Class

''' <summary>
''' Scratch record for one account row. MinValue marks an account whose opportunity date was never
''' found.
''' </summary>
Private Class RecentOpForAccount
    Public AccountId As String
    Public RecentOpDate As DateTime = DateTime.MinValue
End Class

''' <summary>
''' Pairs an id with a counter that callers raise one step at a time.
''' </summary>
Public Class ObjectIdCount
    Public id As String = ""
    Public count As Integer = 0
    Public Sub IncrementCount()
        count += 1
    End Sub
End Class

''' <summary>
''' Adding an ID that is already present throws, because Dictionary.Add rejects duplicate keys.
''' CountFromID returns 0 for unknown ids.
''' </summary>
Public Class ObjectIdCountDictionary
    Inherits Collections.DictionaryBase

    Public Sub add(ByVal ID As String, ByVal obCountObj As ObjectIdCount)
        Me.Dictionary.Add(ID, obCountObj)
    End Sub

    Public ReadOnly Property CountFromID(ByVal ID As String) As Integer
        Get
            If Me.Dictionary.Contains(ID) Then
                Return CType(Me.Dictionary.Item(ID), ObjectIdCount).count
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Items() As System.Collections.ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    Public ReadOnly Property Item(ByVal ID As String) As ObjectIdCount
        Get
            ' Returns Nothing for an unknown ID, unlike CountFromID, which returns 0.
            Return DirectCast(Me.Dictionary.Item(ID), ObjectIdCount)
        End Get
    End Property
End Class
End Class
