Namespace BulkAPI
''' <summary>
''' Where a bulk backup writes its rows: a local database file or CSV files.
''' </summary>
Public Enum BackupType
    DatabaseBackup
    CsvBackup
End Enum
End Namespace
