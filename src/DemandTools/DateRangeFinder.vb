' Reads one field from every record of either a CSV file, whose headers are matched without regard
' to case, or a VistaDB table, and keeps each filled value as a Date while counting blank or null
' ones. Once reading ends, CalculateValues sorts the dates and takes the earliest and latest. It
' then lays out one SingleMonthData per calendar month between them and tallies each date into its
' month. Any exception stops the work and is reported through HasError and ErrorString rather than
' thrown.
Imports VistaDB
Imports VistaDB.DDA
Imports DataStreams.Csv

Public Class DateRangeFinder


    Private dateList As New List(Of Date)
    Public MinimumValue As Date
    Public MaximumValue As Date
    Public NullCount As Int64 = 0
    ''' <summary>
    ''' Chronological, with one entry per month from the earliest date's month to the latest's
    ''' inclusive; months without dates stay in with a count of zero.
    ''' </summary>
    Public RangeDates As New List(Of SingleMonthData)

    Public HasError As Boolean = False
    Public ErrorString As String = ""

    Public Sub New(useCSV As Boolean, fieldName As String, inputFileName As String, tableName As String)
        Try
            If useCSV Then
                Using valueCsv As New CsvReader(inputFileName)
                valueCsv.Settings.CaseSensitive = False
                valueCsv.ReadHeaders()
                While valueCsv.ReadRecord()
                    ' An empty cell counts as null. Any other text goes through CDate, and text
                    ' that will not convert throws, which ends the whole read in the Catch.
                    If Not valueCsv.Item(fieldName).Length.Equals(0) Then
                        Add(CDate(valueCsv.Item(fieldName)))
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
                            ' Only a database null is counted as missing on this path.
                            If Not currentRow(fieldName).IsNull Then
                                Add(CDate(currentRow(fieldName).Value))
                            Else
                                IncrementNullCount()
                            End If
                            ddaTable.Next()
                        End While
                    End Using
                End Using
                End Using
            End If

            ' This is inside the Try, so a failed read skips it and MinimumValue, MaximumValue and
            ' RangeDates keep their defaults.
            CalculateValues()

        Catch ex As Exception
            HasError = True
            ErrorString = ex.Message
        End Try
    End Sub

    Public ReadOnly Property PopulatedValues As Integer
        Get
            Return dateList.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    Public Sub Add(addInt As Date)
        dateList.Add(addInt)
    End Sub

    ''' <summary>
    ''' With no dates nothing is set. Sorting puts the earliest date first and the latest last,
    ''' which is all the minimum and maximum need.
    ''' </summary>
    Public Sub CalculateValues()

        Dim dateRange As TimeSpan
        Dim populatedValueCount As Integer = dateList.Count

        If Not populatedValueCount.Equals(0) Then

            'Sort and calculate min and Max
            dateList.Sort()

            MinimumValue = dateList(0)
            MaximumValue = dateList(dateList.Count - 1)


            dateRange = MaximumValue - MinimumValue

            Dim minYear As Integer = MinimumValue.Year
            Dim maxYear As Integer = MaximumValue.Year
            Dim minMonth As Integer = MinimumValue.Month
            Dim maxMonth As Integer = MaximumValue.Month

            'bulid a list of all the possible months
            For countYear As Integer = minYear To maxYear
                For countMonth As Integer = 1 To 12
                    ' Drops months before the first date's month in the first year and after the
                    ' last date's month in the last year. For dates from November 2020 to February
                    ' 2022 this gives 2020-11, 2020-12, all twelve months of 2021, then 2022-01
                    ' and 2022-02, sixteen entries in all.
                    If Not (countYear.Equals(minYear) And countMonth < minMonth) And Not (countYear.Equals(maxYear) And countMonth > maxMonth) Then

                        Dim monthData As New SingleMonthData(countYear, countMonth)
                        RangeDates.Add(monthData)
                    End If
                Next
            Next

            'loop thru the date and add the month and year
            For Each singleDate As Date In dateList
                Dim singleMonth As Date = singleDate
                ' Only year and month are compared, so time of day is ignored. Every date lies
                ' between the minimum and maximum, so its month was built above and Find returns
                ' an entry.
                Dim simpleFindMonth As SingleMonthData = RangeDates.Find(Function(x As SingleMonthData) x.Month.Equals(singleMonth.Month) And x.Year.Equals(singleMonth.Year))
                simpleFindMonth.IncrementCount()
            Next


        End If
    End Sub


End Class
