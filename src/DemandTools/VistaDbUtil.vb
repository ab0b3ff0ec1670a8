' Wraps VistaDB file access for the rest of the program. Most short helpers open their own
' connection or DDA handle per call, run one SQL statement, schema change or index build, and
' report failure through a return value such as False, -1, 0 or Nothing rather than an exception.
' Table schemas are built from Salesforce field metadata by mapping each soap type and length to a
' VistaDB column type. Four loader classes fill a table on a worker thread from a CSV file, a Bulk
' API query job, a retrieve by ID list or a paged SOQL query. Callers set their public IDS_ fields
' first, then start the worker and poll its progress fields, chiefly IDS_Done; two of the classes
' also raise a Done event.
Imports salesforce.Sforce
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Provider
Imports System.Xml
Imports System.Threading
Imports System.Text
Imports System.Globalization

Module VistaDbUtil 'contians general access routines to the VistaDB system.  It is designed as a wrapper around the otherwise boilerplate code to access VistaDb

    ''' <summary>
    ''' Writes the query's column names as the first CSV record, then one record per result row,
    ''' with each value passed through DbVarAsString. Unlike most helpers here it has no Try, so a
    ''' bad path or query raises to the caller.
    ''' </summary>
    Public Sub VistaTableToCsv(dbFileName As String, sqlStr As String, outFile As String)
        Using cords As New DataStreams.Csv.CsvWriter(outFile)
            ' The path is wrapped in single quotes inside the connection string, so it first goes
            ' through escapeSingleQuotes; every SQL helper below builds its connection string the
            ' same way.
            Using nCon As New VistaDBConnection("data source = '" & escapeSingleQuotes(dbFileName, False) & "'")
                nCon.Open()
                Using vCommand As New VistaDBCommand
                    vCommand.CommandText = sqlStr
                    vCommand.Connection = nCon
                    Using reader As VistaDBDataReader = vCommand.ExecuteReader
                        For headI As Integer = 0 To reader.FieldCount - 1
                            cords.Write(reader.GetName(headI))
                        Next
                        cords.EndRecord()
                        While reader.Read()
                            For dataI As Integer = 0 To reader.FieldCount - 1
                                cords.Write(DbVarAsString(reader(dataI)))
                            Next
                            cords.EndRecord()
                        End While
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Creates an empty database file at dbFileName with the program's default page size. On
    ''' success errorMsg is left as the caller passed it; only a failure writes the exception
    ''' message into it and returns False.
    ''' </summary>
    Public Function BuildVistaDb(dbFileName As String, ByRef errorMsg As String) As Boolean
        Try
            Dim vDDA = VistaDBEngine.Connections.OpenDDA
            Dim vdb = vDDA.CreateDatabase(dbFileName, True, Nothing, DTGlobalPrims.DefaultVistaDbPageSize, 1033, False)
            vdb.Close()
            vdb.Dispose()
            vDDA.Dispose()
            Return True
        Catch ex As Exception
            DTGlobalDumpFile.WriteObjectData("BuildVisaDb", ex, 2)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the table's column names in schema order, in an array sized to ColumnCount. Any
    ''' failure, such as a missing file or table, returns Nothing rather than an empty array, so
    ''' callers must test for Nothing.
    ''' </summary>
    Public Function VistaTableColumns(dbFileName As String, tableName As String) As String()
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFileName, VistaDBDatabaseOpenMode.ExclusiveReadOnly, Nothing)     'Creates a new DDA
                Using tSchema As IVistaDBTableSchema = db.TableSchema(tableName)
                    Dim returnVersion(tSchema.ColumnCount - 1) As String
                    For I = 0 To tSchema.ColumnCount - 1
                        returnVersion(I) = tSchema(I).Name
                    Next
                    Return returnVersion
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads RowCount through a DDA table handle rather than through SQL. A failure returns the
    ''' initial 0, so a missing table and an empty table give the same result.
    ''' </summary>
    Public Function VistaTableRowCount(dbFileName As String, tableName As String) As Long
        Dim returnValue As Integer = 0
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFileName, VistaDBDatabaseOpenMode.ExclusiveReadOnly, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, False, True)
                    returnValue = tab.RowCount
                End Using
            End Using
            Return returnValue
        Catch ex As Exception
            Return returnValue
        End Try
    End Function

    ''' <summary>
    ''' Runs SELECT COUNT(Id) FROM [tableName] WHERE sqlText, so sqlText must be a complete
    ''' condition without the WHERE keyword, and the table must have an Id column. COUNT(Id) skips
    ''' rows whose Id is null. Example: sqlText "Name IS NULL" counts the rows with no name. An
    ''' empty sqlText leaves a bare WHERE, so the statement fails, the message is logged and -1 is
    ''' returned.
    ''' </summary>
    Public Function VistaObjectCountFromSql(dbFile As String, tableName As String, sqlText As String) As Integer
        Dim returnVal As Integer = -1
        Dim nConstr As String = "Data Source='" & escapeSingleQuotes(dbFile, False) & "'"
        Try
            Using nCon As New VistaDBConnection(nConstr)
                nCon.Open()
                Using vCommand As New VistaDBCommand
                    vCommand.CommandText = "SELECT COUNT(Id) FROM [" & tableName & "] WHERE " & sqlText
                    vCommand.Connection = nCon
                    Using reader As VistaDBDataReader = vCommand.ExecuteReader
                        reader.Read()
                        returnVal = CInt(reader(0))
                    End Using
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("VistaObjectCountFromSql", "Fail", "", ex.Message)
            returnVal = -1
        End Try
        Return returnVal
    End Function

    ''' <summary>
    ''' Returns the count reported by ExecuteNonQuery. -1 marks a failure, whose message has been
    ''' logged.
    ''' </summary>
    Public Function RunVistaSqlNonQuery(dbFile As String, sqlText As String) As Integer
        Dim returnCount As Integer = 0
        Dim nConstr As String = "Data Source='" & escapeSingleQuotes(dbFile, False) & "'"
        Try
            Using nCon As New VistaDBConnection(nConstr)
                nCon.Open()
                Using vCommand As New VistaDBCommand
                    vCommand.CommandText = sqlText
                    vCommand.Connection = nCon
                    returnCount = vCommand.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("RunVistaSQL", "Fail", "", ex.Message)
            Return -1
        End Try
        Return returnCount
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, converted with CInt and boxed as Object. A
    ''' statement error, or a value CInt cannot take such as DBNull or non-numeric text, ends in the
    ''' Catch and returns -1. A real value of -1 therefore cannot be told apart from a failure.
    ''' </summary>
    Public Function VistaSingleDataFromSql(dbFile As String, sqlText As String) As Object
        Dim OldTimer As New Stopwatch
        Dim SWStr As New StringBuilder
        OldTimer.Start()
        Dim nConstr As String = "Data Source='" & escapeSingleQuotes(dbFile, False) & "'"
        Try
            Using nCon As New VistaDBConnection(nConstr)
                nCon.Open()
                SWStr.AppendLine("Open db: " & OldTimer.ElapsedMilliseconds)
                Using vCommand As New VistaDBCommand
                    vCommand.CommandText = sqlText
                    vCommand.Connection = nCon
                    SWStr.AppendLine("Create Command: " & OldTimer.ElapsedMilliseconds)
                    Using reader As VistaDBDataReader = vCommand.ExecuteReader
                        SWStr.AppendLine("Completed query: " & OldTimer.ElapsedMilliseconds)
                        reader.Read()
                        ' Returning from inside the nested Using blocks still disposes the reader,
                        ' the command and the connection before the value reaches the caller.
                        Return CInt(reader(0))
                    End Using
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("VistaSingleDataFromSql", "Fail", "", ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The reader owns its connection, which closes when the caller closes the reader. The reader
    ''' comes back already on its first row. Nothing means failure.
    ''' </summary>
    Public Function VistaReaderDataFromSql(dbFile As String, sqlText As String) As VistaDBDataReader
        Dim nConstr As String = "Data Source='" & escapeSingleQuotes(dbFile, False) & "'"
        Dim nCon As New VistaDBConnection(nConstr)
        Try
            nCon.Open()
            Dim vCommand As New VistaDBCommand
            vCommand.CommandText = sqlText
            vCommand.Connection = nCon
            ' CommandBehavior.CloseConnection hands the connection to the reader, which is why
            ' nCon is not in a Using block: disposing it here would close the reader the caller
            ' receives.
            Dim tempReader As VistaDBDataReader = vCommand.ExecuteReader(CommandBehavior.CloseConnection)
            ' The result of Read is ignored, so a query with no rows still returns a reader, and
            ' callers must allow for an empty result.
            tempReader.Read()
            Return tempReader
        Catch ex As Exception
            ' On failure no reader has taken ownership of the connection, so it is closed here
            ' before Nothing is returned.
            nCon.Close()
            DTGlobalLogFile.QuickWriteLogEntry("VistaSingleDataFromSql", "Fail", "", ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reuses a caller-owned connection and command, and overwrites the command's text and
    ''' connection on each call. Nothing here opens or closes the connection, so it must already be
    ''' open. The returned reader is on its first row, and the caller closes it.
    ''' </summary>
    Public Function VistaReaderDataFromSql(ByRef connection As VistaDBConnection, ByRef command As VistaDBCommand, sqlText As String) As VistaDBDataReader
        Try
            command.CommandText = sqlText
            command.Connection = connection
            Dim tempReader As VistaDBDataReader = command.ExecuteReader
            tempReader.Read()
            Return tempReader
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("VistaSingleDataFromSql", "Fail", "", ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same result and -1 on failure as the path-based VistaSingleDataFromSql, but on a
    ''' caller-owned open connection and command. The Using block disposes only the reader, so the
    ''' connection stays open for the next call.
    ''' </summary>
    Public Function VistaSingleDataFromSql(ByRef connection As VistaDBConnection, ByRef command As VistaDBCommand, sqlText As String) As Object
        Dim OldTimer As New Stopwatch
        Dim SWStr As New StringBuilder
        OldTimer.Start()
        Try
            command.CommandText = sqlText
            command.Connection = connection
            Using reader As VistaDBDataReader = command.ExecuteReader
                SWStr.AppendLine("Completed query: " & OldTimer.ElapsedMilliseconds)
                reader.Read()
                SWStr.AppendLine("Read data: " & OldTimer.ElapsedMilliseconds)
                Return CInt(reader(0))
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("VistaSingleDataFromSql", "Fail", "", ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Boolean form of RunVistaSqlNonQuery: the affected-row count is discarded, and the result
    ''' reports only success or a logged failure.
    ''' </summary>
    Public Function RunVistaSql(dbFile As String, sqlText As String) As Boolean
        Dim nConstr As String = "Data Source='" & escapeSingleQuotes(dbFile, False) & "'"
        Try
            Using nCon As New VistaDBConnection(nConstr)
                nCon.Open()
                Using vCommand As New VistaDBCommand
                    vCommand.CommandText = sqlText
                    vCommand.Connection = nCon
                    vCommand.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("RunVistaSQL", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' True only when the table opens and RegularIndexes has an entry under indexName. A failure to
    ''' open the file or the table also yields False, so False does not prove that the table exists.
    ''' </summary>
    Public Function VistaIndexExists(dbFile As String, tableName As String, indexName As String) As Boolean
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.ExclusiveReadOnly, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, False, True)
                    Return Not IsNothing(tab.RegularIndexes.Item(indexName))
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates one index per entry, naming each one with VistaIndexNameFromIndexString and using
    ''' the entry itself as the key expression. An index that already exists under that name is left
    ''' as it is, not rebuilt. The loop stops at the first failure and returns False, but the
    ''' indexes created before it remain.
    ''' </summary>
    Public Function BuildVistaIndexForRules(dbFile As String, tableName As String, indexStringArray() As String) As Boolean
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, True, False)
                    Dim intName As String
                    For Each indexString In indexStringArray
                        intName = VistaIndexNameFromIndexString(indexString)
                        If IsNothing(tab.RegularIndexes.Item(intName)) Then tab.CreateIndex(intName, indexString, False, False)
                    Next
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Single-string form of the loop above: the index is built only if no regular index already
    ''' has the derived name.
    ''' </summary>
    Public Function BuildVistaIndexForRules(dbFile As String, tableName As String, indexString As String) As Boolean
        Try
            Dim intName As String = VistaIndexNameFromIndexString(indexString)
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, True, False)
                    If IsNothing(tab.RegularIndexes.Item(intName)) Then tab.CreateIndex(intName, indexString, False, False)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any exception, from opening the file or from DropTable, returns False.
    ''' </summary>
    Public Function DropVistaTable(dbFile As String, tableName As String) As Boolean
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                db.DropTable(tableName)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Derives an index name from a key expression: split on semicolons, join the parts with
    ''' underscores, drop parentheses, then trim underscores at both ends. Example: "Name;(Email)"
    ''' becomes "Name_(Email)_", then "Name_Email_", then "Name_Email". Two expressions that differ
    ''' only in parentheses map to the same name, so the second one is treated as already existing.
    ''' </summary>
    Private Function VistaIndexNameFromIndexString(inStr As String) As String
        Dim iArray() As String = inStr.Split(";"c)
        Dim returnStr As String = ""
        For Each cField In iArray
            returnStr &= cField & "_"
        Next
        returnStr = returnStr.Replace("(", "")
        returnStr = returnStr.Replace(")", "")
        Return returnStr.Trim("_"c)
    End Function

    ''' <summary>
    ''' Unlike BuildVistaIndexForRules, an existing index with the same name is dropped and rebuilt
    ''' with the given primary and unique flags. If CreateIndex then throws, the drop has already
    ''' happened, so the table is left without that index and False is returned.
    ''' </summary>
    Public Function BuildVistaIndex(dbFile As String, tableName As String, indexName As String, indexField As String,
                                     primary As Boolean, unique As Boolean) As Boolean
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, True, False)
                    If IsNothing(tab.RegularIndexes.Item(indexName)) = False Then tab.DropIndex(indexName)
                    tab.CreateIndex(indexName, indexField, primary, unique)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each field gets a plain index, neither primary nor unique, named after the field itself, and
    ''' an index of that name is rebuilt if it exists. A failure on one field stops the loop and
    ''' leaves the earlier fields indexed.
    ''' </summary>
    Public Function BuildMultipleVistaIndexs(dbFile As String, tableName As String, indexFields() As String) As Boolean
        Try
            Using db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)     'Creates a new DDA
                Using tab = db.OpenTable(tableName, True, False)
                    For Each iField In indexFields
                        If IsNothing(tab.RegularIndexes.Item(iField)) = False Then tab.DropIndex(iField)
                        tab.CreateIndex(iField, iField, False, False)
                    Next

                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds an Int column named sourceColumn to the schema of destinationTable and applies it with
    ''' AlterTable. Only the column definition is added; no values are read from sourceTable or
    ''' written to the new column.
    ''' </summary>
    Public Function VistaCopyIntField(dbFile As String, sourceTable As String, destinationTable As String, sourceColumn As String) As Boolean
        Try
            Dim db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Dim sch1 As IVistaDBTableSchema = db.TableSchema(sourceTable)
            Dim sch2 As IVistaDBTableSchema = db.TableSchema(destinationTable)
            sch2.AddColumn(sourceColumn, VistaDBType.Int)
            db.AlterTable(destinationTable, sch2)
            db.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Like VistaCopyIntField, but the new column is NVarChar with the MaxLength of sourceColumn in
    ''' sourceTable. A source column that cannot be read ends in the Catch and returns False. Only
    ''' the definition is added.
    ''' </summary>
    Public Function VistaCopyStringField(dbFile As String, sourceTable As String, destinationTable As String, sourceColumn As String) As Boolean
        Try
            Dim db = VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Dim sch1 As IVistaDBTableSchema = db.TableSchema(sourceTable)
            Dim sch2 As IVistaDBTableSchema = db.TableSchema(destinationTable)
            Dim col1 As IVistaDBColumnAttributes = sch1.Item(sourceColumn)
            sch2.AddColumn(sourceColumn, VistaDBType.NVarChar, col1.MaxLength)
            db.AlterTable(destinationTable, sch2)
            db.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds or extends a table from Salesforce field metadata. Extra fields, which carry their
    ''' own types, are added first; then each name in fieldList gets a type and a length from the
    ''' metadata of objectName. With updateTable False the table is dropped and created anew, so its
    ''' rows are lost. With True the existing schema is altered, and fields already present keep
    ''' their definitions.
    ''' </summary>
    Public Function BuildVistaTableFromColumns( _
        dbFile As String, _
        tableName As String, _
        fieldList As String(), _
        ByRef errorMsg As String, _
        Optional objectName As String = "", _
        Optional ByVal extraFields() As VistaField = Nothing, _
        Optional updateTable As Boolean = False _
        ) As Boolean
        Try
            ' Cleared on entry, so a caller sees an empty message after success and the exception
            ' message after failure.
            errorMsg = ""
            Dim fieldTypeList(), fieldSizeList() As Integer
            ' Metadata is looked up by objectName, so a table saved under another name can still
            ' take the field types of its Salesforce object.
            If objectName.Length = 0 Then
                objectName = tableName
            End If
            Dim longStringFields As String() = getLongStringFields(objectName)

            Dim vDDA = VistaDBEngine.Connections.OpenDDA     'Creates a new DDA

            Dim db = vDDA.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

            Dim newTable As IVistaDBTableSchema
            ' Update mode edits the current schema in place. Otherwise DropTable removes any
            ' earlier table of that name before NewTable starts an empty schema.
            If updateTable Then
                newTable = db.TableSchema(tableName)
            Else
                db.DropTable(tableName)
                newTable = db.NewTable(tableName)
            End If
            If Not IsNothing(extraFields) Then
                For Each cField In extraFields
                    ' Only names missing from the schema are added, but the nullable and default
                    ' steps below run for every extra field, whether it was present or not.
                    If IsNothing(newTable.Item(cField.FieldName)) Then
                        If cField.FieldLength > 0 Then
                            ' A sized field of at most 255 whose metadata type is xsd string is
                            ' widened to exactly 255; other sizes and types keep their own length.
                            ' Example: FieldLength 80 on a string field gives a 255 column, and
                            ' 300 gives 300. A FieldLength of 0 or less adds the column with no
                            ' length.
                            If cField.FieldLength <= 255 AndAlso _
                                util.getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(objectName), _
                                                        cField.FieldName) _
                                                        .Equals(salesforce.Sforce.soapType.xsdstring) Then
                                newTable.AddColumn(cField.FieldName, cField.FieldType, 255)
                            Else
                                newTable.AddColumn(cField.FieldName, cField.FieldType, cField.FieldLength)
                            End If
                        Else
                            newTable.AddColumn(cField.FieldName, cField.FieldType)
                        End If
                    End If
                    ' Attributes are redefined only for fields marked not nullable; other extra
                    ' fields keep what AddColumn gave them.
                    If cField.Nullable = False Then newTable.DefineColumnAttributes(cField.FieldName, cField.Nullable, False, False, False, cField.FieldName, Nothing)
                Next
                ' Defaults are applied in a second pass, after every extra column exists in the
                ' schema.
                For Each cField In extraFields
                    If Not IsNothing(cField.DefaultValue) Then newTable.DefineDefaultValue(cField.FieldName, cField.DefaultValue, False, "default val")
                Next
            End If

            If Not IsNothing(fieldList) Then
                ' Fills fieldTypeList and fieldSizeList in step with fieldList, with one soap type
                ' and one length per name. If that lookup fails before the arrays are sized, the
                ' indexing below throws into the Catch and the build returns False.
                PopulateMetaFieldInformation(objectName, fieldList, fieldTypeList, fieldSizeList)
                Dim [cType] As VistaDBType
                For I = 0 To CInt(fieldList.Length - 1)
                    If IsNothing(newTable.Item(fieldList(I))) Then
                        [cType] = VistaTypeConversion(CType(fieldTypeList(I), soapType))
                        ' Lengths of 8192 or more become NText, and the next test then no longer
                        ' matches NVarChar, so those columns are added without a length. Example:
                        ' for xsd string fields, lengths 40, 1000 and 9000 give NVarChar 255,
                        ' NVarChar 1000 and NText.
                        If [cType] = VistaDBType.NVarChar And fieldSizeList(I) >= 8192 Then [cType] = VistaDBType.NText
                        ' A negative length skips the sized branch. The 255 minimum applies only
                        ' when getSoapTypeExtended reports xsd string, so other types that map to
                        ' NVarChar keep their exact metadata length.
                        If [cType] = VistaDBType.NVarChar And fieldSizeList(I) >= 0 Then
                            If fieldSizeList(I) <= 255 AndAlso _
                                util.getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(objectName), _
                                                        fieldList(I)) _
                                                        .Equals(salesforce.Sforce.soapType.xsdstring) Then
                                newTable.AddColumn(fieldList(I), [cType], 255)
                            Else
                                newTable.AddColumn(fieldList(I), [cType], fieldSizeList(I))
                            End If
                        Else
                            newTable.AddColumn(fieldList(I), [cType])
                        End If
                        ' Every column added from metadata is defined with nulls allowed, unlike
                        ' the extra fields, which can be set to not nullable.
                        newTable.DefineColumnAttributes(fieldList(I), True, False, False, False, fieldList(I), Nothing)
                    End If
                Next
            End If

            ' The schema edits take effect only here: AlterTable in update mode, CreateTable
            ' otherwise. The table handle that CreateTable returns is closed at once.
            If updateTable Then
                db.AlterTable(tableName, newTable)
            Else
                Dim upTable As IVistaDBTable = db.CreateTable(newTable, True, False)
                upTable.Close()
                upTable.Dispose()
            End If

            db.Close()
            db.Dispose()
            db = Nothing
            ' Pumps pending window messages on the calling thread before returning.
            Application.DoEvents()
            Return True

        Catch ex As Exception
            DTGlobalDumpFile.WriteObjectData("BuildVistaTableFromColumns", ex, 2)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the field names from the metadata rows of objName that match soaptype = 5 and length
    ''' &lt; 255, growing the array by one slot per match. With no match it returns Nothing, not an
    ''' empty array.
    ''' </summary>
    Private Function getLongStringFields(objName As String) As String()
        Dim returnFields As String() = Nothing
        Dim arrayIndex As Integer = 0
        For Each Rows In StartupGlobals.DTGlobalMetaData.MetaDataTable(objName).Select("soaptype = 5 and length < 255")
            ReDim Preserve returnFields(arrayIndex)
            returnFields(arrayIndex) = Rows("field")
            arrayIndex += 1
        Next
        Return returnFields
    End Function

    ''' <summary>
    ''' Every soap type without its own case, string included, falls to NVarChar;
    ''' BuildVistaTableFromColumns then decides its length or switches it to NText.
    ''' </summary>
    Public Function VistaTypeConversion(intype As salesforce.Sforce.soapType) As VistaDB.VistaDBType
        Select Case intype
            Case salesforce.Sforce.soapType.xsdboolean
                Return VistaDBType.Bit
            Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime, salesforce.Sforce.soapType.xsdtime
                Return VistaDBType.DateTime
            Case salesforce.Sforce.soapType.xsddouble
                Return VistaDBType.Float
            Case salesforce.Sforce.soapType.xsdint
                Return VistaDBType.Int
            Case Else
                Return VistaDBType.NVarChar
        End Select
    End Function

    Public Sub PopulateMetaFieldInformation(tableName As String, fieldList As String(), ByRef typeList As Integer(), ByRef lengthList As Integer())
        Try
            Dim I As Integer = 0

            ReDim typeList(UBound(fieldList))
            ReDim lengthList(UBound(fieldList))
            For I = 0 To UBound(fieldList)
                typeList(I) = DbVarAsInteger(getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(tableName), fieldList(I), "soapType"))
                lengthList(I) = DbVarAsInteger(getMetaFieldVariableExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(tableName), fieldList(I), "length"))
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads a downloaded CSV into an existing table on a worker thread, keeping only the records
    ''' whose Id IDS_DupeStorage accepts. The caller sets the IDS_ fields, calls SelectIntoDataSet,
    ''' and polls IDS_CurCount against IDS_TotalCount until IDS_Done is True.
    ''' </summary>
    Public Class RetreiveIntoVistaDbFromBulkCsv

        Private _sThread As Thread

        Public IDS_InVistaDb As String

        Public IDS_InTable As String

        Public IDS_InObject As String

        Public IDS_DupeStorage As FoundDuplicates

        Public IDS_BulkCsvFile As String

        Public IDS_PullFields() As String

        Public IDS_CurCount As Integer = 0

        ''' <summary>
        ''' Holds 100 until the worker replaces it with the number of entries in GetFoundDupesById,
        ''' so a poller that starts early sees a non-zero total.
        ''' </summary>
        Public IDS_TotalCount As Integer = 100

        ''' <summary>
        ''' Set when the object is created, not when the thread starts.
        ''' </summary>
        Public IDS_startTime As Date = Now

        Public IDS_Done As Boolean = False

        ''' <summary>
        ''' Returns at once. The import runs on a new named thread, and the caller learns that it
        ''' ended only through IDS_Done.
        ''' </summary>
        Public Sub SelectIntoDataSet()
            _sThread = New Thread(New ThreadStart(AddressOf RetrieveCsvDataIntoVistaDb))
            _sThread.Name = "RetrieveIntoDataSet"
            _sThread.Start()
        End Sub

        Private Sub RetrieveCsvDataIntoVistaDb()
            'Old method to download copy the table of duplicate IDs to the main database
            '***************************************************************************
            Dim _reader As New DataStreams.Csv.CsvReader(IDS_BulkCsvFile)
            Try
                ' Header lookups ignore case, so the pull field names need not match the case of
                ' the CSV headers.
                _reader.Settings.CaseSensitive = False
                _reader.ReadHeaders()
                ' DTCulture is shared program state. It is set to en-us only if nothing set it
                ' earlier, and it decides how numbers and dates in the CSV text are parsed.
                If IsNothing(DTCulture) Then DTCulture = New CultureInfo("en-us")
                IDS_TotalCount = IDS_DupeStorage.GetFoundDupesById.Count

                Using dbObj As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(IDS_InVistaDb, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)     'Creates a new DDA
                    Using sfdcTable As IVistaDBTable = dbObj.OpenTable(IDS_InTable, False, False)
                        Dim curRow As IVistaDBRow
                        Do While _reader.ReadRecord
                            ' Records whose Id the duplicate store does not accept are skipped, so
                            ' IDS_CurCount counts only inserted rows.
                            If IDS_DupeStorage(_reader("Id")) Then
                                IDS_CurCount += 1
                                sfdcTable.Insert()
                                curRow = sfdcTable.CurrentRow
                                For Each vField In IDS_PullFields
                                    ' Empty CSV values are not written, so those columns keep
                                    ' whatever Insert gave the new row. Other values are converted
                                    ' to the column's system type with DTCulture; with en-us, the
                                    ' text "3.5" goes into a Double column as 3.5.
                                    If _reader(vField).Length > 0 Then
                                        curRow(vField).Value = Convert.ChangeType(_reader(vField), _
                                            curRow(vField).SystemType, DTCulture)
                                    End If
                                Next
                                sfdcTable.CurrentRow = curRow
                                sfdcTable.Post()
                            End If
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                ' A value that does not convert, or a database that cannot be opened, ends the
                ' import. It is logged, and IDS_Done is still set so that the poller goes on.
                DTGlobalLogFile.WriteException(ex, "Retrieve")
            Finally
                _reader.Close()
            End Try
            ' Set after the Try, so it is reached after success and after a logged failure alike.
            IDS_Done = True
        End Sub

    End Class

    ''' <summary>
    ''' Runs a SOQL query through the Bulk API and loads the result into VistaDB. The thread started
    ''' by SelectIntoVista only creates the job, adds the query batch and starts the batch timer.
    ''' The rest runs in bulkJ_BatchesDone when BulkJob raises BatchesDone: it saves the results to
    ''' CSV, closes the job and fills the table. IDS_Status carries a readable stage, and IDS_Done
    ''' marks the end.
    ''' </summary>
    Public Class SelectIntoVistaDbBulk

        Private sThread As Thread

        Public IDS_matchTable As DataTable

        Public IDS_inTable As String

        Public IDS_SqlString As String

        Public IDS_totalCount As Integer = 0

        Private _IDS_pullFields() As String

        Public IDS_Done As Boolean = False

        Public IDS_startTime As Date = Now

        Public IDS_ErrorMsg As String = ""

        Public IDS_Error As Boolean = False

        ''' <summary>
        ''' Readable stage text, updated as the job moves from creation to the database load.
        ''' </summary>
        Public IDS_Status As String = ""

        Public IDS_BulkCsvName As String = ""

        Public IDS_InVistaDb As String = ""

        ''' <summary>
        ''' Name of a column that receives, for each row, the number of non-empty pulled values;
        ''' empty means no such column is written.
        ''' </summary>
        Public IDS_NonNullFieldSum As String = ""

        ''' <summary>
        ''' WithEvents is what wires bulkJ_BatchesDone to this job's BatchesDone event.
        ''' </summary>
        Friend WithEvents BulkJob As New sfBulkDataJob


        ''' <summary>
        ''' Replaced by the batch added in SelectIntoBulkFile_sub; its id is needed later to fetch
        ''' that batch's results.
        ''' </summary>
        Private batchQuery As New SfdcBulkDataObj.BatchInfo

        ''' <summary>
        ''' Starts as InProgress, and the code here changes it only to Failed.
        ''' </summary>
        Public IDS_BulkLoadStatus As DemandTools.DTConstants.BulkLoadTableStatus = DTConstants.BulkLoadTableStatus.InProgress

        ''' <summary>
        ''' Counts, per pull field, how many CSV records had a value. It is filled during the load
        ''' and keyed by lower-cased field name.
        ''' </summary>
        Public ReadOnly IDS_PopulatedDict As New PopulatedFieldsDictionary

        Public Sub SelectIntoVista()
            sThread = New Thread(New ThreadStart(AddressOf SelectIntoBulkFile_sub))
            sThread.Name = "SelectIntoDataSet"
            sThread.Start()
        End Sub

        ''' <summary>
        ''' Aborts the worker thread and sets IDS_Done, so a polling caller stops waiting.
        ''' </summary>
        Public Sub KillSelect()
            sThread.Abort()
            IDS_Done = True
        End Sub

        ''' <summary>
        ''' A failed CreateJob ends the run here, with the error fields set and the status Failed.
        ''' Otherwise the thread ends after starting the batch timer, and IDS_Done stays False until
        ''' BatchesDone is handled.
        ''' </summary>
        Private Sub SelectIntoBulkFile_sub()
            IDS_Status = "Creating bulk job"
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Creating Bulk Job", "", "")
            BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.query
            ' The job is a CSV query on the object named by IDS_inTable; the SOQL text itself goes
            ' in the batch below.
            BulkJob.CurrentJob.[object] = IDS_inTable
            BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV
            BulkJob.CreateJob()
            If Not BulkJob.Success Then
                IDS_Error = True
                IDS_ErrorMsg = "Failed to create batch job"
                IDS_BulkLoadStatus = DTConstants.BulkLoadTableStatus.Failed
                IDS_Done = True
                Exit Sub
            End If
            IDS_Status = "Accessing Salesforce data via Bulk API"
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Accessing Salesforce data via Bulk API", "", "")
            batchQuery = BulkJob.addBatchQuery(IDS_SqlString)
            IDS_Status = "Waiting for Bulk API job to complete"
            BulkJob.StartBatchTimer()

        End Sub

        ''' <summary>
        ''' Handles the end of all batches. A failed job is logged, counted, closed and reported as
        ''' Failed. Otherwise the results are written to IDS_BulkCsvName, or to a new temp file when
        ''' no name was set, and loaded into IDS_inTable. IDS_Done is set whether or not the load
        ''' recorded an error.
        ''' </summary>
        Private Sub bulkJ_BatchesDone() Handles BulkJob.BatchesDone
            If Not BulkJob.Success Then
                DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "BulkLoadTable", IDS_inTable, "Bulk load failed.  Check output database or CSV file to see if all records loaded")
                DTGlobalLogFile.IncrementErrorCount()
                IDS_Error = True
                IDS_ErrorMsg = "Batch job failed. Check Salesforce Bulk Job Monitor"
                BulkJob.CloseJob()
                IDS_BulkLoadStatus = DTConstants.BulkLoadTableStatus.Failed
                IDS_Done = True
                Exit Sub
            End If
            If IDS_BulkCsvName.Length.Equals(0) Then
                ' GetTempFileName creates an empty file and returns its path, which then stays in
                ' IDS_BulkCsvName for the load below and for the caller.
                IDS_BulkCsvName = IO.Path.GetTempFileName
            End If
            IDS_Status = "Saving Salesforce data to temp file"
            BulkJob.BatchQueryResultsToCsv(batchQuery.id, IDS_BulkCsvName, Nothing, ",")

            ' The total comes from the job's processed-record count, read before the job is
            ' closed.
            IDS_totalCount = BulkJob.JobDetails.numberRecordsProcessed

            IDS_Status = "Closing Bulk Job"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Closing Bulk Job", "", "")
            BulkJob.CloseJob()
            IDS_Status = "Saving Salesforce data to database file"
            RetrieveCsvDataIntoVistaDb()
            IDS_Done = True

        End Sub


        ''' <summary>
        ''' Setting the pull fields also loads them into IDS_PopulatedDict, whose Add fails on a
        ''' name already present. The property can therefore be set only once per instance, and the
        ''' names must differ by more than case.
        ''' </summary>
        Public Property IDS_PullFields() As String()
            Get
                Return _IDS_pullFields
            End Get
            Set(value As String())
                _IDS_pullFields = value
                IDS_PopulatedDict.LoadFields(value)
            End Set
        End Property

        ''' <summary>
        ''' Inserts one row per CSV record, with no filtering. When IDS_NonNullFieldSum names a
        ''' column, that column receives the number of pull fields with a non-empty value. Example:
        ''' with pull fields Name, Email and Phone, a record with only Name and Phone filled gives
        ''' 2. Each non-empty value also adds one to that field's count in IDS_PopulatedDict.
        ''' </summary>
        Private Sub RetrieveCsvDataIntoVistaDb()
            'Old method to download copy the table of duplicate IDs to the main database
            '***************************************************************************
            Dim _reader As New DataStreams.Csv.CsvReader(IDS_BulkCsvName)
            Try
                _reader.Settings.CaseSensitive = False
                _reader.ReadHeaders()
                If IsNothing(DTCulture) Then DTCulture = New CultureInfo("en-us")

                Using dbObj As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA().OpenDatabase(IDS_InVistaDb, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)     'Creates a new DDA
                    Using sfdcTable As IVistaDBTable = dbObj.OpenTable(IDS_inTable, False, False)
                        Dim curRow As IVistaDBRow, nnfVal As Integer
                        Do While _reader.ReadRecord

                            sfdcTable.Insert()
                            curRow = sfdcTable.CurrentRow
                            nnfVal = 0
                            For Each vField In IDS_PullFields
                                If _reader(vField).Length > 0 Then
                                    ' nnfVal grows only when a sum column is named; otherwise it
                                    ' stays 0 and is never written.
                                    If Not IDS_NonNullFieldSum.Length.Equals(0) Then nnfVal += 1
                                    curRow(vField).Value = Convert.ChangeType(_reader(vField), _
                                        curRow(vField).SystemType, DTCulture)
                                    ' The dictionary was loaded from these same pull field names,
                                    ' and both sides are lower-cased, so each lookup finds its
                                    ' entry.
                                    IDS_PopulatedDict.IncrmentFieldCount(vField)
                                End If
                            Next
                            If Not IDS_NonNullFieldSum.Length.Equals(0) Then curRow(IDS_NonNullFieldSum).Value = nnfVal
                            sfdcTable.CurrentRow = curRow
                            sfdcTable.Post()

                        Loop
                    End Using
                End Using
            Catch ex As Exception
                ' A value that does not convert ends the import as an error, as a failed job does.
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Retrieve")
            Finally
                _reader.Close()
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Fetches records by Id in chunks of IDS_RetrieveMax with a blocking retrieve call, then hands
    ''' each chunk to a FillVistaTableRetreive on its own thread. The next chunk's retrieve overlaps
    ''' the previous fill, but a new fill starts only after the previous one sets CurrentFillDone,
    ''' so only one fill at a time writes to the shared table handle. The last fill raises Done,
    ''' which closes the database and raises this class's Done.
    ''' </summary>
    Public Class RetreiveIntoVistaDb
        Private _sThread As Thread

        Private dbObj As IVistaDBDatabase

        Private sfdcTable As IVistaDBTable

        Public IDS_InVistaDb As String

        Public IDS_inTable As String = ""

        Public IDS_saveTableName As String = ""

        Public IDS_curCount As Integer = 0

        Private m_IDS_IDlist() As String

        Public IDS_totalCount As Integer

        Public IDS_pullFields() As String

        Public Sub SelectIntoDataSet()
            _sThread = New Thread(New ThreadStart(AddressOf RetrieveIntoDataSetSub))
            _sThread.Name = "RetrieveIntoDataSet"
            _sThread.Start()
        End Sub

        ''' <summary>
        ''' Aborts the worker only when its state is exactly SuspendRequested; in any other state
        ''' the call does nothing.
        ''' </summary>
        Public Sub killSelect()
            If Not IsNothing(_sThread) Then
                If _sThread.ThreadState = Threading.ThreadState.SuspendRequested Then
                    _sThread.Abort()
                End If
            End If
        End Sub

        Public IDS_Done As Boolean = False

        Public IDS_startTime As Date = Now

        Public IDS_ErrorMsg As String = ""

        Public IDS_Error As Boolean = False

        ''' <summary>
        ''' Number of IDs sent in each retrieve call.
        ''' </summary>
        Public IDS_RetrieveMax As Integer = 1000

        ''' <summary>
        ''' Passed to each fill. In update mode existing rows are found by Id through
        ''' IDS_UpdateIndex and overwritten, instead of new rows being inserted.
        ''' </summary>
        Public IDS_UpdateMode As Boolean = False

        Public IDS_UpdateIndex As String = ""

        ''' <summary>
        ''' WithEvents links fillData.Done to fillData_Done. Reassigning the field for each chunk
        ''' moves that link to the new fill, so only the latest fill's Done is handled.
        ''' </summary>
        Public WithEvents fillData As FillVistaTableRetreive

        Public Event Done()

        ''' <summary>
        ''' Collects the input IDs that retrieve answered with Nothing. It is never cleared, so it
        ''' grows across chunks and across runs of one instance.
        ''' </summary>
        Private m_NonDownloadedIds As New ArrayList

        Public ReadOnly Property NonDownLoadedIDs As ArrayList
            Get
                Return m_NonDownloadedIds
            End Get
        End Property

        Private Sub LoadNonDownloadedIDs(ByRef returnData() As salesforce.Sforce.sObject,
                                         inputIDs() As String)
            Try
                For I = 0 To returnData.Length - 1
                    If IsNothing(returnData(I)) Then m_NonDownloadedIds.Add(inputIDs(I))
                Next
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Setting the list also sets IDS_totalCount to its length.
        ''' </summary>
        Public Property IDS_IDlist() As String()
            Get
                Return m_IDS_IDlist
            End Get
            Set(ByVal Value As String())
                IDS_totalCount = Value.Length
                m_IDS_IDlist = Value
            End Set
        End Property

        Public IDS_PercentDone As Double = 0

        ''' <summary>
        ''' Opens the save table, IDS_saveTableName or else IDS_inTable, in exclusive mode, and
        ''' keeps it open in fields for the fill threads until fillData_Done closes it. Example:
        ''' 2500 IDs with IDS_RetrieveMax 1000 give chunks at 0, 1000 and 2000 holding 1000, 1000
        ''' and 500 IDs. Only the chunk at 2000 has SendDoneWhenFinished set, because 2000 + 1000 is
        ''' at least 2500.
        ''' </summary>
        Private Sub RetrieveIntoDataSetSub()
            Dim blen As Integer
            Dim QResults As sObject()
            Dim cIdList() As String

            Dim fullTableName As String
            If IDS_saveTableName.Length > 0 Then
                fullTableName = IDS_saveTableName
            Else
                fullTableName = IDS_inTable
            End If

            If IsNothing(DTCulture) Then DTCulture = New CultureInfo("en-us")
            IDS_Done = False
            Try
                ' With no IDs there is nothing to fill, so the run ends here and raises Done.
                If IDS_IDlist.Length = 0 Then
                    fillData_Done()
                    Exit Sub
                End If

                Dim vDDA As IVistaDBDDA = VistaDBEngine.Connections.OpenDDA     'Creates a new DDA
                dbObj = vDDA.OpenDatabase(IDS_InVistaDb, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
                sfdcTable = dbObj.OpenTable(fullTableName, True, False)
                Dim blenMax As Integer = UBound(IDS_IDlist, 1)
                For I = 0 To blenMax Step IDS_RetrieveMax
                    ' Percent of the list reached before this chunk, measured against the last
                    ' index. Example: with 2500 IDs, I = 1000 gives 1000 / 2499 * 100, about 40.
                    IDS_PercentDone = CDbl(I) / CDbl(IDS_IDlist.Length - 1) * 100
                    blen = Math.Min(IDS_RetrieveMax, (IDS_IDlist.Length - I))
                    ReDim cIdList(blen - 1)
                    Array.Copy(IDS_IDlist, I, cIdList, 0, blen)
                    ' The pull fields are joined with commas. retrieve always reads from
                    ' IDS_inTable, even when the rows are saved under IDS_saveTableName.
                    QResults = globalSforce.retrieve(strArray2CSV(IDS_pullFields, ",", "", "", ""), IDS_inTable, cIdList)
                    LoadNonDownloadedIDs(QResults, cIdList)
                    ' Waits for the previous fill before fillData is replaced. On the first chunk
                    ' fillData is Nothing, so the loop ends at once.
                    Do Until IsNothing(fillData) OrElse fillData.CurrentFillDone = True
                        Thread.Sleep(50)
                    Loop
                    ' Counts the requested IDs, including those just recorded as not downloaded.
                    IDS_curCount += blen
                    fillData = New FillVistaTableRetreive
                    fillData.DatTable = sfdcTable
                    fillData.PullFields = IDS_pullFields
                    fillData.QResults = QResults
                    fillData.UpdateMode = IDS_UpdateMode
                    fillData.UpdateIndex = IDS_UpdateIndex
                    If I + IDS_RetrieveMax >= IDS_IDlist.Length Then
                        fillData.SendDoneWhenFinished = True
                    End If
                    ' The fill runs on its own thread while this loop moves on to retrieve the
                    ' next chunk.
                    Dim bThread As New Thread(AddressOf fillData.FillDataSet)
                    bThread.Start()
                    IDS_PercentDone = CDbl(I) / CDbl(IDS_IDlist.Length - 1) * 100
                Next
            Catch soapEx As System.Web.Services.Protocols.SoapException
                ' A SOAP fault from retrieve ends the run with the error fields set; fillData_Done
                ' then closes the table and raises Done.
                DTGlobalDumpFile.WriteObjectData("RetrieveToVista", soapEx, 2)
                IDS_Error = True
                IDS_ErrorMsg = soapEx.Message
                DTGlobalLogFile.WriteSoapException(soapEx, "Retrieve")
                IDS_Done = True
                fillData_Done()
            Catch ex As Exception
                ' Any other failure, including an ID list that was never set, ends the same way.
                DTGlobalDumpFile.WriteObjectData("RetrieveToVista", ex, 2)
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Retrieve")
                IDS_Done = True
                fillData_Done()
            End Try
        End Sub

        ''' <summary>
        ''' Closes the table and database opened in RetrieveIntoDataSetSub, then raises Done. It
        ''' runs on the thread that raised the event: a fill thread, or the retrieve thread on
        ''' error or an empty ID list, when either may not have opened.
        ''' </summary>
        Private Sub fillData_Done() Handles fillData.Done
            sfdcTable?.Close()
            sfdcTable?.Dispose()
            sfdcTable = Nothing
            dbObj?.Close()
            dbObj?.Dispose()
            dbObj = Nothing
            IDS_Done = True


            RaiseEvent Done()
        End Sub
    End Class


    ''' <summary>
    ''' Writes one chunk of retrieved sObjects into a table it shares with its owner.
    ''' RetreiveIntoVistaDb sets the public fields, runs FillDataSet on a new thread and watches
    ''' CurrentFillDone.
    ''' </summary>
    Public Class FillVistaTableRetreive

        Public DatTable As IVistaDBTable

        Public QResults() As salesforce.Sforce.sObject

        Public PullFields() As String

        Public SendDoneWhenFinished As Boolean = False

        Public CurrentFillDone As Boolean = False

        Public UpdateMode As Boolean = False

        Public UpdateIndex As String

        Public Event Done()

        ''' <summary>
        ''' Nothing entries, for IDs that came back empty, are skipped. CurrentFillDone is set after
        ''' every row is posted or when an error ends the fill, and Done is raised only when
        ''' SendDoneWhenFinished is set.
        ''' </summary>
        Public Sub FillDataSet()
            Try
                Dim sObj As sObject, bAny() As XmlElement, curRow As IVistaDBRow
                For I As Integer = 0 To QResults.GetUpperBound(0)
                    sObj = QResults(I)
                    If Not IsNothing(sObj) Then
                        bAny = sObj.Any
                        If UpdateMode Then
                            ' In update mode the row is located by Id through UpdateIndex and its
                            ' columns are overwritten; a record not in the table is skipped.
                            ' Otherwise a new row is inserted.
                            If Not DatTable.Find("Id:'" & sObj.Id & "'", UpdateIndex, False, False) Then Continue For
                        Else
                            DatTable.Insert()
                        End If
                        curRow = DatTable.CurrentRow

                        ' Each element of sObj.Any is either one field or one related object,
                        ' whose nested fields LoadXData stores under a dotted prefix.
                        For I2 = 0 To bAny.Length - 1
                            LoadXData(curRow, bAny(I2), PullFields)
                        Next
                        ' In insert mode the Id comes from sObj.Id, whatever the pull fields hold.
                        ' In update mode the row that was found already carries it.
                        If Not UpdateMode Then curRow("Id").Value = sObj.Id
                        DatTable.CurrentRow = curRow
                        DatTable.Post()

                    End If
                Next
                CurrentFillDone = True
                If SendDoneWhenFinished Then RaiseEvent Done()
            Catch ex As Exception
                ' A failure stops the chunk at the failing record, and rows posted before it stay.
                ' The flag and the event below still fire, so the retrieve loop waiting on
                ' CurrentFillDone goes on.
                DTGlobalDumpFile.WriteObjectData("Fill Vista DataSet", ex, 2)
                CurrentFillDone = True
                If SendDoneWhenFinished Then RaiseEvent Done()
            End Try
        End Sub

        ''' <summary>
        ''' An element with more than one child node is treated as a nested object: its children
        ''' from index 1 onward are walked with its name and a dot added to the prefix, and child 0
        ''' is skipped. Other elements are leaves, stored when prefix plus local name is a pull
        ''' field and the text is not empty. Example: an Account element with three child nodes has
        ''' children 1 and 2 walked with prefix "Account.", so its Name leaf goes to column
        ''' Account.Name when that name is pulled.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As VistaDB.DDA.IVistaDBRow, ByRef singleAny As XmlElement, pullFields() As String, Optional ByVal Prefix As String = "")
            ' A leaf with text has one child node, its text, so a count above one separates nested
            ' objects from plain values.
            If singleAny.ChildNodes.Count > 1 Then
                Dim newPrefix As String = Prefix & singleAny.LocalName & "."
                For I2 = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes(I2), pullFields, newPrefix)
                Next
            Else
                If InListArray(Prefix & singleAny.LocalName, pullFields, False) AndAlso singleAny.InnerText.Length > 0 Then
                    ' In update mode the top-level Id is not rewritten, so the key that Find used
                    ' stays as it was. A nested Id such as Account.Id is still stored.
                    If Not (UpdateMode And singleAny.LocalName.ToLower.Equals("id") And Prefix.Length.Equals(0)) Then
                        Dim xColumn As IVistaDBColumn = dRow(Prefix & singleAny.LocalName)
                        xColumn.Value = ConvertVistaVarWithTrim(dRow, singleAny.InnerText, Prefix & singleAny.LocalName)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Strings longer than the column's MaxLength are cut to fit before conversion. Example:
        ''' with MaxLength 255, a 300-character value keeps its first 255 characters. Values of
        ''' other types are converted with DTCulture and not trimmed.
        ''' </summary>
        Private Function ConvertVistaVarWithTrim(ByRef vistaRow As VistaDB.DDA.IVistaDBRow, ByRef initalText As String, fullFieldName As String) As Object
            If vistaRow(fullFieldName).SystemType.Name.ToLower.Equals("string") AndAlso _
                initalText.Length > vistaRow(fullFieldName).MaxLength Then
                initalText = initalText.Substring(0, vistaRow(fullFieldName).MaxLength)
            End If
            Return Convert.ChangeType(initalText, vistaRow(fullFieldName).SystemType, DTCulture)
        End Function

    End Class

    ''' <summary>
    ''' Per-field population counters keyed by lower-cased field name, so lookups ignore case.
    ''' </summary>
    Public Class PopulatedFieldsDictionary
        Inherits DictionaryBase

        ''' <summary>
        ''' fieldArray is iterated late-bound and each element is cast to String, so passing Nothing
        ''' fails. Add fails on a key already present, including names that differ only in case.
        ''' </summary>
        Public Sub LoadFields(fieldArray As Object)
            Dim newField As SinglePopulatedField
            For Each xField As String In fieldArray
                newField = New SinglePopulatedField
                newField.FieldName = xField
                Dictionary.Add(xField.ToLower(), newField)
            Next
        End Sub

        ''' <summary>
        ''' A name that was never loaded returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal FieldName As String) As SinglePopulatedField
            Get
                Return CType(Dictionary.Item(FieldName.ToLower()), SinglePopulatedField)
            End Get
        End Property

        ''' <summary>
        ''' For a name that was never loaded, Dictionary.Item returns Nothing and the call fails
        ''' with a null reference.
        ''' </summary>
        Public Sub IncrmentFieldCount(FieldName As String)
            CType(Dictionary.Item(FieldName.ToLower()), SinglePopulatedField).incrementPopCount()
        End Sub

    End Class

    ''' <summary>
    ''' Number of records in which the named field had a value, counted by the loaders.
    ''' </summary>
    Public Class SinglePopulatedField
        Public FieldName As String

        Public popCount As Integer = 0

        Public Sub incrementPopCount()
            popCount += 1
        End Sub

    End Class

    ''' <summary>
    ''' Runs a SOQL query or queryAll and writes every returned record to the save table, page by
    ''' page. Each page is filled on a task while the next page is fetched with queryMore on another
    ''' task, and the loop waits for both before moving on, so pages are written in order and one at
    ''' a time. The caller polls IDS_Done or handles Done. IDS_PopulatedDict counts values per
    ''' pulled field, and IDS_NonNullFieldSum can name a column for a per-row count.
    ''' </summary>
    Public Class SelectIntoVistaDb
        Private _sThread As Thread

        Private dbObj As IVistaDBDatabase

        Private sfdcTable As IVistaDBTable

        Public IDS_InVistaDb As String

        Public IDS_inTable As String = ""

        Public IDS_SqlString As String = ""

        Public IDS_saveTableName As String = ""

        Public IDS_curCount As Integer = 0

        Public IDS_totalCount As Integer

        Private _IDS_pullFields() As String

        Public Sub SelectIntoDataSet()
            _sThread = New Thread(New ThreadStart(AddressOf SelectIntoDataSet_sub))
            _sThread.Name = "RetrieveIntoDataSet"
            _sThread.Start()
        End Sub

        ''' <summary>
        ''' Aborts the worker only when its state is exactly SuspendRequested; in any other state
        ''' the call does nothing.
        ''' </summary>
        Public Sub killSelect()
            If Not IsNothing(_sThread) Then
                If _sThread.ThreadState = Threading.ThreadState.SuspendRequested Then
                    _sThread.Abort()
                End If
            End If
        End Sub

        Public IDS_Done As Boolean = False

        Public IDS_startTime As Date = Now

        Public IDS_ErrorMsg As String = ""

        Public IDS_Error As Boolean = False

        Public IDS_RetrieveMax As Integer = 1000

        ''' <summary>
        ''' Chooses queryAll over query; in the Salesforce API queryAll also returns deleted and
        ''' archived records.
        ''' </summary>
        Public IDS_QueryAll As Boolean = False

        Public IDS_UpdateMode As Boolean = False

        Public IDS_UpdateIndex As String = ""

        ''' <summary>
        ''' Name of a column that receives, for each row, the number of non-null columns; empty
        ''' means no such column is written.
        ''' </summary>
        Public IDS_NonNullFieldSum As String = ""

        Public WithEvents fillData As FillVistaTableRetreive

        Public Event Done()

        Private m_NonDownloadedIds As New ArrayList

        Public IDS_PercentDone As Double = 0

        Public ReadOnly IDS_PopulatedDict As New PopulatedFieldsDictionary


        ''' <summary>
        ''' Closes the table and database, sets IDS_Done and raises Done. SelectIntoDataSet_sub
        ''' calls it directly and it expects both handles to be open, as they are opened before that
        ''' method's Try. DoEvents first pumps pending messages on the current thread.
        ''' </summary>
        Private Sub fillData_Done() Handles fillData.Done
            Application.DoEvents()
            sfdcTable.Close()
            sfdcTable.Dispose()
            sfdcTable = Nothing
            dbObj.Close()
            dbObj.Dispose()
            dbObj = Nothing
            IDS_Done = True


            RaiseEvent Done()
        End Sub

        Public Property IDS_PullFields() As String()
            Get
                Return _IDS_pullFields
            End Get
            Set(ByVal Value As String())
                _IDS_pullFields = Value
                IDS_PopulatedDict.LoadFields(Value)
            End Set
        End Property

        ''' <summary>
        ''' With no records, the table is closed at once and the run ends. Otherwise pages are
        ''' filled until the query reports done. Each path, with or without an error, ends through
        ''' exactly one call to fillData_Done, so Done is raised once per run.
        ''' </summary>
        Public Sub SelectIntoDataSet_sub()
            Dim fullTableName As String
            If IDS_saveTableName.Length > 0 Then
                fullTableName = IDS_saveTableName
            Else
                fullTableName = IDS_inTable
            End If

            DTGlobalDumpFile.WriteSingleLine("Select into dataset: " & IDS_SqlString)

            IDS_Done = False

            Dim vDDA As IVistaDBDDA = VistaDBEngine.Connections.OpenDDA     'Creates a new DDA
            dbObj = vDDA.OpenDatabase(IDS_InVistaDb, VistaDBDatabaseOpenMode.ExclusiveReadWrite, Nothing)
            ' The table stays open in fields across all pages; only fillData_Done closes it.
            sfdcTable = dbObj.OpenTable(fullTableName, True, False)
            Dim notDone As Boolean = True

            Try
                Dim QResults As QueryResult

                If IDS_QueryAll = True Then
                    QResults = globalSforce.queryAll(IDS_SqlString)
                Else
                    QResults = globalSforce.query(IDS_SqlString)
                End If
                ' QResults.size is the total for the whole query, not for this page, so
                ' IDS_curCount can be compared with it across pages.
                IDS_totalCount = QResults.size
                If Not IDS_totalCount > 0 Then
                    notDone = False
                    fillData_Done()
                    IDS_Done = True
                    Exit Sub
                End If
                While notDone

                    Dim myDataTasks As New List(Of Tasks.Task)
                    ' Both lambdas read the variable QResults, which is reassigned only after
                    ' WaitAll, so each task sees this iteration's page.
                    Dim FillTask As Tasks.Task = Tasks.Task.Factory.StartNew(Sub()
                                                                                 FillDataSet(QResults, sfdcTable,
                                                                                             IDS_PullFields)
                                                                             End Sub)
                    myDataTasks.Add(FillTask)
                    ' Counted when the fill starts, so a poller may see the count run ahead of the
                    ' rows written.
                    IDS_curCount += QResults.records.GetLength(0)
                    Dim netTask As Tasks.Task(Of QueryResult)
                    If Not QResults.done Then
                        netTask = Tasks.Task(Of QueryResult).Factory.StartNew(
                            Function()
                                Return getMoreData(QResults.queryLocator)
                            End Function)
                        myDataTasks.Add(netTask)
                    Else
                        notDone = False
                        netTask = Nothing
                    End If
                    ' Waiting for both tasks keeps the next page from being filled before this one
                    ' is posted. A queryMore failure surfaces here as an AggregateException, which
                    ' the general handler catches.
                    Tasks.Task.WaitAll(myDataTasks.ToArray)
                    ' When the query is done, netTask is Nothing and QResults keeps the last page,
                    ' which this iteration has already filled.
                    If Not IsNothing(netTask) Then QResults = netTask.Result
                End While
            Catch soapEx As System.Web.Services.Protocols.SoapException
                IDS_Error = True
                IDS_ErrorMsg = soapEx.Message
                DTGlobalLogFile.WriteSoapException(soapEx, "Select")
                IDS_Done = True
            Catch ex As Exception
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
                IDS_Done = True
            End Try
            fillData_Done()
            IDS_Done = True
        End Sub



        ''' <summary>
        ''' Wraps queryMore so that it can run as a task body.
        ''' </summary>
        Private Function getMoreData(ByRef qLocator As String) As QueryResult
            Return globalSforce.queryMore(qLocator)
        End Function

        ''' <summary>
        ''' Inserts every record of one page. With IDS_NonNullFieldSum set, the count covers every
        ''' column of the row that is not null after LoadXData, not only the pulled fields. Example:
        ''' when LoadXData fills Name and Phone and all other columns are null, the sum is 2.
        ''' </summary>
        Public Sub FillDataSet(ByVal QResults As QueryResult, ByVal datTable As IVistaDBTable, pullfields() As String)
            Try
                Dim bAny() As XmlElement, curRow As IVistaDBRow
                For I As Integer = 0 To QResults.records.GetUpperBound(0)
                    bAny = QResults.records(I).Any
                    datTable.Insert()
                    curRow = datTable.CurrentRow

                    For I2 = 0 To bAny.Length - 1
                        LoadXData(curRow, bAny(I2), pullfields)
                    Next
                    If IDS_NonNullFieldSum.Length > 0 Then
                        Dim nnfVal As Integer = 0
                        For I2 = 0 To curRow.Count - 1
                            If Not curRow(I2).IsNull Then
                                nnfVal += 1
                            End If
                        Next
                        curRow(IDS_NonNullFieldSum).Value = nnfVal
                    End If

                    datTable.CurrentRow = curRow
                    datTable.Post()
                Next
            Catch ex As Exception
                ' The rest of the page is not written, so the run ends as an error.
                IDS_Error = True
                IDS_ErrorMsg = ex.Message
                DTGlobalLogFile.WriteException(ex, "Select")
            End Try
        End Sub

        ''' <summary>
        ''' Same walk as FillVistaTableRetreive.LoadXData, without trimming or update-mode handling.
        ''' Each stored value also adds one to its pull field's count in IDS_PopulatedDict, under
        ''' its dotted name.
        ''' </summary>
        Private Sub LoadXData(ByRef dRow As VistaDB.DDA.IVistaDBRow, ByRef singleAny As XmlElement, pullFields() As String, Optional ByVal Prefix As String = "")
            If singleAny.ChildNodes.Count > 1 Then
                Dim newPrefix As String = Prefix & singleAny.LocalName & "."
                For I2 = 1 To singleAny.ChildNodes.Count - 1
                    LoadXData(dRow, singleAny.ChildNodes(I2), pullFields, newPrefix)
                Next
            Else
                If InListArray(Prefix & singleAny.LocalName, pullFields, False) AndAlso singleAny.InnerText.Length > 0 Then
                    dRow(Prefix & singleAny.LocalName).Value = Convert.ChangeType(singleAny.InnerText, dRow(Prefix & singleAny.LocalName).SystemType, DTCulture)
                    IDS_PopulatedDict.IncrmentFieldCount(Prefix & singleAny.LocalName)
                End If
            End If
        End Sub

    End Class

End Module
