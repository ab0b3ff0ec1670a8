''' <summary>
''' Keeps bulk-load tables keyed by the lowercased object name and reports on their load status, so
''' a caller can pick the next held table, see which table is loading and tell when all have
''' finished. Each table is created and started by add with loading held, and every lookup
''' lowercases its key, so callers may pass names in any case.
''' </summary>
Public Class TableLoadDictionary
    Inherits DictionaryBase

    Private m_DataBaseName As String = String.Empty
    Private _mCsvDirectory As String = String.Empty
    Private _mCsvEncoding As System.Text.Encoding = Nothing
    Private _mCsvSeparator As String = String.Empty

    Public WriteOnly Property CsvEncoding As System.Text.Encoding
        Set(value As System.Text.Encoding)
            _mCsvEncoding = value
        End Set
    End Property

    Public Property CsvSeparator As String
        Get
            Return _mCsvSeparator
        End Get
        Set(value As String)
            _mCsvSeparator = value
        End Set
    End Property

    Public Property CsvDirectory As String
        Get
            Return _mCsvDirectory
        End Get
        Set(value As String)
            _mCsvDirectory = value
        End Set
    End Property

    Public Property DataBaseName As String
        Get
            Return m_DataBaseName
        End Get
        Set(value As String)
            m_DataBaseName = value
        End Set
    End Property

    ''' <summary>
    ''' The database name is applied only when set, and encoding and separator are passed on only
    ''' when a CSV directory is given, so a separator set without a directory is ignored. LoadTable
    ''' runs before the dictionary insert, so a duplicate key throws only after that table has
    ''' started.
    ''' </summary>
    Public Sub add(ByVal Key As String)
        Dim bulkTable As New BulkAPI.BulkLoadTable
        If DataBaseName.Length > 0 Then
            bulkTable.DbName(False) = DataBaseName
        End If
        If CsvDirectory.Length > 0 Then
            bulkTable.CsvDirectory = CsvDirectory
            bulkTable.CsvEncoding = _mCsvEncoding
            bulkTable.CsvSeparator = _mCsvSeparator
        End If
        bulkTable.sfdcObject = Key
        bulkTable.HoldLoading = True
        bulkTable.LoadTable()
        Dictionary.Add(Key.ToLower, bulkTable)
    End Sub

    ''' <summary>
    ''' Counts every table not in Success, failed ones included; three tables with one Success give
    ''' 2.
    ''' </summary>
    Public ReadOnly Property nonSuccessTables As Integer
        Get
            Dim remaining As Integer = Count
            For Each bulkTable As BulkAPI.BulkLoadTable In Dictionary.Values
                If bulkTable.LoadStatus = DTConstants.BulkLoadTableStatus.Success Then
                    remaining -= 1
                End If
            Next
            Return remaining
        End Get
    End Property

    ''' <summary>
    ''' As the default property this returns whether the key exists, not the table; use bltItem to
    ''' get the table itself.
    ''' </summary>
    Default Public ReadOnly Property Exists(ByVal key As String) As Boolean
        Get
            Dim found As Boolean
            If Dictionary.Contains(key.ToLower) Then
                found = True
            Else
                found = False
            End If
            Return found
        End Get
    End Property

    Public ReadOnly Property bltItem(ByVal Key As String) As BulkAPI.BulkLoadTable
        Get
            ' The underlying Hashtable returns Nothing for a missing key, so this yields Nothing
            ' rather than throwing.
            Return DirectCast(Dictionary(Key.ToLower), BulkAPI.BulkLoadTable)
        End Get
    End Property

    Public ReadOnly Property TableCount As Integer
        Get
            Return Dictionary.Count
        End Get
    End Property

    Public ReadOnly Property NextTableToLoad As String
        Get
            ' Returns the first held table in Hashtable enumeration order, which need not match
            ' insertion order, or an empty string if none is held.
            For Each bulkTable As BulkAPI.BulkLoadTable In Dictionary.Values
                Select Case bulkTable.LoadStatus
                    Case DTConstants.BulkLoadTableStatus.BatchDoneHold
                        Return bulkTable.sfdcObject
                End Select
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property CurrentLoadingTable As String
        Get
            For Each bulkTable As BulkAPI.BulkLoadTable In Dictionary.Values
                Select Case bulkTable.LoadStatus
                    Case DTConstants.BulkLoadTableStatus.LoadingTable
                        Return bulkTable.sfdcObject
                End Select
            Next
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Any table whose status is InProgress, LoadingTable or BatchDoneHold (2 to 4) keeps this
    ''' False, and an empty dictionary reports True.
    ''' </summary>
    Public ReadOnly Property LoadDone As Boolean
        Get
            For Each bulkTable As BulkAPI.BulkLoadTable In Dictionary.Values
                Select Case CInt(bulkTable.LoadStatus)
                    ' The range relies on the enum ordering, so any status placed between these
                    ' two values also counts as unfinished.
                    Case DTConstants.BulkLoadTableStatus.InProgress To DTConstants.BulkLoadTableStatus.BatchDoneHold
                        Return False
                End Select
            Next
            Return True
        End Get
    End Property

End Class
