''' <summary>
''' Data set of the reparenting rules kept in DTGlobals.Primary.ReparentGlobals.
''' </summary>
Public Class ReParentDataSet
    Inherits DataSet
End Class
