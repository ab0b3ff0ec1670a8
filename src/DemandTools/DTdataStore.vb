' Saves the program's step and scenario settings as XML through XmlSerializer and reads them back,
' and defines the nested classes that hold those settings. The outer methods turn an object into
' an XML string, a Base64 string of its UTF-8 bytes or a file, and rebuild it given the expected
' type; most of them turn any exception into a False or empty result instead of raising it. The
' nested classes keep their settings in public fields and DataSets, which XmlSerializer writes,
' while private caches and random generators are not written and start again from their initial
' values after loading. Many classes derive field lists, owner choices or validation messages from
' those DataSets and from the shared StartupGlobals.DTGlobalMetaData metadata tables.
' Lead2ContactMerge and Lead2AccountMerge expand their smaller settings into a full
' LM_LeadConvert.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions

''' <summary>
''' The conversion methods keep no state between calls, so one instance can serve any number of
''' objects; every nested class below goes through these same XmlSerializer paths, which is why
''' their settings sit in public fields and public read/write properties.
''' </summary>
Public Class DTdataStore

    'make a public serialisation 
    Public Function Serialize(ByRef inObj As Object, ByRef outStr As String) As Boolean
        Try
            Dim xmlSer As New xmlserializer(inObj.GetType)
            Dim writer As New StringWriter()
            xmlSer.Serialize(writer, inObj)
            ' outStr is assigned only after serialization has finished, so a failure never hands
            ' back partial XML.
            outStr = writer.ToString()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Unlike Serialize, the serializer is built from objectType, so inObj must be of that type or
    ''' one XmlSerializer accepts for it. The XML text is encoded to UTF-8 bytes and then to Base64,
    ''' giving a string made only of Base64 characters; DeSerializeBase64 undoes the two steps in
    ''' the opposite order.
    ''' </summary>
    Public Function SerializeBase64(ByRef inObj As Object, ByRef outStr As String, objectType As System.Type) As Boolean
        Try
            Dim xmlSer As New xmlserializer(objectType)
            Dim writer As New StringWriter()
            xmlSer.Serialize(writer, inObj)
            ' A StringWriter reports UTF-16, so the XML declaration says utf-16 even though these
            ' bytes are UTF-8; this does not matter to DeSerializeBase64, which turns the bytes
            ' back into a string and parses it through a StringReader, where the declared encoding
            ' is not used for decoding.
            Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(writer.ToString())

            outStr = Convert.ToBase64String(bytes)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Serializes fully into memory before touching the disk, so when XmlSerializer fails the
    ''' target file is never opened and an existing file stays as it was. The serializer and
    ''' StringWriter are created before the Try block, so an exception from the XmlSerializer
    ''' constructor for a type it cannot handle reaches the caller instead of becoming False.
    ''' </summary>
    Public Function SerializeToFile(ByRef inObj As Object, ByRef FileName As String, objectType As System.Type) As Boolean
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Dim xmlSer As New xmlserializer(objectType)
        Dim writer As New StringWriter()

        ' The result starts as True and only the Catch turns it False; the function has no Return
        ' statement, so this assignment is its value.
        SerializeToFile = True

        Try
            xmlSer.Serialize(writer, inObj)
            ' FileMode.Create truncates an existing file or creates a new one, so after a
            ' successful write the file holds only the new XML.
            fs = New FileStream(FileName, FileMode.Create)
            sw = New StreamWriter(fs)
            ' StreamWriter buffers the text; it reaches the file when the writer is closed in
            ' Finally.
            sw.Write(writer.ToString)
        Catch ex As Exception
            SerializeToFile = False
        Finally
            ' The writer is closed before the FileStream so its buffer is flushed into a stream
            ' that is still open; with the order reversed the buffered text could not be written.
            ' Each Nothing test allows for a failure before that object was created.
            If Not IsNothing(sw) Then
                sw.Close()
            End If
            If Not IsNothing(fs) Then
                fs.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Parses inStr as XML for objectType through a StringReader. Malformed XML, a root element
    ''' that does not match the type or a Nothing inStr all return False and leave outObj unchanged;
    ''' on success outObj holds a new object that the caller must cast to objectType.
    ''' </summary>
    Public Function DeSerialize(ByRef inStr As String, ByRef outObj As Object, objectType As System.Type) As Boolean
        Try
            Dim xmlSer As New xmlserializer(objectType)
            Dim writer As New StringReader(inStr)
            outObj = xmlSer.Deserialize(writer)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads from the caller's stream at its current position and leaves it open and advanced past
    ''' the XML; closing or rewinding it stays with the caller. Errors are swallowed into False as
    ''' in DeSerialize.
    ''' </summary>
    Public Function DeSerializeFromStream(ByRef inStream As Stream, ByRef outObj As Object, objectType As System.Type) As Boolean
        Try
            Dim xmlSer As New xmlserializer(objectType)
            outObj = xmlSer.Deserialize(inStream)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reverses SerializeBase64: Base64 text to bytes, UTF-8 bytes to the XML string, then
    ''' XmlSerializer for objectType. Text with invalid Base64 characters or length makes
    ''' FromBase64String raise, which is caught and returned as False.
    ''' </summary>
    Public Function DeSerializeBase64(ByRef inStr As String, ByRef outObj As Object, objectType As System.Type) As Boolean
        Try
            Dim xmlSer As New xmlserializer(objectType)

            Dim outStr As String = ""
            Dim bytes() As Byte = Convert.FromBase64String(inStr)

            outStr = System.Text.Encoding.UTF8.GetString(bytes)

            Dim writer As New StringReader(outStr)
            outObj = xmlSer.Deserialize(writer)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the text of the first ShortDescription element of a saved file without deserializing
    ''' it, so the file's object type need not be known. An unreadable or missing file gives an
    ''' empty string through the Catch, and a file with no such element also gives an empty string,
    ''' because a failed Regex.Match has an empty Value.
    ''' </summary>
    Public Function DeSerializeGetShortDescription(ByRef FileName As String) As String
        Dim fs As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Dim XmlString As String = String.Empty

        Try
            fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fs)
            ' Takes only the first ShortDescription element, across line breaks, without parsing
            ' the whole file. Text-level matching means XML entities such as &amp; are returned
            ' undecoded.
            XmlString = Regex.Match(sr.ReadToEnd(), "<ShortDescription>[\S\s]*?</ShortDescription>").Value

            ' Example: the match <ShortDescription>Merge leads</ShortDescription> becomes Merge
            ' leads once both tag strings are removed.
            XmlString = XmlString.Replace("<ShortDescription>", "")
            XmlString = XmlString.Replace("</ShortDescription>", "")
        Catch ex As Exception
            Return ""
        Finally
            ' Closing sr also closes the FileStream beneath it; the later Close on fs does no harm
            ' and still covers the case where only fs was opened before a failure.
            If Not IsNothing(sr) Then
                sr.Close()
            End If
            If Not IsNothing(fs) Then
                fs.Close()
            End If
        End Try

        Return XmlString
    End Function

    ''' <summary>
    ''' Opens the file with FileShare.None, so the read fails and False is returned while any other
    ''' handle has the file open; a missing file, malformed XML or a root element that does not
    ''' match objectType likewise gives False with outObj untouched.
    ''' </summary>
    Public Function DeSerializeFromFile(ByRef FileName As String, ByRef outObj As Object, objectType As System.Type) As Boolean
        Dim fs As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Dim xmlSer As xmlserializer
        DeSerializeFromFile = True

        Try
            fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.None)
            sr = New StreamReader(fs)
            xmlSer = New xmlserializer(objectType)
            ' Reading through a StreamReader hands XmlSerializer already decoded text, so the
            ' utf-16 declaration that SerializeToFile writes into its UTF-8 file does not affect
            ' decoding here.
            outObj = xmlSer.Deserialize(sr)
        Catch ex As Exception
            DeSerializeFromFile = False
        Finally
            If Not IsNothing(sr) Then
                sr.Close()
            End If
            If Not IsNothing(fs) Then
                fs.Close()
            End If
        End Try
    End Function


#Region "Step specific serialisable objects"

    ''' <summary>
    ''' Carries only the ShortDescription text, the one setting that several step classes below also
    ''' declare under the same name.
    ''' </summary>
    <Serializable()> _
    Public Class SimpleCommonObject
        Public ShortDescription As String
    End Class

#Region "Report Edit"

    ''' <summary>
    ''' Report filter settings: where-condition rows in ReportWhereDataSet, the expert mode and
    ''' use-all flags, and the SOQL text; all are public fields, so XmlSerializer saves and restores
    ''' each of them.
    ''' </summary>
    <Serializable()> _
    Public Class ReportEdit
        Public ReportWhereDataSet As DataSet = Nothing
        Public ReportWhereExpertMode As Boolean = False 'determines output format. On expert mode a SOQL string is output
        Public ReportWhereUseAll As Boolean = True 'determines output format. On expert mode a SOQL string is output
        Public ReportSOQL As String = ""
    End Class

#End Region

