' Tallies how often each distinct text value of one field occurs, reading a CSV file or a VistaDB
' table and counting blank or null entries separately. Values are kept in the dictionary inherited
' from DictionaryBase, keyed by their exact text. Each key holds a SingleOwnerCount that UpSert
' creates on first sight and increments afterwards. The array and key properties copy out the
' current contents, and errors are caught and left in HasError and ErrorString.
Imports DataStreams.Csv
Imports VistaDB
Imports VistaDB.DDA

Public Class OwnerlistRangeFinder
    Inherits System.Collections.DictionaryBase

    Public HasError As Boolean = False
    Public ErrorString As String = ""
    Public NullCount As Int64 = 0


    Public Sub New(useCSV As Boolean, fieldName As String, inputFileName As String, tableName As String)

        Try

            If useCSV Then
                Using valueCsv As New CsvReader(inputFileName)
                valueCsv.Settings.CaseSensitive = False
                valueCsv.ReadHeaders()
                While valueCsv.ReadRecord()
                    ' On the CSV path an empty cell counts as null. The VistaDB path below counts
                    ' only database nulls, so an empty string there becomes a key of its own.
                    If Not valueCsv.Item(fieldName).Length.Equals(0) Then
                        UpSert(valueCsv.Item(fieldName))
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
                                UpSert(CStr(currentRow(fieldName).Value))
                            Else
                                IncrementNullCount()
                            End If
                            ddaTable.Next()
                        End While
                    End Using
                End Using
                End Using

            End If

        Catch ex As Exception
            HasError = True
            ErrorString = ex.Message
        End Try
    End Sub

    Public ReadOnly Property OwnerUsageAndCounts As SingleOwnerCount()
        Get

            ' Sized from the entry count, so an empty dictionary gives a zero-length array.
            ' Entries come out in the dictionary's enumeration order, not in insertion or sorted
            ' order.
            Dim returnArray(Dictionary.Count - 1) As SingleOwnerCount

            Dim iter As Integer = 0
            For Each singleOwne As SingleOwnerCount In Dictionary.Values
                returnArray(iter) = singleOwne
                iter += 1
            Next

            Return returnArray
        End Get
    End Property

    Public ReadOnly Property ValueCount As Int64
        Get
            Return Dictionary.Count
        End Get
    End Property

    Public Sub IncrementNullCount()
        NullCount += 1
    End Sub

    ''' <summary>
    ''' As the default property, indexing the finder with a string tests whether that value has been
    ''' seen.
    ''' </summary>
    Default Public ReadOnly Property Contains(curVal As String) As Boolean
        Get
            Return Dictionary.Contains(curVal)
        End Get
    End Property

    ''' <summary>
    ''' Keys compare with the dictionary's default comparer, so values that differ only in case are
    ''' kept apart.
    ''' </summary>
    Public Sub UpSert(curVal As String)
        If Dictionary.Contains(curVal) Then
            Dim singleOwner As SingleOwnerCount = CType(Dictionary(curVal), SingleOwnerCount)
            singleOwner.IncrementCount()
        Else
            Dim singleOwner As New SingleOwnerCount(curVal)
            Dictionary.Add(curVal, singleOwner)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the value was never seen.
    ''' </summary>
    Public ReadOnly Property item(curVal As String) As SingleStringCount
        Get
            If Dictionary.Contains(curVal) Then
                Dim returnVal As SingleStringCount = CType(Dictionary(curVal), SingleStringCount)
                Return returnVal

            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Values() As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    Public ReadOnly Property KeyList() As String()
        Get
            ' Copies the keys into a fresh array, in the same enumeration order as the values.
            Dim tmpKeys(Dictionary.Keys.Count - 1) As String
            Dictionary.Keys.CopyTo(tmpKeys, 0)
            Return tmpKeys
        End Get
    End Property
End Class
