' Describes one table column: its name, VistaDB type, length, default value and nullability.
Imports VistaDB

Public Class VistaField
	Public FieldName As String
	Public FieldType As VistaDBType
	Public FieldLength As Integer = -1
    Public DefaultValue As String = ""
    Public Nullable As Boolean = True
End Class
