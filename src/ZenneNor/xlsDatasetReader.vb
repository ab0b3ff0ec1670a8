' Loads one named sheet or range of a spreadsheet file into a DataTable inside a DataSet supplied
' by the caller, in two passes over the file. The caller sets inputDatSet, inputTableName,
' InputFile and Extension, then calls buildDataTable. buildBaseTable reads the first row as header
' text, samples later rows to work out each column's type, and adds an empty typed table.
' LoadDataSet then reopens the file and copies every data row into that table. colInfo and
' colInfoCollection carry per-column name and type, keyed by column index, between those steps,
' and failures inside the read loops are stored in isError and ErrorString rather than thrown.
Imports VM.xPort.ExcelClient
Imports System.Data.OleDb
Public Class xlsDatasetReader
    Private m_inputDataSet As DataSet
    Private m_inputTableName As String
    Private m_inputFile As String
    Private m_extension As String
    ''' <summary>
    ''' Count of data rows sampled for type inference; the loop runs 0 To m_ReadAhead, so 50000
    ''' samples at most 50001 rows after the header.
    ''' </summary>
    Private m_ReadAhead As Integer = 50000
    Private m_isError As Boolean = False
    Private m_ErrorString As String = ""
    ''' <summary>
    ''' Number of columns known so far; set from the header row and raised by addCol when later rows
    ''' are wider.
    ''' </summary>
    Private columnCount As Integer = 0