#Region "Field Analyze"

    ''' <summary>
    ''' Field analysis settings: the object name, the fields to download, optional where conditions
    ''' and flags; every member is a public field with an initial value, so an XML document lacking
    ''' an element loads with that value.
    ''' </summary>
    <Serializable()> _
    Public Class FieldAnalyze
        Public UseBulk As Boolean = False
        Public DownLoadFields() As String
        Public SfdcObject As String = ""
        Public UseWhereConditions As Boolean = False
        Public WhereConditionDataSet As DataSet = Nothing
        Public WhereCOnditionExpertMode As Boolean = False
        Public PreLoadAnalysisData As Boolean = False
    End Class

#End Region

#Region "LM_LeadConvert"

    ''' <summary>
    ''' Complete lead conversion scenario: which leads to read, how to match them against contacts
    ''' and accounts through SingleMatches and finalMatch, and which fields to show for each object.
    ''' XmlSerializer skips private and read-only fields, so the private name and contact caches and
    ''' the ReadOnly ForceAdd arrays are not written and take their initial values after loading.
    ''' The methods turn these settings into parallel arrays of field names and SOAP type codes, and
    ''' CheckLoadFields prunes stored field names that no longer exist in the metadata.
    ''' </summary>
    <Serializable()> _
    Public Class LM_LeadConvert
        ''' <summary>
        ''' Messages collected by CheckLoadFields; the list is never cleared in this class, so
        ''' messages from several checks accumulate and HasErrors reflects all of them.
        ''' </summary>
        Public ErrorArray As New ArrayList
        ''' <summary>
        ''' Starts as unChecked; CheckLoadFields moves it to fieldError when ErrorArray holds any
        ''' message and otherwise leaves it as it was.
        ''' </summary>
        Public loadStatus As LeadConvertScenarioLoadStatus = LeadConvertScenarioLoadStatus.unChecked
        Public UseBulk As Boolean = False

        Public RecordSource As LeadRecordSource = LeadRecordSource.whereCondition

        'input fields-----------------------------------
        'where condition
        Public LeadWhereDataSet As DataSet = Nothing
        Public LeadWhereExpertMode As Boolean = False 'determines output format. On expert mode a SOQL string is output
        Public LeadWhereUseAll As Boolean = True
        Public LastLeadSOQL As String = ""

        'campaign
        Public LeadCampaign As String = String.Empty
        Public LeadCampaignLimitByStatus As Boolean = False
        Public LeadCampaignStatus As String = String.Empty

        'data file
        Public InputDataFile As String
        Public InputDataTable As String
        Public LeadIdField As String
        Public MatchIdField As String = String.Empty 'as of v2.88 store the field that contains the match value for the DupeBlocker

        'dupe blocker scenario id
        Public DupeBlockerScenarioId As String 'the id from the scenario comes in as a string

        'contact fields----------------------------------
        Public ContactDoNotUse As Boolean = True
        Public ContactUseAll As Boolean = False
        Public ContactUseConditions As Boolean = False
        Public ContactWhereDataSet As DataSet = Nothing
        Public ContactWhereExpertMode As Boolean = False 'determines output format. On expert mode a SOQL string is output
        Public LastContactSOQL As String = ""


        'account fields----------------------------------
        Public AccountDoNotUse As Boolean = True
        Public AccountUseAll As Boolean = False
        Public AccountUseConditions As Boolean = False
        Public AccountWhereDataSet As DataSet = Nothing
        Public AccountWhereExpertMode As Boolean = False 'determines output format. On expert mode a SOQL string is output
        Public LastAccountSOQL As String = ""


        'match information
        Public ShortDescription As String = ""
        Public LeadFieldsToShow As DataSet = Nothing
        Public ContactFieldsToShow As DataSet = Nothing
        Public AccountFieldsToShow As DataSet = Nothing
        Public finalMatch As LM_FinalMatch
        ''' <summary>
        ''' Ordered list of match steps; the cached arrays below are built by position, so index i
        ''' of each cache answers for SingleMatches(i).
        ''' </summary>
        Public SingleMatches() As LM_SingleMatch = Nothing
        ''' <summary>
        ''' Both private caches are built on first read and never reset, so assigning a new
        ''' SingleMatches afterwards leaves the old results in place; as private fields they are not
        ''' serialized and are Nothing again after loading.
        ''' </summary>
        Private _mContactUsedBooleArray() As Boolean = Nothing
        Private _mSingleMatchNames() As String = Nothing


        Public ColourCodeUsers As Boolean = True
        Public ColourCodeMatches As Boolean = True

        ''' <summary>
        ''' ForceAddFields and ForceAddTypes are parallel: index j of ForceAddTypes is the SOAP type
        ''' code written beside index j of ForceAddFields, so both must keep the same length and
        ''' order. As ReadOnly fields XmlSerializer neither writes nor reads them, so these initial
        ''' values always apply.
        ''' </summary>
        Public ReadOnly ForceAddFields() As String = {"Owner.IsActive", "CreatedDate", "LastModifiedDate"}
        Public ReadOnly ForceAddTypes() As Integer = {2, 7, 7}

        ''' <summary>
        ''' Builds the names once from SingleMatches in their order and caches them; SingleMatches
        ''' must be set before the first read, because UBound of a Nothing array raises.
        ''' </summary>
        Public ReadOnly Property SingleMatchNames As String()
            Get
                If IsNothing(_mSingleMatchNames) Then
                    ReDim _mSingleMatchNames(UBound(SingleMatches))
                    Dim i As Integer = 0
                    For Each lm As LM_SingleMatch In SingleMatches
                        _mSingleMatchNames(i) = lm.MatchName
                        i = i + 1
                    Next
                End If
                Return _mSingleMatchNames
            End Get
        End Property

        ''' <summary>
        ''' Fills ObjectFields and ObjectTypes as parallel arrays for lead, contact or account:
        ''' first the rows of the matching fields-to-show table whose Field is not empty, sorted by
        ''' the Order column, then required fields that util.InListArray does not already find, each
        ''' appended at the end. tableType is matched in any letter case but must be one of those
        ''' three names; any other value leaves Conditions as Nothing and the ReDim below raises.
        ''' </summary>
        Public Sub ObjectDisplayFields(tableType As String, ByRef ObjectFields() As String, ByRef ObjectTypes() As Integer, Optional ForceAddId As Boolean = True, Optional ForceAddSelectionFields As Boolean = True)
            'this code does not look at the matching conditions but just writes the fields that are to be shown
            'for a given object

            'we add data entries for fields to act as select condition if they are not in the fields to show


            Dim i As Integer = 0
            Dim Conditions As DataSet = Nothing


            Select Case tableType.ToLower
                Case "lead"
                    Conditions = Me.LeadFieldsToShow
                Case "contact"
                    Conditions = Me.ContactFieldsToShow
                Case "account"
                    Conditions = Me.AccountFieldsToShow
            End Select
            ' Sized from the same filter the loop uses, so with no usable rows the arrays get
            ' upper bound -1, that is no elements, and the appends below still work.
            ReDim ObjectFields(Conditions.Tables(0).Select("Field <> ''").Length - 1)
            ReDim ObjectTypes(UBound(ObjectFields))

            ' Example: rows Name (Order 2), Email (Order 1) and one with an empty Field give Email
            ' then Name, each with its own SoapType cell copied beside it.
            For Each sourceRow As DataRow In Conditions.Tables(0).Select("Field <> ''", "Order")
                ObjectFields(i) = sourceRow("Field")
                ObjectTypes(i) = sourceRow("SoapType")
                i = i + 1
            Next

            'we need to splice in at the top all the fields in ForceAddFields in the order shown
            'only add other fields if forcd add fields = true

            If ForceAddId = True AndAlso Not util.InListArray("id", ObjectFields, False) Then
                ' Each append grows both arrays by one with ReDim Preserve, which keeps the
                ' existing elements, then writes the new pair at the new upper bound; every append
                ' in this method follows the same pattern, so forced fields land after the
                ' configured ones.
                ReDim Preserve ObjectFields(ObjectFields.Length)
                ReDim Preserve ObjectTypes(ObjectTypes.Length)
                ObjectFields(UBound(ObjectFields)) = "Id"
                ObjectTypes(UBound(ObjectTypes)) = 5
            End If

            ' Continuing the example for a lead with both options on and none of these fields
            ' configured, the list becomes Email, Name, Id, Owner.IsActive, CreatedDate,
            ' LastModifiedDate, then Company and finally OwnerId from the steps below.
            If ForceAddSelectionFields = True Then
                For j As Integer = 0 To ForceAddFields.Length - 1
                    If Not util.InListArray(ForceAddFields(j), ObjectFields, False) Then
                        ReDim Preserve ObjectFields(ObjectFields.Length)
                        ReDim Preserve ObjectTypes(ObjectTypes.Length)
                        ObjectFields(UBound(ObjectFields)) = ForceAddFields(j)
                        ObjectTypes(UBound(ObjectTypes)) = ForceAddTypes(j)
                    End If
                Next
            End If

            ' Uses And, so both membership tests always run; when Owner.Name is shown without
            ' OwnerId, OwnerId is appended here and the final OwnerId check then finds it and adds
            ' nothing.
            If util.InListArray("owner.name", ObjectFields, False) And Not util.InListArray("ownerid", ObjectFields, False) Then
                'we add either field to the other
                ReDim Preserve ObjectFields(ObjectFields.Length)
                ReDim Preserve ObjectTypes(ObjectTypes.Length)
                ObjectFields(UBound(ObjectFields)) = "OwnerId"
                ObjectTypes(UBound(ObjectTypes)) = 5
            End If

            'lead match - ensure there is always a company in case one is required ---------------------
            If tableType.ToLower.Equals("lead") Then
                ' For leads only, Company is appended when it is missing, whatever the two
                ' Optional flags say.
                If Not util.InListArray("Company", ObjectFields, False) Then
                    ReDim Preserve ObjectFields(ObjectFields.Length)
                    ReDim Preserve ObjectTypes(ObjectTypes.Length)
                    ObjectFields(UBound(ObjectFields)) = "Company"
                    ObjectTypes(UBound(ObjectTypes)) = 5
                End If
            End If

            'contact match - ensure there is always a contact owner in case we move the conversion 'to a different owner
            If tableType.ToLower.Equals("contact") Then
                ' For contacts, AccountId and Account.OwnerId are tested separately, so a
                ' configuration that already shows one of them gets only the other appended.
                If Not util.InListArray("AccountId", ObjectFields, False) Then
                    ReDim Preserve ObjectFields(ObjectFields.Length)
                    ReDim Preserve ObjectTypes(ObjectTypes.Length)
                    ObjectFields(UBound(ObjectFields)) = "AccountId"
                    ObjectTypes(UBound(ObjectTypes)) = 5
                End If
                If Not util.InListArray("Account.OwnerId", ObjectFields, False) Then
                    ReDim Preserve ObjectFields(ObjectFields.Length)
                    ReDim Preserve ObjectTypes(ObjectTypes.Length)
                    ObjectFields(UBound(ObjectFields)) = "Account.OwnerId"
                    ObjectTypes(UBound(ObjectTypes)) = 5
                End If
            End If

            ' Runs for every table type and ignores both Optional flags, so OwnerId is present in
            ' the result whenever the method completes.
            If Not util.InListArray("OwnerId", ObjectFields, False) Then
                'we add either field to the other
                ReDim Preserve ObjectFields(ObjectFields.Length)
                ReDim Preserve ObjectTypes(ObjectTypes.Length)
                ObjectFields(UBound(ObjectFields)) = "OwnerId"
                ObjectTypes(UBound(ObjectTypes)) = 5
            End If
        End Sub

        ''' <summary>
        ''' Appends to arrays that are already filled, such as by ObjectDisplayFields, every mapping
        ''' field the single matches use for tableType that is not yet listed, with its SOAP type
        ''' read from the global metadata. Both arrays must already exist, because UBound of a
        ''' Nothing array raises. For lead every match contributes its LeadField column; for contact
        ''' or account only matches of that type contribute their ContactField or AccountField.
        ''' Nothing is appended when SingleMatches is Nothing or tableType is another value.
        ''' </summary>
        Public Sub ObjectMappingFieldsAppend(tableType As String, ByRef ObjectFields() As String, ByRef ObjectTypes() As Integer)

            ' Set from tableType below for contact and account; the lead branch does not consult
            ' it.
            Dim whichObject As LeadConvertMatchType = LeadConvertMatchType.contactMatch 'account converts to 

            'add to the object population array
            If Not IsNothing(SingleMatches) Then
                Select Case tableType.ToLower
                    Case "contact"
                        whichObject = LeadConvertMatchType.contactMatch
                    Case "account"
                        whichObject = LeadConvertMatchType.accountMatch
                End Select

                For Each singleMatch As LM_SingleMatch In SingleMatches
                    Select Case tableType.ToLower
                        Case "lead"
                            'add the lead fields to the mapping to the object population array
                            For Each dr As DataRow In singleMatch.MappingDataSet.Tables(0).Rows
                                ' The lead branch reads the metadata table by the literal name
                                ' Lead, while the contact and account branches pass tableType
                                ' through as the caller spelled it.
                                If Not util.InListArray(dr("LeadField").ToString, ObjectFields, False) Then
                                    ReDim Preserve ObjectFields(UBound(ObjectFields) + 1)
                                    ReDim Preserve ObjectTypes(UBound(ObjectTypes) + 1)
                                    ObjectFields(UBound(ObjectFields)) = dr("LeadField")
                                    ObjectTypes(UBound(ObjectTypes)) = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), dr("LeadField"), "SoapType"))
                                End If
                            Next
                        Case "contact"
                            If singleMatch.sfdcObject.Equals(whichObject) Then
                                For Each dr As DataRow In singleMatch.MappingDataSet.Tables(0).Rows
                                    If Not util.InListArray(dr("ContactField").ToString, ObjectFields, False) Then
                                        ReDim Preserve ObjectFields(UBound(ObjectFields) + 1)
                                        ReDim Preserve ObjectTypes(UBound(ObjectTypes) + 1)
                                        ObjectFields(UBound(ObjectFields)) = dr("ContactField")
                                        ObjectTypes(UBound(ObjectTypes)) = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(tableType), dr("ContactField"), "SoapType"))
                                    End If
                                Next
                            End If
                        Case "account"
                            If singleMatch.sfdcObject.Equals(whichObject) Then
                                For Each dr As DataRow In singleMatch.MappingDataSet.Tables(0).Rows
                                    If Not util.InListArray(dr("AccountField").ToString, ObjectFields, False) Then
                                        ReDim Preserve ObjectFields(UBound(ObjectFields) + 1)
                                        ReDim Preserve ObjectTypes(UBound(ObjectTypes) + 1)
                                        ObjectFields(UBound(ObjectFields)) = dr("AccountField")
                                        ObjectTypes(UBound(ObjectTypes)) = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(tableType), dr("AccountField"), "SoapType"))
                                    End If
                                Next
                            End If
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Appends, only when LimitNewAccountsByField is on, the lead fields named in the final
        ''' match's account-limiting mapping, using the same append pattern as above. finalMatch
        ''' must be set, and its mapping DataSet must hold a table named Mapping, unlike the other
        ''' methods here, which take Tables(0).
        ''' </summary>
        Public Sub AppendLeadMatchAccountMatchingFields(ByRef ObjectFields() As String, ByRef ObjectTypes() As Integer)
            'Adds the required lead fields for account matching to ObjectFields() and ObjectTypes() used to gather lead layout information

            ''add to the object population array
            If finalMatch.LimitNewAccountsByField Then
                For Each dr As DataRow In finalMatch.LimitNewAccountsMappingDataSet.Tables("Mapping").Rows
                    If Not util.InListArray(dr("LeadField").ToString, ObjectFields, False) Then
                        ReDim Preserve ObjectFields(UBound(ObjectFields) + 1)
                        ReDim Preserve ObjectTypes(UBound(ObjectTypes) + 1)
                        ObjectFields(UBound(ObjectFields)) = dr("LeadField")
                        ObjectTypes(UBound(ObjectTypes)) = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), dr("LeadField"), "SoapType"))
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Collects in first-seen order the distinct mapping field names for objType across all
        ''' single matches, from every match for Lead but only from contact or account matches for
        ''' the other two. Returns Nothing both when SingleMatches is Nothing and when no name is
        ''' found, so callers must test for Nothing rather than for an empty array.
        ''' ArrayList.Contains compares strings exactly, so Email and email both appear, unlike
        ''' getPullFieldsAndTypes, which lowercases first.
        ''' </summary>
        Public ReadOnly Property MatchFields(ByVal objType As LeadConvertObjectType) As String()
            Get
                Dim s As ArrayList
                If IsNothing(SingleMatches) Then
                    Return Nothing
                Else
                    s = New ArrayList
                    For Each sm As LM_SingleMatch In SingleMatches
                        Select Case objType
                            Case LeadConvertObjectType.Lead
                                'add the lead fields to the mapping to the object population array
                                For Each dr As DataRow In sm.MappingDataSet.Tables(0).Rows
                                    If Not s.Contains(dr("LeadField").ToString) Then
                                        s.Add(dr("LeadField").ToString)
                                    End If
                                Next
                            Case LeadConvertObjectType.Contact
                                For Each dr As DataRow In sm.MappingDataSet.Tables(0).Rows
                                    If sm.sfdcObject.Equals(LeadConvertMatchType.contactMatch) Then
                                        If Not s.Contains(dr("ContactField").ToString) Then
                                            s.Add(dr("ContactField").ToString)
                                        End If
                                    End If
                                Next
                            Case LeadConvertObjectType.Account
                                For Each dr As DataRow In sm.MappingDataSet.Tables(0).Rows
                                    If sm.sfdcObject.Equals(LeadConvertMatchType.accountMatch) Then
                                        If Not s.Contains(dr("AccountField").ToString) Then
                                            s.Add(dr("AccountField").ToString)
                                        End If
                                    End If
                                Next
                        End Select
                    Next
                    If s.Count.Equals(0) Then
                        Return Nothing
                    Else
                        Return s.ToArray(GetType(String))
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' True only when ContactDoNotUse is off and at least one single match is a contact match;
        ''' the DoNotUse flag wins even when such matches exist.
        ''' </summary>
        Public ReadOnly Property AreContactsUsed As Boolean
            Get
                Dim lm As LM_SingleMatch
                If ContactDoNotUse Then Return False 'contacts shoudl not be used
                If IsNothing(SingleMatches) Then Return False

                For Each lm In SingleMatches
                    If lm.sfdcObject.Equals(LeadConvertMatchType.contactMatch) Then
                        Return True
                    End If
                Next

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Account counterpart of AreContactsUsed: AccountDoNotUse off and at least one account
        ''' match are both required.
        ''' </summary>
        Public ReadOnly Property AreAccountsUsed As Boolean
            Get
                Dim lm As LM_SingleMatch
                If AccountDoNotUse Then Return False 'accounts should not be used
                If IsNothing(SingleMatches) Then Return False

                For Each lm In SingleMatches
                    If lm.sfdcObject.Equals(LeadConvertMatchType.accountMatch) Then
                        Return True
                    End If
                Next

                Return False
            End Get
        End Property

        ''' <summary>
        ''' One flag per element of SingleMatches, True where that match is a contact match.
        ''' Computed once and cached like SingleMatchNames, so SingleMatches must be non-Nothing on
        ''' the first read and later changes to it are not reflected.
        ''' </summary>
        Public ReadOnly Property ContactUsedArray As Boolean()
            Get
                If IsNothing(_mContactUsedBooleArray) Then
                    ReDim _mContactUsedBooleArray(UBound((SingleMatches)))
                    For i As Integer = 0 To UBound(SingleMatches)
                        If SingleMatches(i).sfdcObject.Equals(LeadConvertMatchType.contactMatch) Then
                            _mContactUsedBooleArray(i) = True
                        Else
                            _mContactUsedBooleArray(i) = False
                        End If
                    Next
                End If
                Return _mContactUsedBooleArray
            End Get
        End Property

        ''' <summary>
        ''' Produces the distinct field names to query for objType, lowercased and in first-seen
        ''' order, with id added last when absent, plus a SOAP type for each from that object's
        ''' metadata. Example: lead matches mapping Email and email give email then id; with no
        ''' single matches the result is only id. Each single match needs a MappingDataSet, because
        ''' its pull field lists are Nothing without one and a For Each over Nothing raises.
        ''' </summary>
        Public Sub getPullFieldsAndTypes(objType As LeadConvertObjectType, ByRef pullFields() As String, ByRef pullTypes() As Integer)
            'this function populates 2 fieldVariables so that all the pull fields and types
            'can be retrieved

            'get the matching fields
            Dim a As New ArrayList
            Dim pullTable As String

            If Not IsNothing(SingleMatches) Then
                For Each lm As LM_SingleMatch In SingleMatches
                    Select Case objType
                        Case LeadConvertObjectType.Lead
                            'add the lead fields to the mapping to the object population array
                            For Each s As String In lm.LeadPullFields
                                If Not a.Contains(s.ToLower) Then
                                    a.Add(s.ToLower)
                                End If

                            Next
                        Case LeadConvertObjectType.Contact
                            If lm.sfdcObject.Equals(LeadConvertMatchType.contactMatch) Then
                                For Each s As String In lm.PullFields
                                    If Not a.Contains(s.ToLower) Then
                                        a.Add(s.ToLower)
                                    End If
                                Next
                            End If
                        Case LeadConvertObjectType.Account
                            If lm.sfdcObject.Equals(LeadConvertMatchType.accountMatch) Then
                                For Each s As String In lm.PullFields
                                    If Not a.Contains(s.ToLower) Then
                                        a.Add(s.ToLower)
                                    End If
                                Next
                            End If
                    End Select
                Next
            End If
            ' pullTable selects the metadata table for the type lookups below; an objType outside
            ' the three cases leaves it Nothing.
            pullTable = Nothing
            Select Case objType
                Case LeadConvertObjectType.Lead
                    pullTable = "Lead"
                Case LeadConvertObjectType.Contact
                    pullTable = "Contact"
                Case LeadConvertObjectType.Account
                    pullTable = "Account"
            End Select
            If Not a.Contains("id") Then
                a.Add("id")
            End If


            pullFields = a.ToArray(GetType(String))
            ' pullTypes is resized to match pullFields exactly, replacing the array the caller
            ' passed, so the two outputs always have the same length.
            ReDim pullTypes(UBound(pullFields))
            For i As Integer = 0 To UBound(pullFields)
                pullTypes(i) = util.DbVarAsInteger(util.getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(pullTable), pullFields(i), "SoapType"))
            Next
        End Sub

        Public ReadOnly Property HasErrors As Boolean
            Get
                Return ErrorArray.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Each message is followed by a line break, the last one included, and an empty list gives
        ''' an empty string; every element must be a String, since the loop variable is typed
        ''' String.
        ''' </summary>
        Public ReadOnly Property ErrorArrayAsString As String
            Get
                'returns a string containing an array or error messages
                'each error message is on a different line


                Dim s As System.Text.StringBuilder
                s = New System.Text.StringBuilder
                For Each e As String In ErrorArray
                    s.AppendLine(e)
                Next

                Return s.ToString
            End Get
        End Property

        ''' <summary>
        ''' Checks stored field names against the current metadata and, for each missing one,
        ''' deletes its row and adds a message naming it to ErrorArray. Covered are the lead,
        ''' contact and account where conditions when in use, the three fields-to-show tables, the
        ''' final match's account-limiting lead fields and every single match mapping. The outcome
        ''' is recorded in ErrorArray and loadStatus rather than assigned as this function's value.
        ''' LeadFieldsToShow must be set, because it is checked without a Nothing test.
        ''' </summary>
        Public Function CheckLoadFields() As Boolean
            'at this point the step has loaded and we need to review all the fields used in this flow to export
            'fields to the dupeBlocker

            'review the lead where conditions - if any fields do not exist remove them and add an error to the load

            'in case we need to delete any conditions - the following fields are used
            Dim updateData As Boolean = False
            Dim metaData As DataTable
            Dim metaCount As Integer

            ' When LeadWhereUseAll is set the lead conditions are left unchecked, even if rows are
            ' stored.
            If Not LeadWhereUseAll Then
                If Not IsNothing(LeadWhereDataSet) Then
                    ' Rows are visited from last to first so a deletion never shifts the index of
                    ' a row still to be visited; Delete removes rows added since the last
                    ' AcceptChanges at once and only marks the others, and the backward walk is
                    ' correct either way.
                    For i As Integer = LeadWhereDataSet.Tables(0).Rows.Count - 1 To 0 Step -1
                        metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead")
                        ' A field counts as existing when the metadata lookup's result has
                        ' non-zero length; a zero length is taken as missing.
                        metaCount = util.getMetaFieldVariableExtended2(metaData, LeadWhereDataSet.Tables(0).Rows(i)("Field"), "Field").Length
                        If metaCount.Equals(0) Then
                            ErrorArray.Add("Lead field " & LeadWhereDataSet.Tables(0).Rows(i)("Field") & " in the Lead where clause does not exist")
                            LeadWhereDataSet.Tables(0).Rows(i).Delete()
                            updateData = True
                        End If
                    Next

                    ' AcceptChanges commits the marked deletions so those rows leave the table
                    ' before it is used or saved; it runs only when something was deleted.
                    If updateData Then LeadWhereDataSet.AcceptChanges()
                End If
            End If


            'review the contact where conditions - if any fields do not exist remove them and add an error to the load
            'in case we need to delete any conditions - the following fields are used
            updateData = False

            ' Contact and account conditions are checked only when their UseConditions flag is
            ' set, whereas the lead check above is switched off by its UseAll flag.
            If ContactUseConditions Then
                If Not IsNothing(ContactWhereDataSet) Then
                    For i As Integer = ContactWhereDataSet.Tables(0).Rows.Count - 1 To 0 Step -1
                        metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Contact")
                        metaCount = util.getMetaFieldVariableExtended2(metaData, ContactWhereDataSet.Tables(0).Rows(i)("Field"), "Field").Length
                        If metaCount.Equals(0) Then
                            ErrorArray.Add("Contact field " & ContactWhereDataSet.Tables(0).Rows(i)("Field") & " in the Contact where clause does not exist")
                            ContactWhereDataSet.Tables(0).Rows(i).Delete()
                            updateData = True
                        End If
                    Next

                    If updateData Then ContactWhereDataSet.AcceptChanges()
                End If
            End If

            'review the account where conditions - if any fields do not exist remove them and add an error to the load
            'in case we need to delete any conditions - the following fields are used
            updateData = False

            If AccountUseConditions Then
                If Not IsNothing(AccountWhereDataSet) Then
                    For i As Integer = AccountWhereDataSet.Tables(0).Rows.Count - 1 To 0 Step -1
                        metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Account")
                        metaCount = util.getMetaFieldVariableExtended2(metaData, AccountWhereDataSet.Tables(0).Rows(i)("Field"), "Field").Length
                        If metaCount.Equals(0) Then
                            ErrorArray.Add("Account field " & AccountWhereDataSet.Tables(0).Rows(i)("Field") & " in the Account where clause does not exist")
                            AccountWhereDataSet.Tables(0).Rows(i).Delete()
                            updateData = True
                        End If
                    Next

                    If updateData Then AccountWhereDataSet.AcceptChanges()
                End If
            End If

            'check the lead fields to show exist
            updateData = False

            ' Unlike the contact and account sets below, the lead fields to show are checked
            ' regardless of any flag and with no Nothing test.
            For i As Integer = LeadFieldsToShow.Tables(0).Rows.Count - 1 To 0 Step -1
                metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead")
                metaCount = util.getMetaFieldVariableExtended2(metaData, LeadFieldsToShow.Tables(0).Rows(i)("Field"), "Field").Length
                If metaCount.Equals(0) Then
                    ErrorArray.Add("Lead field " & LeadFieldsToShow.Tables(0).Rows(i)("Field") & " in the Lead fields to show does not exist")
                    LeadFieldsToShow.Tables(0).Rows(i).Delete()
                    updateData = True
                End If
            Next

            If updateData Then LeadFieldsToShow.AcceptChanges()

            'check the contact fields to show exist
            updateData = False

            ' Contact fields to show are skipped entirely when contacts are switched off or no
            ' table exists.
            If Not ContactDoNotUse AndAlso Not IsNothing(ContactFieldsToShow) Then
                For i As Integer = ContactFieldsToShow.Tables(0).Rows.Count - 1 To 0 Step -1
                    metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Contact")
                    metaCount = util.getMetaFieldVariableExtended2(metaData, ContactFieldsToShow.Tables(0).Rows(i)("Field"), "Field").Length
                    If metaCount.Equals(0) Then
                        ErrorArray.Add("Contact field " & ContactFieldsToShow.Tables(0).Rows(i)("Field") & " in the Contact fields to show does not exist")
                        ContactFieldsToShow.Tables(0).Rows(i).Delete()
                        updateData = True
                    End If
                Next

                If updateData Then ContactFieldsToShow.AcceptChanges()
            End If

            'check the account fields to show exist
            updateData = False

            ' Same rule for account fields to show, governed by AccountDoNotUse.
            If Not AccountDoNotUse AndAlso Not IsNothing(AccountFieldsToShow) Then
                For i As Integer = AccountFieldsToShow.Tables(0).Rows.Count - 1 To 0 Step -1
                    metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Account")
                    metaCount = util.getMetaFieldVariableExtended2(metaData, AccountFieldsToShow.Tables(0).Rows(i)("Field"), "Field").Length
                    If metaCount.Equals(0) Then
                        ErrorArray.Add("Account field " & AccountFieldsToShow.Tables(0).Rows(i)("Field") & " in the Account fields to show does not exist")
                        AccountFieldsToShow.Tables(0).Rows(i).Delete()
                        updateData = True
                    End If
                Next

                If updateData Then AccountFieldsToShow.AcceptChanges()
            End If

            'the dataset check - finally check any lead fields in the final match settings
            updateData = False
            ' The account-limiting fields matter only for the newContactAccount option, so for
            ' other options they are not checked; within it they are checked only when
            ' LimitNewAccountsByField is on and a mapping exists.
            If finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.newContactAccount) Then
                'lead fields used to limit account creation - if any fields do not exist remove them and add an error to the load
                'in case we need to delete any conditions - the following fields are used
                updateData = False

                If finalMatch.LimitNewAccountsByField AndAlso Not IsNothing(finalMatch.LimitNewAccountsMappingDataSet) Then
                    For i As Integer = finalMatch.LimitNewAccountsMappingDataSet.Tables(0).Rows.Count - 1 To 0 Step -1
                        metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead")
                        ' Here the LeadField column is the one checked, against the Lead metadata.
                        metaCount = util.getMetaFieldVariableExtended2(metaData, finalMatch.LimitNewAccountsMappingDataSet.Tables(0).Rows(i)("LeadField"), "Field").Length
                        If metaCount.Equals(0) Then
                            ErrorArray.Add("Final match Lead field " & finalMatch.LimitNewAccountsMappingDataSet.Tables(0).Rows(i)("LeadField") & " does not exist")
                            finalMatch.LimitNewAccountsMappingDataSet.Tables(0).Rows(i).Delete()
                            updateData = True
                        End If
                    Next
                    If updateData Then finalMatch.LimitNewAccountsMappingDataSet.AcceptChanges()
                End If
            End If

            'SingleMatchConditions - we need to look at the contact conditions as well

            If Not IsNothing(SingleMatches) Then
                Dim lObject As String = ""
                Dim sObject As String = ""
                For Each sMatch As LM_SingleMatch In SingleMatches
                    ' The match type picks which mapping column and which metadata table the first
                    ' check uses: ContactField against Contact, or AccountField against Account.
                    Select Case sMatch.sfdcObject
                        Case LeadConvertMatchType.contactMatch
                            lObject = "ContactField"
                            sObject = "Contact"
                        Case LeadConvertMatchType.accountMatch
                            lObject = "AccountField"
                            sObject = "Account"
                    End Select
                    'check the contact or account fields
                    updateData = False
                    For i As Integer = sMatch.MappingDataSet.Tables(0).Rows.Count - 1 To 0 Step -1


                        metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable(sObject)
                        metaCount = util.getMetaFieldVariableExtended2(metaData, sMatch.MappingDataSet.Tables(0).Rows(i)(lObject), "Field").Length

                        ' The lead field is checked only when the contact or account field exists,
                        ' so a row with both fields missing is reported and deleted once, for the
                        ' first failure.
                        If metaCount.Equals(0) Then
                            ErrorArray.Add("For the matching condition " & sMatch.MatchName & " the " & sObject & " field " & sMatch.MappingDataSet.Tables(0).Rows(i)(lObject) & " does not exist")
                            sMatch.MappingDataSet.Tables(0).Rows(i).Delete()
                            updateData = True
                        Else
                            'check the lead match field
                            metaData = StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead")
                            metaCount = util.getMetaFieldVariableExtended2(metaData, sMatch.MappingDataSet.Tables(0).Rows(i)("LeadField"), "Field").Length
                            If metaCount.Equals(0) Then
                                ErrorArray.Add("For the matching condition " & sMatch.MatchName & " the Lead field " & sMatch.MappingDataSet.Tables(0).Rows(i)("LeadField") & " does not exist")
                                sMatch.MappingDataSet.Tables(0).Rows(i).Delete()
                                updateData = True
                            End If
                        End If

                    Next
                    If updateData Then sMatch.MappingDataSet.AcceptChanges()
                Next
            End If

            ' ErrorArray may still hold messages from an earlier call, and those also set
            ' fieldError here.
            If ErrorArray.Count > 0 Then loadStatus = LeadConvertScenarioLoadStatus.fieldError
        End Function


    End Class

    ''' <summary>
    ''' One matching step of a lead conversion: each row of MappingDataSet pairs a LeadField with a
    ''' ContactField or AccountField, and sfdcObject says which of the two object columns applies.
    ''' </summary>
    <Serializable()> _
    Public Class LM_SingleMatch
        Public sfdcObject As LeadConvertMatchType
        Public MatchNumber As Integer = 0
        Public MatchName As String = ""
        Public MappingDataSet As DataSet = Nothing
        Public DefaultObjectSelection As LeadConvertDefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
        Public ActiveOwner As Boolean = True
        Public LeadSettingsData As LM_LeadSettings

        ''' <summary>
        ''' Returns the distinct LeadField values lowercased in row order, or Nothing when no
        ''' mapping is set; an empty table gives an empty list.
        ''' </summary>
        Public ReadOnly Property LeadPullFields As ArrayList
            Get
                If IsNothing(MappingDataSet) Then Return Nothing
                Dim a As New ArrayList
                Dim searchField As String = "LeadField"

                For Each r As DataRow In MappingDataSet.Tables(0).Rows
                    If Not a.Contains(r(searchField).ToString.ToLower) Then
                        a.Add(r(searchField).ToString.ToLower)
                    End If
                Next
                Return a
            End Get
        End Property

        ''' <summary>
        ''' Object-side counterpart of LeadPullFields: the column is ContactField for contact
        ''' matches, AccountField for account matches and ContactField for any other type.
        ''' </summary>
        Public ReadOnly Property PullFields As ArrayList
            Get
                If IsNothing(MappingDataSet) Then Return Nothing
                Dim a As New ArrayList
                Dim searchField As String = "ContactField"

                Select Case sfdcObject
                    Case LeadConvertMatchType.contactMatch
                        searchField = "ContactField"
                    Case LeadConvertMatchType.accountMatch
                        searchField = "AccountField"
                End Select

                For Each r As DataRow In MappingDataSet.Tables(0).Rows
                    If Not a.Contains(r(searchField).ToString.ToLower) Then
                        a.Add(r(searchField).ToString.ToLower)
                    End If
                Next
                Return a
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Final match settings; a new instance has FinalMatchOptions doNothing and no account-limiting
    ''' mapping, which is what both merge classes below attach.
    ''' </summary>
    <Serializable()> _
    Public Class LM_FinalMatch
        Public FinalMatchOptions As LeadConvertFinalMatchOptions = LeadConvertFinalMatchOptions.doNothing
        Public LimitNewAccountsByField As Boolean = False
        Public LimitNewAccountsMappingDataSet As DataSet = Nothing
        Public DefaultObjectSelection As LeadConvertDefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
        Public ActiveOwner As Boolean = True 'determine if we select a user from an active dataset
        Public LeadSettingsData As LM_LeadSettings
    End Class

    ''' <summary>
    ''' Every member has an initial value or its type's default, so a new instance, or an XML
    ''' document lacking an element, yields those values once XmlSerializer has constructed the
    ''' object.
    ''' </summary>
    <Serializable()> _
    Public Class LM_LeadSettings

        Public LeadStatus As String = ""
        Public OverwriteLeadSource As Boolean = False

        Public CreateOpportunity As Boolean = False
        Public NewOppName As String = "From Lead Convert - "
        Public NewOppAppendCompanyName As Boolean = False
        Public NewOppStage As String = "" '(options are default, ... but might not work as people customize pick lists)
        Public NewOppOwner As LeadConvertOpportunityOwner = LeadConvertOpportunityOwner.leadOwner
        Public NewOppGivenCustomOwnerId As String = "" 'as we cannot point at a lookupname - need to do this programtically in the scenario
        Public NewOpCloseDate As LeadConvertOppCloseDate = LeadConvertOppCloseDate.defaultUsed
        Public NewOppGivenCloseDate As Date 'not sure how to serielize a null date
        Public NewOppGivenDaysFromNow As Integer = 30

        Public NewContactOwner As LeadConvertNewContactOwnership = LeadConvertNewContactOwnership.leadOwner
        Public NewContactGivenCustomOwnerId As String 'as we cannot point at a lookupname - need to do this programtically in the scenario
        Public InactiveOwnership As LeadConvertInactiveOwner = LeadConvertInactiveOwner.currentUser
        Public InactiveOwnershipGivenOwnwerId As String 'as we cannot point at a lookupname - need to do this programtically in the scenario

        Public CreateCompletedTask As Boolean = False
        Public CreateEmailForContactOwner As Boolean = False
        Public CompletedTaskOwner As LeadConvertTaskOwner = LeadConvertTaskOwner.contactOwner 'will use task owner for now
        Public CompletedTaskGivenOwnerId As String = ""
        Public CompletedTaskSubject As String = ""
        Public CompletedTaskDescription As String = ""
        Public CompletedTaskWhatIdLink As LeadConvertWhatIdObject = LeadConvertWhatIdObject.Account 'will try and pick up the contact, account, opportunity


        Public CreateAdditionalTask As Boolean = False
        Public AdditionalTaskOwner As LeadConvertTaskOwner = LeadConvertTaskOwner.contactOwner
        Public AdditionalTaskOwnerGivenOwnerId As String = ""
        Public AdditionalTaskSubject As String = ""
        Public AdditionalTaskStatus As String = ""
        Public AdditionalTaskPriority As String = ""
        Public AdditionalTaskDueDate As String = ""
        Public AdditionalTaskSetReminder As Boolean = False
        Public AdditionalTaskDescription = ""
        Public AdditionalTaskWhatIdLink As LeadConvertWhatIdObject = LeadConvertWhatIdObject.Account

    End Class

#End Region

#Region "ReassignOwner"

    ''' <summary>
    ''' Owner reassignment scenario: the object and records to work on, an ordered list of
    ''' MatchingSteps and a FinalStep, each able to produce an owner id.
    ''' </summary>
    <Serializable()> _
    Public Class RO_Store
        Public sfdcObject As String ' the object that we are manipulating

        Public FieldsToShow As DataSet
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean 'determines output format. On expert mode a SOQL string is output
        Public WhereUseAll As Boolean
        Public TabUseWhere As Boolean

        Public KeysDataFile As String
        Public KeysDataTable As String
        Public KeysIDField As String
        Public KeysSetUserIDField As String = Nothing

        Public FinalStep As RO_FinalStore
        Public MatchingSteps() As RO_MatchStore
        ''' <summary>
        ''' MatchingStepCount is kept apart from the array; ZipRangeColumns uses it only as a gate
        ''' and then walks every element of MatchingSteps.
        ''' </summary>
        Public MatchingStepCount As Integer 'avoid counting errors
        Public ReassignObjDataSet As DataSet
        Public CreateTasksForEachChange As Boolean
        Public TaskSubject As String
        Public TaskComments As String
        Public OptionsSkipReviewStep As Boolean
        Public OptionsCreateSummeryEvent As Boolean
        Public OptionsSendSummerEmail As Boolean

        Public ErrorMessage As String = ""
        Public ShortDescription As String = ""
        Public ShowNonStandardUsers As Boolean = False

        ''' <summary>
        ''' Collects, once each, the Field of every match condition whose SelectLimit is ziprange
        ''' across all matching steps, in step and row order. Returns Nothing when MatchingStepCount
        ''' is not positive and also when no such condition exists, because the list starts as
        ''' Nothing and only grows on a find. DataTable.Select compares strings without regard to
        ''' case by default, so rows reading ZipRange match as well.
        ''' </summary>
        Public ReadOnly Property ZipRangeColumns As String()
            Get
                'will look at the where conditions and return an array of ziprange Fields
                'used to filter out the showFields so that the ziprange fields do not show
                Dim columnsList() As String = Nothing
                Dim columnCount As Integer = 0
                Dim columnName As String
                If Not MatchingStepCount > 0 Then
                    Return Nothing
                Else
                    For Each match As RO_MatchStore In MatchingSteps
                        For Each MatchStep As DataRow In match.MatchDataSet.Tables(0).Select("SelectLimit = 'ziprange'")
                            columnName = MatchStep("Field")
                            If Not util.InListArray(columnName, columnsList, False) Then
                                ReDim Preserve columnsList(columnCount)
                                columnsList(columnCount) = columnName
                                columnCount = columnCount + 1
                            End If
                        Next
                    Next
                    Return columnsList
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One reassignment matching step: conditions in the MatchDataSet table named by RO_Object, and
    ''' an owner chosen in one of three ways, a single SelectedOwnerID, round-robin over
    ''' DistributedOwnersDataSet, or a weighted random pick from it. ranNum and increment are
    ''' private, so XmlSerializer does not save them; after loading, the round-robin starts again at
    ''' the first row and a new generator is made.
    ''' </summary>
    <Serializable()> _
    Public Class RO_MatchStore

        Public MatchDataSet As DataSet
        Public UseReassignOwner As Boolean
        Public UseDistributedOwners As Boolean
        Public UseDistributeEvenly As Boolean
        Public DistributedOwnersDataSet As DataSet
        Public SelectedOwnerID As String
        Public RO_Object As String 'user or queue
        Public StepName As String
        Public ReturnError As String = ""
        Private ranNum As New Random(Now.Millisecond)
        Private increment As Integer = 0

        ''' <summary>
        ''' Reading this property changes state in the round-robin case, so each read hands out the
        ''' next owner. UseReassignOwner wins over everything, UseDistributeEvenly comes next, and
        ''' otherwise the Percentage weights decide, whether or not UseDistributedOwners is set.
        ''' </summary>
        Public ReadOnly Property getAssignedOwnerID As String
            Get
                'if evenly distributed we just iterate the rows

                If UseReassignOwner Then
                    Return SelectedOwnerID
                ElseIf UseDistributeEvenly Then
                    ' Example with three owner rows: successive reads return rows 0, 1, 2, 0, 1 as
                    ' increment runs from 0 to 4. An empty owner table makes Mod divide by zero,
                    ' which raises.
                    Dim location As Integer = increment Mod DistributedOwnersDataSet.Tables(0).Rows.Count
                    increment = increment + 1
                    Return DistributedOwnersDataSet.Tables(0).Rows(location)("UserID")
                Else
                    Dim rowNumber As Integer
                    Dim tally As Double = 0
                    Dim result As String = ""
                    ' Weighted pick: a number from 0 to 99 is compared with the running total of
                    ' Percentage. Example with weights 30, 50 and 20: a roll of 45 fails against
                    ' 30 and returns the second row, where the total reaches 80. If the weights
                    ' add up to no more than the roll, the last row is returned; an empty table
                    ' returns an empty string.
                    rowNumber = getRandom()
                    For Each Row As DataRow In DistributedOwnersDataSet.Tables(0).Rows
                        tally = tally + util.DbVarAsDouble(Row("Percentage"))
                        result = Row("UserID")
                        If rowNumber < tally Then
                            Return result
                        End If
                    Next

                    Return result
                End If
            End Get
        End Property


        ''' <summary>
        ''' Random.Next(0, 100) excludes its upper bound, so results run from 0 to 99 and each whole
        ''' percentage point of weight covers exactly one outcome.
        ''' </summary>
        Private Function getRandom() As Integer
            'returns a random number between 0 and 100
            Return ranNum.Next(0, 100)
        End Function

        ''' <summary>
        ''' Stops at the first problem and leaves its message in ReturnError, which is cleared first
        ''' so a True result leaves it empty. The order is: conditions present, each row complete, a
        ''' value where the limit needs one, numeric values numeric, then the owner choice.
        ''' </summary>
        Public Function isValid() As Boolean
            'need to check if the settings required are there - ))an expanded rule
            'at a later date we need to match the rule to the SF API valid match conditions

            ReturnError = ""

            If IsNothing(MatchDataSet) Then
                ReturnError = "No match conditions found"
                Return False
            ElseIf MatchDataSet.Tables(RO_Object).Rows.Count = 0 Then
                ReturnError = "No match conditions found"
                Return False
            Else
                'review conditions for empty field names or empty match condtions
                For Each Row As DataRow In MatchDataSet.Tables(RO_Object).Rows
                    ' Uses Or, so both Field and Match are converted and measured for every row
                    ' before deciding.
                    If util.DbVarAsString(Row("Field")).Length = 0 Or _
                    util.DbVarAsString(Row("Match")).Length = 0 Then
                        ReturnError = "Missing field or match condition"
                        Return False
                    ElseIf (util.DbVarAsString(Row("SelectLimit")).ToLower.IndexOf("value") >= 0 Or _
                    util.DbVarAsString(Row("SelectLimit")).ToLower.IndexOf("ziprange") >= 0) AndAlso util.DbVarAsString(Row("Value")).Trim.Length = 0 Then
                        'this will catch missing values too short
                        ReturnError = "Missing value for field: " & util.DbVarAsString(Row("Field"))
                        Return False
                    ElseIf Row("EditType").ToString.ToLower.Equals("numeric") Then
                        ' Only rows whose EditType is numeric in any letter case get this test,
                        ' and only once they have passed the value check above.
                        If Not util.isNumeric(util.DbVarAsString(Row("Value"))) Then
                            ReturnError = "Non numeric value (" & util.DbVarAsString(Row("Value")) & ") entered for field: " & util.DbVarAsString(Row("Field"))
                            Return False
                        End If
                    End If
                Next

                ' A Nothing id and an empty id give the same message; they are tested separately
                ' because Length on Nothing would raise.
                If UseReassignOwner Then
                    If IsNothing(SelectedOwnerID) Then
                        ReturnError = "Missing Owner assignment"
                        Return False
                    ElseIf SelectedOwnerID.Length = 0 Then
                        ReturnError = "Missing Owner assignment"
                        Return False
                    End If
                End If

                ' Only the presence of the owner DataSet is checked, not its rows or whether the
                ' percentages add up, so an empty owner table still passes.
                If UseDistributedOwners Then
                    If IsNothing(DistributedOwnersDataSet) Then
                        ReturnError = "Distributed Ownership not setup"
                        Return False
                    End If
                End If

                Return True
            End If
        End Function

    End Class

    ''' <summary>
    ''' Final reassignment step with the same three owner choices as RO_MatchStore plus further
    ''' Boolean flags; its round-robin counter and generator belong to this instance alone, apart
    ''' from those of every matching step.
    ''' </summary>
    <Serializable()> _
    Public Class RO_FinalStore

        Public UseReassignOwner As Boolean
        Public UseDistributedOwners As Boolean
        Public UseDistributeEvenly As Boolean
        Public DistributedOwnersDataSet As DataSet

        Public UseReassignOwnerGivenKeys As Boolean
        Public UseReassignCurrentOwner As Boolean = False
        Public UseDoNotReassign As Boolean

        Public SelectedOwnerID As String
        Public RO_Object As String 'user or queue
        Private ranNum As New Random(Now.Millisecond)
        Private increment As Integer = 0

        ''' <summary>
        ''' Same selection order, round-robin and weighted rules as
        ''' RO_MatchStore.getAssignedOwnerID, including the same worked numbers; each round-robin
        ''' read advances this instance's own counter.
        ''' </summary>
        Public ReadOnly Property getAssignedOwnerID As String
            Get
                'if evenly distributed we just iterate the rows

                If UseReassignOwner Then
                    Return SelectedOwnerID
                ElseIf UseDistributeEvenly Then
                    Dim location As Integer = increment Mod DistributedOwnersDataSet.Tables(0).Rows.Count
                    increment = increment + 1
                    Return DistributedOwnersDataSet.Tables(0).Rows(location)("UserID")
                Else
                    Dim rowNumber As Integer
                    Dim tally As Double = 0
                    Dim result As String = ""
                    rowNumber = getRandom()
                    For Each Row As DataRow In DistributedOwnersDataSet.Tables(0).Rows
                        tally = tally + util.DbVarAsDouble(Row("Percentage"))
                        result = Row("UserID")
                        If rowNumber < tally Then
                            Return result
                        End If
                    Next

                    Return result
                End If
            End Get
        End Property


        Private Function getRandom() As Integer
            'returns a random number between 0 and 100
            Return ranNum.Next(0, 100)
        End Function
    End Class

#End Region

#Region "Master Effect"


    ''' <summary>
    ''' Holds one saved tree per operation as TreeNodeData, so complete node trees, with their check
    ''' and expand states, can be written by XmlSerializer and rebuilt later.
    ''' </summary>
    <Serializable()> _
    Public Class MassEffectNodes

        Public InsertNode As TreeNodeData
        Public UpdateNode As TreeNodeData
        Public DeleteNode As TreeNodeData
        Public UpsertNode As TreeNodeData
        Public ExportNode As TreeNodeData
        Public UndeleteNode As TreeNodeData
        ''' <summary>
        ''' ApiVersion starts at 0, which is also the value after loading a document that lacks the
        ''' element.
        ''' </summary>
        Public ApiVersion As Double = 0

    End Class

    ''' <summary>
    ''' Storable copy of a tree node and, through Nodes, of its whole subtree. As a Structure it is
    ''' copied on assignment, but its Nodes array and Tag are references that the copies share.
    ''' </summary>
    <Serializable()> _
    Public Structure TreeNodeData
        Public Text As String
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
        Public Checked As Boolean
        Public Expanded As Boolean
        Public Tag As Object
        Public Nodes() As TreeNodeData
        Public BackColor As Color
        Public ExternalId As Boolean

        ''' <summary>
        ''' Copies the display state of a standard TreeNode, then recurses into each child so the
        ''' array keeps the child order; a leaf leaves Nodes as Nothing. ExternalId is always False
        ''' from this source.
        ''' </summary>
        Public Sub New(ByVal node As TreeNode)
            Me.Text = node.Text
            Me.ImageIndex = node.ImageIndex
            Me.SelectedImageIndex = node.SelectedImageIndex
            Me.Checked = node.Checked
            Me.Expanded = node.IsExpanded
            Me.BackColor = node.BackColor

            Me.ExternalId = False

            ' The Tag is kept only when its runtime type is marked serializable, as
            ' Type.IsSerializable reports; otherwise Tag stays Nothing and the rebuilt node has no
            ' tag.
            If Not node.Tag Is Nothing AndAlso node.Tag.GetType().IsSerializable = True Then
                Me.Tag = node.Tag
            End If

            'Add this node's children:
            'first the ChildNodes collection - they are already TreeNodes
            If node.Nodes.Count <> 0 Then
                ReDim Me.Nodes(node.Nodes.Count - 1)
                For i As Integer = 0 To node.Nodes.Count - 1
                    Me.Nodes(i) = New TreeNodeData(node.Nodes(i))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same copy for the list control's TreeNode, which also takes BackColor from NormalStyle
        ''' and sets ExternalId whenever the state image index is 0 or more.
        ''' </summary>
        Public Sub New(ByVal node As LidorSystems.IntegralUI.Lists.TreeNode)
            Me.Text = node.Text
            Me.ImageIndex = node.ImageIndex
            Me.SelectedImageIndex = node.SelectedImageIndex
            Me.Checked = node.Checked
            Me.Expanded = node.IsExpanded
            Me.BackColor = node.NormalStyle.BackColor

            If node.StateImageIndex >= 0 Then
                Me.ExternalId = True
            Else
                Me.ExternalId = False
            End If
            If Not node.Tag Is Nothing AndAlso node.Tag.GetType().IsSerializable = True Then
                Me.Tag = node.Tag
            End If

            'Add this node's children:
            'first the ChildNodes collection - they are already TreeNodes
            If node.Nodes.Count <> 0 Then
                ReDim Me.Nodes(node.Nodes.Count - 1)
                For i As Integer = 0 To node.Nodes.Count - 1
                    Me.Nodes(i) = New TreeNodeData(node.Nodes(i))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds a standard TreeNode tree depth first, adding children in array order; BackColor
        ''' and ExternalId are not applied to this node type.
        ''' </summary>
        Public Function ToTreeNode() As TreeNode
            Dim n As New TreeNode(Me.Text, Me.ImageIndex, Me.SelectedImageIndex)
            n.Checked = Me.Checked
            n.Tag = Me.Tag
            If Me.Expanded Then
                n.Expand()
            End If

            If Not Me.Nodes Is Nothing Then
                If Me.Nodes.Length <> 0 Then
                    For i As Integer = 0 To Me.Nodes.Length - 1
                        n.Nodes.Add(Me.Nodes(i).ToTreeNode)
                    Next
                End If
            End If
            Return n
        End Function
        ''' <summary>
        ''' Rebuilds the list control's node tree, setting SortTag to the node text and BackColor
        ''' through NormalStyle. ExternalId comes back as state image index 8 whatever index the
        ''' saved node had, so a round trip keeps only whether a state image was present.
        ''' </summary>
        Public Function ToLidorTreeNode() As LidorSystems.IntegralUI.Lists.TreeNode
            Dim n As New LidorSystems.IntegralUI.Lists.TreeNode(Me.Text)
            n.ImageIndex = Me.ImageIndex
            n.SelectedImageIndex = Me.SelectedImageIndex
            n.Checked = Me.Checked
            n.Tag = Me.Tag
            n.SortTag = Me.Text
            n.NormalStyle.BackColor = Me.BackColor
            If Me.ExternalId Then
                n.StateImageIndex = 8
            End If
            If Me.Expanded Then
                n.Expand()
            End If
            If Me.Nodes Is Nothing OrElse Me.Nodes.Length = 0 Then
                Return n
            End If

            For i As Integer = 0 To Me.Nodes.Length - 1
                n.Nodes.Add(Me.Nodes(i).ToLidorTreeNode)
            Next
            Return n

        End Function
    End Structure

    ''' <summary>
    ''' A named rule set for one object type; MasterRulesDataSet rows carry field, match, value,
    ''' score and FieldLimit columns. FieldList reads the table named by ObjectType, while
    ''' ScenarioDescription, maxFieldLength and SameRule read the first table, so the two agree only
    ''' when that is the same table.
    ''' </summary>
    <Serializable()> _
    Public Class MasterRules
        Public UseScoreDelta As Boolean = False
        Public ScoreDelta As Integer = 1
        Public ObjectType As String
        Public RuleName As String
        Public MasterRulesDataSet As DataSet
        ''' <summary>
        ''' m_FieldListCount starts at -1 to mean not yet built, since 0 is a valid count; both
        ''' private fields are left out of serialization, so the list is rebuilt on first use after
        ''' loading.
        ''' </summary>
        Private m_FieldListCount As Integer = -1
        Private m_FieldList() As String = Nothing

        ''' <summary>
        ''' Collects the distinct field names the rules refer to: the field cell unless empty,
        ''' record or starting with calc_, and the FieldLimit cell unless empty or the {FIELD}
        ''' placeholder. Example: rows (Name, empty), (record, BillingCity) and (calc_x, Name) give
        ''' Name then BillingCity, the last Name being found already listed.
        ''' </summary>
        Public Sub getFieldList()
            Dim f As String

            m_FieldListCount = 0

            For Each r As DataRow In MasterRulesDataSet.Tables(ObjectType).Rows
                f = util.DbVarAsString(r("field"))
                If Not f.ToLower.Equals("record") AndAlso f.Length > 0 AndAlso Not util.InListArray(f, m_FieldList, False) AndAlso Not f.ToLower.StartsWith("calc_") Then
                    ReDim Preserve m_FieldList(m_FieldListCount)
                    m_FieldList(m_FieldListCount) = f
                    m_FieldListCount += 1
                End If

                f = util.DbVarAsString(r("FieldLimit"))
                If f.Length > 0 AndAlso Not util.InListArray(f, m_FieldList, False) AndAlso Not f.Equals("{FIELD}") Then
                    ReDim Preserve m_FieldList(m_FieldListCount)
                    m_FieldList(m_FieldListCount) = f
                    m_FieldListCount += 1
                End If
            Next
        End Sub

        ''' <summary>
        ''' Builds on first read; when no row yields a field the array stays Nothing, so Nothing is
        ''' returned and the build runs again on the next read.
        ''' </summary>
        Public ReadOnly Property FieldList() As String()
            Get
                If IsNothing(m_FieldList) Then
                    getFieldList()
                End If
                Return m_FieldList
            End Get

        End Property

        ''' <summary>
        ''' Also builds on first read, with -1 as the not-yet-built marker; once built it returns
        ''' how many names were added.
        ''' </summary>
        Public ReadOnly Property FieldListCount() As Integer
            Get
                If m_FieldListCount < 0 Then
                    getFieldList()
                End If
                Return m_FieldListCount
            End Get
        End Property

        ''' <summary>
        ''' Produces a readable summary: header lines, then one column each for field, match, value
        ''' and score, every column as wide as its longest cell, at least five characters, plus two.
        ''' Example: a longest field cell of AnnualRevenue (13 characters) gives width 15, so the
        ''' heading Field is padded with underscores to 15 and each field cell is left-aligned by
        ''' the format {0,-15}.
        ''' </summary>
        Public ReadOnly Property ScenarioDescription() As String
            Get
                Dim SD As New System.Text.StringBuilder
                Dim fLength As Integer = Me.maxFieldLength("field", 5) + 2
                Dim mLength As Integer = Me.maxFieldLength("match", 5) + 2
                Dim vLength As Integer = Me.maxFieldLength("value", 5) + 2
                Dim sLength As Integer = Me.maxFieldLength("score", 5) + 2
                Dim fString As String = "{0,-" + fLength.ToString + "}"
                Dim mString As String = "{0,-" + mLength.ToString + "}"
                Dim vString As String = "{0,-" + vLength.ToString + "}"
                Dim sString As String = "{0,-" + sLength.ToString + "}"

                SD.AppendLine("Rulename: " & Me.RuleName)
                SD.AppendLine("Object Type: " & Me.ObjectType)
                SD.AppendLine("Use score delta: " & Me.UseScoreDelta.ToString)
                SD.AppendLine("ScoreDelta: " & Me.ScoreDelta.ToString)
                SD.AppendLine("Rules:")
                SD.Append(vbCrLf)
                SD.Append(("Field").PadRight(fLength, "_"c))
                SD.Append(("Match").PadRight(mLength, "_"c))
                SD.Append(("Value").PadRight(vLength, "_"c))
                SD.Append(("Score").PadRight(sLength, "_"c))

                ' Each row starts with its own line break, so the text ends without one.
                For Each r As DataRow In MasterRulesDataSet.Tables(0).Rows
                    SD.Append(vbCrLf)
                    SD.Append(String.Format(fString, r("field")))
                    SD.Append(String.Format(mString, r("match")))
                    SD.Append(String.Format(vString, r("value")))
                    SD.Append(String.Format(sString, r("score")))
                Next

                Return SD.ToString
            End Get
        End Property

        ''' <summary>
        ''' Starts from minValue, so an empty table returns minValue; each cell is measured after
        ''' util.DbVarAsString converts it.
        ''' </summary>
        Private Function maxFieldLength(ByVal fName As String, Optional ByVal minValue As Integer = 0) As Integer
            'finds the max length of the bit of data held in the field name string
            Dim maxl As Integer = minValue
            For Each r As DataRow In MasterRulesDataSet.Tables(0).Rows
                maxl = Math.Max(maxl, util.DbVarAsString(r(fName)).Length)
            Next
            Return maxl
        End Function


        ''' <summary>
        ''' Default property, so mr(other) reads as a comparison: True only when both score flags,
        ''' ObjectType, RuleName and the first rule tables all match, tested in that order with an
        ''' early False. ObjectType and RuleName must be set on this instance, since Equals is
        ''' called on them.
        ''' </summary>
        Default Public ReadOnly Property SameRule(ByVal testMr As MasterRules) As Boolean
            Get
                If Not Me.UseScoreDelta.Equals(testMr.UseScoreDelta) Then
                    Return False
                End If
                If Not Me.ScoreDelta.Equals(testMr.ScoreDelta) Then
                    Return False
                End If
                If Not Me.ObjectType.Equals(testMr.ObjectType) Then
                    Return False
                End If
                If Not Me.RuleName.Equals(testMr.RuleName) Then
                    Return False
                End If
                If Not util.AreDataTablesTheSame(Me.MasterRulesDataSet.Tables(0), testMr.MasterRulesDataSet.Tables(0)) Then
                    Return False
                End If
                Return True
            End Get
        End Property
    End Class

#End Region

#Region "Field Rules"
    'The storage classes
    <Serializable()> _
    Public Class MasterFieldRules
        ''' <summary>
        ''' FieldRuleDataSet holds a rules table named by ObjectType plus optional score tables
        ''' whose names start with scoretable_, which rules refer to through their ScoreTableName
        ''' column.
        ''' </summary>
        Public ObjectType As String = ""
        Public RuleName As String = ""
        Public Description As String = ""
        Public FieldRuleDataSet As DataSet
        ''' <summary>
        ''' _mFieldRuleError is written only by AreRulesValid when fields are missing; the two name
        ''' strings label the two sides in CompareRulesDataSet messages. As private fields none of
        ''' them is serialized.
        ''' </summary>
        Private _mFieldRuleError As String = ""
        Private _mPrimaryName As String = "loaded scenario"
        Private _mCompareName As String = "file scenario"


        Public ReadOnly Property FieldRuleError() As String
            Get
                Return _mFieldRuleError
            End Get
        End Property

        ''' <summary>
        ''' Default property taking the object's metadata table. Gathers every name absent from
        ''' metaData among the rules' Field column, the value column of rules with RuleId 6, 7 or
        ''' 10, and the fields of each score table the rules name. Returns False with those names
        ''' listed in FieldRuleError, or True when none is missing.
        ''' </summary>
        Default ReadOnly Property AreRulesValid(ByVal metaData As DataTable) As Boolean
            'runs down the list of fields in the fieldRuleDataSet and returns the number of fields that do not exist
            Get

                Dim missingFields As New ArrayList
                ' Keys compare without regard to case, so Email in the rules matches EMAIL in the
                ' metadata; Hashtable.Add raises on a repeated key, so metaData must not list a
                ' field twice under any casing.
                Dim sfFields As New Hashtable(StringComparer.OrdinalIgnoreCase)

                For Each r As DataRow In metaData.Rows
                    Call sfFields.Add(r("Field"), r("Field"))
                Next

                For Each r As DataRow In Me.FieldRuleDataSet.Tables(ObjectType).Rows
                    If Not sfFields.ContainsKey(r("Field")) Then
                        missingFields.Add(r("Field"))
                    End If
                Next

                'we also need to review the conditions for fields for rule ids 6,7,10 and scoreTables to see if they are valid
                For Each r As DataRow In Me.FieldRuleDataSet.Tables(ObjectType).Select("RuleId IN (6,7,10)")
                    If Not sfFields.ContainsKey(r("value")) Then
                        missingFields.Add(r("value"))
                    End If
                Next

                'the score table fields
                For Each t As DataTable In Me.FieldRuleDataSet.Tables
                    If t.TableName.ToLower.StartsWith("scoretable_") Then
                        ' A score table is checked only when some rule names it in ScoreTableName;
                        ' unnamed score tables are ignored here, though FieldToDownload includes
                        ' them.
                        If Me.FieldRuleDataSet.Tables(ObjectType).Select("ScoreTableName = '" & t.TableName & "'").Length > 0 Then
                            For Each f As String In getFieldList(t)
                                If Not sfFields.ContainsKey(f) Then
                                    ' A dotted name not found as a metadata field is treated as a
                                    ' lookup path and passed to
                                    ' util.getMetaFieldVariableExtended2, and only an empty result
                                    ' counts it as missing; a plain name not in the set is missing
                                    ' at once.
                                    If f.Contains(".") Then
                                        'a lookup
                                        If util.getMetaFieldVariableExtended2(metaData, f, "field").Equals("") Then
                                            missingFields.Add(f)
                                        End If
                                    Else
                                        missingFields.Add(f)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

                If missingFields.Count > 0 Then
                    Me._mFieldRuleError = "The following fields are defined in the rules but do not exist on salesforce: "
                    For Each f As String In missingFields
                        Me._mFieldRuleError += f + ", "
                    Next
                    ' Drops the final comma and space. Example: missing Fax and Rating give the
                    ' message ending in Fax, Rating.
                    Me._mFieldRuleError = Me._mFieldRuleError.Substring(0, Me._mFieldRuleError.Length - 2)
                    Return False
                End If
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Equal when ObjectType, RuleName and Description match and every table of this DataSet
        ''' exists in testMr with the same contents by util.AreDataTablesTheSame. Tables present
        ''' only in testMr are never visited, so the test is one-sided.
        ''' </summary>
        Public ReadOnly Property SameRule(ByVal testMr As MasterFieldRules) As Boolean

            Get
                If Not Me.ObjectType.Equals(testMr.ObjectType) Then
                    Return False
                End If
                If Not Me.RuleName.Equals(testMr.RuleName) Then
                    Return False
                End If
                If Not Me.Description.Equals(testMr.Description) Then
                    Return False
                End If

                For Each t As DataTable In Me.FieldRuleDataSet.Tables
                    'compare each
                    If Not sfUtility.tabExists(testMr.FieldRuleDataSet, t.TableName) Then
                        Return False
                    Else
                        If Not util.AreDataTablesTheSame(t, testMr.FieldRuleDataSet.Tables(t.TableName)) Then
                            Return False
                        End If
                    End If
                Next

                Return True
            End Get
        End Property
        ''' <summary>
        ''' Returns, typed as Object but holding a String array, every field needed to download the
        ''' records without repeats in any letter case: id, then lastmodifieddate, createddate and
        ''' ownerid when the object has them, fields of rules with RuleId 3 or more or with
        ''' UpdateIfEmpty or MergeData set, names held in Value by rules 6, 7 and 10, and all score
        ''' table fields. The order follows the Hashtable's keys, not insertion, so no position in
        ''' the result can be relied on.
        ''' </summary>
        Public ReadOnly Property FieldToDownload() As Object
            'the function returns an array of fields used in the field rule set. Only required for those fields
            'that we can use for updates as ID errors will be handled elsewhere
            'we add an Id field, lastmodified and createddate field
            Get

                Dim fields As New Hashtable(StringComparer.OrdinalIgnoreCase) 'a hashtable so we do not get dupes
                Dim rString() As String = Nothing

                fields.Add("id", "id")
                If util.MetaFieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(ObjectType), "lastmodifieddate") Then
                    fields.Add("lastmodifieddate", "lastmodifieddate")
                End If
                If util.MetaFieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(ObjectType), "createddate") Then
                    fields.Add("createddate", "createddate")
                End If
                If util.MetaFieldExists(StartupGlobals.DTGlobalMetaData.MetaDataTable(ObjectType), "ownerid") Then
                    fields.Add("ownerid", "ownerid")
                End If

                'the flag fields - we exclude any records not requiring an update as the download data is used to
                'pre-populate the fields during a data load - ownerid is included as we need that for security checking
                For Each r As DataRow In Me.FieldRuleDataSet.Tables(ObjectType).Select("(RuleId >=3) OR UpdateIfEmpty or MergeData")
                    ' Contains on a Hashtable is the same key test as ContainsKey, so the
                    ' case-insensitive comparer applies and Email is skipped when email is already
                    ' present.
                    If Not fields.Contains(r("Field")) Then
                        fields.Add(r("Field").ToString, r("Field").ToString)
                    End If
                Next

                'to this we need to add any extra fields used in the conditions
                For Each r As DataRow In Me.FieldRuleDataSet.Tables(ObjectType).Select("Value <> '' AND RuleId in (6,7,10)")
                    ' Only non-empty Value cells are taken, so a rule 6, 7 or 10 row without a
                    ' value adds nothing.
                    If Not fields.Contains(r("Value")) Then
                        fields.Add(r("Value").ToString, r("Value").ToString)
                    End If
                Next

                Dim ScoreFields() As String
                For Each t As DataTable In Me.FieldRuleDataSet.Tables
                    ' Every table whose name starts with scoretable_ contributes, whether or not a
                    ' rule names it.
                    If t.TableName.ToLower.StartsWith("scoretable_") Then
                        ScoreFields = getFieldList(t)
                        'get a list of fields from the score table
                        If Not IsNothing(ScoreFields) Then
                            For Each s As String In ScoreFields
                                If Not fields.Contains(s) Then
                                    fields.Add(s, s)
                                End If
                            Next
                        End If
                    End If
                Next

                ' Sized from the key count; the table is never empty here because id is always
                ' added first.
                ReDim rString(fields.Count - 1)
                fields.Keys.CopyTo(rString, 0)
                Return rString
            End Get
        End Property

        ''' <summary>
        ''' Passed a score table returns an array of fields
        ''' </summary>
        ''' <param name="scoreTable">DataTabel - a table holding a score table format</param>
        ''' <returns>String() - a list of fields used in the score table</returns>
        ''' <remarks>added 2.2 - 5.22.08</remarks>
        Private Function getFieldList(scoreTable As DataTable) As String()
            Dim f As String
            Dim fieldCount As Integer = 0
            Dim fields() As String = Nothing

            ' Same filter as MasterRules.getFieldList but without removing repeats, so a field
            ' used twice appears twice; FieldToDownload removes them through its Hashtable.
            ' Returns Nothing when no row qualifies.
            For Each r As DataRow In scoreTable.Rows
                f = util.DbVarAsString(r("field"))
                If Not f.ToLower.Equals("record") AndAlso f.Length > 0 AndAlso Not f.ToLower.StartsWith("calc_") Then
                    ReDim Preserve fields(fieldCount)
                    fields(fieldCount) = f
                    fieldCount += 1
                End If

                f = util.DbVarAsString(r("FieldLimit"))
                If f.Length > 0 AndAlso Not f.Equals("{FIELD}") Then
                    ReDim Preserve fields(fieldCount)
                    fields(fieldCount) = f
                    fieldCount += 1
                End If
            Next

            Return fields
        End Function


        'used to compare two MasterRules
        Public ReadOnly Property CompareRulesDataSet(ByVal compareFieldRule As MasterFieldRules) As DataSet
            Get
                ' Returns Nothing when SameRule finds no difference; otherwise returns a DataSet
                ' whose Compare table lists each difference as Field, Item, ValuePrim for this
                ' instance and ValueComp for compareFieldRule. Fields are compared one by one in
                ' sorted lowercase order, then the score tables. compareFieldRule must hold a
                ' table named by this instance's ObjectType.
                If Me.SameRule(compareFieldRule) Then Return Nothing

                Dim dt As DataTable
                Dim uRows() As DataRow
                Dim pRows() As DataRow
                Dim compareDataSet As DataSet
                Dim nRow As DataRow

                Dim fieldRuleValueArray As New FieldRulesData
                Dim fieldsToCompare() As String

                compareDataSet = BuildCompareDataSet()
                dt = compareDataSet.Tables("Compare")

                Dim pTable As DataTable = Me.FieldRuleDataSet.Tables(ObjectType)
                Dim uTable As DataTable = compareFieldRule.FieldRuleDataSet.Tables(ObjectType)

                ' allFields lists every field of both rule tables once, lowercased; the lookups
                ' below still find mixed-case names because DataTable.Select compares strings
                ' without regard to case unless the table's CaseSensitive is set.
                Dim allFields As New ArrayList
                'need to compare field by field
                For Each r As DataRow In pTable.Rows
                    allFields.Add(r("Field").ToString.ToLower)
                Next
                For Each r As DataRow In uTable.Rows
                    If Not allFields.Contains(r("Field").ToString.ToLower) Then
                        allFields.Add(r("Field").ToString.ToLower)
                    End If
                Next

                'sort the field names so that they can be used to create the difference table in order
                allFields.Sort()
                'now we have a list of fields that needs to be matched up against each other
                For Each f As String In allFields
                    ' uRows comes from this instance's table and pRows from compareFieldRule's, so
                    ' an empty uRows means the field exists only in the compared rules, and each
                    ' missing-field row copies the name from whichever side has it.
                    uRows = pTable.Select("Field = '" & f & "'")
                    pRows = uTable.Select("Field = '" & f & "'")

                    If uRows.Length = 0 Then
                        'field does not exist in the preferred dataset - so add - need to use unused column
                        nRow = dt.NewRow()
                        nRow("Field") = pRows(0)("Field") 'need to get the field name from the next row
                        nRow("Item") = "Field missing in " & Me._mPrimaryName
                        dt.Rows.Add(nRow)
                    ElseIf pRows.Length = 0 Then
                        'field does not exist in the compare against dataset - so add - need to use unused column
                        nRow = dt.NewRow()
                        nRow("Field") = uRows(0)("Field") 'need to get the field name from the uRow
                        nRow("Item") = "Field missing in " & Me._mCompareName
                        dt.Rows.Add(nRow)
                    Else
                        'at this point field exists in both so we compare each element of the fieldrule for differences
                        'each property is added to the difference table
                        fieldsToCompare = {"Value", "RuleId", "UpdateIfEmpty", "MergeData", "OverWriteData", "ScoreTableName", "ScoreDelta"}
                        'elements to check 
                        If Not util.AreDataRowsTheSame(pRows(0), uRows(0), fieldsToCompare) Then
                            'something has changed in an element so lets review all elements
                            For Each f2 As String In fieldsToCompare
                                'we need to make a text version of the element
                                If Not uRows(0)(f2).Equals(pRows(0)(f2)) Then
                                    ' Each differing element among the seven compared gets its own
                                    ' row. Example: a field whose RuleId and ScoreDelta both
                                    ' differ yields two rows, Rule and Score Delta, with the rule
                                    ' numbers replaced by FieldRulesData's Rule text.
                                    nRow = dt.NewRow()
                                    nRow("Field") = uRows(0)("Field") 'need to get the field name from the uRow
                                    Select Case f2.ToLower
                                        Case "ruleid"
                                            nRow("Item") = "Rule"
                                            nRow("ValuePrim") = fieldRuleValueArray.Item(uRows(0)(f2)).Rule
                                            nRow("ValueComp") = fieldRuleValueArray.Item(pRows(0)(f2)).Rule
                                        Case "value"
                                            ' The Value row's label is built from the rule text of
                                            ' this instance's RuleId.
                                            nRow("Item") = fieldRuleValueArray.Item(uRows(0)("RuleId")).Rule + " Value"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case "updateifempty"
                                            nRow("Item") = "Update If Empty"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case "mergedata"
                                            nRow("Item") = "Merge"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case "overwritedata"
                                            nRow("Item") = "Overwrite"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case "scoretablename"
                                            nRow("Item") = "Score Table"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case "scoredelta"
                                            nRow("Item") = "Score Delta"
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                        Case Else
                                            nRow("Item") = f2
                                            nRow("ValuePrim") = uRows(0)(f2)
                                            nRow("ValueComp") = pRows(0)(f2)
                                    End Select
                                    dt.Rows.Add(nRow)
                                End If
                            Next
                        End If
                    End If
                Next


                ' Only tables whose names start with scoretable are compared, and only from this
                ' side, so a score table that exists only in compareFieldRule produces no row.
                For Each scoreTable As DataTable In Me.FieldRuleDataSet.Tables
                    If scoreTable.TableName.ToLower.StartsWith("scoretable") Then
                        If sfUtility.tabExists(compareFieldRule.FieldRuleDataSet, scoreTable.TableName) Then
                            If Not util.AreDataTablesTheSame(scoreTable, compareFieldRule.FieldRuleDataSet.Tables(scoreTable.TableName)) Then
                                nRow = dt.NewRow()
                                nRow("Field") = scoreTable.TableName
                                nRow("Item") = "Score Tables are different"
                                nRow("ValuePrim") = "Click to see the differences"
                                dt.Rows.Add(nRow)
                            End If
                        Else
                            'we need to create a field to point to this table and show it doesn't exist
                            nRow = dt.NewRow()
                            nRow("Field") = "ScoreTable"
                            nRow("Item") = scoreTable.TableName & " does not exist in " & Me._mCompareName
                            dt.Rows.Add(nRow)
                        End If
                    End If
                Next

                ' AcceptChanges marks every added row unchanged, so the returned DataSet reports
                ' no pending changes.
                compareDataSet.AcceptChanges()
                Return compareDataSet
            End Get
        End Property

        ''' <summary>
        ''' Creates the empty Compare table with the four string columns Field, Item, ValuePrim and
        ''' ValueComp that CompareRulesDataSet fills.
        ''' </summary>
        Private Function BuildCompareDataSet() As DataSet
            'to make the comparison from above we need a dataset to build the difference table in

            Dim dsx As New DataSet
            Dim dtx As DataTable

            dtx = dsx.Tables.Add("Compare")

            Dim dcx As New DataColumn("Field", Type.GetType("System.String"))
            dtx.Columns.Add(dcx)

            dcx = New DataColumn("Item", Type.GetType("System.String"))
            dtx.Columns.Add(dcx)

            dcx = New DataColumn("ValuePrim", Type.GetType("System.String"))
            dtx.Columns.Add(dcx)

            dcx = New DataColumn("ValueComp", Type.GetType("System.String"))
            dtx.Columns.Add(dcx)

            dtx.AcceptChanges()
            dsx.AcceptChanges()

            Return dsx
        End Function

    End Class

