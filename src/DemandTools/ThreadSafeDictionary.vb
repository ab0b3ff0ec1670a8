Option Explicit On
Option Strict On

''' <summary>
''' Taking and releasing the locks of ReadLock, ReadOnlyLock and WriteLock. A read lock may be
''' raised to a write lock by the same thread; read-only locks may not.
''' </summary>
Public NotInheritable Class Locks

    Private Sub New()
    End Sub

    Public Shared Sub GetReadLock(ByVal locks As Threading.ReaderWriterLockSlim)
        locks.EnterUpgradeableReadLock()
    End Sub

    Public Shared Sub ReleaseReadLock(ByVal locks As Threading.ReaderWriterLockSlim)
        If locks.IsUpgradeableReadLockHeld Then locks.ExitUpgradeableReadLock()
    End Sub

    Public Shared Sub GetReadOnlyLock(ByVal locks As Threading.ReaderWriterLockSlim)
        locks.EnterReadLock()
    End Sub

    Public Shared Sub ReleaseReadOnlyLock(ByVal locks As Threading.ReaderWriterLockSlim)
        If locks.IsReadLockHeld Then locks.ExitReadLock()
    End Sub

    Public Shared Sub GetWriteLock(ByVal locks As Threading.ReaderWriterLockSlim)
        locks.EnterWriteLock()
    End Sub

    Public Shared Sub ReleaseWriteLock(ByVal locks As Threading.ReaderWriterLockSlim)
        If locks.IsWriteLockHeld Then locks.ExitWriteLock()
    End Sub

End Class

''' <summary>
''' A dictionary that several threads may fill and read at once. Values returns a copy taken
''' under the lock, so it can be walked while other threads add entries.
''' </summary>
Public Class ThreadSafeDictionary(Of TKey, TValue)

    Private ReadOnly _dictionary As New Dictionary(Of TKey, TValue)
    Private ReadOnly _locks As New Threading.ReaderWriterLockSlim(Threading.LockRecursionPolicy.SupportsRecursion)

    ''' <summary>
    ''' A key already present throws ArgumentException, as Dictionary.Add does.
    ''' </summary>
    Public Sub Add(ByVal key As TKey, ByVal value As TValue)
        Using New WriteLock(_locks)
            _dictionary.Add(key, value)
        End Using
    End Sub

    Public ReadOnly Property Values() As ICollection(Of TValue)
        Get
            Using New ReadOnlyLock(_locks)
                Return New List(Of TValue)(_dictionary.Values)
            End Using
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Using New ReadOnlyLock(_locks)
                Return _dictionary.Count
            End Using
        End Get
    End Property

End Class
