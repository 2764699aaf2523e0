''' <summary>
''' A setup form that registers an audio component when it loads and lets the user choose and store
''' a client data folder. On load it runs the installer program next to the executable and blocks
''' until it exits. It then shows a success or failure line in RegLabel. On activation DirTb is
''' filled from the HKEY_CLASSES_ROOT value DATADIR_CLIENT, or from the startup path. NewDir lets
''' the user pick a different folder, and OK writes DirTb back to that same value before closing.
''' </summary>
Public Class MainAutoRun

#Region "DLL loading"

    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As IntPtr) As Long

#End Region

#Region "Routines"

    ' Wait the given number of milliseconds
    Function WaitDoevents(ByVal Msec As Integer) As Integer

        ' The deadline is fixed once, and the loop keeps pumping window messages until the clock
        ' passes it, so the UI stays responsive during the wait.
        Dim TimeA As Date = Now.AddMilliseconds(Msec)
        Try
            While (TimeA > Now)
                System.Windows.Forms.Application.DoEvents()
            End While

        Catch ex As Exception

        End Try

        Return Nothing
    End Function

    Function IsDLLAvailable(ByVal DllFilename As String) As Boolean

        Dim hLib As IntPtr = LoadLibrary(DllFilename)
        ' Only a handle that passes the check is freed, so loading the library just to test it
        ' leaves nothing held.
        If hLib.ToInt64 > 32 Then
            FreeLibrary(hLib)
            Return True
        Else
            Return False
        End If

    End Function

#End Region

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        Try
            ' Writing under HKEY_CLASSES_ROOT can fail without sufficient rights; the error is
            ' shown and the form stays open so the user can retry.
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR_CLIENT", DirTb.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub NewDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewDir.Click
        Me.FolderBrowserDialog1.SelectedPath = DirTb.Text
        ' On Cancel DirTb keeps its current text.
        Select Case Me.FolderBrowserDialog1.ShowDialog
            Case System.Windows.Forms.DialogResult.Cancel
            Case Else
                DirTb.Text = Me.FolderBrowserDialog1.SelectedPath
                DirTb.SelectionLength = 0
        End Select
    End Sub

    Private Sub DirTb_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DirTb.KeyDown
        e.Handled = True
    End Sub

    Private Sub MainAutoRun_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so this early return stops the
        ' registry value from overwriting a folder already shown or picked.
        If DirTb.Text <> "" Then Return
        Dim TxtDbDir As String = ""
        TxtDbDir = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR_CLIENT", Nothing)
        ' In VB a string compared with Nothing is also equal when it is empty, so both a missing
        ' and an empty value fall back to the startup path.
        If TxtDbDir = Nothing Then
            DirTb.Text = Application.StartupPath
        Else
            DirTb.Text = TxtDbDir
        End If

    End Sub

    Private Sub MainAutoRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim tmpRegInfo As String = Nothing
        Dim DirectoryString As String = My.Application.Info.DirectoryPath
        My.Computer.FileSystem.CurrentDirectory = DirectoryString
        Dim Audio_TapiProc As Process = Nothing
        Dim proc As New ProcessStartInfo
        'Start VCx
        If Environment.OSVersion.Version.Major >= 6 Then
            ' From major version 6 on, the "runas" verb requests elevation; it only takes effect
            ' because UseShellExecute is True below.
            proc.Verb = "runas"
        End If
        proc.FileName = DirectoryString & "\install_VCX.exe"
        proc.Arguments = DirectoryString & """\VCProX.ocx""  ""/i:Sample User / Sample Company|LICENSE_KEY_PLACEHOLDER""  /q"


        proc.WindowStyle = ProcessWindowStyle.Normal
        proc.UseShellExecute = True
        Try
            Audio_TapiProc = Process.Start(proc)
            ' This blocks the Load handler, so the form appears only after the installer ends;
            ' exit code 0 counts as success.
            Audio_TapiProc.WaitForExit()

            If Audio_TapiProc.ExitCode = 0 Then
                tmpRegInfo = "Audio module : Registratie gelukt"
            Else
                tmpRegInfo = "Audio module : Registratie niet gelukt"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            tmpRegInfo = "Audio module : Registratie niet gelukt"
        Finally
            ' Process.Start can throw before the variable is assigned, hence the check.
            If Audio_TapiProc IsNot Nothing Then
                Audio_TapiProc.Dispose()
            End If

        End Try

        ' The half-second wait keeps pumping messages before the result text is shown.
        Me.WaitDoevents(500)
        Me.RegLabel.Text = tmpRegInfo
    End Sub

End Class
