Public Class singleFieldRule
    Public Id As Integer                   ' the primary key of the table
    Public Rule As String                  ' name of the rule
    Public Order As Integer                ' default order to apply this one
    Public Nullable As Boolean             ' legal to have empty field
    Public Replicatable As Boolean         ' allow this field to be replicated
    Public RequireMerge As Boolean         ' they have option of 'additive merge'
    Public LimitSoapTypes() As Integer = Nothing   ' Limit this rule to the following soap types

    Public Sub New(ByRef dRow As DataRow)
        Id = CInt(dRow.Item("Id"))
        Rule = CStr(dRow.Item("Rule"))
        Order = CInt(dRow.Item("Order"))
        Nullable = CBool(dRow.Item("Nullable"))
        Replicatable = CBool(dRow.Item("Replicatable"))
        RequireMerge = CBool(dRow.Item("RequireMerge"))
        ' An empty LimitSoapTypes column leaves the array as Nothing, which
        ' ShowBasedOnSoapType treats as no limit. "3,7" gives {3, 7}, and a non-numeric entry
        ' makes CInt throw.
        Dim tmpStr As String = util.DbVarAsString(dRow.Item("LimitSoapTypes"))
        If tmpStr.Length > 0 Then
            Dim tmpArr() As String = tmpStr.Split(CChar(","))
            ReDim LimitSoapTypes(tmpArr.Length - 1)
            For i As Integer = 0 To tmpArr.Length - 1
                LimitSoapTypes(i) = CInt(tmpArr(i))
            Next
        End If
    End Sub

    Default Public ReadOnly Property ShowIfFieldNullAble(ByVal fieldNullAble As Boolean) As Boolean
        Get
            ' The rule is offered when the field itself may be empty or the rule allows empty
            ' values. A rule that is not Nullable is shown only for nullable fields.
            Return (fieldNullAble Or Nullable)
        End Get
    End Property

    Public ReadOnly Property ShowIfFieldMergeAble(ByVal fieldMergeAble As Boolean) As Boolean
        Get
            ' A rule that requires merge is shown only for fields that can be merged.
            Return (fieldMergeAble Or Not RequireMerge)
        End Get
    End Property

    Public ReadOnly Property ShowBasedOnSoapType(ByVal sType As Integer) As Boolean
        Get
            If IsNothing(LimitSoapTypes) Then
                Return True
            End If
            Return (Array.IndexOf(LimitSoapTypes, sType) >= 0)
        End Get
    End Property

    Public ReadOnly Property Clone() As singleFieldRule
        Get
            Dim retval As New singleFieldRule
            retval.Id = Id
            retval.Rule = Rule
            retval.Order = Order
            retval.Nullable = Nullable
            retval.Replicatable = Replicatable
            retval.RequireMerge = RequireMerge
            ' Arrays are reference types, so the clone shares the same LimitSoapTypes array as
            ' the original.
            retval.LimitSoapTypes = LimitSoapTypes
            Return retval
        End Get
    End Property

    Public Sub New()

    End Sub
End Class

