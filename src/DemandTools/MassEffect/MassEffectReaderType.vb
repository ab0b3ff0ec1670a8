Namespace MassEffect
''' <summary>
''' The reader a MassEffectReader hands on to. -1, outside this list, means none is set.
''' </summary>
Public Enum MassEffectReaderType
    CsvReader
    XlsReader
    XlsxReader
    OleReader
    OdbcReader
End Enum
End Namespace
