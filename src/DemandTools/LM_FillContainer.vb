''' <summary>
''' Turns each record of a query batch into match keys and hands them, keyed by record Id, to
''' ParentDictionary for comparing leads with contacts and accounts.
''' </summary>
Public Class LM_FillContainer

    Public Event Done()

    Public FillDone As Boolean = False
    Public ParentDictionary As LM_ObjectKeyStorage
    Public QResults As salesforce.Sforce.QueryResult
    Public InScenario As DTdataStore.LM_LeadConvert
    Private _mInputObjectType As LeadConvertObjectType
    ''' <summary>
    ''' Each object type gets its own blank marker, so a field that is blank on a lead and on a
    ''' contact does not give equal keys unless the mapping allows blank matches.
    ''' </summary>
    Public WriteOnly Property InputObjectType As LeadConvertObjectType
        Set(value As LeadConvertObjectType)
            _mInputObjectType = value
            Select Case _mInputObjectType
                Case LeadConvertObjectType.Contact
                    _mBlankMatchString = "CCCCC_"
                Case LeadConvertObjectType.Account
                    _mBlankMatchString = "AAAAA_"
                Case Else
                    _mBlankMatchString = "LLLLL_"
            End Select
        End Set
    End Property
    Public PullFields() As String
    Public PullTypes() As Integer = Nothing
    ''' <summary>
    ''' Lead marker is used until InputObjectType is set.
    ''' </summary>
    Private _mBlankMatchString As String = "LLLLL_"
    Public FentaLioObj As FentaLio.AlvoRix_keymatch

    Public Sub FillDataSet()

        Dim qrecord As salesforce.Sforce.sObject
        Dim singleAny() As System.Xml.XmlElement
        Dim comparer As New caseInsensitiveComparer
        Dim singleEnt As System.Collections.Specialized.ListDictionary
        singleEnt = New System.Collections.Specialized.ListDictionary(comparer)


        ' FillDone turns True only when the whole batch was read without an exception. A record
        ' whose keys cannot be built is left out by checkSingleObject and does not stop the batch.
        FillDone = False
        Try
            '--------------------------------------------------------------------
            'iterate through each object in the QueryResult result set passed in
            '--------------------------------------------------------------------
            For Each qrecord In QResults.records
                singleAny = qrecord.Any
                ' One dictionary is reused for all records, so it must be cleared before each
                ' record is loaded.
                singleEnt.Clear()
                '----------------------------------------------------------------
                'For with each object, iterate through each field value pair
                '----------------------------------------------------------------
                For fvcount = 0 To singleAny.Length - 1
                    LoadDsXData(singleEnt, singleAny(fvcount), Me.PullFields, "", Me.PullTypes)
                Next fvcount
                ' Id is taken from the sObject itself when the field list did not return it,
                ' because checkSingleObject keys its result by Id.
                If Not singleEnt.Contains("Id") Then
                    singleEnt.Add("Id", qrecord.Id)
                End If
                '----------------------------------------------------------------
                'call the funciton that compares this record to all of the others
                'in the scenario
                '----------------------------------------------------------------
                checkSingleObject(singleEnt)
            Next qrecord
            FillDone = True
            ' Done is raised only for the batch that ends the query result.
            If QResults.done Then
                RaiseEvent Done()
            End If
        Catch ex As Exception
            RaiseEvent Done()
        End Try
    End Sub


    ''' <summary>
    ''' Nested elements are flattened with a dotted prefix, so an Owner element holding Name is
    ''' stored as "Owner.Name". pullFields must hold lower-case names and pullTypes the matching
    ''' soap type at the same index.
    ''' </summary>
    Private Sub LoadDsXData(ByRef SingleEnt As System.Collections.Specialized.ListDictionary, ByRef singleAny As System.Xml.XmlElement, pullFields() As String, Optional ByVal Prefix As String = "", Optional ByVal pullTypes() As Integer = Nothing)



        'We should always try to load the core Ent namespace first
        Dim ChildPrefix As String
        If singleAny.ChildNodes.Count > 1 Then
            ChildPrefix = Prefix & singleAny.LocalName & "."
            For co = 1 To singleAny.ChildNodes.Count - 1
                LoadDsXData(SingleEnt, singleAny.ChildNodes(co), pullFields, ChildPrefix, pullTypes)
            Next co
        Else

            Dim PullIndex As Integer = Array.IndexOf(pullFields, Prefix.ToLower & singleAny.LocalName.ToLower)
            ' The first value read for a field name is kept and later ones are ignored.
            If PullIndex >= 0 And Not SingleEnt.Contains((Prefix & singleAny.LocalName)) Then
                SingleEnt.Add((Prefix & singleAny.LocalName), DbVarAsString(singleAny.InnerText, CType(pullTypes(PullIndex), salesforce.Sforce.soapType), True, "CRMfusion__Error"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one key per match criterion as "MatchNumber@piece_piece_", for example "3@X_Y_CCCCC_"
    ''' for a contact whose third mapped field is blank.
    ''' </summary>
    Private Sub checkSingleObject(ByRef singleEnt As System.Collections.Specialized.ListDictionary)
        'go through each scenario and find out which fields were pulled back
        'if there are fields pulled back for the scenario, add the key value to the ArrayList

        Dim tempFieldname As String
        Dim tempMatchString As String
        Dim TemptempKeyPiece As String
        Dim tempKey As String = String.Empty
        Dim tempBlankMatchString As Boolean
        Dim tempSingleMatchValue As String
        Dim MappingTypefilter As String = ""
        Dim masterKeys As New System.Collections.ArrayList


        Try

            If Not IsNothing(InScenario.SingleMatches) Then
                '-------------------------------------------------------------------------------------------------------
                'This object is not the SingleMatch objection looked at all of the field
                'specified in the match criteria. Once we establish what fields were specified, we check to see if
                'this object has those fields and the assocated field values.
                'IE:
                'Object Field/Value Pairs: FirstName=Bob LastName=Smith City=Boston
                'Match Fields Specified: FistName, LastName, Zip
                '-------------------------------------------------------------------------------------------------------
                For Each singleSingleMatch In InScenario.SingleMatches
                    '------------------------------------------------------------------------
                    'get the proper object type to check ("contact", "lead", "object2")
                    '------------------------------------------------------------------------
                    Select Case Me._mInputObjectType
                        ' Leads build a key for every criterion, while contacts and accounts only
                        ' build one for criteria of their own kind.
                        Case LeadConvertObjectType.Lead
                            MappingTypefilter = "LeadField"
                        Case LeadConvertObjectType.Contact
                            If Not singleSingleMatch.sfdcObject.Equals(LeadConvertMatchType.contactMatch) Then Continue For
                            MappingTypefilter = "ContactField"
                        Case LeadConvertObjectType.Account
                            If Not singleSingleMatch.sfdcObject.Equals(LeadConvertMatchType.accountMatch) Then Continue For
                            MappingTypefilter = "AccountField"
                    End Select

                    tempKey = ""
                    For Each mappingRow As DataRow In singleSingleMatch.MappingDataSet.Tables(0).Rows

                        '----------------------------------------------------------------------------------------------------
                        'if the objectType found above matches the current match criteria, look at the mapping 
                        '----------------------------------------------------------------------------------------------------
                        tempFieldname = CType(mappingRow(MappingTypefilter), String)
                        tempBlankMatchString = CType(mappingRow("BlankMatch"), Boolean)
                        tempSingleMatchValue = CType(singleEnt(tempFieldname), String)
                        If IsNothing(tempSingleMatchValue) Then tempSingleMatchValue = ""
                        ' With BlankMatch set a blank field adds just "_", so "X_Y__" on a lead
                        ' equals "X_Y__" on a contact.
                        If tempSingleMatchValue.Length = 0 And tempBlankMatchString Then 'If the field is blank and has no match, append _ to the string
                            tempKey &= "_"
                        ElseIf tempSingleMatchValue.Length = 0 Then
                            tempKey &= _mBlankMatchString                   'If the field is blank use an L to prevent erroneous matchs with short keys
                        Else
                            tempMatchString = FentaLioObj.getMapValueExtended(tempSingleMatchValue, CStr(mappingRow("MappingType")), CBool(mappingRow("Transpose")), CBool(mappingRow("Fuzzy")), CBool(mappingRow("AlphaClean")), CInt(mappingRow("FirstLetters")), "", CStr(mappingRow("RegEx")))

                            TemptempKeyPiece = tempMatchString & "_"
                            ' A value that cleaning reduced to nothing gets the type marker even
                            ' when BlankMatch is set.
                            If TemptempKeyPiece.Equals("_") Then
                                tempKey &= _mBlankMatchString                   'If the match values is blank (usually because of cleaning) use an L to prevent erroneous matchs with short keys
                            Else
                                tempKey &= TemptempKeyPiece
                            End If
                        End If

                    Next
                    masterKeys.Add(singleSingleMatch.MatchNumber.ToString & "@" & tempKey)

                Next
            End If
            ' Called even when there are no criteria, so every record is stored, possibly with an
            ' empty key list.
            ParentDictionary.AddSingleID(singleEnt("Id"), masterKeys)
        Catch ex As Exception
        End Try

    End Sub

End Class
