Imports DataStreams
Namespace MassEffect
''' <summary>
''' Presents CSV, XLS, XLSX, OLE DB and ODBC readers through one interface. Only the reader chosen
''' by SetReader is used.
''' </summary>
Public Class MassEffectReader

    ''' <summary>
    ''' SetReader fills only one of these five fields per call. A later call for another type leaves
    ''' the earlier field in place, but every member reads just the field that matches ReaderType.
    ''' </summary>
    Private _xlsReader As DataStreams.Xls.XlsReader
    Private _xlsxReader As DataStreams.Xlsx.XlsxReader
    Private _csvReader As DataStreams.Csv.CsvReader
    ''' <summary>
    ''' Set when the runtime type name contains "oledb". The members then use it only through the
    ''' general DbDataReader interface.
    ''' </summary>
    Private _dbDataReader As System.Data.Common.DbDataReader
    Private _odbcDataReader As System.Data.Odbc.OdbcDataReader

    ''' <summary>
    ''' -1 means no reader has been set. Members then return Nothing, False or -1, and Close does
    ''' nothing.
    ''' </summary>
    Public ReaderType As MassEffectReaderType = -1

    ''' <summary>
    ''' Compares the enum's integer value with the -1 sentinel, so it turns True only after
    ''' SetReader has recognised a reader type.
    ''' </summary>
    Public ReadOnly Property Initialized As Boolean
        Get
            If CInt(ReaderType) = -1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property HeaderString() As String()
        Get
            ' Database readers build the header list from column names in ordinal order. File
            ' readers hand back their own Headers array as it is.
            Select Case ReaderType
                Case MassEffectReaderType.OleReader
                    ' Sized FieldCount - 1, so a result with no columns gives an empty array
                    ' rather than Nothing. For example, 3 columns fill x(0) to x(2) with the names
                    ' at ordinals 0, 1 and 2.
                    Dim x(_dbDataReader.FieldCount - 1) As String
                    For i = 0 To _dbDataReader.FieldCount - 1
                        x(i) = _dbDataReader.GetName(i)
                    Next
                    Return x
                Case MassEffectReaderType.OdbcReader
                    Dim x(_odbcDataReader.FieldCount - 1) As String
                    For i = 0 To _odbcDataReader.FieldCount - 1
                        x(i) = _odbcDataReader.GetName(i)
                    Next
                    Return x
                Case MassEffectReaderType.CsvReader
                    Return _csvReader.Headers
                Case MassEffectReaderType.XlsReader
                    Return _xlsReader.Headers
                Case MassEffectReaderType.XlsxReader
                    Return _xlsxReader.Headers
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Default Public ReadOnly Property DefProp(index As Integer) As Object
        Get
            ' The position is passed straight to the active reader's indexer. Range checks and the
            ' type of the value returned therefore come from that reader.
            Select Case ReaderType
                Case MassEffectReaderType.OdbcReader
                    Return _odbcDataReader(index)
                Case MassEffectReaderType.OleReader
                    Return _dbDataReader(index)
                Case MassEffectReaderType.CsvReader
                    Return _csvReader(index)
                Case MassEffectReaderType.XlsReader
                    Return _xlsReader(index)
                Case MassEffectReaderType.XlsxReader
                    Return _xlsxReader(index)
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Default Public ReadOnly Property DefProp(fieldName As String) As Object
        Get
            ' The lookup by name is delegated the same way. How names are matched, and what
            ' happens on an unknown name, is left to the active reader.
            Select Case ReaderType
                Case MassEffectReaderType.OdbcReader
                    Return _odbcDataReader(fieldName)
                Case MassEffectReaderType.OleReader
                    Return _dbDataReader(fieldName)
                Case MassEffectReaderType.CsvReader
                    Return _csvReader(fieldName)
                Case MassEffectReaderType.XlsReader
                    Return _xlsReader(fieldName)
                Case MassEffectReaderType.XlsxReader
                    Return _xlsxReader(fieldName)

                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    ''' <summary>
    ''' File readers report their header count, database readers their column count. Returns -1 when
    ''' not initialized.
    ''' </summary>
    Public ReadOnly Property FieldCount() As Integer
        Get
            Select Case ReaderType
                Case MassEffectReaderType.OdbcReader
                    Return _odbcDataReader.FieldCount
                Case MassEffectReaderType.OleReader
                    Return _dbDataReader.FieldCount
                Case MassEffectReaderType.CsvReader
                    Return _csvReader.HeaderCount
                Case MassEffectReaderType.XlsReader
                    Return _xlsReader.HeaderCount
                Case MassEffectReaderType.XlsxReader
                    Return _xlsxReader.HeaderCount
                Case Else
                    Return -1
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Dispatches on the runtime type name. "xlsx" must be tested before "xls", because every xlsx
    ''' type name also contains "xls". Unrecognised types leave ReaderType unchanged.
    ''' </summary>
    Public Sub SetReader(ByRef readerObject As Object)
        ' The type name is lower-cased so the tests ignore case. For example, a type named
        ' CsvReader in a Csv namespace becomes a string containing "csv" and takes the first
        ' branch.
        Dim typeDef As String = readerObject.GetType.ToString.ToLower
        If typeDef.Contains("csv") Then
            ' readerObject is Object, so this assignment is converted at run time. An object whose
            ' type name matches but whose type differs fails here with a cast error.
            _csvReader = readerObject
            ReaderType = MassEffectReaderType.CsvReader
        ElseIf typeDef.Contains("xlsx") Then
            _xlsxReader = readerObject
            ReaderType = MassEffectReaderType.XlsxReader

        ElseIf typeDef.Contains("xls") Then
            _xlsReader = readerObject
            ReaderType = MassEffectReaderType.XlsReader
        ElseIf typeDef.Contains("oledb") Then
            _dbDataReader = readerObject
            ReaderType = MassEffectReaderType.OleReader
        ElseIf typeDef.Contains("odbc") Then
            _odbcDataReader = readerObject
            ReaderType = MassEffectReaderType.OdbcReader
        End If
    End Sub

    ''' <summary>
    ''' Returns a Boolean as Object; False means no more rows or no reader.
    ''' </summary>
    Public Function Read() As Object
        Select Case ReaderType
            Case MassEffectReaderType.OdbcReader
                ' A database reader starts before its first row, so Read must return True before
                ' any value of that row is read through DefProp or GetValues.
                Return _odbcDataReader.Read
            Case MassEffectReaderType.OleReader
                Return _dbDataReader.Read
            Case MassEffectReaderType.CsvReader
                Return _csvReader.ReadRecord
            Case MassEffectReaderType.XlsReader
                Return _xlsReader.ReadRecord
            Case MassEffectReaderType.XlsxReader
                Return _xlsxReader.ReadRecord
            Case Else
                Return False
        End Select
    End Function

    Public Sub Close()
        ' Closes only the reader that matches ReaderType. Readers left in other fields by earlier
        ' SetReader calls stay open, and ReaderType is not reset.
        Select Case ReaderType
            Case MassEffectReaderType.OdbcReader
                _odbcDataReader.Close()
            Case MassEffectReaderType.OleReader
                _dbDataReader.Close()
            Case MassEffectReaderType.CsvReader
                _csvReader.Close()
            Case MassEffectReaderType.XlsReader
                _xlsReader.Close()
            Case MassEffectReaderType.XlsxReader
                _xlsxReader.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Database rows are converted to strings by util. File readers return their own Values array.
    ''' </summary>
    Public Function GetValues() As String()
        Select Case ReaderType
            Case MassEffectReaderType.OdbcReader
                ' GetValues copies as many columns as the array holds, so sizing it to FieldCount
                ' takes the whole current row. For example, 4 columns fill values(0) to values(3).
                Dim values(_odbcDataReader.FieldCount - 1) As Object
                _odbcDataReader.GetValues(values)
                Return util.ObjectArray2StringArray(values)
            Case MassEffectReaderType.OleReader
                Dim values(_dbDataReader.FieldCount - 1) As Object
                ' The same copy is made for the OleDb case before the shared conversion to
                ' strings.
                _dbDataReader.GetValues(values)
                Return util.ObjectArray2StringArray(values)
            Case MassEffectReaderType.CsvReader
                ' File readers return their own Values array for the current record, which may be
                ' the same array the reader reuses for its next record.
                Return _csvReader.Values
            Case MassEffectReaderType.XlsReader
                Return _xlsReader.Values
            Case MassEffectReaderType.XlsxReader
                Return _xlsxReader.Values
            Case Else
                Return Nothing
        End Select
    End Function

End Class

End Namespace