Public Class FieldRulesData
    Inherits System.Collections.DictionaryBase

    Public Sub New()
        MyBase.New()

        Clear()

        Dim sfrItem As singleFieldRule
        Dim dRows() As DataRow
        Dim dRow As DataRow
        ' get the data and load up the dictionary
        dRows = StartupGlobals.DTGlobalPrims.FieldRulesGlobalsData.Tables("FieldData").Select("Rule <> ''", "Order")
        For Each dRow In dRows
            sfrItem = New singleFieldRule(dRow)
            ' Add also registers the lower-cased rule name. A repeated Id or a repeated name,
            ' whatever its case, throws on insert.
            Add(CInt(dRow.Item("Id")), sfrItem)   ' only add valid field rules
        Next
    End Sub

    Private NameHash As New Hashtable

    '''<summary>
    ''' this is used to hold the info as an array
    '''</summary>
    Private m_AllValues() As singleFieldRule = Nothing
    Public ReadOnly Property AllValues() As singleFieldRule()
        Get
            Dim c As Integer
            ' Built once, on first use. Rules added afterwards through Add or AddCheck do not
            ' show up here until a new FieldRulesData is made.
            If IsNothing(m_AllValues) Then
                c = 0
                Dim sfrComp As New sfrCompare()
                For Each sfrVals As singleFieldRule In Dictionary.Values
                    ReDim Preserve m_AllValues(c)
                    m_AllValues(c) = sfrVals
                    c = c + 1
                Next
                Array.Sort(m_AllValues, sfrComp)
            End If
            Return m_AllValues
        End Get
    End Property

    '''<summary>
    ''' Return object containing Rule information for the specified flags
    '''</summary>
    ''' <param name="showNullable">if false, only include rules that are nullable</param>
    ''' <param name="showMergeAble">if false, only include rules that don't require a merge</param>
    Default Public ReadOnly Property SelectValues(ByVal showNullable As Boolean, ByVal showMergeAble As Boolean, ByVal soapLimit As Integer) As Object
        Get
            Dim retVals() As singleFieldRule = Nothing
            Dim c As Integer = 0
            Dim sfrComp As New sfrCompare()
            For Each sfVal As singleFieldRule In Dictionary.Values
                ' And does not short-circuit, so all three checks run for every rule.
                If sfVal.ShowIfFieldNullAble(showNullable) And sfVal.ShowIfFieldMergeAble(showMergeAble) And sfVal.ShowBasedOnSoapType(soapLimit) Then
                    ReDim Preserve retVals(c)
                    retVals(c) = sfVal
                    c = c + 1
                End If
            Next
            If IsNothing(retVals) Then retVals = New singleFieldRule() {}
            Array.Sort(retVals, sfrComp)
            Return retVals
        End Get
    End Property

    '''<summary>
    ''' this is used to hold the info as an array containing only those fields that are set as nullable
    '''</summary>
    Private m_NonNullableValues() As singleFieldRule = Nothing
    Public ReadOnly Property NonNullableValues() As singleFieldRule()
        Get
            Dim c As Integer = 0
            If IsNothing(m_NonNullableValues) Then
                Dim sfrComp As New sfrCompare()
                For Each sfrVals As singleFieldRule In Dictionary.Values
                    ' Despite the property name, this collects rules whose Nullable flag is
                    ' set.
                    If sfrVals.Nullable Then
                        ReDim Preserve m_NonNullableValues(c)
                        m_NonNullableValues(c) = sfrVals
                        c = c + 1
                    End If
                Next
                Array.Sort(m_NonNullableValues, sfrComp)
            End If
            Return m_NonNullableValues
        End Get
    End Property

    '''<summary>
    ''' this is used to hold the info as an array containing only those fields that are set as Replicatable
    '''</summary>
    Private m_ReplicateableValues() As singleFieldRule = Nothing
    Public ReadOnly Property ReplicateableValues() As singleFieldRule()
        Get
            Dim c As Integer = 0
            If IsNothing(m_ReplicateableValues) Then
                Dim sfrComp As New sfrCompare()
                For Each sfrVals As singleFieldRule In Dictionary.Values
                    If sfrVals.Replicatable Then
                        ReDim Preserve m_ReplicateableValues(c)
                        m_ReplicateableValues(c) = sfrVals
                        c = c + 1
                    End If
                Next
                Array.Sort(m_ReplicateableValues, sfrComp)
            End If
            Return m_ReplicateableValues
        End Get
    End Property

    '''<summary>
    ''' Add a value to the dictionary
    '''</summary>
    '''<param name="Key">the dictionary Id of the rule</param>
    '''<param name="item">the field rule to add</param>
    Public Sub Add(ByVal Key As Integer, ByVal item As singleFieldRule)
        Dictionary.Add(Key, item)
        NameHash.Add(item.Rule.ToLower, Key)
    End Sub

    '''<summary>
    ''' This method will add the rule if it's not already there, or overwrite it if it's already in the dictionary
    '''</summary>
    '''<param name="Key">the dictionary Id of the rule</param>
    '''<param name="Item">the field rule to add</param>
    Public Sub AddCheck(ByVal Key As String, ByVal Item As singleFieldRule)
        ' The String key is converted to the Integer key that Add stores, so "5" and 5 are
        ' the same entry. On overwrite NameHash is not touched, so
        ' ItemByName still answers to the old rule name.
        Dim intKey As Integer = CInt(Key)
        If IsNothing(Dictionary.Item(intKey)) Then
            Dictionary.Add(intKey, Item)
            NameHash.Add(Item.Rule.ToLower, intKey)
        Else
            Dictionary.Item(intKey) = Item
        End If
    End Sub

    '''<summary>
    ''' Return our Item object. - uses unique integer Id for key
    '''</summary>
    '''<param name="Key">the dictionary Id of the rule</param>
    Public ReadOnly Property Item(ByVal Key As Integer) As singleFieldRule
        Get
            Return CType(Dictionary.Item(Key), singleFieldRule)
        End Get
    End Property

    '''<summary>
    ''' Return our Item object.  here, using the rule name
    '''</summary>
    '''<param name="NameValue">the rule name</param>
    Public ReadOnly Property ItemByName(ByVal NameValue As String) As singleFieldRule
        Get
            ' Lookup ignores case. An unknown name gives Nothing from NameHash, and indexing
            ' the Hashtable with a Nothing key throws ArgumentNullException.
            Return CType(Dictionary.Item(NameHash.Item(NameValue.ToLower)), singleFieldRule)
        End Get
    End Property
