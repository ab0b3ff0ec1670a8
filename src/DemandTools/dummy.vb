''' <summary>
''' Declares a public class that has no members, fields or behavior.
''' </summary>
Public Class dummy

End Class
