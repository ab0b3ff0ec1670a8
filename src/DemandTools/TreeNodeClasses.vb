' Profiles one field of a data set that comes either from a CSV file or from a VistaDB table,
' counting nulls, true and false values, distinct strings, picklist options and record type ids.
' Each range finder's constructor opens the source, walks every row, sends empty or null values to
' IncrementNullCount and other values to an UpSert or a counter, and then releases the reader or
' table. The string and picklist finders then build their result arrays in CalculateValues. Any
' exception inside the read is caught and stored in HasError and ErrorString instead of being
' thrown, so callers must check those fields before trusting the counts. The small count classes
' are the per-value entries held in the dictionaries, and each one starts at one because it is
' created the first time its value is seen.
Imports System.Collections.Generic
Imports DemandTools.DTConstants
Imports DemandTools.DTGlobals
Imports Microsoft.VisualBasic
Imports VistaDB
Imports VistaDB.DDA
Imports DataTableExport
Imports DemandTools.SharedFunctions
Imports Microsoft.VisualBasic.FileIO
Imports CDIHelpBubble

''' <summary>
''' Holds lowercased "table.field" keys read once from a text file, so a caller can ask whether a
''' field should be treated as a picklist.
''' </summary>
Public Class StringAsPicklist
    ''' <summary>
    ''' Key and value are both the lowercased line. Only the key is ever looked up.
    ''' </summary>
    Private PickHolder As New Hashtable

    Public Sub New()
        ' When the file is missing the holder stays empty, so every lookup returns False.
        If System.IO.File.Exists(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "FieldAnalyzeTreatAsPicklist.txt") Then
            Dim LocalReader As New System.IO.StreamReader(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "FieldAnalyzeTreatAsPicklist.txt")
            While LocalReader.Peek <> -1
                Dim curLine As String = LocalReader.ReadLine
                ' Skips lines starting with "#", lines whose trimmed length is 3 or less, and
                ' repeats. Because keys are lowercased first, "Account.Type" and "account.type"
                ' count as one entry.
                If Not curLine.StartsWith("#") AndAlso curLine.Trim.Length > 3 AndAlso Not PickHolder.ContainsKey(curLine.ToLower) Then
                    PickHolder.Add(curLine.ToLower, curLine.ToLower)
                End If
            End While
            LocalReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Default property, so callers write obj(table, field). Both parts are lowercased and joined
    ''' with a dot, so ("Account", "Industry") looks up "account.industry" whatever the casing of
    ''' the file or the caller.
    ''' </summary>
    Default Public ReadOnly Property ContainsField(ByVal tableName As String, ByVal fieldName As String) As Boolean
        Get
            If PickHolder.ContainsKey(tableName.ToLower & "." & fieldName.ToLower) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class

Public Class SendWhereData
    Public FieldName As String = ""
    Public OperatorText As String = ""
    Public UseText As Boolean = False
    Public Value As Double = 0
    Public GroupOrder As Integer = 1
End Class

