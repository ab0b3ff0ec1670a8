''' <summary>
''' Holds the settings for one ownership-reassignment query: base SOQL, the table and field names
''' used to build related table and relation names, a CSV field list, and flags. Clone returns a new
''' instance with every field copied.
''' </summary>
Public Class RoQueue
    Public baseSOQL As String
    Public tableName As String
    Public inField As String
    Public CSVFields As String
    Public Description As String
    Public MatchOwnerShip As Boolean
    Public ReferenceField As String
    Public ReadOnly Property Clone() As RoQueue
        Get
            Return New RoQueue With {.baseSOQL = Me.baseSOQL, .tableName = Me.tableName, .inField = Me.inField, .CSVFields = Me.CSVFields, .Description = Me.Description _
                                    , .MatchOwnerShip = Me.MatchOwnerShip, .ReferenceField = Me.ReferenceField}
        End Get
    End Property
End Class
