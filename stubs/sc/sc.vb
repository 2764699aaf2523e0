' Stand-in for sc, the service control tool of Windows. There is no service manager here:
' "sc description NAME TEXT" and "sc config NAME depend= A/B" set Description and DependOnService on
' the service's key, HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\NAME, as ServiceEx recorded it.
Imports System.IO
Imports Microsoft.Win32

Module Sc

    Function Main(ByVal args() As String) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("Gebruik: sc description NAAM TEKST | sc config NAAM depend= A/B")
            Return 1
        End If
        Using lock As FileStream = LockServices()
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\" & args(1), True)
                If key Is Nothing Then
                    Console.Error.WriteLine("Service " & args(1) & " bestaat niet")
                    Return 1060
                End If
                If args(0).ToLower() = "description" Then key.SetValue("Description", args(2))
                Dim depend As Integer = Array.IndexOf(args, "depend=")
                If args(0).ToLower() = "config" AndAlso depend > 0 AndAlso depend < args.Length - 1 Then
                    key.SetValue("DependOnService", args(depend + 1).Split("/"c), RegistryValueKind.MultiString)
                End If
            End Using
        End Using
        Return 0
    End Function
End Module
