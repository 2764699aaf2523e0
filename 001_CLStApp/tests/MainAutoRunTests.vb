Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports CLStApp
Imports Microsoft.Win32
Imports Xunit

Public Class MainAutoRunTests
    ''' <summary>
    ''' Every test here reads and writes this key in the real registry, so a value that one test
    ''' leaves behind is seen by the next.
    ''' </summary>
    Private Const Key As String = "HKEY_CLASSES_ROOT\HWC\Registration"
    ' The folder that Load runs the installer from: in a test run a shadow copy of CLStApp.exe.
    Private Shared ReadOnly Installer As String = Path.Combine(CLStApp.My.MyProject.Application.Info.DirectoryPath, "install_VCX.exe")

    ' Opens the form as the program does; gives RegLabel's text, then the texts of the message boxes.
    Private Shared Function Opened() As String()
        ' The closer is created before the form and disposed after it. It is therefore already in
        ' place when Show raises Load and Load opens its message boxes.
        Using closer As New DialogCloser(), form As New MainAutoRun
            form.Show()
            ' ToArray takes the texts while closer and form are still alive; a lazy Concat handed
            ' out of the Using block would only be read after both were disposed.
            Return {form.RegLabel.Text}.Concat(closer.Texts).ToArray()
        End Using
    End Function

    Private Shared Function ActivatedFolder() As String
        Using form As New MainAutoRun
            ' OnActivated is protected on Form, so it is reached through reflection; this raises
            ' Activated without showing the window or giving it focus.
            GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {EventArgs.Empty})
            Return form.DirTb.Text
        End Using
    End Function

    <Fact>
    Public Sub OK_StoresTypedFolder()
        Using closer As New DialogCloser(), form As New MainAutoRun
            form.Show()
            form.DirTb.Text = "/data/intercom"
            ' A path pasted through the box's menu does not get in.
            DialogCloser.PasteFromMenu(form.DirTb, "/geen/map")
            form.OKButton.PerformClick()
        End Using
        Assert.Equal("/data/intercom", Registry.GetValue(Key, "DATADIR_CLIENT", Nothing))
    End Sub

    <Fact>
    Public Sub Activated_ShowsStoredFolderElseProgramFolder()
        Registry.SetValue(Key, "DATADIR_CLIENT", "/data/intercom")
        Assert.Equal("/data/intercom", ActivatedFolder())
        ' The value itself is removed, not emptied, so the second call finds no stored folder at
        ' all.
        Registry.ClassesRoot.OpenSubKey("HWC\Registration", True).DeleteValue("DATADIR_CLIENT")
        Assert.Equal(Application.StartupPath, ActivatedFolder())
    End Sub

    <Fact>
    Public Sub Load_WithInstaller_RegistrationSucceeds()
        ' Load runs the installer from Installer's folder, so when it is missing there it is first
        ' copied from the test output folder.
        If Not File.Exists(Installer) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "install_VCX.exe"), Installer)
        Assert.Equal({"Audio module : Registratie gelukt"}, Opened())
    End Sub

    <Fact>
    Public Sub Load_WithoutInstaller_ShowsErrorAndFails()
        Dim hidden = File.Exists(Installer)
        ' The installer is renamed rather than deleted, so the Finally block can put it back for
        ' the other tests even when an assertion fails.
        If hidden Then File.Move(Installer, Installer & ".hidden")
        Try
            Dim shown = Opened()
            Assert.Equal("Audio module : Registratie niet gelukt", shown(0))
            ' Two entries: RegLabel's text and exactly one message box.
            Assert.Equal(2, shown.Length)
        Finally
            If hidden Then File.Move(Installer & ".hidden", Installer)
        End Try
    End Sub
End Class
