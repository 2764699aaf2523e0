Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports WelnoZa

' Main is the program's default instance (My.Forms.Main): each test starts it in a fresh data
' folder, as the program does, and closes it again.
Public Class MainTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "welnoza" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("HWC\Registration").SetValue("DATADIR", Dir)
    End Sub

    Private Function Start() As Main
        CurrentUser = "" : CurrentConfigUser = "" : CurrentLicense = Nothing : LastUser = ""
        Dim m As Main = Global.WelnoZa.My.MyProject.Forms.Main
        m.Show()
        DialogCloser.Pump(300)
        Return m
    End Function

    Private Sub LogIn(naam As String, wachtwoord As String)
        Dim l As Login = Global.WelnoZa.My.MyProject.Forms.Login
        l.Username.Text = naam
        l.Password.Text = wachtwoord
        l.OK.PerformClick()
        DialogCloser.Pump(100)
    End Sub

    <Fact>
    Public Sub AdminLogsInOverMain()
        Dim m = Start()
        Assert.True(Global.WelnoZa.My.MyProject.Forms.Login.Visible)
        LogIn("Admin", "")
        Assert.Equal("Admin", CurrentUser)
        Assert.True(m.Tabbladen.Enabled And m.ToolStrip1.Enabled And m.UserTxt.Visible)
        Assert.True(File.Exists(Path.Combine(Dir, "Configuration.dat")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ForceQuit = True
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ForceQuit = False
        Directory.Delete(Dir, True)
    End Sub
End Class
