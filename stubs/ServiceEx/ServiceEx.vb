' Stand-in for ServiceEx, the tool that installs a program as a Windows service. There is no service
' manager here: "install NAME" records the service from NAME.ini (beside this tool) under
' HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\NAME and starts its program when StartNow=true;
' "remove NAME" deletes that key.
Imports System.Collections.Generic
Imports System.IO
Imports Microsoft.Win32

Module ServiceEx

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Gebruik: ServiceEx install|remove NAAM")
            Return 1
        End If
        Dim keyName As String = "SYSTEM\CurrentControlSet\Services\" & args(1)
        Using lock As FileStream = LockServices()
            If args(0).ToLower() = "remove" Then
                Registry.LocalMachine.DeleteSubKeyTree(keyName, False)
                Return 0
            End If
            ' StApp runs "<folder>\ServiceEx": Mono then keeps the "\" in this tool's own path.
            Dim here As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar))
            Dim ini As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines(Path.Combine(here, args(1) & ".ini"))
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso Not line.StartsWith(";") Then ini(line.Substring(0, eq).Trim()) = line.Substring(eq + 1).Trim().Trim(""""c)
            Next
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(keyName)
                key.SetValue("ServiceExeFullPath", ini("ServiceExeFullPath"))
                key.SetValue("Start", ini("Start"))
            End Using
            If String.Equals(ini("StartNow"), "true", StringComparison.OrdinalIgnoreCase) Then Process.Start(ini("ServiceExeFullPath"))
        End Using
        Return 0
    End Function
End Module