End Class
''  end of FieldRulesData class

'''<summary>
''' A IComparer class to be used in sorting the values of our field rule dictionary
'''</summary>
Public Class sfrCompare
    Implements System.Collections.IComparer

    Private AscendingConvert As Integer = 1

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim sfr1 As singleFieldRule = CType(x, singleFieldRule)
        Dim sfr2 As singleFieldRule = CType(y, singleFieldRule)
        Try
            ' Equal Order values return 0. Array.Sort is not stable, so rules that share an
            ' Order come out in no fixed sequence.
            If (sfr1.Order = sfr2.Order) Then
                Return 0
            ElseIf sfr1.Order < sfr2.Order Then
                Return -1 * AscendingConvert
            ElseIf sfr1.Order > sfr2.Order Then
                Return 1 * AscendingConvert
            End If
        Catch ex As Exception
            ' A Nothing rule reaches here through a NullReferenceException and is treated as
            ' equal.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' UseDsc flips the sign so the sort runs from the highest Order down.
    ''' </summary>
    Public Sub New(Optional ByVal UseDsc As Boolean = False)
        MyBase.New()
        If UseDsc Then
            AscendingConvert = -1
        End If
    End Sub
End Class
'' end of sorting object

Public Class IsFieldCurrent
    Public fieldName As String
    Public foundInMeta As Boolean = False
    Public foundInData As Boolean = False
    Public SoapType As Integer = 0
    Public nullable As Boolean = False
    Public showUpdateIfEmpty As Boolean = False
    Public showMergeData As Boolean = False
End Class
'' end of compare meta to field data by name