#Region "Properties"

    ''' <summary>
    ''' Returns the Boolean flag converted to its string form, "True" or "False".
    ''' </summary>
    Public ReadOnly Property isError() As String
        Get
            Return m_isError
        End Get
    End Property
    Public ReadOnly Property ErrorString() As String
        Get
            Return m_ErrorString
        End Get
    End Property
    Public Property inputDatSet() As DataSet
        Get
            Return m_inputDataSet
        End Get
        Set(ByVal Value As DataSet)
            m_inputDataSet = Value
        End Set
    End Property
    Public Property inputTableName() As String
        Get
            Return m_inputTableName
        End Get
        Set(ByVal Value As String)
            m_inputTableName = Value
        End Set
    End Property
    Public Property InputFile() As String
        Get
            Return m_inputFile
        End Get
        Set(ByVal Value As String)
            m_inputFile = Value
        End Set
    End Property
    Public Property Extension() As String
        Get
            Return m_extension
        End Get
        Set(ByVal Value As String)
            m_extension = Value
        End Set
    End Property
    Public Property ReadAhead() As Integer
        Get
            Return m_ReadAhead
        End Get
        Set(value As Integer)
            m_ReadAhead = value
        End Set
    End Property
#End Region
#Region "methods"

    ''' <summary>
    ''' Second pass, opened with HDR=True so the header row is treated as field names and is not
    ''' loaded as data.
    ''' </summary>
    Private Sub LoadDataSet()
        Dim xConn As New ExcelConnection("Data Source=" + InputFile + ";Format=" + Extension + ";HDR=True;")

        xConn.Open()
        Dim xCommand As New ExcelCommand(inputTableName, xConn)
        xCommand.CommandType = CommandType.TableDirect
        Dim xlsDread As ExcelDataReader
        xlsDread = xCommand.ExecuteReader()
        Dim dTable As DataTable = Me.m_inputDataSet.Tables(m_inputTableName)
        Dim newRow As DataRow

        Try
            Do While xlsDread.Read()
                newRow = dTable.NewRow()
                'assume dataset was created to match incoming source used to load for first pass
                For Idx As Integer = 0 To System.Math.Min(xlsDread.FieldCount - 1, dTable.Columns.Count - 1)
                    ' Spreadsheet dates can arrive as OLE Automation doubles, so these are turned
                    ' into DateTime only when the target column is DateTime.
                    If (dTable.Columns(Idx).DataType.Name.ToLower.Equals("datetime") AndAlso
                            xlsDread(Idx).GetType().Equals(GetType(Double))) Then
                        newRow(Idx) = DateTime.FromOADate(xlsDread(Idx))
                    Else
                        newRow(Idx) = xlsDread(Idx)
                    End If

                Next
                dTable.Rows.Add(newRow)
            Loop
        Catch ex As Exception
            ' Any failure ends the load, but rows already added stay in the table.
            Me.m_isError = True
            Me.m_ErrorString = ex.Message
        Finally
            xlsDread.Close()
            xlsDread.Dispose()
            xlsDread = Nothing

            xCommand.Dispose()
            xCommand = Nothing

            xConn.Close()
            xConn.Dispose()
            xConn = Nothing

            ' Marks all loaded rows as Unchanged, including after a partial load.
            dTable.AcceptChanges()

        End Try
    End Sub
    ''' <summary>
    ''' Requires inputDatSet to be set first, because buildBaseTable reads its Tables collection.
    ''' </summary>
    Public Sub buildDataTable()
        buildBaseTable()
        ' Rows are loaded only if the first pass set no error flag, so an empty file yields an
        ' empty table.
        If Not (m_isError) Then Me.LoadDataSet()
    End Sub
    Private Sub buildBaseTable()
        Dim colCollection As colInfoCollection = New colInfoCollection

        ' An existing table with the same name is replaced, not appended to.
        If m_inputDataSet.Tables.Contains(m_inputTableName) Then
            m_inputDataSet.Tables.Remove(m_inputTableName)
            m_inputDataSet.AcceptChanges()
        End If
        Dim dc As colInfo
        Dim hasData As Boolean
        Dim idx As Integer
        ' HDR=False makes the first row come back as data, so its cell values can be used as
        ' column names.
        Dim xConn As New ExcelConnection("Data Source=" + InputFile + ";Format=" + Extension + ";HDR=False;")

        xConn.Open()
        'get field info first pass
        Dim xCommand As New ExcelCommand(inputTableName, xConn)


        xCommand.CommandType = CommandType.TableDirect

        Dim newTable As DataTable = m_inputDataSet.Tables.Add(m_inputTableName)
        Dim xlsDread As ExcelDataReader = xCommand.ExecuteReader()
        Dim i As Integer
        Dim col As DataColumn
        Try
            hasData = xlsDread.Read()
            ' The flag is set but the header loop still runs, so the table is still created.
            If Not (hasData) Then
                Me.m_isError = True
                Me.m_ErrorString = "0 lines of data in file"
            End If
            For idx = 0 To xlsDread.VisibleFieldCount - 1
                dc = New colInfo
                dc.Index = idx
                dc.Name = DataHelpers.DbVarAsString(xlsDread.GetValue(idx))
                ' A blank header becomes an empty name so AddUnique can give it a ColumnN name.
                If IsNothing(dc.Name) Or (dc.Name.Length.Equals(0)) Then dc.Name = ""
                dc.OriginalName = dc.Name
                ' Object marks a column whose type has not yet been seen; SetColumnTypePost
                ' replaces it with the first sampled type.
                dc.Type = GetType(Object) 'just default to object cause we are going to look at every row
                colCollection.AddUnique(idx, dc)
            Next
            columnCount = xlsDread.VisibleFieldCount
            i = 1
            hasData = xlsDread.Read()
            For I2 As Integer = 0 To m_ReadAhead
                If Not hasData Then Exit For
                For idx = 0 To xlsDread.FieldCount - 1
                    Try
                        ' When a row has more fields than seen so far, the field at index
                        ' columnCount is added as a new column; addCol raises columnCount, so each
                        ' further extra field is added in turn.
                        If idx = columnCount Then addCol(xlsDread, colCollection, idx) 'They changed cols after col 1 line
                        ' A failure on one field is ignored and that column keeps its current
                        ' type.
                        colCollection.SetColumnTypePost(idx, xlsDread.GetFieldType(idx))
                    Catch
                    End Try
                Next
                Try
                    ' If Read fails, hasData keeps its previous value.
                    hasData = xlsDread.Read()
                Catch

                End Try
                i = i + 1
            Next
            'Patch bad data (make object a string)
            For idx = 0 To colCollection.Count - 1
                ' Columns that never got a sampled type, for example when there are no data rows,
                ' become String.
                If colCollection(idx).Type.Equals(GetType(Object)) Then colCollection(idx).Type = GetType(String)
            Next
            'create the table
            For idx = 0 To colCollection.Count - 1
                dc = colCollection(idx)
                col = New DataColumn(dc.Name)
                col.DataType = dc.Type
                newTable.Columns.Add(col)
            Next

        Catch ex As Exception
            Me.m_isError = True
            Me.m_ErrorString = ex.Message
        Finally
            xlsDread.Close()
            xlsDread.Dispose()
            xlsDread = Nothing

            xCommand.Dispose()
            xCommand = Nothing

            xConn.Close()
            xConn.Dispose()
            xConn = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Unlike header columns, the name comes from the reader's field name and the type from the
    ''' current row, not from Object.
    ''' </summary>
    Private Sub addCol(ByRef xlsDread As ExcelDataReader, ByRef curCols As colInfoCollection, ByVal idx As Integer)
        Dim newCol As colInfo
        newCol = New colInfo
        newCol.Index = idx
        newCol.Name = xlsDread.GetName(idx)
        newCol.OriginalName = newCol.Name
        newCol.Type = xlsDread.GetFieldType(idx)
        curCols.AddUnique(idx, newCol)
        columnCount += 1
    End Sub