#End Region

#Region "Mass Mover"

    ''' <summary>
    ''' Stores a mass change as where, set and show-field string lists that grow through the add
    ''' methods, plus transfer flags and target owners. The counters behind the add methods are
    ''' public read/write properties, so XmlSerializer saves and restores them along with the
    ''' arrays.
    ''' </summary>
    <Serializable()> _
    Public Class MassChangeData
        Private m_whereCount As Integer = 0
        Private m_setCount As Integer = 0
        Private m_showFieldCount As Integer = 0

        Public sfObject As String
        Public showFields() As String
        Public WhereOR As Boolean
        Public WhereConds() As String
        Public SetConds() As String

        Public transAccountSubObjects As Boolean
        Public transContacts As Boolean
        Public transOpenOpportunities As Boolean
        Public transClosedOpportunities As Boolean
        Public transOpenActivities As Boolean
        Public transActiveContracts As Boolean
        Public transDraftContacts As Boolean

        Public transContactsOwner As String
        Public transOpenOpportunitiesOwner As String
        Public transClosedOpportunitiesOwner As String
        Public transOpenActivitiesOwner As String
        Public transActiveContractsOwner As String
        Public transDraftContactsOwner As String

        ''' <summary>
        ''' Setting WhereCount moves where the next addWhere writes. Example: with three conditions
        ''' stored, setting it to 0 and calling addWhere once leaves WhereConds holding only the new
        ''' string, because ReDim Preserve to a smaller bound drops the rest.
        ''' </summary>
        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        Public Property SetCount() As Integer
            Get
                Return m_setCount
            End Get
            Set(ByVal Value As Integer)
                m_setCount = Value
            End Set
        End Property

        Public Property FieldCount() As Integer
            Get
                Return m_showFieldCount
            End Get
            Set(ByVal Value As Integer)
                m_showFieldCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Grows WhereConds to count plus one elements and writes at index count. Example: starting
        ''' empty, three calls fill indexes 0, 1 and 2 and leave a count of 3. Array and count stay
        ''' in step only while WhereConds is changed through this method or both are set together.
        ''' </summary>
        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve WhereConds(m_whereCount)
            WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub

        ''' <summary>
        ''' Same growth rule as addWhere, applied to SetConds and its own counter.
        ''' </summary>
        Public Sub addSet(ByVal setStr As String)
            ReDim Preserve SetConds(m_setCount)
            SetConds(m_setCount) = setStr
            m_setCount += 1
        End Sub

        ''' <summary>
        ''' Same growth rule again, for showFields and FieldCount.
        ''' </summary>
        Public Sub addShowField(ByVal fStr As String)
            ReDim Preserve showFields(m_showFieldCount)
            showFields(m_showFieldCount) = fStr
            m_showFieldCount += 1
        End Sub

    End Class
