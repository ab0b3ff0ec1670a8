' Exports Salesforce objects into a new Access MDB file. Export picks the object list, and BuildDB
' then deletes any existing file at dbName and creates an empty database. BuildDB calls buildTable
' to add one table per object and records in createTable which tables it created. Export opens a
' Jet connection, and for each recorded table fillTable downloads the object's rows and inserts
' them one at a time. Status, PercentDone, errorStatus and Done are set as the work runs.
' StatTimer copies the download progress of dtGet into PercentDone while a query runs.
Imports ADOX


Public Class ExportMDB
    Private m_dbName As String
    ''' <summary>
    ''' Comma-separated object names; left empty, Export fills it with every queryable object that
    ''' is not excluded.
    ''' </summary>
    Private m_dbTables As String = ""
    Private m_exportDataSet As System.Data.DataSet
    Private m_errorStatus As String
    Private m_Status As String
    Private m_Done As Boolean = False
    Private m_PercentDone As Integer
    Private connString As String
    ''' <summary>
    ''' Names of the tables that buildTable actually appended, in creation order; Export fills
    ''' exactly these, so objects that failed to build are skipped.
    ''' </summary>
    Private createTable() As String
    ''' <summary>
    ''' Next free slot in createTable; BuildDB resets it to zero together with the array.
    ''' </summary>
    Private tableIdx As Integer = 0
    ''' <summary>
    ''' Replaced for each table in fillTable so the timer reads the progress of the current download
    ''' only.
    ''' </summary>
    Private dtGet As New sForceDT
    ''' <summary>
    ''' Polls dtGet every 500 ms, and only while fillTable has it enabled during a SOQL download.
    ''' </summary>
    Private WithEvents StatTimer As Timers.Timer = New Timers.Timer
    ''' <summary>
    ''' Guards the handoff between the timer thread and fillTable, so a late tick cannot overwrite
    ''' the final 100 percent.
    ''' </summary>
    Private statLock As New Object

    Public Sub New()
        'interval and enabled
        StatTimer.Enabled = False
        StatTimer.Interval = 500
    End Sub

    Public Property PercentDone() As Integer
        Get
            ' Clamps on read rather than on write, so raw values assigned to m_PercentDone are
            ' still reported within 0 to 100.
            m_PercentDone = Math.Max(0, m_PercentDone)
            m_PercentDone = Math.Min(100, m_PercentDone)
            Return m_PercentDone
        End Get
        Set(ByVal value As Integer)
            m_PercentDone = value
        End Set
    End Property
    Public Property dbName() As String
        Get
            Return m_dbName
        End Get
        Set(ByVal value As String)
            m_dbName = value
        End Set
    End Property
    Public Property dbTables() As String
        Get
            Return m_dbTables
        End Get
        Set(ByVal value As String)
            m_dbTables = value
        End Set
    End Property
    Public Property exportDataset() As System.Data.DataSet
        Get
            Return m_exportDataSet
        End Get
        Set(ByVal value As System.Data.DataSet)
            m_exportDataSet = value
        End Set
    End Property
    Public Property errorStatus() As String
        Get
            Return m_errorStatus
        End Get
        Set(ByVal value As String)
            m_errorStatus = value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return m_Status
        End Get
        Set(ByVal value As String)
            m_Status = value
        End Set
    End Property
    Public Property Done() As Boolean
        Get
            Return m_Done
        End Get
        Set(ByVal value As Boolean)
            m_Done = value
        End Set
    End Property
    Public Sub Export()
        Dim whereClause As New System.Text.StringBuilder
        Dim newConn As String
        Dim oConn As System.Data.OleDb.OleDbConnection = Nothing
        ' The builder doubles as the comma-joined object list; the trailing comma is trimmed after
        ' the loop.
        whereClause.Length = 0


        Me.Status = "Accessing Salesforce objects"
        Me.Done = False
        ''Build the dbTables object list
        If dbTables.Length = 0 Then
            For Each g As salesforce.Sforce.DescribeGlobalSObjectResult In DTGlobalMetaData.SalesforceObjects.sobjects
                If util.inList(g.name, DTGlobalPrims.DoNotExportTables) = False And g.queryable = True Then
                    whereClause.Append(g.name)
                    whereClause.Append(",")
                End If
            Next
            ' Drops the final comma, e.g. "Account,Contact," becomes "Account,Contact".
            whereClause.Length = whereClause.Length - 1
            Me.dbTables = whereClause.ToString
        End If

        'Do the main work
        Me.Status = "Building base MDB file"
        ' BuildDB reports failure only through errorStatus, so it is checked here before the file
        ' is opened.
        BuildDB()
        If Not String.IsNullOrEmpty(Me.errorStatus) Then
            Me.Done = True
            Exit Sub
        End If

        Me.Status = "Opening base MDB file"
        ''Open Connection
        Try
            ' Engine Type 5 matches the catalog that BuildDB created, and Share Deny None does not
            ' lock other readers out of the file.
            newConn = "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Registry Path=;Jet OLEDB:Database Locking Mode=0;Jet OLEDB:Database Password=;Data Source=" & dbName & ";Password=;Jet OLEDB:Engine Type=5;Jet OLEDB:Global Bulk Transactions=1;Provider=""Microsoft.Jet.OLEDB.4.0"";Jet OLEDB:System database=;Jet OLEDB:SFP=False;Extended Properties=;Mode=Share Deny None;Jet OLEDB:New Database Password=;Jet OLEDB:Create System Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;User ID=Admin;Jet OLEDB:Encrypt Database=False"
            oConn = New System.Data.OleDb.OleDbConnection(newConn)
            oConn.Open()
            For Each s As String In createTable
                Me.Status = "Filling " & s & " table"
                fillTable(oConn, s)
            Next
            ' If a table throws, the tables after it are not filled; errorStatus keeps the message
            ' and Done is still set.
            oConn.Close()
        Catch ex As Exception
            Me.errorStatus = ex.Message
            oConn.Close()
        End Try
        Me.Done = True
    End Sub
    Private Sub fillTable(ByRef oConn As System.Data.OleDb.OleDbConnection, ByVal tabName As String)
        ' Selecting from the new, empty Access table yields only its columns, which then serve
        ' both as the field list for the SOQL query and as the schema that the downloaded rows go
        ' into.
        Dim a As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & tabName & "]", oConn)
        Dim valSql As New System.Text.StringBuilder
        Dim myDS As New System.Data.DataSet
        Dim fldList() As String = Nothing
        Dim sCount As Integer = 0
        Dim selectSoql As New System.Text.StringBuilder
        Dim thisCol As System.Data.DataColumn
        Dim dataSql As New System.Text.StringBuilder
        Dim rCount As Integer = 0
        Dim cCount As Integer = 1
        Dim logEntry As New DTGlobals.LogFileEntry

        logEntry = New DTGlobals.LogFileEntry
        logEntry.Action = "Exporting Table " & tabName
        logEntry.DemandToolsComponent = "DataExport"
        logEntry.SalesforceObject = tabName
        DTGlobalLogFile.WriteLog(logEntry)

        dtGet = New sForceDT
        StatTimer.Enabled = True
        myDS.Tables.Add(tabName)
        ' Fills an empty table, so only the column definitions that buildTable created are loaded.
        a.Fill(myDS.Tables(tabName))

        For Each col As System.Data.DataColumn In myDS.Tables(tabName).Columns
            ' Grows the array by one per column, keeping fldList in the same order as the table's
            ' columns.
            ReDim Preserve fldList(sCount)
            fldList(sCount) = col.ColumnName
            sCount = sCount + 1
        Next
        selectSoql.Append("SELECT ")
        For Each s As String In fldList
            selectSoql.Append(s)
            selectSoql.Append(",")
        Next
        selectSoql.Length = selectSoql.Length - 1
        selectSoql.Append(" FROM ")
        selectSoql.Append(tabName)
        Me.Status = "Accessing " & tabName & " data"
        ' Downloads into the same DataTable, so each field arrives in the column whose name and
        ' type came from Access.
        dtGet.SoqlIntoDataSet(myDS, tabName, selectSoql.ToString, False)
        logEntry = New DTGlobals.LogFileEntry
        logEntry.Action = "Downloaded " & CStr(myDS.Tables(tabName).Rows.Count) & " " & tabName & " objects"
        logEntry.DemandToolsComponent = "DataExport"
        logEntry.SalesforceObject = tabName
        DTGlobalLogFile.WriteLog(logEntry)
        ' Setting 100 and disabling the timer under the same lock as the tick handler ensures that
        ' a tick which already fired cannot replace 100 with the last value from dtGet.
        SyncLock statLock
            m_PercentDone = 100
            StatTimer.Enabled = False
        End SyncLock

        ' Marks the downloaded rows as unchanged; the rows are then written out by the explicit
        ' INSERTs below and never through the adapter.
        myDS.Tables(tabName).AcceptChanges()
        myDS.AcceptChanges()

        Me.Status = "Loading " & tabName & " data"
        ' Progress now tracks insertion: row 3 of 12 gives 100 * (3 / 12) = 25.
        m_PercentDone = 0
        rCount = myDS.Tables(tabName).Rows.Count
        For Each dr As System.Data.DataRow In myDS.Tables(tabName).Rows
            ' cCount starts at 1, so the last row reports exactly 100.
            m_PercentDone = 100 * (cCount / rCount)
            Try
                ' Holds the string values in the same order as the "?" placeholders, because OleDb
                ' binds parameters by position, not by name.
                Dim strParams As New List(Of String)
                dataSql.Length = 0
                valSql.Length = 0
                dataSql.Append("INSERT INTO [")
                dataSql.Append(tabName)
                dataSql.Append("] (")
                valSql.Append(") VALUES (")
                For Each thisCol In myDS.Tables(tabName).Columns
                    ' Null fields are left out of both the column list and the value list, so
                    ' Access stores its own default or null for them.
                    If IsDBNull(dr(thisCol)) = False Then
                        dataSql.Append("[" & thisCol.ColumnName & "]")
                        dataSql.Append(",")
                        Select Case thisCol.DataType.ToString.ToLower
                            Case "system.string"
                                valSql.Append("?")
                                strParams.Add(CStr(dr(thisCol)))
                            Case "system.datetime"
                                Dim dink As Date
                                dink = CDate(dr(thisCol))
                                ' Dates are written as Jet # literals in a fixed year-month-day
                                ' format, so they do not depend on the machine's locale.
                                valSql.Append("#" & dink.ToString("yyyy-MM-dd HH:mm:ss") & "#")
                            Case Else
                                ' Invariant culture keeps numbers in a form Jet parses, e.g.
                                ' 1234.5 and not "1234,5".
                                valSql.Append(Convert.ToString(dr(thisCol), System.Globalization.CultureInfo.InvariantCulture))
                        End Select
                        valSql.Append(",")
                    End If
                Next
                ' Removes the trailing commas from both lists before the VALUES part is joined
                ' onto the column part.
                dataSql.Length = dataSql.Length - 1
                valSql.Length = valSql.Length - 1
                valSql.Append(")")
                dataSql.Append(valSql.ToString)
                Dim cmdIns As New System.Data.OleDb.OleDbCommand(dataSql.ToString)
                cmdIns.Connection = oConn
                For Each p As String In strParams
                    ' Strings are bound as long text, so values longer than 255 characters are not
                    ' cut off.
                    cmdIns.Parameters.Add("?", System.Data.OleDb.OleDbType.LongVarWChar).Value = p
                Next
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                DTGlobalLogFile.QuickWriteLogEntry("DataExport", "Error inserting row", tabName, ex.Message)
                DTGlobalLogFile.IncrementErrorCount()
                Me.errorStatus = ex.Message
            End Try
            cCount = cCount + 1
        Next
        logEntry = New DTGlobals.LogFileEntry
        ' cCount is one past the last row processed, so cCount - 1 is the number of rows
        ' attempted, failed inserts included.
        logEntry.Action = "Wrote " & CStr(cCount - 1) & " " & tabName & " objects to MDB file"
        logEntry.DemandToolsComponent = "DataExport"
        logEntry.SalesforceObject = tabName
        DTGlobalLogFile.WriteLog(logEntry)
        m_PercentDone = 0
        StatTimer.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread; the Enabled check inside the lock discards ticks that arrive
    ''' after fillTable has stopped the timer.
    ''' </summary>
    Private Sub TimerExport_Tick(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles StatTimer.Elapsed
        SyncLock statLock
            If StatTimer.Enabled Then Me.PercentDone = dtGet.PercentDone
        End SyncLock
    End Sub
    Private Sub BuildDB()
        Dim newCat As ADOX.Catalog = New ADOX.Catalog()

        ' Resets the state from any earlier run, because Export relies on errorStatus and
        ' createTable from this call alone.
        Me.errorStatus = ""
        createTable = Nothing
        tableIdx = 0

        ' Requires a name ending in ".mdb" with at least one character before the extension, e.g.
        ' "a.mdb".
        If m_dbName.Length < 5 Or m_dbName.Substring(m_dbName.Length - 4).ToLower <> ".mdb" Then
            Me.errorStatus = "Invalid DB name"
            Exit Sub
        End If

        If m_dbTables.Length < 1 Then
            Me.errorStatus = "Invalid export tables"
            Exit Sub
        End If

        ' Any existing file at this path is deleted once the name has been checked.
        If Dir(m_dbName).Length > 0 Then Kill(m_dbName)

        Try
            Me.Status = ("Building database")
            ' Creates a Jet 4.0 database; the connection string is kept in connString.
            Me.connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_dbName & ";Jet OLEDB:Engine Type=5"
            newCat.Create(Me.connString)

            ' Names are used as split, with no trimming, so "Account, Contact" would look up "
            ' Contact".
            For Each s As String In m_dbTables.Split(",")
                ' Excluded objects are filtered here as well, since dbTables may have been set by
                ' the caller and not built by Export.
                If util.inList(s, DTGlobalPrims.DoNotExportTables) = False Then
                    Me.Status = ("Building Access table: " & s)
                    If buildTable(newCat, s) = True Then
                        ReDim Preserve createTable(tableIdx)
                        createTable(tableIdx) = s
                        tableIdx += 1
                    End If
                End If
            Next s

            'Release the catalog
            newCat = Nothing
        Catch excep As Exception
            Me.errorStatus = excep.Message
            MsgBox("Error")
        End Try

    End Sub
    Private Function buildTable(ByRef ADOXcat As ADOX.Catalog, ByVal sfObject As String) As Boolean
        Dim newTable As ADOX.Table
        Dim newColumn As ADOX.Column
        Dim rsa As salesforce.Sforce.DescribeSObjectResult


        Try
            ' A describe failure means the object is skipped, not that the whole export fails.
            rsa = globalSforce.describeSObject(sfObject)
        Catch ex As Exception
            Return False
        End Try

        If rsa.queryable = True Then
            newTable = New ADOX.Table
            newTable.Name = sfObject


            ' Access allows at most 255 fields per table, so wider objects are logged and skipped.
            If rsa.fields.Length > 255 Then
                DTGlobalLogFile.QuickWriteLogEntry("MassBackup", "Error creating table", sfObject, "Could not create the table in access because there are more than 255 columns")
                DTGlobalLogFile.IncrementErrorCount()
                Return False
            End If

            For Each rf As salesforce.Sforce.Field In rsa.fields
                Select Case rf.soapType
                    Case Is = salesforce.Sforce.soapType.tnsID
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Type = ADOX.DataTypeEnum.adVarWChar
                        ' Salesforce IDs are at most 18 characters, so a fixed width is enough.
                        newColumn.DefinedSize = 18
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Is = salesforce.Sforce.soapType.xsdbase64Binary
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        ' Binary content goes into a long text column instead of a binary one.
                        newColumn.Type = ADOX.DataTypeEnum.adLongVarWChar
                        newColumn.DefinedSize = rf.length
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Is = salesforce.Sforce.soapType.xsdboolean
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        ' Booleans are the one type not marked nullable.
                        newColumn.Type = ADOX.DataTypeEnum.adBoolean
                    Case Is = salesforce.Sforce.soapType.xsddate
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Type = ADOX.DataTypeEnum.adDate
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Is = salesforce.Sforce.soapType.xsddateTime
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Type = ADOX.DataTypeEnum.adDate
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Is = salesforce.Sforce.soapType.xsddouble
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Type = ADOX.DataTypeEnum.adDouble
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Is = salesforce.Sforce.soapType.xsdint
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Type = ADOX.DataTypeEnum.adInteger
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                    Case Else
                        newColumn = New ADOX.Column
                        newColumn.Name = rf.name
                        newColumn.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        ' Text longer than 255 characters needs a long text column, because a
                        ' variable text column cannot hold it.
                        If rf.length > 255 Then
                            newColumn.Type = ADOX.DataTypeEnum.adLongVarWChar
                        Else
                            newColumn.Type = ADOX.DataTypeEnum.adVarWChar
                        End If

                End Select
                newTable.Columns.Append(newColumn, ADOX.DataTypeEnum.adVarWChar)


            Next rf
        Else
            Return False
        End If


        Try
            ' Failure to append the table returns False, so BuildDB leaves the name out of
            ' createTable.
            ADOXcat.Tables.Append((newTable))
        Catch ex As Exception
            Return False
        End Try

        Return True


    End Function

End Class
