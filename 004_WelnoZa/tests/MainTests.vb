Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit
Imports WelnoZa

' Main is the program's default instance (My.Forms.Main): each test starts it on a fresh data
' folder, as the program does, and closes it again.
Public Class MainTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own temporary folder named with a new GUID, so the data files of one test
    ''' never meet another's; xUnit builds a new instance of the class for every test, and Dispose
    ''' deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "welnoza" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The registration key under HKEY_CLASSES_ROOT is opened, or created if absent; the
    ''' constructor points its DATADIR value at the temporary folder, which is where the program
    ''' reads and writes its .dat files in these tests, and Dispose removes that value again.
    ''' </summary>
    Private ReadOnly Key As RegistryKey = Registry.ClassesRoot.CreateSubKey("HWC\Registration")

    Public Sub New()
        ' The folder must exist before DATADIR names it, because Start lets Main open the data
        ' files at once.
        Directory.CreateDirectory(Dir)
        Key.SetValue("DATADIR", Dir)
    End Sub

    ''' <summary>
    ''' Start puts the shared session globals back to their logged-out values and drops the
    ''' UserPolicies default instance. It then shows the default Main form and pumps messages for
    ''' 200 ms, so Main's start-up work and the Login dialog it raises are processed before a test
    ''' looks at them.
    ''' </summary>
    Private Function Start() As Main
        CurrentUser = "" : CurrentConfigUser = "" : CurrentLicense = Nothing : LastUser = ""
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next call to Pol()
        ' constructs a new UserPolicies.
        Global.WelnoZa.My.MyProject.Forms.UserPolicies = Nothing   ' made anew, as at a program start
        ' My.Forms hands out a new Main once the previous one is disposed; Restart relies on this.
        Dim m As Main = Global.WelnoZa.My.MyProject.Forms.Main
        m.Show()
        DialogCloser.Pump(200)
        Return m
    End Function

    ''' <summary>
    ''' Restart closes the current Main and starts another over the same data folder, so anything
    ''' read after it must have come back from the files.
    ''' </summary>
    Private Function Restart(m As Main) As Main
        m.Close()
        Return Start()
    End Function

    ''' <summary>
    ''' VB names are case-insensitive, so this function and LogIn below are overloads of one name,
    ''' told apart only by their parameters; Login.Username is a call of this function that returns
    ''' the current default Login form.
    ''' </summary>
    Private Shared Function Login() As Login
        Return Global.WelnoZa.My.MyProject.Forms.Login
    End Function

    ''' <summary>
    ''' After OK the 50 ms pump lets the login be processed. A refusal shows a message box, which a
    ''' DialogCloser in scope records and dismisses.
    ''' </summary>
    Private Shared Sub LogIn(naam As String, wachtwoord As String)
        Login.Username.Text = naam
        Login.Password.Text = wachtwoord
        Login.OK.PerformClick()
        DialogCloser.Pump(50)
    End Sub

    Private Shared Function Pol() As UserPolicies
        Return Global.WelnoZa.My.MyProject.Forms.UserPolicies
    End Function

    ''' <summary>
    ''' Returns the whole text of one file in the data folder; a missing file makes File.ReadAllText
    ''' throw.
    ''' </summary>
    Private Function Data(naam As String) As String
        Return File.ReadAllText(Path.Combine(Dir, naam))
    End Function

    <Fact>
    Public Sub AdminLogsInOverMain()
        Dim m = Start()
        ' After Start alone, Login stands open over Main.
        Assert.True(Login.Visible)
        ' On a fresh folder Admin with an empty password is accepted.
        LogIn("Admin", "")
        Assert.Equal("Admin", CurrentUser)
        Assert.Equal("Lic1", CurrentLicense)
        Assert.True(m.Tabbladen.Enabled And m.ToolStrip1.Enabled And m.MenuStripLogout.Enabled And m.UserTxt.Visible And m.Label1.Visible)
        Assert.False(m.PCConfig.Columns("PCIP").ReadOnly)
        ' The first line of Configuration.dat holds the user who holds the configuration.
        Assert.Equal("Admin", File.ReadAllLines(Path.Combine(Dir, "Configuration.dat"))(0))
        ' Log lines are tab-separated as text, location and user, with "N.V.T." in the location
        ' field when there is none.
        Assert.Contains("Server gebruiker aangemeld" & vbTab & "N.V.T." & vbTab & "Admin", Data("Log.dat"))
    End Sub

    <Fact>
    Public Sub LoginRefusesWithItsOwnMessages()
        Dim m = Start()
        ' The third value is False. A row that differs in this value, with True, logs in
        ' successfully in SyncWritesTheDataFilesAndANewStartReadsThemBack; here it brings the
        ' "gedeactiveerd" refusal.
        m.UserGrid.Rows(1).SetValues("piet", Nothing, False, "pw", False, False, True)
        ' Every message box raised inside this block is recorded in closer.Texts and dismissed, so
        ' no refused login is left waiting.
        Using closer As New DialogCloser()
            LogIn("", "")
            LogIn("Admin", "fout")
            LogIn("piet", "pw")
            LogIn("piet", "PW")   ' the password is case-sensitive
            ' Another user already holds the configuration, so even a correct Admin login is
            ' refused.
            CurrentConfigUser = "jan"
            LogIn("Admin", "")
            ' Each of the five attempts gives exactly one message, in the order of the attempts.
            Assert.Equal(5, closer.Texts.Count)
            Assert.StartsWith("Gebruikersnaam of wachtwoord niet ingevoerd", closer.Texts(0))
            Assert.StartsWith("Gebruiker kan niet aangemeld worden", closer.Texts(1))
            Assert.StartsWith("Gebruikersaccount is gedeactiveerd", closer.Texts(2))
            Assert.StartsWith("Gebruiker kan niet aangemeld worden", closer.Texts(3))
            Assert.StartsWith("De configuratie wordt gemuteerd door gebruiker: [jan]", closer.Texts(4))
        End Using
        ' After nothing but refusals nobody is logged in and the tabs stay disabled.
        Assert.Equal("", CurrentUser)
        Assert.False(m.Tabbladen.Enabled)
        Assert.Contains("Server gebruiker aanmelding mislukt", Data("Log.dat"))
    End Sub

    <Fact>
    Public Sub AfsluitenEndsTheProgram()
        Dim m = Start()
        ' QuitButton opens a modal confirmation and PerformClick does not return until it is
        ' answered. A WinForms Timer still ticks inside that modal loop, so it answers Yes every
        ' 50 ms.
        Dim ja As New Timer With {.Interval = 50}
        AddHandler ja.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                    f.DialogResult = DialogResult.Yes
                                Next
                            End Sub
        ja.Start()
        Assert.True(Login.QuitButton.Visible)
        Login.QuitButton.PerformClick()
        ja.Dispose()
        ' A disposed Main shows that the program was ended, not just the dialog.
        Assert.True(m.IsDisposed)
        ' ForceQuit is shared state that outlives the test, so it is cleared here before the next
        ' test.
        ForceQuit = False
    End Sub

    <Fact>
    Public Sub MinimaliserenPutsMainInTheTrayAndTheTrayBringsItBackWithLogin()
        Dim m = Start()
        Dim l = Login()
        ' Minimising disposes Login and hides Main behind its tray icon.
        l.SysTrayButton.PerformClick()
        DialogCloser.Pump(50)
        Assert.True(l.IsDisposed)
        Assert.False(m.Visible)
        Assert.True(m.NotifyIcon1.Visible)
        ' A click on a NotifyIcon can't be simulated, so Main's private handler is found by its
        ' name and invoked with a left-click event; renaming the handler breaks this line.
        GetType(Main).GetMethod("NotifyIcon1_MouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(m, {m.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        DialogCloser.Pump(50)
        Assert.True(m.Visible)
        Assert.False(m.NotifyIcon1.Visible)
        Assert.True(Login.Visible)
    End Sub

    <Fact>
    Public Sub LogoutAndTheTimersLogOff()
        Dim m = Start()
        LogIn("Admin", "")
        ' Logout clears all three session globals, disables the work area and shows Login again.
        m.MenuStripLogout.PerformClick()
        Assert.Equal("", CurrentUser)
        Assert.Equal("", CurrentConfigUser)
        Assert.Null(CurrentLicense)
        Assert.False(m.Tabbladen.Enabled Or m.ToolStrip1.Enabled Or m.UserTxt.Visible)
        Assert.True(Login.Visible)
        Assert.Contains("Server gebruiker afgemeld" & vbTab & "N.V.T." & vbTab & "Admin", Data("Log.dat"))

        LogIn("Admin", "")
        m.UserGroups.PerformClick()
        ' AllClickAndKeyTimer counts down towards a log-off. A WM_KEYDOWN (&H100) passed through
        ' PreFilterMessage sets it back to the full AutoLogOff value; here it goes from 3 back to
        ' AutoLogOff.
        AllClickAndKeyTimer = 3
        m.PreFilterMessage(Message.Create(m.Handle, &H100, IntPtr.Zero, IntPtr.Zero))   ' a key resets it
        Assert.Equal(AutoLogOff, AllClickAndKeyTimer)
        AllClickAndKeyTimer = 1
        DialogCloser.Pump(1500)
        Assert.Equal("", CurrentUser)
        Assert.True(Login.Visible)
        Assert.False(Pol.Visible)   ' closed, and so saved, before the log-off
        Assert.True(File.Exists(Path.Combine(Dir, "UPol.dat")))
    End Sub

    <Fact>
    Public Sub ALockedControlRefuses()
        Dim m = Start()
        LogIn("Admin", "")
        ' PolicyGrid rows line up by index with the rows of UserArrays, and column 0 holds the
        ' name of the control the row governs.
        Dim rij = Enumerable.Range(0, Pol.PolicyGrid.RowCount).First(Function(i) CStr(Pol.PolicyGrid(0, i).Value) = "MenuStripLogout")
        UserArrays(rij, 1) = "6"   ' no administrator bit
        ' CheckPolicy applies UserArrays to Main's controls and marks a locked control with Tag
        ' "Locked".
        CheckPolicy()
        Assert.Equal("Locked", m.MenuStripLogout.Tag)
        Using closer As New DialogCloser()
            ' The locked button shows a "niet toegestaan" message instead of logging out, so Admin
            ' stays logged in.
            m.MenuStripLogout.PerformClick()
            Assert.Contains("niet toegestaan", closer.Texts.Single())
        End Using
        Assert.Equal("Admin", CurrentUser)
    End Sub

    <Fact>
    Public Sub EveryPolicyRowLocksWhatItNamesAndReadOnlyColumnsStay()
        Dim m = Start()
        LogIn("Admin", "")
        ' These two columns are read-only for Admin before any policy row has been changed.
        Assert.True(m.DataGrid.Columns("LocNr").ReadOnly And m.IOGrid.Columns("IOID").ReadOnly)
        For rij = 0 To Pol.PolicyGrid.RowCount - 1
            Dim naam = CStr(Pol.PolicyGrid(0, rij).Value)
            ' Controls declared WithEvents become non-public properties of Main, so each row name
            ' is looked up with NonPublic binding; the row CheckDays governs the CheckDays1
            ' control.
            Dim doel = GetType(Main).GetProperty(If(naam = "CheckDays", "CheckDays1", naam), BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(m)
            For Each code In {"6", "7"}   ' with and without the administrator bit
                UserArrays(rij, 1) = code
                CheckPolicy()
                ' This parses as (code = "6") = (locked), so the row must lock when the
                ' administrator bit is missing and unlock when it is present. A column counts as
                ' locked when it is ReadOnly, anything else when its Tag is "Locked"; naam becomes
                ' the failure message.
                Assert.True(code = "6" = If(TypeOf doel Is DataGridViewColumn, doel.ReadOnly, CStr(doel.Tag) = "Locked"), naam)
            Next
        Next
    End Sub

    <Fact>
    Public Sub AddLogWritesLogDat()
        Dim m = Start()
        ' AddLog appends a tab-separated line ending in CRLF to Log.dat and adds a row to LogGrid.
        m.AddLog("Deur open", "Hal", "jan")
        Assert.EndsWith(vbTab & "Deur open" & vbTab & "Hal" & vbTab & "jan" & vbCrLf, Data("Log.dat"))
        Assert.Equal("Deur open", m.LogGrid("LogText", m.LogGrid.RowCount - 1).Value)
        ' A message with a line break (Mono's for a port out of range) stays one entry.
        LogIn("Admin", "")
        m.Tabbladen.SelectedTab = m.TabServer
        ' 99999 is above 65535, the highest TCP port, so starting the data server fails and its
        ' error is logged.
        m.DataServerPort.Text = "99999"
        Using closer As New DialogCloser()
            m.DataServerStart.PerformClick()
        End Using
        ' The new Main loads LogGrid from Log.dat; Assert.Single proves the error came back as one
        ' row.
        m = Restart(m)
        Assert.Contains("Hal", m.LogGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("LogLocatie").Value)))
        Assert.Single(m.LogGrid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("LogText").Value).StartsWith("Dataserver niet gestart: ")))
    End Sub

    <Fact>
    Public Sub UPolWrittenBySaveTabelIsReadBackByTheNextStart()
        Dim m = Start()
        ' The embedded double quotes check that UPol.dat keeps quote characters through a save and
        ' a load.
        UserArrays(0, 0) = "Zeg ""hoi"""
        UserArrays(0, 1) = "6"
        Pol.AutoLogOffTime.Text = "45"
        Pol.SaveTabel()
        ' The values are changed after saving, so after Restart they can only have come from
        ' UPol.dat.
        UserArrays(0, 1) = "7"
        AutoLogOff = 120
        m = Restart(m)
        Assert.Equal("Zeg ""hoi""", UserArrays(0, 0))
        Assert.Equal("6", UserArrays(0, 1))
        Assert.Equal(45, AutoLogOff)
        ' AutoLogOff and the form field are shared beyond this test and are set to 120 again for
        ' later tests.
        Pol.AutoLogOffTime.Text = "120"
        AutoLogOff = 120
    End Sub

    <Fact>
    Public Sub SyncWritesTheDataFilesAndANewStartReadsThemBack()
        Dim m = Start()
        LogIn("Admin", "")
        ' Each edit colours its row orange and enables Sync.
        m.DataGrid("LocDescription", 2).Value = "Hal"
        m.PCConfig("PCDescription", 0).Value = "Receptie"
        m.UserGrid.Rows(1).SetValues("jan", "Jan", True, "geheim", False, False, True)
        ' A text in the IO buffer, which Sync must write as well.
        IOkaartBuffer(1, 3, 0) = "Brand"
        Assert.Equal(Drawing.Color.Orange, m.DataGrid(0, 2).Style.BackColor)
        Assert.True(m.MenustripSync.Enabled)
        ' With nobody logged in it writes nothing; the edits stay marked for the next user.
        m.MenuStripLogout.PerformClick()
        m.MenustripSync.PerformClick()
        Assert.False(File.Exists(Path.Combine(Dir, "Index.dat")))
        Assert.Equal(Drawing.Color.Orange, m.DataGrid(0, 2).Style.BackColor)
        LogIn("Admin", "")
        m.MenustripSync.PerformClick()
        Assert.False(m.MenustripSync.Enabled)
        ' A successful Sync clears the orange marks and disables itself again.
        Assert.Equal(Drawing.Color.Empty, m.DataGrid(0, 2).Style.BackColor)
        ' The password is not written to Users.dat as typed.
        Assert.DoesNotContain("geheim", Data("Users.dat"))
        Assert.Contains("Configuratie gesynchroniseerd" & vbTab & "N.V.T." & vbTab & "Admin", Data("Log.dat"))

        Dim regels = File.ReadAllLines(Path.Combine(Dir, "Log.dat")).Length
        ' The handler is called directly with a Button as sender and OnlySave set; the flag is
        ' used up and no log line is added.
        m.OnlySave = True
        m.MenustripSync_Click(New Button(), Nothing)
        Assert.False(m.OnlySave)
        Assert.Equal(regels, File.ReadAllLines(Path.Combine(Dir, "Log.dat")).Length)

        LogIn("Admin", "") ' leaves CurrentConfigUser as a logout would
        ' The buffers are emptied so that after Restart their values must come from the files.
        LocatieBuffer(2, 0) = Nothing
        IOkaartBuffer(1, 3, 0) = Nothing
        m = Restart(m)
        Assert.Equal("Hal", m.DataGrid("LocDescription", 2).Value)
        Assert.Equal("Hal", LocatieBuffer(2, 0))
        Assert.Equal("Brand", IOkaartBuffer(1, 3, 0))
        Assert.Equal("Receptie", m.PCConfig("PCDescription", 0).Value)
        ' FindPCByName gives -1 when no PC has that name; "Hal" is only a location description.
        Assert.Equal(-1, m.FindPCByName("Hal"))
        LogIn("jan", "geheim")
        ' jan, saved by the Sync above, logs in on the new Main and gets license Lic3, where Admin
        ' got Lic1.
        Assert.Equal("Lic3", CurrentLicense)
        ' The shared buffers are emptied again for the tests that follow.
        IOkaartBuffer(1, 3, 0) = Nothing
        LocatieBuffer(2, 0) = Nothing
    End Sub

    <Fact>
    Public Sub RetrieveLicentieRefusesAWrongCode()
        ' With both registry values present, RetrieveLicentie returns 0 for a 72-character code
        ' and for a short one, and the limits stay as they were.
        Key.SetValue("LIC", New String("7"c, 72))
        Key.SetValue("CDCODE", New String("7"c, 30))
        Dim m = Start()
        Assert.Equal(0, m.RetrieveLicentie(New String("7"c, 72)))
        Assert.Equal(0, m.RetrieveLicentie("1234"))
        Assert.Equal(10, m.DataGrid.RowCount)   ' Variabelen's limits stay
        Assert.False(GroupActive)
        ' Both values are removed so later tests start without them.
        Key.DeleteValue("LIC")
        Key.DeleteValue("CDCODE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ForceQuit is raised only while the open forms are closed and is lowered afterwards.
        ' UserPolicies is left alone because the next Start discards it.
        ForceQuit = True
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f IsNot UserPolicies Then f.Close()
        Next
        ForceQuit = False
        ' The DATADIR value and the temporary folder are removed again.
        Key.DeleteValue("DATADIR")
        Directory.Delete(Dir, True)
    End Sub
End Class