'===================================================
'  class for comparing meta data VS data table
'===================================================
Public Class LoadTableMetaCompare
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal Key As String, ByVal item As IsFieldCurrent)
        Dictionary.Add(Key.ToLower, item)
    End Sub

    Default Public ReadOnly Property Item(ByVal Key As String) As IsFieldCurrent
        Get
            Return CType(Dictionary.Item(Key.ToLower), IsFieldCurrent)
        End Get
    End Property

    Public ErrorMsg As String = ""
    Public isError As Boolean = False
    Private m_objectyType As String = ""

    Public Sub New(ByRef metaTable As DataTable, ByRef loadTable As DataTable)
        Dim newData As IsFieldCurrent

        ' create an IsFieldCurrent object for each data column.  First load all the
        ' meta columns and set the 'foundInMeta' flags, then go through the data to set 'foundInData' flags

        Dim selExpr As String = "Updateable"
        ' When encrypted data may not be viewed, encryptedstring fields are left out of the
        ' meta set, so any such field in the load table is reported by FieldsNotInMeta.
        If Not StartupGlobals.DTGlobalUserVars.ViewEncryptedData Then
            selExpr = "Updateable AND type <> 'encryptedstring'"
        End If

        ' Any failure stops the build partway and leaves the dictionary partly filled. Callers
        ' must check isError before using the results.
        Try
            m_objectyType = metaTable.TableName

            For Each mRow As DataRow In metaTable.Select(selExpr)
                newData = New IsFieldCurrent
                newData.fieldName = CStr(mRow.Item("Field"))
                newData.foundInMeta = True
                newData.SoapType = CInt(mRow.Item("SoapType"))
                newData.nullable = CBool(mRow.Item("Nullable"))
                ' Keys are lower-cased, so field matching ignores case. A field name that
                ' appears twice in the meta throws, and the error is caught into ErrorMsg.
                Add(newData.fieldName.ToLower, newData)
            Next

            ' now get the load data table, and walk through the listed columns, matching to our met columns
            For Each dRow As DataRow In loadTable.Rows
                ' Item returns Nothing when the name is absent, which sends the field to the
                ' not-in-meta branch.
                newData = Me.Item(dRow.Item("Field").ToString.ToLower) ' look for the column name in the List
                If Not IsNothing(newData) Then
                    newData.foundInData = True
                Else
                    ' didn't find it, so add it as NOT in our meta data information
                    newData = New IsFieldCurrent
                    newData.fieldName = CStr(dRow.Item("Field"))
                    newData.foundInData = True
                    Add(newData.fieldName.ToLower, newData)
                End If
            Next
        Catch ex As Exception
            ErrorMsg = ex.Message
            isError = True
        End Try
    End Sub

    ' returns a list of field names that are NOT in the meta data, but are in the data
    '   - usually a sign that the meta is out of date or somehow fubar
    ReadOnly Property FieldsNotInMeta() As String()
        Get
            ' Returns Nothing, not an empty array, when every data field is in the meta.
            Dim retString() As String = Nothing
            Dim c As Integer = 0

            For Each newData As IsFieldCurrent In Dictionary.Values
                If newData.foundInData And Not newData.foundInMeta Then
                    ReDim Preserve retString(c)
                    retString(c) = newData.fieldName
                    c += 1
                End If
            Next
            Return retString
        End Get
    End Property

    ' returns a list of field names that ARE in the meta data, but are NOT in the data yet
    ReadOnly Property FieldsNotInData() As IsFieldCurrent()
        Get
            Dim retCC() As IsFieldCurrent = Nothing
            Dim displayType As String
            Dim c As Integer = 0

            For Each newData As IsFieldCurrent In Dictionary.Values
                If Not newData.foundInData And newData.foundInMeta Then
                    displayType = StartupGlobals.DTGlobalMetaData.MetaDataTable(m_objectyType).Select("Field = '" & newData.fieldName & "'")(0).Item("DisplayType")
                    ' Merge is offered only for textarea, multipicklist and boolean fields
                    ' whose name does not contain "street".
                    If Not newData.fieldName.ToLower.Contains("street") And (displayType.ToLower.Equals("textarea") Or displayType.ToLower.Equals("multipicklist") Or displayType.ToLower.Equals("boolean")) Then newData.showMergeData = True
                    ' These flags are set on the shared stored object, so they stay set after
                    ' the call.
                    If Not newData.fieldName.ToLower.Equals("recordtypeid") Then newData.showUpdateIfEmpty = True

                    ReDim Preserve retCC(c)
                    retCC(c) = newData
                    c += 1
                End If
            Next
            Return retCC
        End Get
    End Property

End Class
'' end of compare meta to load data

