Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports WelnoZa

' The toolbar and tab jobs of Main, each from its own button, with Admin logged in over a fresh
' data folder; then the rules they rest on.
Public Class ToolbarTests
    Implements IDisposable

    ''' <summary>
    ''' A new folder is made for each test, since xUnit builds a new instance of the class for every
    ''' test; Dispose deletes it.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "welnoza" & Guid.NewGuid().ToString("N"))
    Private ReadOnly M As Main

    ''' <summary>
    ''' The set-up is the same as MainTests.Start, except that it also logs Admin in, so every test
    ''' starts logged in; the 300 ms pump lets Main and Login finish loading first.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Dir)
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("HWC\Registration").SetValue("DATADIR", Dir)
        CurrentUser = "" : CurrentConfigUser = "" : CurrentLicense = Nothing : LastUser = ""
        M = Global.WelnoZa.My.MyProject.Forms.Main
        M.Show()
        DialogCloser.Pump(300)
        Dim l As Login = Global.WelnoZa.My.MyProject.Forms.Login
        l.Username.Text = "Admin"
        l.Password.Text = ""
        l.OK.PerformClick()
        DialogCloser.Pump(100)
    End Sub

    ''' <summary>
    ''' Unlike the helper of the same name in MainTests, this one returns a full path, not the
    ''' file's contents.
    ''' </summary>
    Private Function Data(naam As String) As String
        Return Path.Combine(Dir, naam)
    End Function

    ' Mono's file dialog is a form of its own: type the name and press its Save/Open button.
    Private Shared Sub Kies(d As FileDialog, bestand As String)
        ' The dialog's private fields are read by reflection under the names this test expects, so
        ' a FileDialog without fields of those names makes veld return Nothing and the casts fail.
        Dim veld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
        CType(veld("fileNameComboBox"), ComboBox).Text = bestand
        CType(veld("openSaveButton"), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Port 0 lets the operating system choose a free port. The listener is stopped straight away,
    ''' so the port is known but nothing listens on it.
    ''' </summary>
    Private Shared Function VrijePoort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        ' Assigning to the function name sets the return value and still lets l.Stop() run after
        ' it.
        VrijePoort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Private Function PolicyRij(naam As String) As Integer
        Dim p = Global.WelnoZa.My.MyProject.Forms.UserPolicies.PolicyGrid
        Return Enumerable.Range(0, p.RowCount).First(Function(i) CStr(p(0, i).Value) = naam)
    End Function

    Private Sub Client(naam As String, poort As Integer)
        ' Fills the first PCConfig row with name, IP, port, 5001 and mode LAN; ClientGroups later
        ' stores these fields joined with "^".
        M.PCConfig.Rows(0).SetValues(naam, "127.0.0.1", CStr(poort), "5001", "LAN")
    End Sub

    <Fact>
    Public Sub UserGroupsChangesOnlyTheRoleBitAndCheckPolicyLocks()
        Dim r = PolicyRij("BackupButton")
        M.UserGroups.PerformClick()
        Dim p = Global.WelnoZa.My.MyProject.Forms.UserPolicies
        Assert.True(p.Visible)
        ' With RadioManager checked, the Active ticks edit the manager part of each row's code.
        p.RadioManager.Checked = True
        ' The tick is still being edited when the window closes.
        p.PolicyGrid.CurrentCell = p.PolicyGrid("Active", r)
        p.PolicyGrid.BeginEdit(False)
        CType(p.PolicyGrid.CurrentCell, DataGridViewCheckBoxCell).EditingCellFormattedValue = False
        p.PolicyGrid.NotifyCurrentCellDirty(True)
        p.Close()
        ' Unticking turns the row's 7 into 5 by clearing only the bit of value 2, while the
        ' untouched RestoreButton row keeps 7.
        Assert.Equal("5", UserArrays(r, 1))
        Assert.Equal("7", UserArrays(PolicyRij("RestoreButton"), 1))
        ' Closing saved UPol.dat and only hid the window.
        Assert.True(File.Exists(Data("UPol.dat")) And Not p.Visible)
        Assert.Equal("Unlocked", M.BackupButton.Tag)
        ' Under Lic1 the code 5 still left Backup usable; under Lic2 the same code locks it.
        CurrentLicense = "Lic2"
        CheckPolicy()
        Assert.Equal("Locked", M.BackupButton.Tag)
        Using closer As New DialogCloser()
            M.BackupButton.PerformClick()
            Assert.Equal({"Deze functie is niet toegestaan voor gebruiker: [Admin]"}, closer.Texts)
        End Using
        ' The refused Backup wrote no .bck file.
        Assert.Empty(Directory.GetFiles(Dir, "*.bck"))
        ' The code 4 under Lic2 disables the group box and makes the column read-only; under Lic3
        ' both open again, and Backup is unlocked as well.
        UserArrays(PolicyRij("InputGroupBox"), 1) = "4"
        UserArrays(PolicyRij("PCIP"), 1) = "4"
        CheckPolicy()
        Assert.False(M.InputGroupBox.Enabled)
        Assert.True(M.PCConfig.Columns("PCIP").ReadOnly)
        CurrentLicense = "Lic3"
        CheckPolicy()
        Assert.True(M.InputGroupBox.Enabled)
        Assert.False(M.PCConfig.Columns("PCIP").ReadOnly)
        Assert.Equal("Unlocked", M.BackupButton.Tag)
    End Sub

    <Fact>
    Public Sub DestinationDirBacksUpTheNewFolderAndSavesThere()
        Dim nieuw = Data("nieuw")
        Directory.CreateDirectory(nieuw)
        ' An existing Users.dat in the new folder must end up in the backup before Main saves its
        ' own files there.
        File.WriteAllText(Path.Combine(nieuw, "Users.dat"), "oud")
        Dim getypt As String = Nothing
        Using closer As New DialogCloser(Sub(f)
                                             ' The folder can't be typed or pasted, only chosen.
                                             Dim vak = CType(f, DataDirectory).DirTb
                                             ' WM_KEYDOWN (&H100) and WM_CHAR (&H102) are sent
                                             ' straight to the TextBox's WndProc, and a paste is
                                             ' made from its context menu; afterwards the box must
                                             ' still show the current folder.
                                             Dim toets = GetType(TextBox).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
                                             toets.Invoke(vak, {Message.Create(vak.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero)})
                                             toets.Invoke(vak, {Message.Create(vak.Handle, &H102, New IntPtr(AscW("x"c)), IntPtr.Zero)})
                                             DialogCloser.PasteFromMenu(vak, "/geen/map")
                                             getypt = vak.Text
                                             ' Setting Text in code is allowed; only keyboard and
                                             ' paste input are refused.
                                             vak.Text = nieuw
                                             ' BeginInvoke delays the OK click until the dialog's
                                             ' modal loop is running.
                                             f.BeginInvoke(Sub() CType(f, DataDirectory).OKButton.PerformClick())
                                         End Sub)
            M.DestinationDir.PerformClick()
            ' The second recorded message says where the backup was saved.
            Assert.StartsWith("De backup is opgeslagen in:", closer.Texts(1))
        End Using
        Assert.Equal(Dir, getypt)
        ' DataDir gets a trailing backslash, while the registry value is stored without one.
        Assert.Equal(nieuw & "\", DataDir)
        Assert.Equal(nieuw, Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("HWC\Registration").GetValue("DATADIR"))
        Dim bck = Directory.GetFiles(nieuw, "Backup_*.bck").Single()
        ' Part 5 of the backup holds the old Users.dat, "oud", so the backup was taken before the
        ' new folder was overwritten.
        Assert.Equal("oud", Text.Encoding.ASCII.GetString(M.BackupDelen(File.ReadAllBytes(bck))(5)))
        Assert.True({"Index.dat", "UPol.dat", "ClientGroups.dat", "Configuration.dat"}.All(Function(n) File.Exists(Path.Combine(nieuw, n))))
        ' After the backup, Users.dat in the new folder is replaced with Main's accounts.
        Assert.Contains("Admin", File.ReadAllText(Path.Combine(nieuw, "Users.dat")))
    End Sub

    <Fact>
    Public Sub LicensesShowTheLimitsAndRefuseABadCodeInfoShowsTheVersion()
        Dim getoond As String = "", opwaarderen As Boolean = True
        Using closer As New DialogCloser(Sub(f)
                                             Dim l = CType(f, Licenses)
                                             ' getoond collects the three limit labels and whether
                                             ' the upgrade box has focus.
                                             getoond = l.LocLabel2.Text & l.PCLabel2.Text & l.GroupLabel2.Text & (l.ActiveControl Is l.UpgradeTextBox)
                                             l.UpgradeTextBox.Text = StrDup(72, "7")
                                             ' A 72-character code of sevens leaves the upgrade
                                             ' button disabled.
                                             opwaarderen = l.UpgradeButton.Enabled
                                             l.Close()
                                         End Sub)
            M.UpgradeStripButton.PerformClick()
            M.InfoStripButton.PerformClick()
            ' The Info message is the program name, a new line, and "Versie" with the assembly
            ' version.
            Assert.Equal("WelnoZa" & vbNewLine & "Versie " & GetType(Main).Assembly.GetName().Version.ToString, closer.Texts(1))
        End Using
        ' 10 locations, 1 PC and groups "Niet geactiveerd", then True because the upgrade box had
        ' focus.
        Assert.Equal(": 10: 1: Niet geactiveerdTrue", getoond)
        Assert.False(opwaarderen)
    End Sub

    <Fact>
    Public Sub ClientGroupsTickRenameSaveAndSendToTheClients()
        ' A real listener stands in for the client PC, so the groups Main sends can be read.
        Dim luister As New TcpListener(IPAddress.Loopback, 0)
        luister.Start()
        Dim poort = CType(luister.LocalEndpoint, IPEndPoint).Port
        Client("PC1", poort)
        ' ClientGroeps is shared, so what earlier tests left in it is cleared.
        Array.Clear(ClientGroeps, 0, ClientGroeps.Length)
        ' Column 30 holds a group's name and column 0 its first member, as the asserts below show.
        ClientGroeps(1, 30) = "Groep1"
        ' SaveGroups stores this state as the one that Annuleren returns to.
        Global.WelnoZa.My.MyProject.Forms.ClientGroups.SaveGroups()   ' the saved groups
        ' Location entries refer to groups as "# ^name"; only the two references to Groep1 must
        ' follow the rename.
        LocatieBuffer(0, 11) = "# ^Groep1" : LocatieBuffer(1, 163) = "# ^Groep1" : LocatieBuffer(2, 12) = "# ^Groep2"
        ' A GSM client is refused.
        M.PCConfig("ModeSelect", 0).Value = "GSM"
        ' The callback gets the ClientGroups form. BeginInvoke runs the tick and the cancel inside
        ' its modal loop, and ticking the GSM PC raises the refusal recorded as the second
        ' message.
        Using closer As New DialogCloser(Sub(f) f.BeginInvoke(Sub()
                                                                  CType(f, ClientGroups).GroupListBox.SetItemChecked(0, True)
                                                                  CType(f, ClientGroups).CancelBut.PerformClick()
                                                              End Sub))
            M.ClientGroupButton.PerformClick()
            Assert.Equal("Een GSM client kan niet aan een client groep toegevoegd worden.", closer.Texts(1))
        End Using
        ' The refused GSM client was not added as a member.
        Assert.Null(ClientGroeps(1, 0))

        M.PCConfig("ModeSelect", 0).Value = "LAN"
        Using closer As New DialogCloser(Sub(f) f.BeginInvoke(Sub() Hernoem(CType(f, ClientGroups), "Hal~1", True)))
            M.ClientGroupButton.PerformClick()
        End Using
        ' "~" separates the fields of ClientGroups.dat, so it is dropped from the name.
        Assert.Equal("Hal1", ClientGroeps(1, 30))
        ' The member is stored as its PCConfig fields joined with "^".
        Assert.Equal("PC1^127.0.0.1^" & poort & "^5001^LAN", ClientGroeps(1, 0))
        ' Both Groep1 references now say Hal1, and the Groep2 reference is untouched.
        Assert.Equal({"# ^Hal1", "# ^Hal1", "# ^Groep2"}, {LocatieBuffer(0, 11), LocatieBuffer(1, 163), LocatieBuffer(2, 12)})
        Assert.Contains("# ^Hal1", File.ReadAllText(Data("DataFile.dat")))
        ' AcceptTcpClient waits until Main connects, and ReadToEnd reads until Main closes the
        ' connection; what arrives must equal ClientGroups.dat.
        Using ontvangen = luister.AcceptTcpClient(), lezer As New StreamReader(ontvangen.GetStream())
            Assert.Equal(File.ReadAllText(Data("ClientGroups.dat")), lezer.ReadToEnd())
        End Using
        luister.Stop()
        ' A client that can't be reached gets a log line.
        Dim dicht = VrijePoort()
        ' With nothing listening on the port, SendGroups does not throw; it writes a log line that
        ' names IP:port.
        M.SendGroups("127.0.0.1", dicht, False)
        Assert.Contains("Clientgroepen niet verzonden naar 127.0.0.1:" & dicht, File.ReadAllText(Data("Log.dat")))

        ' Annuleren puts back the saved groups.
        Using closer As New DialogCloser(Sub(f) f.BeginInvoke(Sub() Hernoem(CType(f, ClientGroups), "Weg", False)))
            M.ClientGroupButton.PerformClick()
        End Using
        ' The name and member from the OK round survive a cancelled rename to "Weg".
        Assert.Equal("Hal1", ClientGroeps(1, 30))
        Assert.Equal("PC1^127.0.0.1^" & poort & "^5001^LAN", ClientGroeps(1, 0))
    End Sub

    Private Shared Sub Hernoem(g As ClientGroups, naam As String, ok As Boolean)
        ' Focus goes into the name box and then onto OK, as it would for a user, before the button
        ' is clicked.
        g.GroupListBox.SetItemChecked(0, True)
        g.GroupName.Select()
        g.GroupName.Text = naam
        g.OKButton.Select()
        If ok Then g.OKButton.PerformClick() Else g.CancelBut.PerformClick()
    End Sub

    <Fact>
    Public Sub BackupWritesTheElevenPartsAndRestorePutsTheTickedOnesBack()
        M.DataGrid("LocDescription", 0).Value = "Hal A"
        ' Sync writes the data files that the backup then reads.
        M.MenustripSync.PerformClick()
        File.WriteAllText(Data("ClientGroups.dat"), "groepen")
        Dim bck = Data("mijn.bck")
        ' The callback fills in the save dialog raised by Backup.
        Using closer As New DialogCloser(Sub(f) Kies(M.SaveFileDialog1, bck))
            M.BackupButton.PerformClick()
        End Using
        Dim delen = M.BackupDelen(File.ReadAllBytes(bck))
        ' The backup holds eleven parts: part 3 is DataFile.dat byte for byte, and part 10 is
        ' ClientGroups.dat.
        Assert.Equal(11, delen.Count)
        Assert.Equal(File.ReadAllBytes(Data("DataFile.dat")), delen(3))
        Assert.Equal("groepen", Text.Encoding.ASCII.GetString(delen(10)))

        ' Everything changed after the backup is what Restore has to overwrite, or keep when its
        ' box is unticked.
        M.DataGrid("LocDescription", 0).Value = "Hal B"
        M.UserGrid("FullName", 0).Value = "Beheerder"
        M.MenustripSync.PerformClick()
        File.WriteAllText(Data("ClientGroups.dat"), "nieuw")
        Dim ingeschakeld As Boolean() = Nothing
        Using closer As New DialogCloser(Sub(f)
                                             ' The first dialog is the open-file dialog; the
                                             ' second is RestoreConfig.
                                             If TypeOf f IsNot RestoreConfig Then Kies(M.OpenFileDialog1, bck) : Exit Sub
                                             Dim r = CType(f, RestoreConfig)
                                             ' The part boxes enabled for this backup are
                                             ' recorded; CamCheck is disabled here.
                                             ingeschakeld = {r.LocatieCheck.Enabled, r.UserCheck.Enabled, r.CamCheck.Enabled}
                                             ' With Users unticked, FullName keeps "Beheerder"
                                             ' while the locations go back to "Hal A".
                                             r.UserCheck.Checked = False
                                             r.Button1.PerformClick()
                                         End Sub)
            M.RestoreButton.PerformClick()
        End Using
        Assert.Equal({True, True, False}, ingeschakeld)
        ' Main is enabled again after the restore.
        Assert.True(M.Enabled)
        Assert.Equal("Hal A", M.DataGrid("LocDescription", 0).Value)
        Assert.Equal("Beheerder", M.UserGrid("FullName", 0).Value)
        Assert.Equal("groepen", File.ReadAllText(Data("ClientGroups.dat")))

        ' Annuleren restores nothing.
        M.DataGrid("LocDescription", 0).Value = "Hal C"
        M.MenustripSync.PerformClick()
        Using closer As New DialogCloser(Sub(f)
                                             If TypeOf f IsNot RestoreConfig Then Kies(M.OpenFileDialog1, bck) Else CType(f, RestoreConfig).Button2.PerformClick()
                                         End Sub)
            M.RestoreButton.PerformClick()
        End Using
        ' After Annuleren both the grid and Index.dat still hold "Hal C".
        Assert.Equal("Hal C", M.DataGrid("LocDescription", 0).Value)
        Assert.Contains("Hal C", File.ReadAllText(Data("Index.dat")))
    End Sub

    <Fact>
    Public Sub BackupKeepsEveryPartPlaceAndRestorePatternFollowsTheParts()
        ' Without Configuration.dat its part is empty; Index.dat becomes the single byte "i".
        File.Delete(Data("Configuration.dat"))
        File.WriteAllText(Data("Index.dat"), "i")
        ' A second backup on the same day gets the suffix _1 instead of overwriting the first.
        M.Backup(True, False)
        M.Backup(True, False)
        Dim naam = Data("Backup_" & Format(Date.Now, "ddMMyy"))
        Assert.True(File.Exists(naam & ".bck"))
        Dim bytes = File.ReadAllBytes(naam & "_1.bck")
        ' Parts are separated by FF FE FF FE. An empty part still keeps its separator, so "i" is
        ' followed by two separators back to back.
        Assert.Equal(New Byte() {Asc("i"), &HFF, &HFE, &HFF, &HFE, &HFF, &HFE, &HFF, &HFE}, bytes.Take(9).ToArray())
        Assert.Equal(11, M.BackupDelen(bytes).Count)

        ' A backup of StApp has ten parts (no client groups): only what it holds can be restored,
        ' and its empty DataFile part leaves no earlier location data behind.
        LocatieBuffer(0, 0) = "oud"
        ' A file of ten parts: "i", nine separators with eight empty parts between them, and "l"
        ' last.
        Dim sep = New Byte() {&HFF, &HFE, &HFF, &HFE}
        Dim stapp = Data("stapp.bck")
        File.WriteAllBytes(stapp, New Byte() {Asc("i")}.Concat(Enumerable.Repeat(sep, 9).SelectMany(Function(s) s)).Concat({Asc("l")}).ToArray())
        Dim patroon As Boolean() = Nothing
        Using closer As New DialogCloser(Sub(f)
                                             If TypeOf f IsNot RestoreConfig Then Kies(M.OpenFileDialog1, stapp) : Exit Sub
                                             ' The pattern is read inside the callback, before
                                             ' Button1 runs the restore; its first entry is not
                                             ' compared.
                                             patroon = RestorePattern.Skip(1).ToArray()
                                             CType(f, RestoreConfig).LogCheck.Checked = False
                                             CType(f, RestoreConfig).Button1.PerformClick()
                                         End Sub)
            M.RestoreButton.PerformClick()
        End Using
        Assert.Equal({False, False, False, True, False, False, False, False, True}, patroon)
        ' The empty DataFile part removed the "oud" placed in LocatieBuffer before the restore.
        Assert.Null(LocatieBuffer(0, 0))
    End Sub

    <Fact>
    Public Sub IOTabKeepsTextsAndAlarmPCsInIOkaartBuffer()
        ' A PC is needed so that SetAlarmPC has a row to offer.
        Client("PC1", 5001)
        M.Tabbladen.SelectedTab = M.TabIO
        ' The current IOGrid row picks the card whose texts the input and output boxes edit.
        M.IOGrid.CurrentCell = M.IOGrid("IODescription", 1)
        M.InputNr.SelectedIndex = 2
        M.InputAlarmText.Text = "Brand"
        M.OutputNr.SelectedIndex = 1
        M.OutputName.Text = "Deur"
        ' Here the input at index 2 is stored at IOkaartBuffer(1, 3, 0) and the output at index 1
        ' at (1, 2, 1); the first index is the row, and the third is 0 for an alarm text and 1 for
        ' an output name.
        Assert.Equal({"Brand", "Deur"}, {IOkaartBuffer(1, 3, 0), IOkaartBuffer(1, 2, 1)})
        Assert.Equal(Drawing.Color.Orange, M.IOGrid("IOActive", 1).Style.BackColor)
        Assert.True(M.MenustripSync.Enabled And M.IODataChanged)
        ' Switching inputs reloads the text box from the buffer: empty for input 0, "Brand" again
        ' for input 2.
        M.InputNr.SelectedIndex = 0
        Assert.Equal("", M.InputAlarmText.Text)
        M.InputNr.SelectedIndex = 2
        Assert.Equal("Brand", M.InputAlarmText.Text)

        ' SetAlarmPC shows the PCs kept for this input ticked, and keeps the ticked ones as IP|port.
        IOkaartBuffer(1, 3, 20) = "127.0.0.1|5001"
        Dim getoond As Object = Nothing
        Using closer As New DialogCloser(Sub(f)
                                             Dim s = CType(f, SetAlarmPC)
                                             getoond = s.PCSelectGrid(0, 0).Value
                                             s.PCSelectGrid(0, 0).Value = False
                                             f.Close()
                                         End Sub)
            M.AlarmPCButton.PerformClick()
        End Using
        Assert.Equal(True, getoond)
        ' Unticking the only PC leaves an empty string, not Nothing.
        Assert.Equal("", IOkaartBuffer(1, 3, 20))
        Using closer As New DialogCloser(Sub(f)
                                             CType(f, SetAlarmPC).PCSelectGrid(0, 0).Value = True
                                             f.Close()
                                         End Sub)
            M.AlarmPCButton.PerformClick()
        End Using
        Assert.Equal("127.0.0.1|5001", IOkaartBuffer(1, 3, 20))
    End Sub

    <Fact>
    Public Sub ExplorerOpensOnTheCardAddressAndVideoOnADoubleClickedCamera()
        M.Tabbladen.SelectedTab = M.TabIO
        M.IOGrid("IOAddress", 1).Value = "localhost:8080"
        M.IOGrid.CurrentCell = M.IOGrid("IOAddress", 1)
        M.ExplorerButton.PerformClick()
        Dim browser = Application.OpenForms.OfType(Of IExplorer).Single()
        Assert.Equal("Webadres: http://localhost:8080", browser.Label1.Text)
        browser.Close()

        M.CamGrid.Rows.Add("Hal", "rtsp://localhost/cam")
        ' OnCellDoubleClick is protected, so it is invoked by reflection for row 0 of the camera
        ' grid.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(M.CamGrid, {New DataGridViewCellEventArgs(0, 0)})
        Dim video = Application.OpenForms.OfType(Of Video).Single()
        Assert.Equal({"Hal", "rtsp://localhost/cam"}, {video.CamNaam.Text, video.AxisScreen.Text})
        ' A left mouse-up on the video screen closes the Video window.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(video.AxisScreen, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.True(video.IsDisposed)
    End Sub

    <Fact>
    Public Sub LogTabFiltersSavesDeletesAndPrints()
        ' The rows are 5, 20 and 40 days old, besides today's login line.
        M.LogGrid.Rows.Add(Date.Now.AddDays(-5), "vijf dagen", "N.V.T.", "Admin")
        M.LogGrid.Rows.Add(Date.Now.AddDays(-20), "twintig dagen", "N.V.T.", "Admin")
        M.LogGrid.Rows.Add(Date.Now.AddDays(-40), "veertig dagen", "N.V.T.", "Admin")
        M.Tabbladen.SelectedTab = M.TabLog
        ' Only the three added rows end in "dagen", so the login line never counts.
        Dim zichtbaar = Function() M.LogGrid.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Visible And CStr(r.Cells(1).Value).EndsWith("dagen"))
        ' 1 day shows none of them, 30 days shows the rows of 5 and 20 days, and 8 days shows only
        ' the row of 5.
        M.CheckDays1.Checked = True
        Assert.Equal(0, zichtbaar())
        M.CheckDays30.Checked = True
        Assert.Equal(2, zichtbaar())
        M.CheckDays8.Checked = True
        Assert.Equal(1, zichtbaar())
        ' SaveLog writes only the visible rows: the date as dd-MM-yyyy and a space, then
        ' tab-separated fields.
        Using closer As New DialogCloser(Sub(f) Kies(M.SaveFileDialog1, Data("log.txt")))
            M.SaveLog.PerformClick()
        End Using
        Dim tekst = File.ReadAllText(Data("log.txt"))
        Assert.Contains(Format(Date.Now.AddDays(-5), "dd-MM-yyyy") & " ", tekst)
        Assert.Contains(vbTab & "vijf dagen" & vbTab & "N.V.T." & vbTab & "Admin", tekst)
        Assert.DoesNotContain("twintig", tekst)

        ' From 25 to 1 days ago: the two rows in between, not the login of today.
        Dim pdfMap = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim voor = If(Directory.Exists(pdfMap), Directory.GetFiles(pdfMap), {})
        Using closer As New DialogCloser(Sub(f)
                                             Dim p = CType(f, PrintDatas)
                                             p.PrintSelRadio.Checked = True
                                             p.PrintFrom.Value = Date.Now.AddDays(-25)
                                             p.PrintTo.Value = Date.Now.AddDays(-1)
                                             p.OKButton.PerformClick()
                                         End Sub)
            M.PrintLog.PerformClick()
            ' The only message raised while printing is "Afdrukken".
            Assert.Equal({"Afdrukken"}, closer.Texts)
        End Using
        Dim pdf As String = Nothing
        ' The test polls up to 300 times 100 ms for the new PDF, then waits 500 ms more so the
        ' file is complete before it is read.
        For i = 1 To 300
            pdf = If(Directory.Exists(pdfMap), Directory.GetFiles(pdfMap).Except(voor).FirstOrDefault(), Nothing)
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(500)
        ' pdftotext with -layout writes the PDF's text to standard output, which "-" selects.
        Dim p2t = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim afdruk = p2t.StandardOutput.ReadToEnd()
        File.Delete(pdf)
        Assert.Contains("vijf dagen", afdruk)
        Assert.Contains("twintig dagen", afdruk)
        Assert.DoesNotContain("veertig", afdruk)
        ' Today's login falls outside the range of 25 to 1 days ago and is not printed.
        Assert.DoesNotContain("aangemeld", afdruk)

        ' No keeps the log; Yes empties it, but for its own line.
        Dim regels = M.LogGrid.RowCount
        Using closer As New DialogCloser()
            M.DeleteLog.PerformClick()
        End Using
        Assert.Equal(regels, M.LogGrid.RowCount)
        ' The timer answers Yes to the modal confirmation, as in AfsluitenEndsTheProgram.
        Dim ja As New Timer With {.Interval = 20}
        AddHandler ja.Tick, Sub()
                                For Each f In Application.OpenForms.Cast(Of Form).Where(Function(v) v.Modal).ToList()
                                    f.DialogResult = DialogResult.Yes
                                Next
                            End Sub
        ja.Start()
        M.DeleteLog.PerformClick()
        ja.Stop()
        ' After emptying, only the "Logboek gewist" row is left, both in the grid and in Log.dat.
        Assert.Equal("Logboek gewist", M.LogGrid(1, 0).Value)
        Assert.Single(File.ReadAllLines(Data("Log.dat")))
    End Sub

    <Fact>
    Public Sub DataServerStartsAndAbortsOnItsPort()
        Dim poort = VrijePoort()
        M.Tabbladen.SelectedTab = M.TabServer
        M.DataServerPort.Text = CStr(poort)
        ' Once started, the server accepts the connection, and the 300 ms pump lets Main handle
        ' and log it.
        M.DataServerStart.PerformClick()
        Using c As New TcpClient()
            c.Connect(IPAddress.Loopback, poort)
        End Using
        DialogCloser.Pump(300)
        Assert.Contains("Client verbonden", File.ReadAllText(Data("Log.dat")))
        ' The port chosen is saved as the second line of Configuration.dat.
        Assert.Equal(CStr(poort), File.ReadAllLines(Data("Configuration.dat"))(1))
        M.DataServerAbort.PerformClick()
        ' After Abort nothing listens on the port, so connecting throws SocketException.
        Assert.Throws(Of SocketException)(Sub() Call New TcpClient().Connect(IPAddress.Loopback, poort))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ForceQuit is raised only while the open forms are dismissed and is lowered again
        ' afterwards.
        ForceQuit = True
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' UserPolicies only hides itself on closing, after saving and applying the policies.
            If TypeOf f Is UserPolicies Then f.Hide() Else f.Close()
        Next
        ForceQuit = False
        Directory.Delete(Dir, True)
    End Sub
End Class
