''' <summary>
''' Kinds of most recent web call; None, the zero member, is the unset default.
''' </summary>
Public Enum LastWebCall
    None
    PostCall
    GetCall
End Enum
