''' <summary>
''' Holds two batch flags: EndOnBatchDone defaults True, ShowControlDuringBatch defaults False.
''' </summary>
Public Class ScheduleData

    Public EndOnBatchDone As Boolean = True
    Public ShowControlDuringBatch As Boolean = False

End Class