#End Region

#Region "Find IDs"
    ''' <summary>
    ''' Where conditions for finding contact ids, with the same addWhere and WhereCount growth rule
    ''' as MassChangeData, plus a mapping DataSet and flags.
    ''' </summary>
    <Serializable()> _
    Public Class FindContactIDsData
        Private m_whereCount As Integer = 0

        Public WhereOR As Boolean
        Public WhereConds() As String
        Public UseConditions As Boolean
        Public MappingData As DataSet

        Public UseAccountMapping As Boolean

        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Grows WhereConds by one and writes at the old count, as in MassChangeData.addWhere.
        ''' </summary>
        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve WhereConds(m_whereCount)
            WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub
    End Class
    ''' <summary>
    ''' Account counterpart of FindContactIDsData with the same condition list and growth rule.
    ''' </summary>
    <Serializable()> _
    Public Class FindAccountIDsData
        Private m_whereCount As Integer = 0

        Public WhereOR As Boolean
        Public WhereConds() As String
        Public UseConditions As Boolean
        Public MappingData As DataSet


        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve WhereConds(m_whereCount)
            WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub
    End Class
    ''' <summary>
    ''' Lead counterpart of FindContactIDsData with the same condition list and growth rule.
    ''' </summary>
    <Serializable()> _
    Public Class FindLeadIDsData
        Private m_whereCount As Integer = 0

        Public WhereOR As Boolean
        Public WhereConds() As String
        Public UseConditions As Boolean
        Public MappingData As DataSet

        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve WhereConds(m_whereCount)
            WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub
    End Class


#End Region

#Region "DataExport"

    ''' <summary>
    ''' Export step settings; every member is a public field, and those with initial values keep
    ''' them when a saved document lacks the element.
    ''' </summary>
    <Serializable()> _
    Public Class DataExport

        Public ObjectType As String
        Public ShortDescription As String = ""
        Public ExpertMode As Boolean 'stores the state of expert mode
        Public UseAllObjects As Boolean 'stores where conditions

        Public WhereDataSet As DataSet 'stores where conditions

        Public ExportFields() As String 'stores the fields to export

        Public CSVseparator As String = "" 'stores the state of the CSV separator for the file export
        Public AppendDate As Boolean = False 'stores the state of the date cvs filename flag
        Public AppendTime As Boolean = False 'stores the state of the time csv filename flag
        Public Encoding As String = "Default"
        Public QueryDeletedObjects As Boolean = False
        Public SaveAttachments As Boolean = False
        Public SaveAttachmentsDirectory As String = ""
        Public SaveAttachmentsFieldName As String = ""
    End Class

#End Region

#Region "Mass Change Field"
    ''' <summary>
    ''' Mass field change settings: the object, shown fields, where and set DataSets, and bulk
    ''' options whose initial values apply when a saved document lacks them.
    ''' </summary>
    <Serializable()> _
    Public Class Mc18

        Public ObjectType As String
        Public FieldsToShow As DataSet
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean 'determines output format. On expert mode a SOQL string is output
        Public SetDataSet As DataSet
        Public UpdateBlank As Boolean
        Public UpdateUnchanged As Boolean = False 'when true will update everything - when false will do a comparison and only update different fields
        Public ShortDescription As String = ""
        Public UseBulk As Boolean = False
        Public BulkBatchSize As Integer = 5000
        Public BulkUseSerial As Boolean = False
        Public BulkAllFile As Boolean = False
        Public BulkSuccessFile As Boolean = True
        Public BulkFailFile As Boolean = True


    End Class

#End Region

#Region "DuplicateRecordSet"

#End Region

#Region "Emailconnect"
    ''' <summary>
    ''' Settings for an e-mail verification step: the object, where conditions and the names of the
    ''' verification, status and date fields.
    ''' </summary>
    <Serializable()> _
    Public Class EmailConnectStore

        Public ObjectType As String
        Public VerificationField As String
        Public WhereDataSet As DataSet 'stores where conditions
        Public WhereExpertMode As Boolean 'stores the state of expert mode
        Public WhereUseCondition As Boolean 'stores where conditions
        Public VerificationStatusField As String
        Public VerificationDateField As String

    End Class
#End Region

#Region "Where Condition"
    ''' <summary>
    ''' A stand-alone where condition: the object it applies to, its rows in WhereDataSet and the
    ''' expert mode flag.
    ''' </summary>
    <Serializable()> _
    Public Class WhereConditionData

        Public WhereObject As String
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean


    End Class
#End Region

#Region "Find Ids Multi-Step"
    ''' <summary>
    ''' Multi-step id-finding scenario: where conditions, fields to show, an ordered list of
    ''' matching steps in Matches, and output options. It derives parallel field and type arrays for
    ''' display and download and caches them in private fields. DownLoadFields and DownLoadTypes are
    ''' public read/write properties, so XmlSerializer reads them while saving, which builds them
    ''' from Matches, and assigns them while loading.
    ''' </summary>
    <Serializable()> _
    Public Class FindIDsMulti

        Public objectType As String
        Public FieldsToShow As DataSet
        Public ShortDescription As String = ""
        Public useBulk As Boolean = False
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean = False
        Public WhereUseAll As Boolean = False
        Public SingleMatchPerLine As Boolean = False
        Public MultipleMatchPerLine As Boolean = False
        Public SingleMatch_OnlyWriteFirstMatch As Boolean = False
        Public SingleMatch_WriteAllMatchesFromFirstStep As Boolean = False
        Public SingleMatch_WtireAllMatchesAllSteps As Boolean = False
        Public SingleMatch_SaveFileNonMatches As Boolean = False
        Public MultiMatch_NumberOfMatches As Integer = 5
        Public MultiMatch_WriteAllMatchesFromFirstStep As Boolean = False
        Public MultiMatch_WriteAllMatchesAllSteps As Boolean = False
        Public ExportFileName As String = String.Empty
        Public ExportFile_AppendDate As Boolean = False
        Public ExportFile_AppendTime As Boolean = False

        ''' <summary>
        ''' MatchesCount is kept apart from Matches; BlankKeys sizes its array from the count but
        ''' walks every element of Matches, so the two must agree.
        ''' </summary>
        Public MatchesCount As Integer = 0
        Public Matches() As FidsMatchingStep
        Public ErrorMessage As String = ""

        ''' <summary>
        ''' Private caches, not serialized; each is Nothing until first built.
        ''' </summary>
        Private m_DownLoadFields() As String = Nothing, m_DownLoadTypes() As Integer = Nothing, m_DisplayTypes() As Integer = Nothing, m_DisplayFields() As String = Nothing


        ''' <summary>
        ''' Checks the object name, then the where conditions, then the fields to show, stopping at
        ''' the first problem with its message in ErrorMessage. When WhereUseAll is set at least one
        ''' where row is required; when it is clear the where conditions are not examined.
        ''' </summary>
        Public Function isValid() As Boolean
            'checks that valid input has been set
            ErrorMessage = ""

            If IsNothing(objectType) Then
                ErrorMessage = "No Salesforce object provided"
                Return False
            ElseIf objectType.Length = 0 Then
                ErrorMessage = "No Salesforce object provided"
                Return False
            Else
                'does it matter how many matches there are (note need to add a single field match)
                'first review the where conditions
                If Me.WhereUseAll Then
                    If IsNothing(Me.WhereDataSet) Then
                        ErrorMessage = "You are using where conditions but have not provided any conditions"
                        Return False
                    ElseIf Me.WhereDataSet.Tables(0).Rows.Count <= 0 Then
                        ErrorMessage = "You are using where conditions but have not provided any conditions"
                        Return False
                    End If
                End If

                'now check the display fields
                If IsNothing(FieldsToShow) Then
                    ErrorMessage = "You have not selected any fields to show in the output"
                    Return False
                ElseIf FieldsToShow.Tables(0).Rows.Count <= 0 Then
                    ErrorMessage = "You have not selected any fields to show in the output"
                    Return False
                End If

            End If

            Return True
        End Function

        ''' <summary>
        ''' One key per matching step, made of the step's 1-based number, an at sign and one
        ''' underscore per match row. Example: a first step with three rows gives 1@___ and a second
        ''' with one row gives 2@_. Cached on first read, so later changes to Matches are not
        ''' reflected.
        ''' </summary>
        Public ReadOnly Property BlankKeys As String()
            Get
                If Not IsNothing(m_BlankKeys) Then
                    Return m_BlankKeys
                Else
                    Dim keys(MatchesCount - 1) As String, s As String, i As Integer = 1
                    For Each step1 As FidsMatchingStep In Me.Matches
                        s = i.ToString & "@"
                        For j As Integer = 1 To step1.MatchDataSet.Tables(0).Rows.Count
                            s = s & "_"
                        Next
                        keys(i - 1) = s
                        i += 1
                    Next
                    m_BlankKeys = keys
                    Return m_BlankKeys
                End If
            End Get
        End Property
        Private m_BlankKeys() As String = Nothing

        ''' <summary>
        ''' One value per step, its number of match rows minus one, that is the upper row index, so
        ''' a three-row step gives 2. Cached like BlankKeys, and Matches must be set on the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property KeyLengths As Integer()
            Get
                If Not IsNothing(Me.m_KeyLengths) Then
                    Return m_KeyLengths
                Else
                    Dim k(UBound(Matches)) As Integer
                    Dim i As Integer = 0
                    For Each f As FidsMatchingStep In Me.Matches
                        k(i) = f.MatchDataSet.Tables(0).Rows.Count - 1
                        i = i + 1
                    Next
                    m_KeyLengths = k
                    Return m_KeyLengths
                End If
            End Get
        End Property
        Private m_KeyLengths() As Integer = Nothing

        ''' <summary>
        ''' Has no builder of its own; calling DisplayFields fills both display caches, so the types
        ''' are ready once that call returns.
        ''' </summary>
        Public ReadOnly Property DisplayTypes As Integer()
            Get
                If IsNothing(m_DisplayTypes) Then
                    Call DisplayFields()
                End If
                Return m_DisplayTypes
            End Get
        End Property

        ''' <summary>
        ''' Starts with Id and type code 5, then adds each FieldsToShow field whose Field is not
        ''' empty, in Order sequence, unless util.InListArray already finds it, with its SoapType
        ''' cell beside it. Example: rows Email (Order 1) and Id (Order 2) give Id, Email, since the
        ''' configured Id is already listed. Built once and cached together with the types.
        ''' </summary>
        Public Function DisplayFields() As String()
            If IsNothing(m_DisplayFields) Then
                Dim f() As String = {"Id"}
                Dim t() As Integer = {5}
                Dim k As Integer = 1
                For Each dr As DataRow In Me.FieldsToShow.Tables(0).Select("Field <> ''", "Order")
                    If Not util.InListArray(dr("Field"), f) Then
                        ReDim Preserve f(k)
                        ReDim Preserve t(k)
                        f(k) = dr("Field")
                        t(k) = dr("SoapType")
                        k = k + 1
                    End If
                Next
                m_DisplayTypes = t
                m_DisplayFields = f
            End If

            Return m_DisplayFields
        End Function


        ''' <summary>
        ''' Reading builds both download caches when the field cache is empty; assigning replaces
        ''' only the field list, so DownLoadTypes keeps its own value and the two can fall out of
        ''' step when set separately.
        ''' </summary>
        Public Property DownLoadFields As String()
            Get
                If IsNothing(m_DownLoadFields) Then
                    Call GetDownloadFieldsAndTypes()
                End If
                Return m_DownLoadFields
            End Get
            Set(value As String())
                m_DownLoadFields = value
            End Set
        End Property

        ''' <summary>
        ''' Same lazy build as DownLoadFields; assigning here replaces only the types.
        ''' </summary>
        Public Property DownLoadTypes As Integer()
            Get
                If IsNothing(m_DownLoadTypes) Then
                    Call GetDownloadFieldsAndTypes()
                End If
                Return m_DownLoadTypes
            End Get
            Set(value As Integer())
                m_DownLoadTypes = value
            End Set
        End Property

        ''' <summary>
        ''' Gathers Id plus each distinct MatchField across all steps, reading every step's table
        ''' named by that step's objectType, while each type comes from this scenario's objectType
        ''' metadata through util.getSoapTypeExtended. Each call rebuilds both arrays from scratch.
        ''' </summary>
        Private Sub GetDownloadFieldsAndTypes()
            Dim f() As String = {"Id"}
            Dim t() As Integer = {5}
            Dim count As Integer = 1
            For Each match As FidsMatchingStep In Me.Matches
                For Each dr As DataRow In match.MatchDataSet.Tables(match.objectType).Rows
                    If Not util.InListArray(dr("MatchField"), f) Then
                        ReDim Preserve f(count)
                        ReDim Preserve t(count)
                        f(count) = dr("MatchField").ToString
                        t(count) = util.getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(Me.objectType), dr("MatchField"))
                        count = count + 1
                    End If
                Next
            Next
            m_DownLoadFields = f
            m_DownLoadTypes = t
        End Sub


        ''' <summary>
        ''' Merges download and display lists into allFields and allTypes, download entries first,
        ''' then display fields not already present, and finally rewrites every name without a dot
        ''' to the spelling held in the object's metadata. Each undotted name must exist in that
        ''' metadata, because the first Select result is taken without a check.
        ''' </summary>
        Public Sub PopulateAllFields(ByRef allFields() As String, ByRef allTypes() As Integer)
            Dim f() As String, t() As Integer

            ' allFields and allTypes start as the cached arrays themselves; ReDim Preserve makes a
            ' new array on each append, but when no display field is appended, the rename loop
            ' below writes into the same array that DownLoadFields returns.
            allFields = Me.DownLoadFields
            allTypes = Me.DownLoadTypes

            f = Me.DisplayFields
            t = Me.DisplayTypes
            For i As Integer = 0 To f.Length - 1
                If Not util.InListArray(f(i), allFields) Then
                    ReDim Preserve allFields(allFields.Length)
                    ReDim Preserve allTypes(allTypes.Length)
                    allFields(allFields.Length - 1) = f(i)
                    allTypes(allTypes.Length - 1) = t(i)
                End If
            Next

            'add in the table part for any fields not containing a table that are in the allFields array
            For i As Integer = 0 To allFields.Length - 1
                ' DataTable.Select compares without regard to case by default, so a lowercase
                ' email is replaced by the metadata's own Field value.
                If allFields(i).IndexOf(".").Equals(-1) Then
                    'need to add the name
                    allFields(i) = StartupGlobals.DTGlobalMetaData.MetaDataTable(Me.objectType).Select("Field = '" & allFields(i) & "'")(0)("Field")
                End If
            Next
        End Sub
    End Class


    ''' <summary>
    ''' One matching step; its conditions sit in the MatchDataSet table named by objectType, one
    ''' MatchField per row.
    ''' </summary>
    <Serializable()> _
    Public Class FidsMatchingStep

        Public MatchDataSet As DataSet = Nothing
        Public StepName As String = ""
        Public StepNumber As Integer = -1
        Public objectType As String = ""

        ''' <summary>
        ''' DataSet.Copy duplicates structure and rows, so edits to the clone's conditions do not
        ''' reach the original; MatchDataSet must be set, since calling Copy on Nothing raises.
        ''' </summary>
        Public Function clone() As FidsMatchingStep
            Dim c As New FidsMatchingStep
            c.MatchDataSet = Me.MatchDataSet.Copy
            c.StepName = Me.StepName
            c.StepNumber = Me.StepNumber
            c.objectType = Me.objectType
            Return c
        End Function

        ''' <summary>
        ''' Adds up an estimated key size per match field from its metadata length and type.
        ''' Example: a string field of length 80, a boolean and a date give 80 + 4 + 10 = 94, and a
        ''' multipicklist of length 255 would add 510. Each MatchField must exist in the metadata
        ''' and its type text must parse as a fieldType name with exact letter case, or the property
        ''' raises.
        ''' </summary>
        Public ReadOnly Property KeyLength() As Integer
            'returns the length of the key based on the field sizes etc.
            Get
                Dim lng As Integer = 0
                Dim st As salesforce.Sforce.fieldType
                Dim lg As Integer
                For Each r As DataRow In Me.MatchDataSet.Tables(Me.objectType).Rows
                    With StartupGlobals.DTGlobalMetaData.MetaDataTable(Me.objectType).Select("Field = '" & r("MatchField") & "'")(0)
                        lg = .Item("length")
                        st = [Enum].Parse(GetType(salesforce.Sforce.fieldType), .Item("type"))
                    End With
                    Select Case st
                        Case salesforce.Sforce.fieldType.id, salesforce.Sforce.fieldType.[string]
                            lng += lg 'add the field length
                        Case salesforce.Sforce.fieldType.multipicklist
                            lng = lng + 2 * lg 'add twice the field length to allow for multiple picklist values in the key
                        Case salesforce.Sforce.fieldType.[boolean]
                            lng += 4 'add toobig false/true
                        Case salesforce.Sforce.fieldType.[date]
                            lng += 10 '2.4 added
                        Case salesforce.Sforce.fieldType.datetime
                            lng += 22 '2.4 match changer && fids
                        Case salesforce.Sforce.fieldType.[double], salesforce.Sforce.fieldType.int
                            lng += 10
                        Case salesforce.Sforce.fieldType.currency
                            lng += 20 '2.5.1 final (adjust from 60)
                        Case Else
                            'unknown field type - will add one phudge factor
                            lng += 200
                    End Select
                Next
                Return lng
            End Get
        End Property
    End Class


#End Region

#Region "Find Ids"
    <Serializable()> _
    Public Class FindIds
        'used to store the nodes used to populate the treeview

        Public objectType As String
        Public FieldsToShow As DataSet
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean
        Public UseAll As Boolean
        Public MappingDataSet As DataSet

    End Class
#End Region

#Region "Mass Effect"

    ''' <summary>
    ''' Saved Mass Effect scenario. ScenarioVersion starts at 2.4, so a document without that
    ''' element loads as 2.4 and its node image indexes go through MassEffectNodeSave's conversion.
    ''' </summary>
    <Serializable()> _
    Public Class MassEffectStorage

        Public Mode As String
        Public ObjectType As String
        Public NodeMapping() As MassEffectNodeSave
        Public ProcessBlank As Boolean
        Public RestoreFile As Boolean
        Public HardDelete As Boolean = False
        Public BulkMode As Boolean = False
        Public SerialBulkMode As Boolean = False
        Public BatchSize As Integer = 5000
        Public BatchCreateSuccess As Object = TriState.False
        Public BatchCreateFail As Object = TriState.False
        Public BatchCombineFile As Object = TriState.False
        Public ScenarioVersion As Double = 2.4
        Public StartIndex As Integer = -1
        Public EndIndex As Integer = -1
        Public ShortDescription As String = ""

    End Class

    <Serializable()> _
    Public Class MassEffectNodeSave

        Public FullPath As String
        Public Text As String
        Public ImageIndex As Integer
        Public ParentImageIndex As Integer
        Public Transform As String

        ''' <summary>
        ''' Default property: for a scenarioVersion above 2.4 the stored index is returned as it is,
        ''' and for 2.4 or below it is mapped by ConvertImageIndex. Example: a stored 8 gives 3 with
        ''' version 2.4 and stays 8 with version 2.5.
        ''' </summary>
        Default ReadOnly Property NewMassEffectImageIndex(ByVal scenarioVersion As Double) As Integer
            'the image index values changed from v2.4+ so passing the version allows the storage class to contain the new images
            Get
                If scenarioVersion > 2.4 Then
                    Return ImageIndex
                Else
                    Return ConvertImageIndex(ImageIndex)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same version rule applied to ParentImageIndex.
        ''' </summary>
        ReadOnly Property NewMassEffectParentImageIndex(ByVal scenarioVersion As Double) As Integer
            'the image index values changed from v2.4+ so passing the version allows the storage class to contain the new images
            Get
                If scenarioVersion > 2.4 Then
                    Return ParentImageIndex
                Else
                    Return ConvertImageIndex(ParentImageIndex)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Fixed lookup from stored to current indexes: listed keys map to the values shown, 15
        ''' maps to itself and any unlisted value passes through unchanged. Applying it to an index
        ''' that is already current changes it only when that index happens to be one of the listed
        ''' keys, such as 9 becoming 4.
        ''' </summary>
        Private Function ConvertImageIndex(ByVal idx As Integer) As Integer
            'changes the older image index values to the newer ones
            Select Case idx
                Case 8
                    Return 3
                Case 7
                    Return 2
                Case 6
                    Return 1
                Case 5
                    Return 0
                Case 11
                    Return 9
                Case 15
                    Return 15
                Case 9
                    Return 4
                Case 41
                    Return 10
                Case 40
                    Return 11
                Case 22
                    Return 14
                Case 43
                    Return 13
                Case 42
                    Return 12
                Case Else
                    Return idx
            End Select
        End Function


    End Class

#Region "MassEffectMatchNode"
#Region "simple node"
    ''' <summary>
    ''' One mapped field of a Mass Effect operation. InputIndex starts at -2; Add sets it to -1 for
    ''' constant children and to the child node's Tag for the other value children, so -2 remains
    ''' only when no such child was found.
    ''' </summary>
    Public Class MassEffectMatch
        Public IsKey As Boolean = False
        Public IsId As Boolean = False
        Public InputIndex As Integer = -2
        Public MatchField As String
        Public MatchType As Integer
        Public MatchFieldType As String
        Public ConstantValue As String
        Public MergeValue As Boolean = False
        Public UpdateIfEmpty As Boolean = False
        Public Enrichment As String = String.Empty
        Public ForeignKeyRelationship As String = String.Empty
        Public ForeignKeyObject As String = String.Empty
        Public ForeignKeyField As String = String.Empty

    End Class
