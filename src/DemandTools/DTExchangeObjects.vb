''' <summary>
''' Plain data holders for strings passed between parts of the program. They pair an account id with
''' an owner, a field with a label and optional extra text, and a user id with a role. They also
''' pair a field name with a numeric sort order. Each class only stores what its constructor
''' receives and exposes it through read-write properties, with no validation and no calls between
''' the classes.
''' </summary>
Public Class AccountIdOwner

    Private m_Id As String
    Private m_Owner As String

    Public Sub New(ByVal Id As String, ByVal Owner As String)
        m_Id = Id
        m_Owner = Owner
    End Sub

    Public Property Owner() As String
        Get
            Return m_Owner
        End Get
        Set(ByVal value As String)
            m_Owner = value
        End Set
    End Property

    Public Property Id() As String
        Get
            Return m_Id
        End Get
        Set(ByVal value As String)
            m_Id = value
        End Set
    End Property

End Class

Public Class clbObject

Private m_Field As String
Private m_Label As String
    ''' <summary>
    ''' Starts as an empty string, and the constructor's optional Extra also defaults to empty, so
    ''' ExtraData is empty rather than Nothing unless Nothing is passed explicitly.
    ''' </summary>
    Private m_ExtraData As String = ""
Public Sub New(ByVal Field As String, ByVal Label As String, Optional ByVal Extra As String = "")
m_Field = Field
m_Label = Label
m_ExtraData = Extra
End Sub

    Public Property ExtraData() As String
        Get
            Return m_ExtraData
        End Get
        Set(ByVal value As String)
            m_ExtraData = value
        End Set
    End Property

    Public Property Field() As String
        Get
            Return m_Field
        End Get
        Set(ByVal value As String)
            m_Field = value
        End Set
    End Property

    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal value As String)
            m_Label = value
        End Set
    End Property
End Class

Public Class AccountTeamUserRole

    Private m_UserId As String
    Private m_Role As String

    Public Sub New(ByVal UserId As String, ByVal Role As String)
        m_UserId = UserId
        m_Role = Role
    End Sub

    Public Property Role() As String
        Get
            Return m_Role
        End Get
        Set(ByVal value As String)
            m_Role = value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return m_UserId
        End Get
        Set(ByVal value As String)
            m_UserId = value
        End Set
    End Property
End Class

Public Class FieldSort

    Private m_FieldName As String
''' <summary>
''' Held as a Double rather than an Integer, so fractional orders such as 1.5 are kept exactly as
''' given.
''' </summary>
Private m_Order As Double

    ''' <summary>
    ''' Both values are stored as given; nothing rejects an empty name or a repeated order.
    ''' </summary>
    Public Sub New(FieldName As String, Order As Double)
        m_FieldName = FieldName
        m_Order = Order
    End Sub

    Public Property Fieldname() As String
        Get
            Return m_FieldName
        End Get
        Set(ByVal value As String)
            m_FieldName = value
        End Set
    End Property

Public Property Order() As Double
Get
Return m_Order
End Get
Set(ByVal value As Double)
m_Order = value
End Set
End Property

End Class