#End Region

End Class
''' <summary>
''' Per-column metadata; OriginalName keeps the header text and Name holds the deduplicated name
''' used for the DataColumn.
''' </summary>
Public Class colInfo
    Public Index As Integer
    Public OriginalName As String
    Public Name As String
    Public Type As Type
End Class

''' <summary>
''' Column metadata keyed by zero-based column index.
''' </summary>
Public Class colInfoCollection
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal Key As Integer, ByVal Data As colInfo)
        Dictionary.Add(Key, Data)
    End Sub

    ''' <summary>
    ''' A key that is not present returns Nothing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal Key As Integer) As colInfo
        Get
            Item = Dictionary.Item(Key)
        End Get
    End Property

    ''' <summary>
    ''' A blank name at key 2 becomes "Column3"; if "Name" is taken, it tries "Name1", "Name2" and
    ''' so on, built from OriginalName, until DoesNameExist is false.
    ''' </summary>
    Sub AddUnique(ByVal Key As Integer, ByVal Data As colInfo)
        Dim i As Integer
        If Data.Name.Length.Equals(0) Then Data.Name = "Column" & (Key + 1).ToString
        i = 1
        While Me.DoesNameExist(Data.Name)
            Data.Name = Data.OriginalName & i.ToString
            i += 1
        End While
        ' Add throws if the index key is already present.
        Me.Add(Key, Data)
    End Sub
    ''' <summary>
    ''' The first sampled type replaces Object; any later differing type turns the column into
    ''' String, which then stays String. For example, Double then Double stays Double, and Double
    ''' then String becomes String.
    ''' </summary>
    Sub SetColumnTypePost(ByVal Key As Integer, ByVal colType As Type)
        Dim DataRef As colInfo

        DataRef = Dictionary.Item(Key)
        If Not colType.Equals(DataRef.Type) Then
            If DataRef.Type.Equals(GetType(System.Object)) Then
                DataRef.Type = colType
            Else
                DataRef.Type = GetType(String) ' promote to string
            End If
        End If

    End Sub
    Sub Remove(ByVal Key As Integer)
        Dictionary.Remove(Key)
    End Sub

    ''' <summary>
    ''' Compares names without regard to case by lowering both sides.
    ''' </summary>
    ReadOnly Property DoesNameExist(ByVal checkName As String) As Boolean
        Get
            Dim col As colInfo
            For Each col In Dictionary.Values
                If col.Name.ToLower.Equals(checkName.ToLower) Then Return True
            Next
            Return False
        End Get
    End Property

End Class
