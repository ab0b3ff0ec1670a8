Imports System.Text
Imports DemandTools.DTGlobals
Imports salesforce
Imports salesforce.Sforce

Partial Public Class sForceDT

#Region "Batch Process"
    'The batch processes update or delete multiple objects at once using the Force.com SOAP Api
    'Data objects are built in a collection.  Once the collection reaches a predetermined size it is processed through the api
    'The default batch size is 200


#Region "Batch Update"
    'This class holds a collection of results from the BatchUpdateObjects class.

    'This class processes the update via the Force.com SOAP API.
    '200 records is the standard size of a batch.

#End Region

#Region "Batch insert"
    Partial Public Class BatchInsertSObjects
        ''' <summary>
        ''' 200 matches the most records one SOAP create, update or upsert call accepts.
        ''' </summary>
        Private m_batchSize As Integer = 200
        Private insertObjectIndex As Integer = 0
        Public Sub forceUpdate()
            ' No API call is made when nothing is pending.
            If insertObjectIndex = 0 Then Exit Sub
            ' The SOAP fault handler is listed first because SoapException derives from Exception.
            Try
                Dim updateResults As sforce.SaveResult() = globalSforce.create(m_insertObjects)
                DTGlobalLogFile.LogSalesforceSaveResult(updateResults, "Update")
            Catch soapex As System.Web.Services.Protocols.SoapException
                DTGlobalLogFile.WriteSoapException(soapex, "Insert")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Insert"
                logFileEntry.DemandToolsComponent = "Batch Insert"
                logFileEntry.ErrorMessage = "Batch Insert failure.  " & insertObjectIndex.ToString & " records were not Inserted"
                DTGlobalLogFile.WriteLog(logFileEntry)
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Update")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Insert"
                logFileEntry.DemandToolsComponent = "Batch Insert"
                logFileEntry.ErrorMessage = "Batch Insert failure.  " & insertObjectIndex.ToString & " records were not Inserted"
                DTGlobalLogFile.WriteLog(logFileEntry)
            End Try
            ' The pending array is dropped after every call, failed or not. Insert results are
            ' only logged here, not collected.
            m_insertObjects = Nothing
            insertObjectIndex = 0
        End Sub

    End Class

    Public Class DtInSertResults
        Inherits Collections.DictionaryBase

        Public InsertPosition As Integer = 0
        Private _errorStringBuilder As New StringBuilder
        Private _errorCount As Integer = 0

        ' Add a new SingleInSert, passing a 
        ' SaveResult as the Value. The key is an int: the insert position
        Public Sub Add(ByVal item As SaveResult)
            Dim dbiResult As New SingleInSert(item)
            ' The key is a running counter across all batches. Dictionary.Add throws on a repeated
            ' key, so InsertPosition must only grow.
            Dictionary.Add(InsertPosition, dbiResult)
            InsertPosition += 1
            If dbiResult.Success = False Then
                _errorCount += 1
                ' Each failed record adds one line: a timestamp with UTC offset, "Error: ", then
                ' its messages separated by spaces. A failure without errors still adds the
                ' timestamp line.
                _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
                If IsNothing(dbiResult.Errors) = False Then
                    For Each err As sforce.Error In dbiResult.Errors
                        _errorStringBuilder.Append(err.message & " ")
                    Next
                End If
                _errorStringBuilder.Append(ControlChars.NewLine)
            End If
        End Sub
        Public Sub Add(ByVal sD As SingleInSert)
            Dictionary.Add(InsertPosition, sD)
            InsertPosition += 1
            If sD.Success = False Then
                _errorCount += 1
                _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
                If IsNothing(sD.Errors) = False Then
                    For Each err As sforce.Error In sD.Errors
                        _errorStringBuilder.Append(err.message & " ")
                    Next
                End If
                _errorStringBuilder.Append(ControlChars.NewLine)
            End If
        End Sub

        Public ReadOnly Property ErrorCount As Integer
            Get
                Return _errorCount
            End Get
        End Property

        Public ReadOnly Property ErrorText As String
            Get
                Return _errorStringBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' The array must not be Nothing; each SaveResult is added in order at the next position.
        ''' </summary>
        Public Sub Add(ByRef item As SaveResult())
            For idx = 0 To item.Length - 1
                Add(item(idx))
            Next
        End Sub
        ''' <summary>
        ''' A missing position returns Nothing, because the dictionary lookup yields Nothing for
        ''' unknown keys.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As Integer) As SingleInSert
            ' The Default key word in front of this Property means you can call
            ' NameOrder.Item(1), but you can simply write NameOrder(1). Also, 
            ' Visual Basic assumes "Item" is the property when you omit the
            ' name of another property:  CustomerData(1)
            Get
                Return Dictionary(key)
            End Get
        End Property

        Public ReadOnly Property Items() As System.Collections.ICollection
            Get
                Return Dictionary.Values
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One insert outcome. The parameterless constructor leaves Success False.
    ''' </summary>
    Public Class SingleInSert
        Public [Id] As String
        Public Success As Boolean = False
        Public Errors As sforce.Error() = Nothing

        Public Sub New()
        End Sub

        Public Sub New(ByVal sfdcSaveResult As SaveResult)
            [Id] = sfdcSaveResult.id
            Success = sfdcSaveResult.success
            Errors = sfdcSaveResult.errors
        End Sub
    End Class

    Public Class BatchUpSertObjects
        Private _mTableName As String = ""
        Private _mKeyField As String = ""
        ''' <summary>
        ''' The setter does not check the value; sizes above 200 exceed what one SOAP upsert call
        ''' accepts.
        ''' </summary>
        Private _mBatchSize As Integer = 200
        Private _mUpdateObjects() As salesforce.Sforce.sObject
        Private _updateObjectIndex As Integer = 0
        Private ReadOnly _mUpSertResults As New DtUpSertResults
        Private _mUpsertForeignKeyData As List(Of UpsertForeignKeyControl) = Nothing
        Public WriteOnly Property UpsertForeignKeyData As List(Of UpsertForeignKeyControl)
            Set(value As List(Of UpsertForeignKeyControl))
                _mUpsertForeignKeyData = value
            End Set
        End Property

        Public ReadOnly Property UpSertResults As DtUpSertResults
            Get
                Return _mUpSertResults
            End Get
        End Property

        ''' <summary>
        ''' The key name is pushed into the results collection too, which reads it with ToLower. It
        ''' must be set before the first batch is sent, or adding results fails on Nothing.
        ''' </summary>
        Public Property KeyField As String
            Set(ByVal value As String)
                _mKeyField = value
                _mUpSertResults.KeyField = _mKeyField
            End Set
            Get
                Return _mKeyField
            End Get
        End Property
        Public Property TableName() As String
            Set(ByVal Value As String)
                _mTableName = Value
            End Set
            Get
                Return _mTableName
            End Get
        End Property
        Public Property BatchSize() As Integer
            Set(ByVal Value As Integer)
                _mBatchSize = Value
            End Set
            Get
                Return _mBatchSize
            End Get
        End Property

        ''' <summary>
        ''' flist and dlist are parallel: dlist must have at least as many entries as flist. With
        ''' flist Nothing, the record carries only its type and fieldsToNull. Always returns True.
        ''' </summary>
        Public Function AddUpSertObject(ByVal flist() As String, ByVal dlist() As String, Optional ByVal nulllist() As String = Nothing) As Boolean
            'upsert objects are built as an xmlElement array and stuffed into the updobject
            Dim xmlDoc As New Xml.XmlDocument
            Dim dNodes() As Xml.XmlElement = Nothing
            Dim dNode As Xml.XmlElement = Nothing
            If IsNothing(flist) = False Then
                'any fields that need updating are built into the updateObjects as xmlelements
                'note that if fields are populated on both the updating object and the existing object, then they are updated.
                'otherwise there is no effect to the existing object field
                'fields with null values are handled differently.  if the field has a value on the existing object and is set to 
                'a null value, then the field will be updated with a null
                'in the special case of parent ids already existing, then only one-way relationship object schema can be populated
                'for example, if a contact object is trying to be created related to the account object A001
                'it can be mapped either to the accoutnid or to the account.externalid mapped field
                'Because the philosophy is that populated fields overwrite fields on the existing object
                'It is impossible to update a record's externaldid AND accountid field.
                'for this reason, accountId needs to be handled separately, and when mapped it only uses the account.externalid field
                'to provision the account id
                ReDim Preserve dNodes(UBound(flist))
                For x = 0 To UBound(flist)
                    'If using ForeignKey, e.g. owner:user:username, it gets it's own element
                    Dim ufk As UpsertForeignKeyControl = UseForeignKey(_mUpsertForeignKeyData, flist(x))
                    If IsNothing(ufk) Then
                        dNodes(x) = xmlDoc.CreateElement(flist(x))
                        dNodes(x).InnerText = dlist(x)
                    Else
                        'foreign key is set
                        dNodes(x) = xmlDoc.CreateElement(ufk.ForeignRelationship)
                        dNode = xmlDoc.CreateElement("type")
                        dNode.InnerText = ufk.ForeignObject
                        dNodes(x).AppendChild(dNode)

                        dNode = xmlDoc.CreateElement(ufk.ForeignField)
                        dNode.InnerText = dlist(x)
                        dNodes(x).AppendChild(dNode)

                    End If
                Next
            End If

            'upsert object created
            Dim updateObj As New salesforce.Sforce.sObject
            updateObj.type = TableName
            ' Any stays Nothing when no fields were given, and the failure log checks for that
            ' before listing fields.
            If IsNothing(flist) = False Then updateObj.Any = dNodes
            ' Fields named here are cleared on the server; they travel apart from the field
            ' elements in Any.
            If IsNothing(nulllist) = False Then updateObj.fieldsToNull = nulllist
            ' The array grows by one slot per add, so its length always equals the pending count
            ' and the upsert call never sees empty slots. For example, after three adds the upper
            ' bound is 2 and the length is 3.
            ReDim Preserve _mUpdateObjects(_updateObjectIndex)
            _mUpdateObjects(_updateObjectIndex) = updateObj
            _updateObjectIndex += 1

            ' is the collection ready to process?
            'yes, there are enough objects to process according to the batchsize
            'processing takes place.
            'reset the collection index and wait for the next found object to come along.

            If _updateObjectIndex >= _mBatchSize Then
                ForceUpSert()
            End If


            Return True
        End Function
        Private Function UseForeignKey(ByRef ufkd As List(Of UpsertForeignKeyControl), ByVal fieldName As String) As UpsertForeignKeyControl
            'if upsertFK.mappedField = the fieldName then
            'return the upserFK object
            Return If(IsNothing(ufkd), Nothing, ufkd.Find(Function(x As UpsertForeignKeyControl) x.MappedField.ToLower.Equals(fieldName.ToLower)))
        End Function
        Public Sub ForceUpSert()
            'batches can be sent without waiting for the batchSize to be filled
            Dim upSertResults As sforce.UpsertResult() = Nothing
            Dim failureEntry As New LogFileEntry
            ' An empty batch makes no API call, so calling ForceUpSert after an exact multiple of
            ' the batch size does nothing.
            If _updateObjectIndex = 0 Then Exit Sub
            ' SoapException must stay ahead of the general Exception handler, since the general
            ' handler would otherwise catch it first.
            Try
                ' KeyField names the field used to match existing records. "Id" matches on record
                ' Id; any other name is treated as an external ID field.
                upSertResults = globalSforce.upsert(KeyField, _mUpdateObjects)
                DTGlobalLogFile.LogSalesforceUpSertResult(upSertResults)
            Catch soapex As System.Web.Services.Protocols.SoapException
                DTGlobalLogFile.WriteSoapException(soapex, "Upsert")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Upsert"
                logFileEntry.DemandToolsComponent = "Batch Upsert"
                logFileEntry.ErrorMessage = "Batch Upsert failure.  " & _updateObjectIndex.ToString & " records were not Upserted"
                DTGlobalLogFile.WriteLog(logFileEntry)
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Upsert")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Upsert"
                logFileEntry.DemandToolsComponent = "Batch Upsert"
                logFileEntry.ErrorMessage = "Batch Upsert failure.  " & _updateObjectIndex.ToString & " records were not Upserted"
                DTGlobalLogFile.WriteLog(logFileEntry)
            End Try
            ' Per-record results are kept only when the call returned. Records in a batch that
            ' threw get no entry and are not counted in ErrorCount.
            If IsNothing(upSertResults) = False Then _mUpSertResults.Add(upSertResults, _mUpdateObjects)

            'log failures
            If IsNothing(upSertResults) Then
            Else
                ' Results come back in the same order as the array sent, so result x is paired
                ' with _mUpdateObjects(x) to recover the object type, Id and field values of each
                ' failed record.
                For x = 0 To upSertResults.Length - 1
                    If upSertResults(x).success = False Then
                        failureEntry = New LogFileEntry
                        failureEntry.DemandToolsComponent = "Batch Upsert"
                        failureEntry.SalesforceOperation = "Upsert"
                        failureEntry.SalesforceObject = _mUpdateObjects(x).type
                        ' Only the first error message goes to the log entry. The full list stays
                        ' in the results collection's ErrorText.
                        failureEntry.ErrorMessage = upSertResults(x).errors(0).message
                        failureEntry.FromID = _mUpdateObjects(x).Id
                        If IsNothing(_mUpdateObjects(x).Any) = False Then
                            For Each myElement As Xml.XmlElement In _mUpdateObjects(x).Any
                                ' Action collects every sent field as name, colon and value, each
                                ' followed by two spaces, e.g. "Field1:A  Field2:B  ".
                                failureEntry.Action = failureEntry.Action & myElement.LocalName & ":" & myElement.InnerText & "  "
                            Next
                        End If
                        DTGlobalLogFile.WriteLog(failureEntry)
                    End If
                Next
            End If
            ' The batch is cleared whether or not the call succeeded, so a batch that threw is
            ' logged and dropped, never retried. The next add starts a fresh array at index 0.
            _mUpdateObjects = Nothing
            _updateObjectIndex = 0

        End Sub
    End Class

    Public Class DtUpSertResults
        Inherits Collections.DictionaryBase

        Public UpsertPosition As Integer = 0
        Public KeyField As String
        Private _errorStringBuilder As New StringBuilder
        Private _errorCount As Integer = 0

        ' Add a new SingleUpSert, passing a 
        ' UpSertResult as the Value. The key is the upsert position
        Public Sub Add(ByVal externalId As String, ByVal item As UpsertResult)
            Dim dbiResult As New SingleUpSert(item, externalId)
            Dictionary.Add(UpsertPosition, dbiResult)
            UpsertPosition += 1
            If dbiResult.Success = False Then
                _errorCount += 1
                _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
                If IsNothing(dbiResult.Errors) = False Then
                    For Each err As sforce.Error In dbiResult.Errors
                        _errorStringBuilder.Append(err.message & " ")
                    Next
                End If
                _errorStringBuilder.Append(ControlChars.NewLine)
            End If
        End Sub

        Public ReadOnly Property ErrorCount As Integer
            Get
                Return _errorCount
            End Get
        End Property

        Public ReadOnly Property ErrorText As String
            Get
                Return _errorStringBuilder.ToString
            End Get
        End Property
        Default Public ReadOnly Property UpdateSuccessful(ByVal key As String) As Boolean
            ' The Default key word in front of this Property means you can call
            ' NameOrder.UpdateSuccessful("Name"), but you can simply write NameOrder("Name").
            Get
                Try
                    For Each entry As SingleUpSert In Dictionary.Values
                        If entry.ExternalId = key Then Return entry.Success
                    Next
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public Sub Add(ByRef item() As UpsertResult, ByRef upObjs() As salesforce.Sforce.sObject)
            For idx = 0 To item.Length - 1
                Dim keyValue As String
                ' When the key is "id" in any case, the returned record Id is the key value.
                ' Otherwise the value is read back from the matching field element that was sent.
                If KeyField.ToLower.Equals("id") Then
                    keyValue = DbVarAsString(item(idx).id)
                Else
                    keyValue = GetExternalId(upObjs(idx))
                End If
                Add(keyValue, item(idx))
            Next
        End Sub

        ''' <summary>
        ''' Looks up an entry by its running position across all batches.
        ''' </summary>
        Public ReadOnly Property Item(ByVal key As Integer) As SingleUpSert
            Get
                Return Dictionary(key)
            End Get
        End Property

        Private Function GetExternalId(ByRef upObj As salesforce.Sforce.sObject) As String
            ' Returns "" when the object has no field elements, when none is named like KeyField
            ' (case-insensitive), or when the lookup throws.
            If IsNothing(upObj.Any) Then Return ""
            Try
                For idx = 0 To upObj.Any.Length - 1
                    If upObj.Any(idx).LocalName.ToLower.Equals(KeyField.ToLower) Then
                        Return upObj.Any(idx).InnerText
                    End If
                Next
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Public ReadOnly Property Items() As System.Collections.ICollection
            Get
                Return Dictionary.Values
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One upsert outcome. Created tells whether the upsert inserted rather than updated.
    ''' </summary>
    Public Class SingleUpSert
        Public [Id] As String
        Public ExternalId As String = ""
        Public Success As Boolean = False
        Public Created As Boolean
        Public Errors As sforce.Error() = Nothing

        Public Sub New()
        End Sub

        Public Sub New(ByVal sfdcSaveResult As UpsertResult, ByVal extId As String)
            [Id] = sfdcSaveResult.id
            Success = sfdcSaveResult.success
            Created = sfdcSaveResult.created
            Errors = sfdcSaveResult.errors
            ExternalId = extId
        End Sub
    End Class

    ''' <summary>
    ''' Maps one input field to a lookup by another object's field, so a parent can be set by
    ''' external value instead of by Id.
    ''' </summary>
    Public Class UpsertForeignKeyControl
        Public MappedField As String
        Public ForeignObject As String
        Public ForeignField As String
        Public ForeignRelationship As String
    End Class


    Public Class BatchUpdateObjects
        Private m_tableName As String = ""
        Private m_batchSize As Integer = 200
        Private m_updateObjects() As salesforce.Sforce.sObject
        Private updateObjectIndex As Integer = 0
        Private m_updateResults As New DtUpdateResults
        Public ReadOnly Property updateResults() As DtUpdateResults
            Get
                Return Me.m_updateResults
            End Get
        End Property
        Public Property tableName() As String
            Set(ByVal Value As String)
                m_tableName = Value
            End Set
            Get
                Return m_tableName
            End Get
        End Property
        Public Property batchSize() As Integer
            Set(ByVal Value As Integer)
                m_batchSize = Value
            End Set
            Get
                Return m_batchSize
            End Get
        End Property

        ''' <summary>
        ''' flist and dlist are parallel arrays and dlist must be at least as long. Returns True in
        ''' every case.
        ''' </summary>
        Public Function addUpdateObject(ByVal idValue As String, ByVal flist() As String, ByVal dlist() As String, Optional ByVal nulllist() As String = Nothing, Optional ByVal objectType As String = "") As Boolean
            'update objects are built as an xmlElement array and stuffed into the updobject
            Dim xmlDoc As New Xml.XmlDocument
            Dim dNodes() As Xml.XmlElement = Nothing
            ' An empty objectType falls back to tableName, so one batch can mix object types.
            If objectType.Length.Equals(0) Then objectType = Me.tableName
            If IsNothing(flist) = False Then
                'any fields that need updating are built into the updateObjects as xmlelements
                'note that if fields are populated on both the updating object and the existing object, then they are updated.
                'otherwise there is no efffect to the existing object field
                'exception are fields with null values.  if the field has a value on the existing object and is set to 
                'a null value, then the field will be updated with a null
                ReDim Preserve dNodes(UBound(flist))
                For x = 0 To UBound(flist)
                    dNodes(x) = xmlDoc.CreateElement(flist(x))
                    dNodes(x).InnerText = dlist(x)
                Next
            End If

            'update object created
            Dim updateObj As New salesforce.Sforce.sObject
            updateObj.type = objectType
            ' Id selects the existing record; update never creates records.
            updateObj.Id = idValue
            If IsNothing(flist) = False Then updateObj.Any = dNodes
            If IsNothing(nulllist) = False Then updateObj.fieldsToNull = nulllist
            ReDim Preserve Me.m_updateObjects(Me.updateObjectIndex)
            Me.m_updateObjects(Me.updateObjectIndex) = updateObj
            Me.updateObjectIndex += 1

            ' is the collection ready to process?
            
            'yes, there are enough objects to process according to the batchsize
            'processing takes place.
            'reset the collection index and wait for the next found object to come along.

            If Me.updateObjectIndex >= m_batchSize Then
                Me.forceUpdate()
            End If


            Return True
        End Function

        Public Sub forceUpdate()
            'batches can be sent without waiting for the batchSize to be filled
            Dim updateResults() As salesforce.Sforce.SaveResult = Nothing
            Dim failureEntry As New LogFileEntry
            ' Nothing pending means no API call; callers can flush unconditionally.
            If Me.updateObjectIndex = 0 Then Return
            ' The SOAP handler precedes the general one so API faults are logged with their SOAP
            ' detail.
            Try
                updateResults = globalSforce.update(Me.m_updateObjects)
                DTGlobalLogFile.LogSalesforceSaveResult(updateResults, "Update")
            Catch soapex As System.Web.Services.Protocols.SoapException
                DTGlobalLogFile.WriteSoapException(soapex, "Update")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Update"
                logFileEntry.DemandToolsComponent = "Batch Update"
                logFileEntry.ErrorMessage = "Batch update failure.  " & Me.updateObjectIndex.ToString & " records were not updated"
                DTGlobalLogFile.WriteLog(logFileEntry)
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Update")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Update"
                logFileEntry.DemandToolsComponent = "Batch Update"
                logFileEntry.ErrorMessage = "Batch update failure.  " & Me.updateObjectIndex.ToString & " records were not updated"
                DTGlobalLogFile.WriteLog(logFileEntry)
            End Try
            If IsNothing(updateResults) = False Then

                Me.m_updateResults.Add(updateResults, Me.m_updateObjects)
            End If
            'log failures
            If IsNothing(updateResults) = False Then
                ' Result x is paired with m_updateObjects(x) by position, relying on the API
                ' returning results in request order.
                For x = 0 To updateResults.Length - 1
                    If updateResults(x).success = False Then
                        failureEntry = New LogFileEntry
                        failureEntry.DemandToolsComponent = "Batch Update"
                        failureEntry.SalesforceOperation = "Update"
                        failureEntry.SalesforceObject = Me.m_updateObjects(x).type
                        failureEntry.ErrorMessage = updateResults(x).errors(0).message
                        failureEntry.FromID = Me.m_updateObjects(x).Id
                        If IsNothing(Me.m_updateObjects(x).Any) = False Then
                            For Each myElement As Xml.XmlElement In Me.m_updateObjects(x).Any
                                failureEntry.Action = failureEntry.Action & myElement.LocalName & ":" & myElement.InnerText & "  "
                            Next
                        End If
                        DTGlobalLogFile.WriteLog(failureEntry)
                    End If
                Next
            End If
            ' The batch is cleared even after an exception, so failed batches are not resent. The
            ' next addUpdateObject starts a new array.
            Me.m_updateObjects = Nothing
            Me.updateObjectIndex = 0

        End Sub
    End Class

    Public Class BatchUpdateSObjects
        Private m_batchSize As Integer = 200
        Private m_updateObjects() As salesforce.Sforce.sObject
        Private updateObjectIndex As Integer = 0
        Public Property batchSize() As Integer
            Set(ByVal Value As Integer)
                m_batchSize = Value
            End Set
            Get
                Return m_batchSize
            End Get
        End Property

        ''' <summary>
        ''' The sObject is stored as given. This class keeps no per-record results, only the log
        ''' written by forceUpdate.
        ''' </summary>
        Public Function addUpdateSObject(ByVal UpSObjects As salesforce.Sforce.sObject) As Boolean
            ReDim Preserve m_updateObjects(updateObjectIndex)
            m_updateObjects(updateObjectIndex) = UpSObjects
            updateObjectIndex += 1
            If updateObjectIndex >= m_batchSize Then
                Me.forceUpdate()
            End If
            Return True
        End Function

        Public Sub forceUpdate()
            If updateObjectIndex = 0 Then Exit Sub
            Try
                Dim updateResults As sforce.SaveResult() = globalSforce.update(Me.m_updateObjects)
                DTGlobalLogFile.LogSalesforceSaveResult(updateResults, "Update")
            Catch soapex As System.Web.Services.Protocols.SoapException
                DTGlobalLogFile.WriteSoapException(soapex, "Update")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Update"
                logFileEntry.DemandToolsComponent = "Batch Update"
                logFileEntry.ErrorMessage = "Batch update failure.  " & updateObjectIndex.ToString & " records were not updated"
                DTGlobalLogFile.WriteLog(logFileEntry)
            Catch ex As Exception
                DTGlobalLogFile.WriteException(ex, "Update")
                Dim logFileEntry As New LogFileEntry
                logFileEntry.Action = "Batch Update"
                logFileEntry.DemandToolsComponent = "Batch Update"
                logFileEntry.ErrorMessage = "Batch update failure.  " & updateObjectIndex.ToString & " records were not updated"
                DTGlobalLogFile.WriteLog(logFileEntry)
            End Try
            Me.m_updateObjects = Nothing
            Me.updateObjectIndex = 0

        End Sub

    End Class

    Public Class DtUpdateResults
        'these are containers for the return from the update
        Inherits Collections.DictionaryBase

        Private _errorStringBuilder As New Text.StringBuilder
        Private _errorCount As Integer = 0

        ' Add a new dbiResult, passing a 
        ' SaveResult as the Value. The key is an Id
        Public Sub Add(ByVal Key As String, ByVal Item As SaveResult)
            ' Dictionary.Item returns Nothing for an unknown key, so the first result for an Id
            ' creates the entry. A later failure for the same Id marks it failed, and a later
            ' success never restores it. The errors kept are those of the first result.
            Dim dbiResult As singleUpdate = Dictionary.Item(Key)
            If IsNothing(dbiResult) = True Then
                dbiResult = New singleUpdate(Key, Item)
                Dictionary.Add(Key, dbiResult)

            ElseIf Item.success = False Then
                dbiResult.Success = False

            End If
            ' ErrorCount and ErrorText grow on every Add whose entry is failed. An Id that fails
            ' and is then added again with a success counts 2 and writes two lines.
            If dbiResult.Success = False Then
                _errorCount += 1
                _errorStringBuilder.Append(Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & " Error: ")
                If IsNothing(dbiResult.Errors) = False Then
                    For Each err As sforce.Error In dbiResult.Errors
                        _errorStringBuilder.Append(err.message & " ")
                    Next
                End If
                _errorStringBuilder.Append(ControlChars.NewLine)
            End If

        End Sub

        Public ReadOnly Property ErrorCount As Integer
            Get
                Return _errorCount
            End Get
        End Property

        Public ReadOnly Property ErrorText As String
            Get
                Return _errorStringBuilder.ToString
            End Get
        End Property

        Default Public ReadOnly Property UpdateSuccessful(ByVal Key As String) As Boolean
            ' The Default key word in front of this Property means you can call
            ' NameOrder.UpdateSuccessful(Id), but you can simply write NameOrder(Id).
            Get
                Try
                    ' An unknown Id yields Nothing, the Success access throws, and the catch turns
                    ' that into False.
                    Return CType(Dictionary.Item(Key), singleUpdate).Success
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property

        Public Sub Add(ByRef Item() As SaveResult, ByRef upObjs() As salesforce.Sforce.sObject)
            For iX As Integer = 0 To Item.Length - 1
                ' A SaveResult without an id takes the Id of the object sent at the same position.
                If IsNothing(Item(iX).id) Then
                    'if id property is not set on the saveresult, then this is an upsert.  Take the ID from the original 
                    'upsert object
                    Me.Add(upObjs(iX).Id, Item(iX))
                Else
                    Me.Add(Item(iX).id, Item(iX))
                End If
            Next
        End Sub

        Public ReadOnly Property Item(ByVal key As String) As singleUpdate
            Get
                Return CType(Me.Dictionary.Item(key), singleUpdate)
            End Get
        End Property

        Public ReadOnly Property Items() As System.Collections.ICollection
            Get
                Return Me.Dictionary.Values
            End Get
        End Property


    End Class

    Public Class singleUpdate
        Public [Id] As String
        Public Success As Boolean = False
        Public Errors As sforce.Error() = Nothing
        Public Sub New()
        End Sub
        Public Sub New(ByVal objectId As String, ByVal sfdcSaveResult As SaveResult)
            [Id] = objectId
            Me.Success = sfdcSaveResult.success
            Me.Errors = sfdcSaveResult.errors
        End Sub
        ''' <summary>
        ''' Takes its Id from the upsert result, unlike the SaveResult constructor that receives it.
        ''' </summary>
        Public Sub New(ByVal sfdcSaveResult As UpsertResult)
            [Id] = sfdcSaveResult.id
            Me.Success = sfdcSaveResult.success
            Me.Errors = sfdcSaveResult.errors
        End Sub
    End Class

#End Region

#Region "Batch delete"
    'unique to unDelete 

    Partial Public Class BatchUnDeleteObjects
        Private _mUnDeleteObjects() As String
        Public ReadOnly Property UnDeleteResults As DtUnDeleteResults
            Get
                Return _munDeleteResults
            End Get
        End Property
        Public Property BatchSize As Integer
            Set(ByVal value As Integer)
                _mBatchSize = value
            End Set
            Get
                Return _mBatchSize
            End Get
        End Property
    End Class

#End Region

#End Region

End Class
