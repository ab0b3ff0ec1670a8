' Reads one field from a CSV file or a VistaDB table as Double values, counts blank or null
' entries, and builds a histogram over whole-number boundaries. CalculateValues finds the minimum,
' maximum, mean and halved population standard deviation. Unless boundaries are supplied,
' BuildRange spreads Int64 boundaries out from the mean in steps of that deviation and
' RoundRangeArray snaps them. BuildRangeCounts rounds each value to a whole number and counts it
' into the gap between consecutive boundaries, with no de-duplication step and one slot fewer than
' RangeArray. Errors land in HasError and ErrorString.
Imports DataStreams.Csv
Imports VistaDB
Imports VistaDB.DDA

Public Class doubleRangeFinder


    Private doubleList As New List(Of Double)
    Public MinimumValue As Double
    Public MaximumValue As Double
    Public NullCount As Int64 = 0
    Public StdDeviation As Double = 0
    Public Mean As Double = 0
    ''' <summary>
    ''' Whole-number boundaries even though the values are Double. With n boundaries there are n
    ''' minus one count slots.
    ''' </summary>
    Public RangeArray() As Int64
    Public RangeCounts() As Int64
    Public MaxStdDevFromMean As Int32 = 10

    Public HasError As Boolean = False
    Public ErrorString As String = ""


    Public Sub New(useCSV As Boolean, fieldName As String, inputFileName As String, tableName As String, Optional forceRangeArray() As Int64 = Nothing)
        Try

            if useCSV Then
                Using valueCsv As New CsvReader(inputFileName)
                valueCsv.Settings.CaseSensitive = False
                valueCsv.ReadHeaders()
                While valueCsv.ReadRecord()
                    If Not valueCsv.Item(fieldName).Length.Equals(0) Then
                        ' CDbl follows the current culture's number format and throws on text it
                        ' cannot read, which ends the read in the Catch.
                        Add(CDbl(valueCsv.Item(fieldName)))
                    Else
                        IncrementNullCount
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
                                Add(CDbl(currentRow(fieldName).Value))
                            Else
                                IncrementNullCount()
                            End If
                            ddaTable.Next()
                        End While
                    End Using
                End Using
                End Using
            End If

            ' A supplied array is used exactly as given, neither rounded nor de-duplicated.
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
            Return doubleList.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Public Sub Add(addDate As Double)
        doubleList.Add(addDate)
    End Sub

    Public Sub CalculateValues(Optional buildRangeArray As Boolean = True)

        Dim differenceSquaredList As New List(Of Double)

        If Not doubleList.Count.Equals(0) Then

            'Sort and calculate min and Max
            doubleList.Sort()
            MinimumValue = doubleList(0)
            MaximumValue = doubleList(doubleList.Count - 1)
            Mean = doubleList.Average

            For Each dblValue As Double In doubleList
                differenceSquaredList.Add((dblValue - Mean) ^ 2)
            Next

            ' The same population deviation as the integer finder, halved next to give the step
            ' width.
            StdDeviation = Math.Sqrt(differenceSquaredList.Average)

            'mark the std deviation at half for the range
            StdDeviation = StdDeviation / 2

            If buildRangeArray Then
                BuildRange()
                RoundRangeArray()
            End If
            
            BuildRangeCounts()

        End If

    End Sub

    ''' <summary>
    ''' For 1.2, 2.8, 5.0 the mean is 3 and the step is 0.78. The list starts as 3, 1, 5 and gains 4
    ''' going up (4.56 rounds to 5, which is not below 5.0). Going down it gains 2 (1.44 rounds to
    ''' 1, which is not above 1.2), and sorting gives 1, 2, 3, 4, 5.
    ''' </summary>
    Private Sub BuildRange()

        'begin with a list, (for ease of population), then convert to array in next step
        Dim RangeList As New List(Of Int64)

        ' Math.Round and CLng both round halves to even, so the mean, minimum and maximum become
        ' whole numbers the same way the values do in BuildRangeCounts.
        Dim roundedMean As Double = Math.Round(Mean)

        RangeList.Add(CLng(roundedMean))

        RangeList.Add(CLng(MinimumValue))
        RangeList.Add(CLng(MaximumValue))

        Dim stdDevsFromMean As Integer = 1
        Dim newEntry As Double
        newEntry = Math.Round(roundedMean + (stdDevsFromMean * StdDeviation))

        While stdDevsFromMean <= MaxStdDevFromMean And newEntry < MaximumValue
            RangeList.Add(CLng(newEntry))

            stdDevsFromMean += 1

            newEntry = Math.Round(roundedMean + (stdDevsFromMean * StdDeviation))
        End While

        stdDevsFromMean = 1
        newEntry = Math.Round(roundedMean - (stdDevsFromMean * StdDeviation))
        ' Comparing with the unrounded minimum can repeat a boundary: with a minimum of 1.6, CLng
        ' already added 2, and a step landing on 2 still passes 2 > 1.6. Duplicates are not
        ' removed, so equal neighbouring boundaries can leave a slot empty.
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

        ' Same bands as the integer finder: the first matching Case wins at the shared endpoints,
        ' and a halved deviation up to 50 leaves the boundaries untouched.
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
                RangeArray(counterRow) = CLng(Math.Floor(RangeArray(counterRow) / rounder) * rounder)
            Next
            RangeArray(RangeArray.Length - 1) = CLng(Math.Ceiling(RangeArray(RangeArray.Length - 1) / rounder) * rounder)
        End If


    End Sub

   
    ''' <summary>
    ''' Slot i covers values from RangeArray(i) up to just below RangeArray(i+1). Values under
    ''' RangeArray(1) fall into slot 0, and anything from the second-to-last boundary up goes to the
    ''' last slot. With boundaries 1, 2, 3, 4, 5 and values 1.2, 2.8, 5.0, rounded to 1, 3 and 5,
    ''' the counts are 1, 0, 1, 1.
    ''' </summary>
    Private Sub BuildRangeCounts()

        ' A one-entry RangeArray gives an empty RangeCounts, and the loop below then counts
        ' nothing.
        ReDim RangeCounts(UBound(RangeArray) - 1)

        Dim rangeUbound As Integer

        'zero out the array
        For counterInit As Integer = 0 To UBound(RangeCounts)
            RangeCounts(counterInit) = 0
        Next

        rangeUbound = UBound(RangeArray)

        For Each singleDblVal As Double In doubleList
            ' Rounding before comparing matches the whole-number boundaries, so 2.8 is compared as
            ' 3.
            Dim singleIntVal As Int64 = CLng(Math.Round(singleDblVal))
            For counterRow As Integer = 1 To rangeUbound
                If counterRow.Equals(rangeUbound) Then
                    RangeCounts(counterRow - 1) += 1
                    Exit For
                ElseIf singleIntVal < RangeArray(counterRow) Then
                    RangeCounts(counterRow - 1) += 1
                    Exit For
                End If
            Next

        Next

    End Sub

End Class
