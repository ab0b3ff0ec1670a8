' Wraps a shared ReaderWriterLockSlim in disposable objects, one class per lock kind. Each
' constructor acquires its kind through the Locks helpers, and its Dispose releases that same
' kind, so a Using block pairs acquire and release. Dispose should run once for each object
' constructed.
Option Explicit On
Option Strict On

Public MustInherit Class BaseLock
    Implements IDisposable

    Protected _Locks As Threading.ReaderWriterLockSlim

    Public Sub New(ByVal __locks As Threading.ReaderWriterLockSlim)
        ' The lock is only referenced, never disposed here, so the caller must keep the
        ' ReaderWriterLockSlim alive for as long as any wrapper uses it.
        _Locks = __locks
    End Sub

    Public MustOverride Sub Dispose() Implements IDisposable.Dispose
End Class

Public Class ReadLock
    Inherits BaseLock

    Public Sub New(ByVal __locks As Threading.ReaderWriterLockSlim)
        MyBase.New(__locks)
        Locks.GetReadLock(_Locks)
    End Sub

    Public Overrides Sub Dispose()
        Locks.ReleaseReadLock(_Locks)
    End Sub
End Class

Public Class ReadOnlyLock

    Inherits BaseLock

    Public Sub New(ByVal __locks As Threading.ReaderWriterLockSlim)
        MyBase.New(__locks)
        Locks.GetReadOnlyLock(_Locks)
    End Sub

    Public Overrides Sub Dispose()
        Locks.ReleaseReadOnlyLock(_Locks)
    End Sub

End Class

Public Class WriteLock
    Inherits BaseLock

    Public Sub New(ByVal __locks As Threading.ReaderWriterLockSlim)
        MyBase.New(__locks)
        Locks.GetWriteLock(_Locks)
    End Sub

    Public Overrides Sub Dispose()
        Locks.ReleaseWriteLock(_Locks)
    End Sub

End Class
