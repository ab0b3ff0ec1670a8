' Forces a garbage collection and finalizer pass, then on NT-family Windows trims the process
' working set, because -1 for both sizes asks the OS to page it out.
Option Explicit On
Option Strict On

Public Class MemoryManagement
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, _
     ByVal minimumWorkingSetSize As IntPtr, _
     ByVal maximumWorkingSetSize As IntPtr) As Integer

    Public Shared Sub FlushMemory()

        GC.Collect()
        GC.WaitForPendingFinalizers()

        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, New IntPtr(-1), New IntPtr(-1))
        End If

    End Sub
End Class