''' <summary>
''' Tallies each distinct text value of a field in the inherited dictionary. After reading,
''' CalculateValues ranks the values that occur more than once by how often they occur.
''' </summary>
Public Class StringRangeFinder
    Inherits DictionaryBase

    ''' <summary>
    ''' The constructor reads all the data before any caller can set CaseSensitive, so values
    ''' counted there are always lowercased.
    ''' </summary>
    Private _mCaseSensitive As Boolean = False
    Public HasError As Boolean = False
    Public ErrorString As String = ""
    Public LongestStingCount As Long
    Public LongestStringValue As String
    Public NullCount As Long
    ''' <summary>
    ''' Running totals over non-null values only. They feed AverageStringLength.
    ''' </summary>
    Private _mRunningStringLength As Long
    Private _mRunningCount As Long
    ''' <summary>
    ''' Maps an occurrence count to a StringCounter that holds every value seen exactly that many
    ''' times.
    ''' </summary>
    Private _mCountHash As New Hashtable
    Private _mCountHashMax As Long = 0
    ''' <summary>
    ''' Checked only after a whole count group has been copied, so the result can hold more than 20
    ''' entries.
    ''' </summary>
    Private _mMaxReturnCount As Integer = 20
    ''' <summary>
    ''' Stays Nothing when no value occurs more than once, or when reading failed.
    ''' </summary>
    Public StringUsageAndCounts As SingleStringCount() = Nothing
    Public Sub New(ByVal useCSV As Boolean, ByVal fieldName As String, ByVal inputFileName As String, ByVal tableName As String, Optional ByVal MultiPickList As Boolean = False)
        MyBase.New

        ' One handler covers both sources and the ranking step, so a failure part way through
        ' leaves partial counts and skips CalculateValues.
        Try
            If useCSV Then
                Dim LocalReader As DataStreams.Csv.CsvReader = New DataStreams.Csv.CsvReader(inputFileName)
                Try

                LocalReader.Settings.CaseSensitive = False
                ' Headers must be read before LocalReader(fieldName) can find the column by name.
                LocalReader.ReadHeaders()
                While LocalReader.ReadRecord()
                    ' An empty CSV cell is the only null signal available, so it is counted as
                    ' null rather than as an empty string.
                    If LocalReader(fieldName).Length.Equals(0) Then
                        IncrementNullCount()
                    Else
                        ' upsert method
                        ' check for existing in Hash table and increment counter.
                        ' if not here then add new record
                        UpSert(LocalReader(fieldName))
                    End If
                End While
                Finally
                    ' Close runs in Finally so the file is released even when a row lookup throws.
                    LocalReader.Close()
                End Try
            Else
                Dim myVDB As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(inputFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Try
                    Dim myDDATable As IVistaDBTable = myVDB.OpenTable(tableName, True, False)
                    Try
                        Dim localRow As VistaDB.DDA.IVistaDBRow
                        ' Moves to the first row before the loop. Next must run on every pass, or
                        ' EndOfTable never becomes true.
                        myDDATable.First()
                        While Not myDDATable.EndOfTable
                            localRow = myDDATable.CurrentRow()
                            ' IsNull is checked before Value is read, so null cells never reach
                            ' UpSert.
                            If CType((localRow)(fieldName), IVistaDBValue).IsNull Then
                                IncrementNullCount()
                            Else
                                ' upsert method
                                ' check for existing in Hash table and increment counter.
                                ' if not here then add new record
                                UpSert(CType((localRow)(fieldName), IVistaDBValue).Value)
                            End If
                            myDDATable.[Next]()
                        End While
                    Finally
                        If myDDATable IsNot Nothing Then
                            CType(myDDATable, IDisposable).Dispose()
                        End If
                    End Try
                Finally
                    If myVDB IsNot Nothing Then
                        CType(myVDB, IDisposable).Dispose()
                    End If
                End Try
            End If
            ' Runs only after every row has been counted, because the ranking needs the final
            ' count of each value.
            CalculateValues()

        Catch ex As Exception
            ErrorString = ex.Message
            HasError = True
        End Try
    End Sub

    ''' <summary>
    ''' Integer average over non-null values only. CInt rounds halves to even, so lengths 3 and 4 (7
    ''' / 2 = 3.5) give 4, while 3 and 6 (4.5) also give 4.
    ''' </summary>
    Public ReadOnly Property AverageStringLength() As Integer
        Get
            If _mRunningCount.Equals(0) Then
                Return 0
            Else
                Return CInt(_mRunningStringLength / _mRunningCount)
            End If
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Public Property CaseSensitive() As Boolean
        Get
            Return _mCaseSensitive
        End Get
        Set(ByVal value As Boolean)
            _mCaseSensitive = value
        End Set
    End Property

    ''' <summary>
    ''' Lowercases unless CaseSensitive is set, adds to the running totals for every occurrence, and
    ''' then either bumps the existing entry or adds a new one that starts at 1. Calling it after
    ''' construction does not rerun the ranking.
    ''' </summary>
    Public Sub UpSert(ByVal curVal As String)


        If Not _mCaseSensitive Then
            curVal = curVal.ToLower
        End If


        _mRunningCount += 1
        _mRunningStringLength += curVal.Length
        If MyBase.Dictionary.Contains(curVal) Then
            Dim EndCount As SingleTextStringCount = CType(MyBase.Dictionary.Item(curVal), SingleTextStringCount)
            EndCount.IncrementCount()
        Else
            Dim EndCount As New SingleTextStringCount(curVal)
            MyBase.Dictionary.Add(curVal, EndCount)

        End If
    End Sub

    ''' <summary>
    ''' Inverts the value-to-count dictionary into count-to-values groups, drops the singletons,
    ''' walks the counts from highest to lowest and copies the values into StringUsageAndCounts.
    ''' </summary>
    Private Sub CalculateValues()
        ' build CountHash  key=count, value - is array of string - we got the count 
        ' then order the count 
        ' pull the top distinct values based on the count 
        Dim curHashObj As StringCounter
        For Each curVal As SingleTextStringCount In MyBase.Dictionary.Values

            ' Count is a Long, so the keys are boxed Longs. This is why the removal below uses 1L:
            ' a boxed Integer 1 would not equal a boxed Long 1 and would never match.
            If _mCountHash.Contains(curVal.Count) Then
                CType(_mCountHash(curVal.Count), StringCounter).StrArray.Add(curVal.StrValue)
            Else
                curHashObj = New StringCounter
                curHashObj.StrArray.Add(curVal.StrValue)
                _mCountHash.Add(curVal.Count, curHashObj)
                _mCountHashMax = Math.Max(_mCountHashMax, curVal.Count)
            End If
        Next

        ' remove counts for just 1 per record
        If _mCountHash.ContainsKey(1L) Then
            _mCountHash.Remove(1L)
        End If

        Dim countNumbers As ArrayList = New ArrayList(_mCountHash.Keys)
        Dim counter As Integer = 0
        ' All keys are Long, so Sort compares them directly. Reverse then puts the highest count
        ' first.
        countNumbers.Sort()
        countNumbers.Reverse()

        For Each countCount As Long In countNumbers

            ' pull each string from the hash and create a string range for it.
            curHashObj = CType(_mCountHash(countCount), StringCounter)

            ' Values that share a count come out in hashtable order, not alphabetical order.
            For Each val As String In curHashObj.StrArray
                ' The array grows one slot per value, so its length always equals counter.
                ReDim Preserve StringUsageAndCounts(counter)
                Dim EndCount As New SingleStringCount(val)
                EndCount.FieldCount = countCount
                StringUsageAndCounts(counter) = EndCount
                counter += 1
            Next
            ' Example: with groups of 15 values at count 9 and 10 values at count 4, both groups
            ' are copied before this check fires, giving 25 entries.
            If counter >= _mMaxReturnCount Then Exit Sub
        Next

    End Sub

End Class
''' <summary>
''' A bucket for all the values that share one occurrence count.
''' </summary>
Public Class StringCounter
    Public StrArray As Collections.ArrayList
    Sub New()
        StrArray = New Collections.ArrayList
    End Sub
End Class

''' <summary>
''' One distinct value and how many times it has been seen. It starts at 1 because it is created on
''' the value's first occurrence.
''' </summary>
Public Class SingleTextStringCount
    Public StrValue As String
    Public Count As Long = 0

    Public Sub New(ByVal inStrValue As String)
        StrValue = inStrValue
        Count = 1
    End Sub

    Public Sub IncrementCount()
        Count += 1
    End Sub
End Class

''' <summary>
''' Counts the values of a picklist field and compares them with the allowed values taken from
''' metadata. In multi-select mode it splits each cell on ";" and also counts how many options each
''' row carries.
''' </summary>
Public Class PicklistRangeFinder : Inherits DictionaryBase
    Private _mCaseSensitive As Boolean = False
    ''' <summary>
    ''' Stays Nothing when the metadata has no display values.
    ''' </summary>
    Private _mAvailableValues As String()
    Public HasError As Boolean = False
    Public ErrorString As String = ""
    Public NullCount As Long = 0
    ''' <summary>
    ''' These three arrays stay Nothing when their category is empty, not zero-length.
    ''' </summary>
    Public PickValueInAvailAndData As String() = Nothing
    Public PickValueInAvail_NOT_InData As String() = Nothing
    Public PickUsedInDate_NOT_InAvail As String() = Nothing

    ''' <summary>
    ''' Maps the number of ";"-separated parts in a row to how many rows had that many parts. It is
    ''' filled only in multi-select mode. For example, "a;b" adds one to key 2.
    ''' </summary>
    Public ItemCountHash As New Hashtable

    Public Sub New(ByVal useCSV As Boolean, ByVal fieldName As String, ByVal inputFileName As String, ByVal tableName As String, Optional ByVal MultiPickList As Boolean = False)
        MyBase.New()
        ' The metadata lookup sits outside the Try, so an error here propagates out of the
        ' constructor instead of setting HasError.
        Dim MetaString As String = util.getMetaFieldValue(StartupGlobals.DTGlobalMetaData.MetaDataTable(tableName), fieldName, "displayvalue")
        ' With no display values the available list stays Nothing, so the in-list and not-in-data
        ' arrays can never be filled.
        If MetaString.Length > 0 Then
            LoadAvailableValues(MetaString)
        End If
        Try
            If useCSV Then
                Dim LocalReader As DataStreams.Csv.CsvReader = New DataStreams.Csv.CsvReader(inputFileName)
                Try
                LocalReader.Settings.CaseSensitive = False
                LocalReader.ReadHeaders()
                While LocalReader.ReadRecord()
                    If LocalReader(fieldName).Length.Equals(0) Then
                        IncrementNullCount()
                    ElseIf MultiPickList Then
                        ' upsert method
                        ' check for existing in Hash table and increment counter.
                        ' if not here then add new record
                        UpSertMulti(LocalReader(fieldName))
                    Else
                        ' upsert method
                        ' check for existing in Hash table and increment counter.
                        ' if not here then add new record
                        UpSert(LocalReader(fieldName))
                    End If
                End While
                Finally
                    LocalReader.Close()
                End Try
            Else
                Dim myVDB As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(inputFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Try
                    Dim myDDATable As IVistaDBTable = myVDB.OpenTable(tableName, True, False)
                    Try
                        Dim localRow As VistaDB.DDA.IVistaDBRow
                        myDDATable.First()
                        While Not myDDATable.EndOfTable
                            localRow = myDDATable.CurrentRow()
                            If CType((localRow)(fieldName), IVistaDBValue).IsNull Then
                                IncrementNullCount()
                            ElseIf MultiPickList Then
                                ' upsert method
                                ' check for existing in Hash table and increment counter.
                                ' if not here then add new record
                                UpSertMulti(CType((localRow)(fieldName), IVistaDBValue).Value)
                            Else
                                ' upsert method
                                ' check for existing in Hash table and increment counter.
                                ' if not here then add new record
                                UpSert(CType((localRow)(fieldName), IVistaDBValue).Value)
                            End If
                            myDDATable.[Next]()
                        End While
                    Finally
                        If myDDATable IsNot Nothing Then
                            CType(myDDATable, IDisposable).Dispose()
                        End If
                    End Try
                Finally
                    If myVDB IsNot Nothing Then
                        CType(myVDB, IDisposable).Dispose()
                    End If
                End Try
            End If
            ' Classifies the collected values against the allowed list. It is skipped if reading
            ' threw.
            CalculateValues()
        Catch ex As Exception
            ErrorString = ex.Message
            HasError = True
        End Try
    End Sub

    Public Sub CalculateValues()
        SelectStringsInAvailableValues()
    End Sub

    ''' <summary>
    ''' Splits the "|"-separated metadata string into the available values. Casing is kept as given,
    ''' which is why every lookup against the data goes through members that lowercase.
    ''' </summary>
    Public Sub LoadAvailableValues(ByVal MetaString As String)
        Dim ArraySize As Integer = 0
        Dim curStrArr As String() = MetaString.Split("|"c)
        For Each curStr As String In curStrArr
            ReDim Preserve _mAvailableValues(ArraySize)
            _mAvailableValues(ArraySize) = curStr
            ArraySize += 1
        Next
    End Sub


    ''' <summary>
    ''' Puts each allowed value into "used" or "unused" and each data value that is not allowed into
    ''' a third list. For example, allowed "A|B" with data "a" gives "A" used and "B" unused when
    ''' not case sensitive.
    ''' </summary>
    Private Sub SelectStringsInAvailableValues()
        Dim valueInAvailAndData As New List(Of String)
        Dim valueInAvail_NOT_InData As New List(Of String)
        Dim valueNotAvail_InData As New List(Of String)
        If Not IsNothing(_mAvailableValues) Then
            For Each curPicklistValue As String In _mAvailableValues
                ' Me.Contains is the default property below. It lowercases when case-insensitive,
                ' so metadata casing does not matter here.
                If Me.Contains(curPicklistValue) Then
                    valueInAvailAndData.Add(curPicklistValue)
                Else
                    valueInAvail_NOT_InData.Add(curPicklistValue)
                End If
            Next
        End If
        ' Dictionary keys are the lowercased data values. InListArray is given the case flag so
        ' they can be matched against the original-case allowed values.
        For Each curDataVal As String In MyBase.Dictionary.Keys
            If Not util.InListArray(curDataVal, _mAvailableValues, _mCaseSensitive) Then
                valueNotAvail_InData.Add(curDataVal)
            End If
        Next
        If valueInAvailAndData.Count > 0 Then
            PickValueInAvailAndData = valueInAvailAndData.ToArray
        End If
        If valueInAvail_NOT_InData.Count > 0 Then
            PickValueInAvail_NOT_InData = valueInAvail_NOT_InData.ToArray
        End If
        If valueNotAvail_InData.Count > 0 Then
            PickUsedInDate_NOT_InAvail = valueNotAvail_InData.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Builds one display list: used allowed values with their real counts, then unused allowed
    ''' values at zero, then data-only values marked Yellow. It returns Nothing when all three
    ''' arrays are empty.
    ''' </summary>
    Public ReadOnly Property PicklistUsageAndCounts() As SingleStringCount()
        Get
            Dim RetList As SingleStringCount() = Nothing
            Dim arrSize As Integer = 0
            Dim curStringCount As SingleStringCount
            If Not IsNothing(PickValueInAvailAndData) Then
                For Each curPickVal As String In PickValueInAvailAndData
                    ' item lowercases the original-case metadata value, so it finds the stored
                    ' lowercased entry.
                    curStringCount = item(curPickVal)
                    ReDim Preserve RetList(arrSize)
                    RetList(arrSize) = curStringCount
                    arrSize += 1
                Next
            End If
            If Not IsNothing(PickValueInAvail_NOT_InData) Then
                For Each curPickVal As String In PickValueInAvail_NOT_InData
                    curStringCount = New SingleStringCount(curPickVal)
                    ' Reset to 0 because the constructor always starts an entry at 1, and these
                    ' values never appeared in the data.
                    curStringCount.FieldCount = 0
                    ReDim Preserve RetList(arrSize)
                    RetList(arrSize) = curStringCount
                    arrSize += 1
                Next
            End If
            If Not IsNothing(PickUsedInDate_NOT_InAvail) Then
                For Each curPickVal As String In PickUsedInDate_NOT_InAvail
                    curStringCount = item(curPickVal)
                    ' This sets the colour on the stored entry itself, so the entry stays Yellow
                    ' for later readers of the dictionary.
                    curStringCount.RowColour = SubTableRowColour.Yellow
                    ReDim Preserve RetList(arrSize)
                    RetList(arrSize) = curStringCount
                    arrSize += 1
                Next
            End If
            Return RetList
        End Get
    End Property

    ''' <summary>
    ''' Number of distinct stored values. In multi-select mode this counts individual options, not
    ''' whole cells.
    ''' </summary>
    Public ReadOnly Property ValueCount As Long
        Get
            Return MyBase.Dictionary.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Public Property CaseSensitive() As Boolean
        Get
            Return _mCaseSensitive
        End Get
        Set(ByVal value As Boolean)
            _mCaseSensitive = value
        End Set
    End Property

    Public Property AvailableValues() As String()
        Get
            Return _mAvailableValues
        End Get
        Set(ByVal value As String())
            _mAvailableValues = value
        End Set
    End Property

    ''' <summary>
    ''' Default property. When case-insensitive it lowercases the probe to match the lowercased
    ''' keys.
    ''' </summary>
    Default Public ReadOnly Property [Contains](ByVal curVal As String) As Boolean
        Get
            If _mCaseSensitive Then
                Return MyBase.Dictionary.Contains(curVal)
            Else
                Return MyBase.Dictionary.Contains(curVal.ToLower)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same upsert pattern as StringRangeFinder.UpSert but without length totals. New entries start
    ''' at 1.
    ''' </summary>
    Public Sub UpSert(ByVal curVal As String)
        If Not _mCaseSensitive Then
            curVal = curVal.ToLower
        End If
        If MyBase.Dictionary.Contains(curVal) Then
            Dim EndCount As SingleStringCount = CType(MyBase.Dictionary.Item(curVal), SingleStringCount)
            EndCount.incrementCount()
        Else
            Dim EndCount As New SingleStringCount(curVal)
            MyBase.Dictionary.Add(curVal, EndCount)
        End If
    End Sub

    ''' <summary>
    ''' The whole cell is lowercased before splitting, and the parts are not trimmed, so "Red; Blue"
    ''' stores "red" and " blue" as separate keys. ItemCountHash is updated once per row, before the
    ''' options are counted.
    ''' </summary>
    Public Sub UpSertMulti(ByVal curVal As String)
        If Not _mCaseSensitive Then curVal = curVal.ToLower
        Dim curSingleStringCount As SingleStringCount
        Dim ValByCount() As String = curVal.Split(";"c)
        If Not ItemCountHash.ContainsKey(ValByCount.Count) Then
            ItemCountHash.Add(ValByCount.Count, 1)
        Else
            ItemCountHash(ValByCount.Count) += 1
        End If
        For Each singleVal As String In ValByCount
            If MyBase.Dictionary.Contains(singleVal) Then
                curSingleStringCount = CType(MyBase.Dictionary.Item(singleVal), SingleStringCount)
                curSingleStringCount.incrementCount()

            Else
                curSingleStringCount = New SingleStringCount(singleVal)
                MyBase.Dictionary.Add(singleVal, curSingleStringCount)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing for an unknown value. PicklistUsageAndCounts reads it only for values
    ''' already known to be in the dictionary.
    ''' </summary>
    Public ReadOnly Property item(ByVal curVal As String) As SingleStringCount
        Get
            If Not _mCaseSensitive Then
                curVal = curVal.ToLower
            End If
            If MyBase.Dictionary.Contains(curVal) Then
                Return CType(MyBase.Dictionary.Item(curVal), SingleStringCount)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Values As System.Collections.ICollection
        Get
            Return MyBase.Dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' Copies the keys into a new array. For an empty dictionary the bound is -1, which gives a
    ''' zero-length array.
    ''' </summary>
    Public ReadOnly Property KeyList As String()
        Get
            Dim Keys(MyBase.Dictionary.Keys.Count - 1) As String
            MyBase.Dictionary.Keys.CopyTo(Keys, 0)
            Return Keys
        End Get
    End Property
End Class

''' <summary>
''' Per-owner tally. At construction it looks up the owner's active status and display names in the
''' global user metadata.
''' </summary>
Public Class SingleOwnerCount

    Public OwnerId As String
    Public OwnerCount As Long = 0
    Public RowColour As SubTableRowColour = SubTableRowColour.Green
    Public ActiveStatus As ActiveStatus = ActiveStatus.Unknown
    Public NameLastFirst As String
    Public Name As String
    Public ActiveName As String

    Public Sub IncrementCount()
        OwnerCount += 1
    End Sub

    Public Sub New(ByVal inOwnerId As String)
        OwnerId = inOwnerId
        OwnerCount = 1
        ActiveStatus = StartupGlobals.DTGlobalMetaData.UserMetaInforation.GetActiveStatus(OwnerId)
        ' Inactive owners show Red and groups show Yellow. Every other status keeps the default
        ' Green.
        Select Case ActiveStatus
            Case ActiveStatus.Inactive
                RowColour = SubTableRowColour.Red
            Case ActiveStatus.Group
                RowColour = SubTableRowColour.Yellow
        End Select
        Dim CurUser As DTGlobals.UserData = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(OwnerId)

        If Not IsNothing(CurUser) Then
            Name = CurUser.FullName
            NameLastFirst = CurUser.FullNameLastNameFirst
            ActiveName = CurUser.FullNameActiveLastNameFirst
        Else
            Name = "Unknown User"
            NameLastFirst = ""
            ActiveName = "Unknown - " & OwnerId
        End If
    End Sub
End Class


''' <summary>
''' One picklist value and its occurrence count, starting at 1. The default row colour is Blue.
''' </summary>
Public Class SingleStringCount

    Public FieldName As String
    Public FieldCount As Long = 0
    Public RowColour As SubTableRowColour = SubTableRowColour.Blue

    Public Sub incrementCount()
        FieldCount += 1
    End Sub

    Public Sub New(ByVal fName As String)
        FieldName = fName
        FieldCount = 1
    End Sub
End Class

''' <summary>
''' One record type id and its occurrence count. The name is filled in by
''' RecordTypeRangeFinder.UpSert.
''' </summary>
Public Class SingleFoundRecordType
    Public Id As String
    Public Name As String
    Public FieldCount As Long = 0
    Public RowColour As SubTableRowColour = SubTableRowColour.Blue

    Public Sub incrementCount()
        FieldCount += 1
    End Sub

    Public Sub New(ByVal inId As String)
        Id = inId
        FieldCount = 1
    End Sub
End Class

''' <summary>
''' Counts record type ids as they appear. The ids are compared exactly, with no lowercasing, and
''' there is no ranking step after reading.
''' </summary>
Public Class RecordTypeRangeFinder : Inherits DictionaryBase
    Public HasError As Boolean = False
    Public ErrorString As String = ""
    Public NullCount As Long = 0

    Public Sub New(ByVal useCSV As Boolean, ByVal fieldName As String, ByVal inputFileName As String, ByVal tableName As String)
        MyBase.New()
        Try
            If useCSV Then
                Dim LocalReader As DataStreams.Csv.CsvReader = New DataStreams.Csv.CsvReader(inputFileName)
                Try
                LocalReader.Settings.CaseSensitive = False
                LocalReader.ReadHeaders()
                While LocalReader.ReadRecord
                    If LocalReader(fieldName).Length.Equals(0) Then
                        IncrementNullCount()
                    Else
                        ' upsert method
                        ' check for existing in Hash table and increment counter.
                        ' if not here then add new record
                        UpSert(LocalReader(fieldName))
                    End If
                End While
                Finally
                    LocalReader.Close()
                End Try
            Else
                Dim myVDB As VistaDB.DDA.IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA.OpenDatabase(inputFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Try
                    Dim myDDATable As VistaDB.DDA.IVistaDBTable = myVDB.OpenTable(tableName, True, False)
                    Try
                        Dim localRow As VistaDB.DDA.IVistaDBRow
                        myDDATable.First()
                        While Not myDDATable.EndOfTable
                            localRow = myDDATable.CurrentRow()
                            If CType(localRow.Item(fieldName), IVistaDBValue).IsNull Then
                                IncrementNullCount()
                            Else
                                ' upsert method
                                ' check for existing in Hash table and increment counter.
                                ' if not here then add new record
                                UpSert(CType(localRow.Item(fieldName), IVistaDBValue).Value)
                            End If
                            myDDATable.[Next]()
                        End While
                    Finally
                        If myDDATable IsNot Nothing Then
                            CType(myDDATable, IDisposable).Dispose()
                        End If
                    End Try
                Finally
                    If myVDB IsNot Nothing Then
                        CType(myVDB, IDisposable).Dispose()
                    End If
                End Try
            End If

        Catch ex As Exception
            ErrorString = ex.Message
            HasError = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns every entry in dictionary order. An empty dictionary gives a zero-length array.
    ''' </summary>
    Public ReadOnly Property OwnerUsageAndCounts() As SingleFoundRecordType()
        Get
            Dim RetList(MyBase.Dictionary.Count - 1) As SingleFoundRecordType
            Dim counter As Integer = 0
            For Each rt As SingleFoundRecordType In MyBase.Dictionary.Values
                RetList(counter) = rt
                counter += 1
            Next
            Return RetList
        End Get
    End Property

    Public ReadOnly Property ValueCount As Long
        Get
            Return MyBase.Dictionary.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Default Public ReadOnly Property [Contains](ByVal curVal As String) As Boolean
        Get
            Return MyBase.Dictionary.Contains(curVal)
        End Get
    End Property

    ''' <summary>
    ''' The metadata lookup happens only on the first sighting of an id. Later sightings just add to
    ''' the count, so the name and colour are set once.
    ''' </summary>
    Public Sub UpSert(ByVal inId As String)
        Dim curEntry As SingleFoundRecordType
        If MyBase.Dictionary.Contains(inId) Then
            curEntry = CType(MyBase.Dictionary.Item(inId), SingleFoundRecordType)
            curEntry.incrementCount()
        Else
            curEntry = New SingleFoundRecordType(inId)
            Dim RTI As SingleRecordType = StartupGlobals.DTGlobalMetaData.RecordTypeInformation(inId)
            curEntry.Name = RTI.Name
            ' Inactive record types are marked Red so they stand out in the display.
            If Not RTI.IsActive Then
                curEntry.RowColour = SubTableRowColour.Red
            End If

            MyBase.Dictionary.Add(inId, curEntry)
        End If
    End Sub

    Public ReadOnly Property item(ByVal inId As String) As SingleFoundRecordType
        Get
            If MyBase.Dictionary.Contains(inId) Then
                Return CType(MyBase.Dictionary.Item(inId), SingleFoundRecordType)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Values As System.Collections.ICollection
        Get
            Return MyBase.Dictionary.Values
        End Get
    End Property

    Public ReadOnly Property KeyList As String()
        Get
            Dim Keys(MyBase.Dictionary.Keys.Count - 1) As String
            MyBase.Dictionary.Keys.CopyTo(Keys, 0)
            Return Keys
        End Get
    End Property
End Class

''' <summary>
''' Counts true, false and null values of a boolean field. There is no dictionary, only three
''' counters.
''' </summary>
Public Class BooleanRangeFinder

    Public HasError As Boolean = False
    Public ErrorString As String = ""
    Public NullCount As Long = 0
    Public TrueCount As Long = 0
    Public FalseCount As Long = 0

    Public Sub New(ByVal useCSV As Boolean, ByVal fieldName As String, ByVal inputFileName As String, ByVal tableName As String)
        Try
            If useCSV Then
                Dim LocalReader As DataStreams.Csv.CsvReader = New DataStreams.Csv.CsvReader(inputFileName)
                Try
                LocalReader.Settings.CaseSensitive = False
                LocalReader.ReadHeaders()
                While LocalReader.ReadRecord()
                    If LocalReader(fieldName).Length.Equals(0) Then
                        IncrementNullCount()
                    ElseIf CBool(LocalReader(fieldName)) Then
                        IncrementTrueCount()
                    Else
                        IncrementFalseCount()
                    End If
                End While
                Finally
                    LocalReader.Close()
                End Try
            Else
                Dim myVDB As VistaDB.DDA.IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA.OpenDatabase(inputFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Try
                    Dim myDDATable As VistaDB.DDA.IVistaDBTable = myVDB.OpenTable(tableName, True, False)
                    Try
                        Dim localRow As VistaDB.DDA.IVistaDBRow
                        myDDATable.First()
                        While Not myDDATable.EndOfTable
                            localRow = myDDATable.CurrentRow()
                            If CType(localRow.Item(fieldName), IVistaDBValue).IsNull Then
                                IncrementNullCount()
                            Else
                                ' The value is converted with CBool in the same way as the CSV
                                ' path. A value that cannot convert stops the loop through the
                                ' outer handler.
                                If CBool(CType(localRow.Item(fieldName), IVistaDBValue).Value) Then
                                    IncrementTrueCount()
                                Else
                                    IncrementFalseCount()
                                End If
                            End If
                            myDDATable.[Next]()
                        End While
                    Finally
                        If myDDATable IsNot Nothing Then
                            CType(myDDATable, IDisposable).Dispose()
                        End If
                    End Try
                Finally
                    If myVDB IsNot Nothing Then
                        CType(myVDB, IDisposable).Dispose()
                    End If
                End Try
            End If

        Catch ex As Exception
            ErrorString = ex.Message
            HasError = True
        End Try
    End Sub

    Public Sub IncrementTrueCount()
        TrueCount += 1
    End Sub

    Public Sub IncrementFalseCount()
        FalseCount += 1
    End Sub

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

End Class