Module FieldRulesDataDump
    ' table would be defined by datatable/datetime
    Public Sub FieldRulesDumpData(ByRef ruleDataTable As DataTable, ByVal rootName As String)
        Dim dataDumper As New RallaRex.DataTableExporter
        ' The log file name is made unique in the log directory, so repeated dumps with the
        ' same root do not overwrite each other.
        dataDumper.FileName = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.baseDirLogFilesFull & rootName, "csv", "")
        dataDumper.dataTable = ruleDataTable
        dataDumper.saveData()
    End Sub
End Module

'''<summary>
''' This structure is used to track master id's for each of the slave id's.  Used in Batch Lookup resolution processes
'''</summary>
Public Class FileLoadedMasters
    Public MasterStore As New Hashtable
    Public ErrorString As String = String.Empty

    Sub New()
    End Sub          'default constructor for serialization

    Public Sub Clear()
        MasterStore.Clear()
    End Sub

    Public Sub LoadStore(ByRef dSet As DataSet, ByVal dTable As String, ByVal masterField As String, ByVal slaveField As String)
        MasterStore.Clear()
        Dim mastId As String
        Dim slaveId As String

        For Each mRow As DataRow In dSet.Tables(dTable).Rows
            mastId = util.DbVarAsString(mRow.Item(masterField)).Trim
            slaveId = util.DbVarAsString(mRow.Item(slaveField)).Trim
            ' Only 15- or 18-character IDs on both sides are stored; a row with any other
            ' length, or an empty value, is skipped without an error.
            If (mastId.Length.Equals(15) Or mastId.Length.Equals(18)) And (slaveId.Length.Equals(15) Or slaveId.Length.Equals(18)) Then
                If mastId.Length.Equals(15) Then mastId = sfUtility.FixID(mastId)
                If slaveId.Length.Equals(15) Then slaveId = sfUtility.FixID(slaveId)

                ' A master always maps to itself, and the first mapping seen for an ID wins.
                ' Rows (A,B) then (C,B) leave B mapped to A, and a master first seen as a
                ' slave keeps that earlier master.
                If Not MasterStore.ContainsKey(mastId) Then MasterStore.Add(mastId, mastId)
                If Not MasterStore.ContainsKey((slaveId)) Then MasterStore.Add(slaveId, mastId)
            End If
        Next
    End Sub

    Default Public ReadOnly Property getMasterID(ByVal slaveID As String) As String
        Get
            ' Returns Nothing for an ID that was never loaded. Keys match exactly, as they
            ' were stored after the 15-character IDs went through FixID.
            Return CStr(MasterStore.Item(slaveID))
        End Get
    End Property

    Public ReadOnly Property NumberOfRecords() As Integer
        Get
            Return MasterStore.Count
        End Get
    End Property

    Public ReadOnly Property IdList() As String()
        Get
            ' With an empty store the bound is -1, which yields a zero-length array rather
            ' than Nothing.
            Dim retStr(MasterStore.Count - 1) As String
            Dim c As Integer = 0
            For Each idString As String In MasterStore.Keys
                retStr(c) = idString
                c += 1
            Next
            Return retStr
        End Get
    End Property

    Public ReadOnly Property GetFoundDuplicateClass
        Get
            Dim retClass As New FoundDuplicates
            Dim dic As IDictionaryEnumerator
            Dim valPair As DictionaryEntry

            dic = MasterStore.GetEnumerator
            While dic.MoveNext
                valPair = CType(dic.Current, DictionaryEntry)

                ' Tracks the longest ID length across all entries. Masters count too, because
                ' each master is stored as its own key.
                retClass.MaxGroupStringLength = Math.Max(retClass.MaxGroupStringLength, valPair.Key.Length)

                ' Each ID is grouped under its master, including the master itself. Hashtable
                ' order is arbitrary, so the insert order is not fixed.
                retClass.UpSert(valPair.Value, valPair.Key)
            End While
            Return retClass
        End Get
    End Property
End Class
