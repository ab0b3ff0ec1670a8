' Reads one field from a CSV file or a VistaDB table as 64-bit integers, counts blank or null
' entries, then summarises the values as a histogram. CalculateValues finds the minimum, maximum,
' mean and a halved population standard deviation. Unless the caller supplies boundaries,
' BuildRange places them at the mean and at steps of that halved deviation out to the extremes,
' and RoundRangeArray snaps them to a round step. DeDupeRangeArray then drops repeated neighbours,
' and BuildRangeCounts tallies each value into the gap that starts at each boundary. Failures are
' recorded in HasError and ErrorString instead of being thrown.
Imports VistaDB
Imports VistaDB.DDA
Imports DataStreams.Csv

Public Class IntegerRangeFinder


    Private intList As New List(Of Int64)
    Public MinimumValue As Int64 = 0
    Public MaximumValue As Int64 = 0
    Public NullCount As Int64 = 0
    Public StdDeviation As Double = 0
    Public Mean As Double = 0
    ''' <summary>
    ''' Sorted bucket lower edges. RangeCounts holds the matching tallies and may end up one shorter
    ''' once BuildRangeCounts merges the last bucket.
    ''' </summary>
    Public RangeArray() As Int64
    Public RangeCounts() As Int64
    ''' <summary>
    ''' Caps the steps taken on each side of the mean, so a built array has at most 23 entries: the
    ''' mean, the minimum, the maximum and up to ten steps each way.
    ''' </summary>
    Public MaxStdDevFromMean As Int32 = 10

    Public HasError As Boolean = False
    Public ErrorString As String = ""

    Public Sub New(useCSV As Boolean, fieldName As String, inputFileName As String, tableName As String, Optional forceRangeArray() As Int64 = Nothing)
        Try

            If useCSV Then
                Using valueCsv As New CsvReader(inputFileName)
                valueCsv.Settings.CaseSensitive = False
                valueCsv.ReadHeaders()
                While valueCsv.ReadRecord()
                    If Not valueCsv.Item(fieldName).Length.Equals(0) Then
                        ' CLng throws on text that is not numeric, which ends the read in the
                        ' Catch.
                        Add(CLng(valueCsv.Item(fieldName)))
                    Else
                        IncrementNullCount()
                    End If
                End While
                End Using
            Else
                Using ddaConnection As IVistaDBDDA = VistaDBEngine.Connections.OpenDDA()
                Using ddaDatabase As IVistaDBDatabase = ddaConnection.OpenDatabase(inputFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                    Using ddaTable As IVistaDBTable = ddaDatabase.OpenTable(tableName, True, False)
                        ddaTable.First()
                        While Not ddaTable.EndOfTable
                            Dim currentRow As IVistaDBRow = ddaTable.CurrentRow
                            If Not currentRow(fieldName).IsNull Then
                                Add(CLng(currentRow(fieldName).Value))
                            Else
                                IncrementNullCount()
                            End If
                            ddaTable.Next()
                        End While
                    End Using
                End Using
                End Using
            End If

            ' A supplied array skips building and rounding but still goes through de-duplication
            ' and counting, and both of those expect it sorted ascending.
            If Not IsNothing(forceRangeArray) Then
                RangeArray = forceRangeArray
                CalculateValues(False)
            Else
                CalculateValues(True)
            End If


        Catch ex As Exception
            HasError = True
            ErrorString = ex.Message
        End Try
    End Sub

    Public ReadOnly Property PopulatedValues As Integer
        Get
            Return intList.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Public Sub Add(addInt As Int64)
        intList.Add(addInt)
    End Sub

    Public Sub CalculateValues(Optional buildRangeArray As Boolean = True)

        Dim differenceSquaredList As New List(Of Double)

        If Not intList.Count.Equals(0) Then

            'Sort and calculate min and Max
            intList.Sort()

            MinimumValue = intList(0)
            MaximumValue = intList(intList.Count - 1)
            ' Average on a list of Int64 returns a Double, so the mean keeps its fraction.
            Mean = intList.Average

            For Each intValue As Int64 In intList
                differenceSquaredList.Add((intValue - Mean) ^ 2)
            Next

            ' Population deviation, dividing by the count. For 10, 20, 30 the mean is 20, the
            ' squared gaps average 66.67 and the root is 8.16. The next step halves that to 4.08,
            ' which becomes the width of each range step and the value RoundRangeArray tests.
            StdDeviation = Math.Sqrt(differenceSquaredList.Average)

            'mark the std deviation at half for the range
            StdDeviation = StdDeviation / 2

            If buildRangeArray Then
                BuildRange()
                RoundRangeArray()
            End If

            DeDupeRangeArray()
            BuildRangeCounts()

        End If

    End Sub

    ''' <summary>
    ''' For 10, 20, 30 with a step of 4.08, the list starts as 20, 10, 30. Going up it adds 24 and
    ''' 28 (32 is not below 30), and going down it adds 16 and 12 (8 is not above 10). Sorting gives
    ''' 10, 12, 16, 20, 24, 28, 30.
    ''' </summary>
    Private Sub BuildRange()

        'begin with a list, (for ease of population), then convert to array in next step
        Dim RangeList As New List(Of Int64)

        ' Math.Round rounds halves to even by default, so a mean of 2.5 becomes 2.
        Dim roundedMean As Double = Math.Round(Mean)

        RangeList.Add(CLng(roundedMean))

        RangeList.Add(MinimumValue)
        RangeList.Add(MaximumValue)

        Dim stdDevsFromMean As Integer = 1
        Dim newEntry As Double
        newEntry = Math.Round(roundedMean + (stdDevsFromMean * StdDeviation))

        ' When all values are equal the deviation is zero, the first step equals the maximum and
        ' neither loop adds anything. The three equal entries then collapse to one in
        ' DeDupeRangeArray.
        While stdDevsFromMean <= MaxStdDevFromMean And newEntry < MaximumValue
            RangeList.Add(CLng(newEntry))

            stdDevsFromMean += 1

            newEntry = Math.Round(roundedMean + (stdDevsFromMean * StdDeviation))
        End While

        stdDevsFromMean = 1
        newEntry = Math.Round(roundedMean - (stdDevsFromMean * StdDeviation))
        While stdDevsFromMean <= MaxStdDevFromMean And newEntry > MinimumValue
            RangeList.Add(CLng(newEntry))
            stdDevsFromMean += 1
            newEntry = Math.Round(roundedMean - (stdDevsFromMean * StdDeviation))
        End While

        RangeList.Sort()

        RangeArray = RangeList.ToArray

    End Sub
    
    Private Sub RoundRangeArray()
        Dim rounder As Double = 0

        ' The Case ranges share their endpoints and the first match wins, so a halved deviation of
        ' exactly 50 gives no rounding and exactly 500 gives a step of 5. With a deviation of 120,
        ' a boundary of 12347 floors to 12345.
        Select Case StdDeviation
            Case 0 To 50
                rounder = 0
            Case 50 To 500
                rounder = 5
            Case 500 To 1000
                rounder = 10
            Case 1000 To 10000
                rounder = 100
            Case Else
                rounder = 1000
        End Select

        If rounder > 0 Then
            For counterRow As Integer = 0 To RangeArray.Length - 2
                ' Every boundary but the last rounds down and the last rounds up, so the top
                ' boundary stays at or above the maximum. Rounding can make neighbours equal, and
                ' the later de-duplication removes those.
                RangeArray(counterRow) = CLng(Math.Floor(RangeArray(counterRow) / rounder) * rounder)
            Next
            RangeArray(RangeArray.Length - 1) = CLng(Math.Ceiling(RangeArray(RangeArray.Length - 1) / rounder) * rounder)
        End If


    End Sub
    
    ''' <summary>
    ''' Keeps the first of each run of equal adjacent entries, so 0, 0, 5, 10, 10 becomes 0, 5, 10.
    ''' It only compares neighbours, which is why the array must already be sorted.
    ''' </summary>
    Private Sub DeDupeRangeArray()
        Dim deDupeArray(0) As Int64
        Dim deDupeCount As Integer = 1
        deDupeArray(0) = RangeArray(0)

        For counterRow As Integer = 1 To RangeArray.Length - 1
            If Not RangeArray(counterRow - 1).Equals(RangeArray(counterRow)) Then
                ReDim Preserve deDupeArray(deDupeCount)
                deDupeArray(deDupeCount) = RangeArray(counterRow)

                deDupeCount += 1
            End If
        Next

        'resave the array
        RangeArray = deDupeArray
    End Sub

    ''' <summary>
    ''' Each value goes to the first slot whose next boundary is above it, including values below
    ''' the first boundary. Anything that reaches the last boundary lands in the last slot.
    ''' </summary>
    Private Sub BuildRangeCounts()

        ReDim RangeCounts(UBound(RangeArray))

        'zero out the array
        For counterInit As Integer = 0 To UBound(RangeCounts)
            RangeCounts(counterInit) = 0
        Next

        Dim rangeUbound As Integer = UBound(RangeArray)

        For Each singleIntVal As Int64 In intList
            For counterRow As Integer = 0 To RangeArray.Length - 1

                If counterRow.Equals(RangeArray.Length - 1) Then
                    RangeCounts(RangeCounts.Length - 1) += 1
                    Exit For
                ElseIf singleIntVal < RangeArray(counterRow + 1) Then
                    RangeCounts(counterRow) += 1
                    Exit For
                End If

            Next

        Next

        ' When the last two boundaries differ by more than one, the last slot is folded into the
        ' one before it and dropped, so RangeCounts ends one shorter than RangeArray. With
        ' boundaries 10, 12, 16, 20, 24, 28, 30 and values 10, 20, 30, the counts become 1, 0, 0,
        ' 1, 0, 1.
        If RangeArray.Length > 1 AndAlso (RangeArray(RangeArray.Length - 1) - RangeArray(RangeArray.Length - 2)) > 1 Then
            'put last in with second to last
            RangeCounts(RangeCounts.Length - 2) += RangeCounts(RangeCounts.Length - 1)
            ReDim Preserve RangeCounts(RangeCounts.Length - 2)
        End If

    End Sub

End Class