#End Region

#Region "object collection"
    ''' <summary>
    ''' Keyed store of MassEffectMatch entries built on DictionaryBase, whose underlying Hashtable
    ''' rejects a repeated key. Entries come either ready-made through Add(key, item) or built from
    ''' a list-control tree node through Add(table, tNode), and KeyNode tracks the most recently
    ''' added key entry. Members that enumerate Dictionary.Values return entries in Hashtable order,
    ''' not in the order they were added.
    ''' </summary>
    Public Class MassEffectMatchCollection
        Inherits System.Collections.DictionaryBase


        ''' <summary>
        ''' Starts as an empty MassEffectMatch rather than Nothing; adding a second key entry
        ''' replaces the first, and Remove does not clear it.
        ''' </summary>
        Private _mKeyNode As New MassEffectMatch

        ''' <summary>
        ''' A missing key gives Nothing rather than raising, because the Hashtable indexer returns
        ''' Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As MassEffectMatch
            Get
                Return DirectCast(Dictionary(key), MassEffectMatch)
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing for an empty collection, otherwise the MatchField of every entry in
        ''' Hashtable order.
        ''' </summary>
        Public ReadOnly Property FieldList As String()
            Get
                Dim s As String() = Nothing
                Dim i As Integer = 0

                For Each mem As MassEffectMatch In Dictionary.Values
                    ReDim Preserve s(i)
                    s(i) = mem.MatchField
                    i += 1
                Next

                Return s
            End Get
        End Property

        Public Property KeyNode() As MassEffectMatch
            Get
                Return _mKeyNode
            End Get
            Set(ByVal value As MassEffectMatch)
                _mKeyNode = value
            End Set
        End Property


        ''' <summary>
        ''' Hashtable.Add raises on a repeated key before KeyNode is touched, so a failed add leaves
        ''' KeyNode as it was; a successful add of a key entry replaces KeyNode.
        ''' </summary>
        Public Sub Add(ByVal key As String, ByVal Item As MassEffectMatch)
            Dictionary.Add(key, Item)
            'if the node is a key the add to Keynode
            If Item.IsKey = True Then
                _mKeyNode = Item
            End If
        End Sub

        ''' <summary>
        ''' Reads the foreign key details from the tail of a reference node's text, the part from
        ''' the last opening brace. Example: text ending {Ref to:Rel/Obj via:Key} gives relationship
        ''' Rel, object Obj and field Key. All three are cleared first, so text not ending in a
        ''' brace leaves them empty; a Ref to part without a slash makes Substring raise.
        ''' </summary>
        Private Sub PopulateForeignKeys(ByRef mem As MassEffectMatch, nodeText As String)
            mem.ForeignKeyField = String.Empty
            mem.ForeignKeyObject = String.Empty
            mem.ForeignKeyRelationship = String.Empty

            If nodeText.EndsWith("}") Then
                Dim textExpression As String
                Dim refExpression As String
                Dim viaExpression As String

                textExpression = nodeText.Substring(nodeText.LastIndexOf("{"))

                ' The empty lookahead at the end of the ref pattern always succeeds, so the match
                ' stops at the first character that is neither a word character nor a slash, such
                ' as a space.
                Dim refRegex = New Regex("(?<=Ref to:)[/\w]*(?=)")
                Dim viaRegex = New Regex("(?<=via:)\w*(?=})")

                refExpression = refRegex.Match(textExpression).Value
                mem.ForeignKeyRelationship = refExpression.Substring(0, refExpression.IndexOf("/"))

                mem.ForeignKeyObject = refExpression.Substring(refExpression.IndexOf("/") + 1)

                viaExpression = viaRegex.Match(textExpression).Value
                mem.ForeignKeyField = viaExpression

            End If
        End Sub

        ''' <summary>
        ''' Builds a MassEffectMatch from a mapped field node: its Tag is the field name, looked up
        ''' in the table's metadata for the type code and type text, and its children carry the
        ''' value source. The entry is keyed by field name, so adding the same field twice raises.
        ''' </summary>
        Public Sub Add(ByVal table As String, ByRef tNode As LidorSystems.IntegralUI.Lists.TreeNode)
            Dim mem As New MassEffectMatch

            mem.MatchField = tNode.Tag
            mem.MatchType = sfUtility.getTypeFromField(StartupGlobals.DTGlobalMetaData.MetaDataTable(table), tNode.Tag, 5)
            mem.MatchFieldType = util.getMetaFieldValue(StartupGlobals.DTGlobalMetaData.MetaDataTable(table), tNode.Tag, "type")

            If tNode.Tag.ToString.ToLower.Equals("id") Then mem.IsId = True
            ' Only reference fields have their node text parsed for foreign key details; others
            ' keep the empty strings from the class.
            If mem.MatchFieldType.ToLower.Equals("reference") Then PopulateForeignKeys(mem, tNode.Text)

            If tNode.ImageIndex = 1 Then
                mem.IsKey = True
            End If
            ' Each recognised child overwrites InputIndex and ConstantValue, so the last such
            ' child wins, while MergeValue and UpdateIfEmpty are only ever set to True and stay
            ' set once any child sets them.
            For Each Node As LidorSystems.IntegralUI.Lists.TreeNode In tNode.Nodes
                Select Case Node.ImageIndex
                    Case 9 'read only 
                        mem.InputIndex = Node.Tag
                        mem.ConstantValue = ""
                    Case 10 'read only merge
                        mem.InputIndex = Node.Tag
                        mem.ConstantValue = ""
                        mem.MergeValue = True
                    Case 11 'read only updated if empty
                        mem.InputIndex = Node.Tag
                        mem.ConstantValue = ""
                        mem.UpdateIfEmpty = True
                    Case 14 'constant
                        mem.InputIndex = -1
                        mem.ConstantValue = Node.Tag
                    Case 13 'constant merge
                        mem.InputIndex = -1
                        mem.ConstantValue = Node.Tag
                        mem.MergeValue = True
                    Case 12 'constant update if empty
                        mem.InputIndex = -1
                        mem.ConstantValue = Node.Tag
                        mem.UpdateIfEmpty = True
                End Select


                'add data enrichment if present
                If Node.GetNodeCount(True) > 0 Then
                    ' Enrichment is taken from the text of a child's first grandchild, and only
                    ' when that grandchild carries image index 16.
                    If Node.Nodes(0).ImageIndex = 16 Then
                        mem.Enrichment = Node.Nodes(0).Text
                    End If
                End If
            Next

            Dictionary.Add(mem.MatchField, mem)

            'if the node is a key then add to Keynode
            If mem.IsKey Then
                _mKeyNode = mem
            End If
        End Sub

        ''' <summary>
        ''' Builds a new list on every read with one entry per match that has a foreign key object,
        ''' copying the mapped field, object, key field and relationship; an empty list comes back
        ''' when none has one.
        ''' </summary>
        Public ReadOnly Property UpsertForeignKeyControlItems As List(Of sForceDT.UpsertForeignKeyControl)
            Get
                Dim fkcol As New List(Of sForceDT.UpsertForeignKeyControl)
                Dim fkcont As sForceDT.UpsertForeignKeyControl

                For Each mem As MassEffectMatch In Dictionary.Values
                    If mem.ForeignKeyObject.Length > 0 Then
                        fkcont = New sForceDT.UpsertForeignKeyControl
                        fkcont.MappedField = mem.MatchField
                        fkcont.ForeignObject = mem.ForeignKeyObject
                        fkcont.ForeignField = mem.ForeignKeyField
                        fkcont.ForeignRelationship = mem.ForeignKeyRelationship

                        fkcol.Add(fkcont)
                    End If
                Next

                Return fkcol
            End Get
        End Property

        ''' <summary>
        ''' Removing a missing key does nothing, as Hashtable.Remove allows.
        ''' </summary>
        Public Sub Remove(ByVal key As String)
            Dictionary.Remove(key)
        End Sub

        ''' <summary>
        ''' Scans values rather than keys and compares MatchField without regard to case, so it also
        ''' finds entries whose dictionary key differs from their field name, at the cost of a full
        ''' scan.
        ''' </summary>
        Public Overloads ReadOnly Property FieldExists(ByVal fieldName As String) As Boolean
            Get
                For Each mem As MassEffectMatch In Dictionary.Values
                    If mem.MatchField.ToLower.Equals(fieldName.ToLower) Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Array of the entries in Hashtable order; Nothing, not an empty array, when the
        ''' collection is empty.
        ''' </summary>
        Public ReadOnly Property MeItems As MassEffectMatch()
            Get
                Dim m As MassEffectMatch() = Nothing
                Dim i As Integer = 0

                For Each Item As Object In Dictionary.Values
                    ReDim Preserve m(i)
                    m(i) = DirectCast(Item, MassEffectMatch)
                    i = i + 1
                Next

                Return m
            End Get
        End Property
    End Class
