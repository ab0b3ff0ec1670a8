''' <summary>
''' Holds one record's id, type and owner alongside its master record's id and owner, stamped with
''' the UTC time the change object was constructed.
''' </summary>
Public Class OwnerChange
    Public Id As String
    Public MasterId As String
    Public OwnerId As String
    Public MasterOwnerId As String
    Public ObjectType As String
    Public ChangeTime As Date = Now.ToUniversalTime
    Public Sub New(ByVal objectId As String, ByVal objectOwnerId As String, ByVal objectMasterOwnerId As String, ByVal objectObjectType As String, ByVal objectMasterId As String)
        Id = objectId
        OwnerId = objectOwnerId
        MasterOwnerId = objectMasterOwnerId
        ObjectType = objectObjectType
        MasterId = objectMasterId
        ChangeTime = Now.ToUniversalTime
    End Sub
End Class
