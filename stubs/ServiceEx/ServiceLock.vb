' Part of the ServiceEx and sc stand-ins (both compile it): their turns on the service keys.
Imports System.IO

Module ServiceLock

    ''' <summary>Mono writes a registry key whole, so ServiceEx and sc take turns on the service keys.</summary>
    Function LockServices() As FileStream
        Dim lock As New FileStream(Path.Combine(Path.GetTempPath(), "services.lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
        Do
            Try
                lock.Lock(0, 1)
                Return lock
            Catch ex As IOException
                Threading.Thread.Sleep(20)
            End Try
        Loop
    End Function
End Module