#End Region
#End Region
#End Region

    ''' <summary>
    ''' Bulk backup settings: which tables to export, CSV separator and encoding, and file-name date
    ''' and time flags, with the shown initial values applying when a saved document lacks them.
    ''' </summary>
    <Serializable()> _
    Public Class BulkBackupScenario

        Public ExportAll As Boolean
        Public ExportTables() As String
        Public DataBaseBackup As Boolean = True
        Public CsvSep As String = ","
        Public CsvEncoding As String = "Default"
        Public AppendDate As Boolean = False
        Public AppendTime As Boolean = False

    End Class

#Region "Lead-Contact and Lead-Account Merge"
    'We store a holding object for the Lead-Contact Merge and Lead-Account merge steps
    'these are the objects that we save to disk and store in the scenario properties as they have a smaller data
    'footprint than the full conversion step and the legacy screens can be used to populate the relevant step
    'screens

    <Serializable()> _
    Public Class Lead2ContactMerge
        Public LeadWhereDataSet As DataSet
        Public LeadUseAll As Boolean
        Public ContactWhereDataSet As DataSet
        Public ContactUseAll As Boolean
        Public ContactExpertMode As Boolean 'use to show where clause as SOQL
        Public LeadExpertMode As Boolean 'use to show where clause as SOQL

        Public LeadFieldsShow() As String
        Public ContactFieldsShow() As String
        Public MappingDataSet As DataSet
        Public DefaultContactSelect As String
        Public LeadStatus As String
        Public OverwriteLeadSource As Boolean
        Public CreateOpportunity As Boolean
        Public OpportunityName As String 'name of the opportunity to create
        Public UseCompanyName As Boolean 'append company name - so icon on master set makes sense
        Public CreateTask As Boolean
        Public TaskSubject As String 'subject of the task to be created
        Public TaskDescription As String 'description of the task to be created

        Public ShortDescription As String = ""

        ''' <summary>
        ''' Builds a new LM_LeadConvert on every read: lead and contact where settings carried
        ''' across, accounts switched off, lead and contact fields to show turned into FieldSelect
        ''' tables in listed order, exactly one contact single match using this MappingDataSet, and
        ''' a default LM_FinalMatch. LeadFieldsShow, ContactFieldsShow and DefaultContactSelect must
        ''' be set, since they are iterated or lowercased without a Nothing test.
        ''' </summary>
        Public ReadOnly Property ToLeadConversionScenario As LM_LeadConvert
            Get
                Dim LeadConversionSettings As New LM_LeadConvert
                Dim i As Integer = 0
                ' DataSets are assigned, not copied, so the scenario and this object share the
                ' same where and mapping DataSets, and rows CheckLoadFields deletes in the
                ' scenario disappear here too.
                LeadConversionSettings.LeadWhereDataSet = LeadWhereDataSet
                LeadConversionSettings.LeadWhereExpertMode = LeadExpertMode
                LeadConversionSettings.LeadWhereUseAll = LeadUseAll

                LeadConversionSettings.ContactWhereDataSet = ContactWhereDataSet
                LeadConversionSettings.ContactWhereExpertMode = ContactExpertMode
                LeadConversionSettings.ContactUseAll = ContactUseAll

                ' Contact conditions are used exactly when ContactUseAll is off, so both flags
                ' come from the one stored value.
                LeadConversionSettings.ContactUseConditions = Not ContactUseAll
                LeadConversionSettings.AccountDoNotUse = True


                LeadConversionSettings.ShortDescription = ShortDescription

                Dim fDataSet As DataSet = makeFieldDataSet()

                Dim fTable As DataTable = fDataSet.Tables("FieldSelect")
                Dim fRow As DataRow
                'first the lead fields to show
                For Each s As String In LeadFieldsShow
                    fRow = fTable.NewRow
                    fRow("Field") = s
                    fRow("Label") = util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), s, "Label")
                    fRow("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), s, "SoapType"))
                    ' Order holds the position in the stored array, from 0 upward, and
                    ' ObjectDisplayFields sorts by it, so the shown order follows LeadFieldsShow.
                    fRow("Order") = i
                    i += 1
                    fTable.Rows.Add(fRow)

                Next
                LeadConversionSettings.LeadFieldsToShow = fDataSet

                Dim fDataSet2 As DataSet = makeFieldDataSet()

                Dim fTable2 As DataTable = fDataSet2.Tables("FieldSelect")
                Dim fRow2 As DataRow
                'then the contact fields to show
                i = 0
                For Each s As String In ContactFieldsShow
                    fRow2 = fTable2.NewRow
                    fRow2("Field") = s
                    fRow2("Label") = util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Contact"), s, "Label")
                    fRow2("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Contact"), s, "SoapType"))
                    fRow2("Order") = i
                    i += 1
                    fTable2.Rows.Add(fRow2)
                Next

                LeadConversionSettings.ContactDoNotUse = False
                LeadConversionSettings.ContactFieldsToShow = fDataSet2

                Dim sMatches(0) As LM_SingleMatch

                Dim singMatch As New LM_SingleMatch
                singMatch.MatchNumber = 1
                singMatch.sfdcObject = LeadConvertMatchType.contactMatch
                singMatch.MatchName = "Match: 1 Contact Match"
                singMatch.MappingDataSet = Me.MappingDataSet
                singMatch.LeadSettingsData = New LM_LeadSettings
                singMatch.LeadSettingsData.LeadStatus = LeadStatus
                singMatch.LeadSettingsData.OverwriteLeadSource = OverwriteLeadSource
                singMatch.LeadSettingsData.CreateOpportunity = CreateOpportunity
                ' NewOppStage becomes Default only when an opportunity is wanted; otherwise it
                ' keeps its empty initial value.
                If CreateOpportunity Then
                    singMatch.LeadSettingsData.NewOppStage = "Default"
                End If
                singMatch.LeadSettingsData.NewOppName = OpportunityName
                singMatch.LeadSettingsData.NewOppAppendCompanyName = UseCompanyName


                If CreateTask Then
                    singMatch.LeadSettingsData.CreateAdditionalTask = True
                    singMatch.LeadSettingsData.AdditionalTaskStatus = "Not Started"
                    singMatch.LeadSettingsData.AdditionalTaskPriority = "Normal"
                    singMatch.LeadSettingsData.AdditionalTaskSetReminder = False
                    singMatch.LeadSettingsData.AdditionalTaskSubject = TaskSubject
                    singMatch.LeadSettingsData.AdditionalTaskDescription = TaskDescription
                    If CreateOpportunity Then
                        singMatch.LeadSettingsData.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Opportunity
                    Else
                        singMatch.LeadSettingsData.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Account
                    End If
                End If

                ' Unrecognised text leaves DefaultObjectSelection at its OldestRecord initial
                ' value.
                Select Case DefaultContactSelect.ToLower
                    Case "oldest"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
                    Case "newest"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.NewestRecord
                    Case "lastmodified"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.LastModifiedRecord
                End Select

                sMatches(0) = singMatch

                LeadConversionSettings.SingleMatches = sMatches

                Dim finalMatch As New LM_FinalMatch

                LeadConversionSettings.finalMatch = finalMatch

                Return LeadConversionSettings
            End Get
        End Property

        ''' <summary>
        ''' Creates the empty FieldSelect table with Field, Label, Order and SoapType columns;
        ''' SoapType is Int16, so the type codes assigned from util.DbVarAsInteger must fit that
        ''' range.
        ''' </summary>
        Private Function makeFieldDataSet() As DataSet
            Dim locDataSet As New DataSet
            Dim locTable As DataTable

            locTable = locDataSet.Tables.Add("FieldSelect")

            Dim locColumn As DataColumn
            locColumn = New DataColumn("Field", GetType(System.String))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("Label", GetType(System.String))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("Order", GetType(System.Double))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("SoapType", GetType(System.Int16))
            locTable.Columns.Add(locColumn)
            locTable.AcceptChanges()
            locDataSet.AcceptChanges()
            Return locDataSet
        End Function


    End Class

    <Serializable()> _
    Public Class Lead2AccountMerge
        Public LeadWhereDataSet As DataSet
        Public LeadUseAll As Boolean

        Public AccountWhereDataSet As DataSet
        Public AccountUseAll As Boolean
        Public AccountExpertMode As Boolean 'use to show where clause as SOQL
        Public LeadExpertMode As Boolean 'use to show where clause as SOQL

        Public LeadFieldsShow() As String
        Public AccountFieldsShow() As String
        Public MappingDataSet As DataSet
        Public DefaultAccountSelect As String
        Public LeadStatus As String

        Public CreateOpportunity As Boolean
        Public OpportunityName As String 'name of the opportunity to create
        Public UseCompanyName As Boolean 'append company name - so icon on master set makes sense
        Public UseAccountOwner As Boolean
        Public UseLeadOwner As Boolean
        Public UserSpecificOwner As Boolean
        Public SpecificOwnerID As String
        Public SpecificOwnerName As String
        Public CreateTask As Boolean
        Public TaskSubject As String 'subject of the task to be created
        Public TaskDescription As String 'description of the task to be created

        Public ShortDescription As String = ""

        ''' <summary>
        ''' Account counterpart of Lead2ContactMerge.ToLeadConversionScenario: contacts are switched
        ''' off, account where settings and fields carried across, and the one single match is an
        ''' account match that gives new contacts the account owner and the opportunity the contact
        ''' owner. LeadFieldsShow, AccountFieldsShow and DefaultAccountSelect must be set, for the
        ''' same reason as there.
        ''' </summary>
        Public ReadOnly Property ToLeadConversionScenario As LM_LeadConvert
            Get
                Dim LeadConversionSettings As New LM_LeadConvert
                Dim i As Integer = 0
                LeadConversionSettings.LeadWhereDataSet = LeadWhereDataSet
                LeadConversionSettings.LeadWhereExpertMode = LeadExpertMode
                LeadConversionSettings.LeadWhereUseAll = LeadUseAll

                LeadConversionSettings.AccountWhereDataSet = AccountWhereDataSet
                LeadConversionSettings.AccountWhereExpertMode = AccountExpertMode
                LeadConversionSettings.AccountUseAll = AccountUseAll

                ' Account conditions are used exactly when AccountUseAll is off.
                LeadConversionSettings.AccountUseConditions = Not AccountUseAll
                LeadConversionSettings.ContactDoNotUse = True

                LeadConversionSettings.ShortDescription = ShortDescription

                Dim fDataSet As DataSet = makeFieldDataSet()

                Dim fTable As DataTable = fDataSet.Tables("FieldSelect")
                Dim fRow As DataRow
                'first the lead fields to show
                For Each s As String In LeadFieldsShow
                    fRow = fTable.NewRow
                    fRow("Field") = s
                    fRow("Label") = util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), s, "Label")
                    fRow("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Lead"), s, "SoapType"))
                    fRow("Order") = i
                    i += 1
                    fTable.Rows.Add(fRow)

                Next
                LeadConversionSettings.LeadFieldsToShow = fDataSet

                Dim fDataSet2 As DataSet = makeFieldDataSet()

                Dim fTable2 As DataTable = fDataSet2.Tables("FieldSelect")
                Dim fRow2 As DataRow
                'then the account fields to show
                i = 0
                For Each s As String In AccountFieldsShow
                    fRow2 = fTable2.NewRow
                    fRow2("Field") = s
                    fRow2("Label") = util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Account"), s, "Label")
                    fRow2("SoapType") = util.DbVarAsInteger(util.getMetaFieldVariableExtended2(StartupGlobals.DTGlobalMetaData.MetaDataTable("Account"), s, "SoapType"))
                    fRow2("Order") = i
                    i += 1
                    fTable2.Rows.Add(fRow2)
                Next

                LeadConversionSettings.AccountDoNotUse = False
                LeadConversionSettings.AccountFieldsToShow = fDataSet2

                Dim sMatches(0) As LM_SingleMatch

                Dim singMatch As New LM_SingleMatch
                singMatch.MatchNumber = 1
                singMatch.sfdcObject = LeadConvertMatchType.accountMatch
                singMatch.MatchName = "Match: 1 Account Match"
                singMatch.MappingDataSet = Me.MappingDataSet
                singMatch.LeadSettingsData = New LM_LeadSettings
                singMatch.LeadSettingsData.LeadStatus = LeadStatus
                singMatch.LeadSettingsData.NewContactOwner = LeadConvertNewContactOwnership.accountOwner
                singMatch.LeadSettingsData.CreateOpportunity = CreateOpportunity
                If CreateOpportunity Then
                    singMatch.LeadSettingsData.NewOppStage = "Default"
                End If
                singMatch.LeadSettingsData.NewOppName = OpportunityName
                singMatch.LeadSettingsData.NewOppAppendCompanyName = UseCompanyName
                singMatch.LeadSettingsData.NewOppOwner = LeadConvertOpportunityOwner.contactOwner

                If CreateTask Then
                    singMatch.LeadSettingsData.CreateAdditionalTask = True
                    singMatch.LeadSettingsData.AdditionalTaskStatus = "Not Started"
                    singMatch.LeadSettingsData.AdditionalTaskPriority = "Normal"
                    singMatch.LeadSettingsData.AdditionalTaskSetReminder = False
                    singMatch.LeadSettingsData.AdditionalTaskSubject = TaskSubject
                    singMatch.LeadSettingsData.AdditionalTaskDescription = TaskDescription

                    If CreateOpportunity Then
                        singMatch.LeadSettingsData.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Opportunity
                    Else
                        singMatch.LeadSettingsData.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Account
                    End If
                End If


                ' As in the contact version, unrecognised text leaves the OldestRecord default.
                Select Case DefaultAccountSelect.ToLower
                    Case "oldest"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
                    Case "newest"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.NewestRecord
                    Case "lastmodified"
                        singMatch.DefaultObjectSelection = LeadConvertDefaultObjectSelection.LastModifiedRecord
                End Select

                sMatches(0) = singMatch

                LeadConversionSettings.SingleMatches = sMatches

                Dim finalMatch As New LM_FinalMatch

                LeadConversionSettings.finalMatch = finalMatch

                Return LeadConversionSettings
            End Get
        End Property

        ''' <summary>
        ''' Same FieldSelect table layout as Lead2ContactMerge builds, with the same Int16 limit on
        ''' SoapType.
        ''' </summary>
        Private Function makeFieldDataSet() As DataSet
            Dim locDataSet As New DataSet
            Dim locTable As DataTable

            locTable = locDataSet.Tables.Add("FieldSelect")

            Dim locColumn As DataColumn
            locColumn = New DataColumn("Field", GetType(System.String))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("Label", GetType(System.String))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("Order", GetType(System.Double))
            locTable.Columns.Add(locColumn)
            locColumn = New DataColumn("SoapType", GetType(System.Int16))
            locTable.Columns.Add(locColumn)
            locTable.AcceptChanges()
            locDataSet.AcceptChanges()
            Return locDataSet
        End Function

    End Class

#End Region


#Region "PowerGRID"
    ''' <summary>
    ''' Grid scenario: the object, its where conditions and shown fields, and an optional saved
    ''' column layout.
    ''' </summary>
    <Serializable()> _
    Public Class PowerGRID_Scenario
        Public sfdcObject As String
        Public WhereDataSet As DataSet
        Public WhereExpertMode As Boolean
        Public FieldsToShow As DataSet = Nothing
        Public Layout As GridLayout = Nothing
    End Class

    ''' <summary>
    ''' Column layout kept per object: ColumnDataSet holds a table for each object name with Field,
    ''' Index, Width, ReadOnly and AlvoRixField columns, and the readers below use the table named
    ''' by sfdcObject. ColumnDataSet is a public read/write property over a private field, so
    ''' XmlSerializer still saves and restores it.
    ''' </summary>
    <Serializable()> _
    Public Class GridLayout
        Private m_ColumnDataSet As New DataSet
        Public sfdcObject As String
        Public SelectionSetName1 As String = ""
        Public SelectionSetName2 As String = ""
        Public SelectionSetName3 As String = ""
        Public SelectionSetName4 As String = ""
        Public SelectionSetName5 As String = ""
        Public SortOrder() As String = Nothing
        Public CurrentSortAscending() As Boolean = Nothing

        Public Property ColumnDataSet() As DataSet
            Get
                Return m_ColumnDataSet
            End Get
            Set(ByVal dset As DataSet)
                m_ColumnDataSet = dset
            End Set
        End Property

        Public ReadOnly Property FieldToShowInOrder() As String()
            Get
                ' Rows flagged AlvoRixField are left out, and the rest are ordered by Index. No
                ' matching rows gives an empty array, because fields(-1) has no elements.
                Dim r() As DataRow = Me.ColumnDataSet.Tables(Me.sfdcObject).Select("NOT AlvoRixField", "Index")
                Dim fields(UBound(r)) As String
                For i As Integer = 0 To UBound(r)
                    fields(i) = r(i)("Field")
                Next
                Return fields
            End Get
        End Property

        ''' <summary>
        ''' Unlike FieldToShowInOrder, keeps flagged rows and instead drops rows whose Index is -1
        ''' or lower, sorting the rest by Index; no matching row gives an empty array.
        ''' </summary>
        Public ReadOnly Property AllFieldsInOrder() As String()
            Get
                Dim r() As DataRow = Me.ColumnDataSet.Tables(Me.sfdcObject).Select("index > -1", "Index")
                Dim fields(UBound(r)) As String
                For i As Integer = 0 To UBound(r)
                    fields(i) = r(i)("Field")
                Next
                Return fields
            End Get
        End Property

        ''' <summary>
        ''' Any failure, such as a missing table, no row for the field or an empty Width cell, falls
        ''' back to 100.
        ''' </summary>
        Public ReadOnly Property getWidthFromField(ByVal Field As String) As Integer
            Get
                Try
                    Return Me.ColumnDataSet.Tables(Me.sfdcObject).Select("Field = '" & Field & "'")(0)("Width")

                Catch ex As Exception
                    Return 100
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Falls back to True on any failure, so an unknown field is treated as read only.
        ''' </summary>
        Public ReadOnly Property getReadOnlyFromField(ByVal Field As String) As Boolean
            Get
                Try
                    Return Me.ColumnDataSet.Tables(Me.sfdcObject).Select("Field = '" & Field & "'")(0)("ReadOnly")

                Catch ex As Exception
                    Return True
                End Try
            End Get
        End Property

    End Class
#End Region


#Region "Standard Deduping"
    ''' <summary>
    ''' Standard deduping scenario: object, filters, master selection, field updates, merge and task
    ''' options. Four counters back the add methods and are exposed as public read/write properties,
    ''' so they are saved with their arrays and must stay equal to those arrays' lengths for the add
    ''' methods to append correctly.
    ''' </summary>
    <Serializable()> _
    Public Class STD_Scenario

        Private m_whereCount As Integer = 0
        Private m_updateFieldCount As Integer = 0
        Private m_childObjectCount As Integer = 0
        Private m_mergeFieldCount As Integer = 0
        'data members needed for Standard Deper-------------------

        Private m_ShowPortalUsers As Boolean = False 'can'return errors as it is a standard property  - will set false and check in for contact only
        Public STD_Version As Double = 1
        Public STD_DedupeObject As String
        Public STD_FieldToShow As DataSet
        Public STD_Description As String 'now a scenario short description

        'steps to configure the dedupe
        Public ShortDescription As String = ""
        Public STD_WhereOR As Boolean 'Use OR rather than AND
        Public STD_WhereConds() As String 'Strings holding the where conditions
        Public STD_Where3ExpertMode As Boolean
        Public STD_Where3DataSet As DataSet
        Public STD_UseWhere As Boolean
        Public STD_UseDataMgmnt As Boolean = False
        Public STD_DataMgmntRuleId As String = ""
        Public STD_UseDupeBlocker As Boolean = False
        Public STD_DupeBlockerScenarioId As String = ""
        Public STD_UseMastersFromFile As Boolean = False
        Public STD_MasterSlaveFile As String = ""
        Public STD_MasterSlaveTable As String = ""
        Public STD_MasterField As String = ""
        Public STD_SlaveField As String = ""

        Public STD_UseCompare As Boolean = False
        Public STD_CompareWhereDataSet As DataSet = Nothing
        Public STD_CompareWhereExpertMode As Boolean = False
        Public STD_CompareSOQL As String = ""

        'bulk api settings
        Public STD_UseBulkWhere As Boolean = False
        Public STD_UseBulkConditions As Boolean = False
        Public STD_BulkWhereExpertMode As Boolean = False
        Public STD_BulkWhereDataset As DataSet
        Public STD_BulkShowOwnerName As Boolean = False

        'mapping fields
        Public STD_MappingData As DataSet

        'steps to configure the master
        Public STD_ScoreBasedDeduping As Boolean = False
        Public STD_ScoreTarget As Integer = 0 'minimum score to qualify for deleting
        Public STD_CurrentMasterRule As String

        'update field list
        Public STD_UpdateFields() As String

        'update Child Objects
        Public STD_ChildObjects() As String

        'merge field list
        Public STD_MergeFields() As String

        'prefix info
        Public STD_Prefix As Boolean
        Public STD_PrefixField As String
        Public STD_PrefixString As String

        'Tag field
        Public STD_UseLogField As Boolean
        Public STD_LogField As String

        'ConvertLead clones
        Public STD_ReParentCloneSubs As Boolean

        'reassign step
        Public STD_OwnerReassign As DataSet 'storage for owner reassignment lookups
        Public STD_ReassignToMaster As Boolean
        Public STD_ReassignToCurrentUser As Boolean
        Public STD_KeepOwnership As Boolean

        Public STD_CampaignToMaster As Boolean

        Public STD_MergeFieldsSeparator As String

        Public STD_UseSalesForceMerge As Boolean = False
        Public STD_MergeBatchSize As Integer = -1
        Public STD_UseFieldRules As Boolean = False
        Public STD_FieldRule As String = ""

        Public STD_TaskCreateSummerTask As Boolean = False
        Public STD_TaskCreateSummerEmail As Boolean = False
        Public STD_TaskCreatePerMerge As Boolean = False
        Public STD_TaskSubject As String = "Records Merged"
        Public STD_TaskAssignToMaster As Boolean = False
        Public STD_DefaultMasterRule As MasterRules = Nothing
        Public STD_DefaultFieldRule As MasterFieldRules = Nothing

        Public STD_CheckAllTextArea As Boolean = False
        Public STD_CheckAllBoolean As Boolean = False
        Public STD_CheckAllMultiSelect As Boolean = False

        ''' <summary>
        ''' Reads True only when the stored flag is set and the dedupe object is contact in any
        ''' letter case. As a public read/write property it is serialized through this getter, so
        ''' STD_DedupeObject must be set before saving, and for other objects a stored True is saved
        ''' as False.
        ''' </summary>
        Public Property ShowPortalUsers() As Boolean
            Get
                Return (Me.STD_DedupeObject.ToLower.Equals("contact") And Me.m_ShowPortalUsers)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_ShowPortalUsers = Value
            End Set
        End Property

        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        Public Property UpdateFieldCount() As Integer
            Get
                Return m_updateFieldCount
            End Get
            Set(ByVal Value As Integer)
                m_updateFieldCount = Value
            End Set
        End Property

        Public Property childObjectCount() As Integer
            Get
                Return m_childObjectCount
            End Get
            Set(ByVal Value As Integer)
                m_childObjectCount = Value
            End Set
        End Property

        Public Property MergeFieldCount() As Integer
            Get
                Return m_mergeFieldCount
            End Get
            Set(ByVal Value As Integer)
                m_mergeFieldCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Same growth rule as MassChangeData.addWhere: resizes to the count plus one and writes at
        ''' index m_whereCount.
        ''' </summary>
        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve STD_WhereConds(m_whereCount)
            STD_WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub

        ''' <summary>
        ''' Same growth rule for STD_UpdateFields and its counter.
        ''' </summary>
        Public Sub addUpdateField(ByVal Field As String)
            ReDim Preserve STD_UpdateFields(m_updateFieldCount)
            STD_UpdateFields(m_updateFieldCount) = Field
            m_updateFieldCount += 1
        End Sub


        ''' <summary>
        ''' Same growth rule for STD_ChildObjects and its counter.
        ''' </summary>
        Public Sub addChildObject(ByVal ObjectType As String)
            ReDim Preserve STD_ChildObjects(m_childObjectCount)
            STD_ChildObjects(m_childObjectCount) = ObjectType
            m_childObjectCount += 1
        End Sub

        ''' <summary>
        ''' Same growth rule for STD_MergeFields and its counter.
        ''' </summary>
        Public Sub addMergeField(ByVal Field As String)
            ReDim Preserve STD_MergeFields(m_mergeFieldCount)
            STD_MergeFields(m_mergeFieldCount) = Field
            m_mergeFieldCount += 1
        End Sub
    End Class

    ''' <summary>
    ''' A custom merge: the ids to merge, their object type, the chosen master id and a storage
    ''' DataSet.
    ''' </summary>
    <Serializable()> _
    Public Class STD_CustomMerge

        Public STD_ObjectIDs() As String
        Public STD_OBjectType As String
        Public STD_MasterAccount As String
        Public STD_StorageSet As DataSet

    End Class

#End Region


#Region "Address Verification"

    ''' <summary>
    ''' Address verification settings with the same addWhere and WhereCount growth rule as
    ''' MassChangeData, plus country, case and task options and a mapping DataSet.
    ''' </summary>
    <Serializable()> _
    Public Class AddressVerificationData
        Private m_whereCount As Integer = 0

        Public WhereOR As Boolean
        Public WhereConds() As String
        Public UseConditions As Boolean

        Public Country As String
        Public AddressCase As String
        Public IgnoreCase As Boolean
        Public TaskUnrecognized As Boolean
        Public TaskValid As Boolean
        Public TaskFixed As Boolean
        Public USname As String
        Public CAname As String
        Public ObjectType As String
        Public MappingData As DataSet

        Public Property WhereCount() As Integer
            Get
                Return m_whereCount
            End Get
            Set(ByVal Value As Integer)
                m_whereCount = Value
            End Set
        End Property

        Public Sub addWhere(ByVal whereStr As String)
            ReDim Preserve WhereConds(m_whereCount)
            WhereConds(m_whereCount) = whereStr
            m_whereCount += 1
        End Sub
    End Class

#End Region

#Region "See Report Edit"

#End Region


#Region "multi-select Dataset"

#End Region

#End Region




End Class
