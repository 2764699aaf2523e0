Imports System.IO
Imports System.Security.Cryptography

Public Class Main
    Implements IMessageFilter

    Public OnlySave As Boolean          'Sync zonder logregel (DataDirectory)
    Public IORadioNochange As Integer   'Bij 1 markeert IOGrid_CellValueChanged niets
    Public IODataChanged As Boolean     'IO-gegevens gewijzigd sinds de laatste sync
    Friend Loading As Boolean           'Grids worden vanuit code gevuld: geen wijzigingsmarkering

    Private ReadOnly CryptKey As Byte() = System.Text.Encoding.ASCII.GetBytes("HWC-WelnoZa-2008")

    ' Namen die CheckPolicy kent, met hun omschrijving in Machtigingen.
    Private ReadOnly PolicyNamen As String(,) = {{"MenuStripLogout", "Afmelden"}, {"MenustripSync", "Synchroniseren"}, _
        {"MenuStripExit", "Programma afsluiten"}, {"InfoStripButton", "Programma-informatie"}, _
        {"LicenseStripButton", "Licentie bekijken"}, {"UpgradeStripButton", "Licentie opwaarderen"}, _
        {"UserGroups", "Machtigingen wijzigen"}, {"DestinationDir", "Datamap wijzigen"}, {"BackupButton", "Backup maken"}, _
        {"RestoreButton", "Backup terugzetten"}, {"ClientGroupButton", "Clientgroepen wijzigen"}, _
        {"InputGroupBox", "IO-ingangen wijzigen"}, {"OutputGroupBox", "IO-uitgangen wijzigen"}, _
        {"CheckDays", "Logboek filteren"}, {"DeleteLog", "Logboek wissen"}, {"SaveLog", "Logboek opslaan"}, _
        {"PrintLog", "Logboek afdrukken"}, {"DataServerPort", "Dataserver poort wijzigen"}, _
        {"DataServerStart", "Dataserver starten"}, {"DataServerAbort", "Dataserver stoppen"}}

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Reg As String = CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", Nothing))
        If Reg = Nothing Then Reg = My.Application.Info.DirectoryPath
        DataDir = Reg & "\"
        Dim Lic As Integer = RetrieveLicentie(CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "LIC", Nothing)))
        If Lic <> 0 Then
            MaxLocaties = (Lic And 31) * 10
            MaxPC = (Lic >> 5) And 31
            MaxUsers = Lic >> 10
        End If
        NotifyIcon1.Icon = Me.Icon
        If File.Exists(DataDir & "Configuration.dat") Then
            Dim Config As String() = File.ReadAllLines(DataDir & "Configuration.dat")
            LastUser = Config(0)
            DataServerPort.Text = Config(1)
        End If
        LoadData()
        LoadPolicies()
        Try
            Server1.Listen(Val(DataServerPort.Text))
        Catch ex As Exception
            AddLog("Dataserver niet gestart: " & ex.Message, "N.V.T.", Nothing)
        End Try
        Application.AddMessageFilter(Me)
    End Sub

    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ShowLogin()
    End Sub

    ''' <summary>
    ''' Fills the grids, the buffers and the log from the data files in DataDir; a missing file
    ''' leaves empty rows. Without Users.dat row 0 is the master user Admin with no password.
    ''' </summary>
    Friend Sub LoadData()
        Loading = True
        LoadGrid(DataGrid, "Index.dat", MaxLocaties)
        LoadGrid(PCConfig, "PCFile.dat", MaxPC)
        LoadGrid(IOGrid, "IOIndex.dat", MaxLocaties)
        LoadGrid(CamGrid, "CamDataFile.dat", -1)
        LoadGrid(UserGrid, "Users.dat", MaxUsers)
        For Row As Integer = 0 To UserGrid.RowCount - 1
            UserGrid("Password", Row).Value = Decrypt(CStr(UserGrid("Password", Row).Value))
        Next
        If Not File.Exists(DataDir & "Users.dat") Then
            UserGrid.Rows(0).SetValues("Admin", Nothing, True, "", True, False, False)
        End If
        For Row As Integer = 0 To DataGrid.RowCount - 1
            DataGrid("LocNr", Row).Value = Row + 1
        Next
        For Each Regel As String() In ReadRows("DataFile.dat")
            For Veld As Integer = 1 To Regel.Length - 1
                LocatieBuffer(Val(Regel(0)), Veld - 1) = If(Regel(Veld) = "", Nothing, Regel(Veld))
            Next
        Next
        For Each Regel As String() In ReadRows("IODataFile.dat")
            For Veld As Integer = 2 To Regel.Length - 1
                IOkaartBuffer(Val(Regel(0)), Val(Regel(1)), Veld - 2) = If(Regel(Veld) = "", Nothing, Regel(Veld))
            Next
        Next
        LogGrid.Rows.Clear()
        For Each Regel As String() In ReadRows("Log.dat")
            LogGrid.Rows.Add(Date.ParseExact(Regel(0), "yyyy-MM-dd HH:mm:ss", Nothing), Regel(1), Regel(2), Regel(3))
        Next
        ClientGroups.LoadGroups()
        Loading = False
    End Sub

    ''' <summary>
    ''' One PolicyGrid row per name that CheckPolicy knows and per grid column, all roles allowed
    ''' (mask 7), then UPol.dat, as UserPolicies.SaveTabel writes it, over those defaults.
    ''' </summary>
    Friend Sub LoadPolicies()
        Dim Rij As Integer = 0
        ' Clear first: making UserPolicies runs its Radio_CheckedChanged, which clears StartUpFlag.
        UserPolicies.PolicyGrid.Rows.Clear()
        StartUpFlag = True
        For i As Integer = 0 To PolicyNamen.GetUpperBound(0)
            AddPolicy(Rij, PolicyNamen(i, 0), PolicyNamen(i, 1))
        Next
        For Each Grid As DataGridView In {DataGrid, PCConfig, IOGrid, CamGrid, UserGrid}
            For Each Kolom As DataGridViewColumn In Grid.Columns
                AddPolicy(Rij, Kolom.Name, Grid.Parent.Text & ": " & Kolom.HeaderText & " wijzigen")
            Next
        Next
        If File.Exists(DataDir & "UPol.dat") Then
            Dim Filefree As Integer = FreeFile()
            Dim Aantal As Integer, Tekst As String = ""
            FileOpen(Filefree, DataDir & "UPol.dat", OpenMode.Input)
            Input(Filefree, Aantal)
            For i As Integer = 0 To UBound(UserArrays)
                For j As Integer = 0 To 1
                    Input(Filefree, Tekst)
                    UserArrays(i, j) = Replace(Decrypt(Tekst), Chr(129), Chr(34))
                Next j
            Next i
            Input(Filefree, Tekst)
            UserPolicies.CheckAutoLogoff.Checked = CBool(Decrypt(Tekst))
            Input(Filefree, Tekst)
            UserPolicies.AutoLogOffTime.Text = Decrypt(Tekst)
            FileClose(Filefree)
            AutoLogOff = Val(UserPolicies.AutoLogOffTime.Text)
        End If
        StartUpFlag = False
    End Sub

    Private Sub AddPolicy(ByRef Rij As Integer, ByVal Naam As String, ByVal Omschrijving As String)
        UserPolicies.PolicyGrid.Rows.Add(Naam, False, Omschrijving)
        UserArrays(Rij, 0) = Omschrijving
        UserArrays(Rij, 1) = "7"
        Rij += 1
    End Sub

    Private Function ReadRows(ByVal Naam As String) As String()()
        If Not File.Exists(DataDir & Naam) Then Return New String()() {}
        Return File.ReadAllLines(DataDir & Naam).Select(Function(Regel) Regel.Split(vbTab)).ToArray()
    End Function

    Private Sub LoadGrid(ByVal Grid As DataGridView, ByVal Naam As String, ByVal Aantal As Integer)
        Dim Regels As String()() = ReadRows(Naam)
        If Aantal < 0 Then Aantal = Regels.Length
        Grid.Rows.Clear()
        If Aantal > 0 Then Grid.Rows.Add(Aantal)
        For Row As Integer = 0 To Math.Min(Aantal, Regels.Length) - 1
            For Kolom As Integer = 0 To Math.Min(Grid.ColumnCount, Regels(Row).Length) - 1
                If TypeOf Grid.Columns(Kolom) Is DataGridViewCheckBoxColumn Then
                    Grid(Kolom, Row).Value = (Regels(Row)(Kolom) = "True")
                ElseIf Regels(Row)(Kolom) <> "" Then
                    Grid(Kolom, Row).Value = Regels(Row)(Kolom)
                End If
            Next
        Next
    End Sub

    Private Sub SaveGrid(ByVal Grid As DataGridView, ByVal Naam As String, Optional ByVal Geheim As Integer = -1)
        Dim Regels As New List(Of String)
        Grid.EndEdit()
        For Each Row As DataGridViewRow In Grid.Rows
            If Row.IsNewRow Then Continue For
            Dim Velden As New List(Of String)
            For Each Cel As DataGridViewCell In Row.Cells
                Velden.Add(If(Cel.ColumnIndex = Geheim, Encrypt(CStr(Cel.Value)), CStr(Cel.Value)))
            Next
            Regels.Add(String.Join(vbTab, Velden))
        Next
        File.WriteAllLines(DataDir & Naam, Regels)
    End Sub

    Friend Sub ShowLogin()
        ' Afsluiten in Login only when the last user was allowed to close the program.
        Login.QuitButton.Visible = (CStr(MenuStripExit.Tag) <> "Locked")
        Login.Show()
        Login.Activate()
    End Sub

    ''' <summary>
    ''' True: Main goes to the tray icon. False: Main comes back, with Login when nobody is logged in.
    ''' </summary>
    Public Sub AnimateWindow(ByVal Verbergen As Boolean)
        NotifyIcon1.Visible = Verbergen
        If Verbergen Then
            Me.Hide()
        Else
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
            If CurrentUser = "" Then ShowLogin()
        End If
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        AnimateWindow(False)
    End Sub

    ''' <summary>
    ''' A control whose Tag CheckPolicy set to "Locked" only tells the user so.
    ''' </summary>
    Friend Function IsLocked(ByVal sender As Object) As Boolean
        If CStr(sender.Tag) <> "Locked" Then Return False
        MsgBox("Deze functie is niet toegestaan voor gebruiker: [" & CurrentUser & "]", , "Mededeling")
        Return True
    End Function

    Friend Sub Logout()
        AddLog("Server gebruiker afgemeld", "N.V.T.", CurrentUser)
        CurrentUser = ""
        CurrentConfigUser = ""
        CurrentLicense = Nothing
        Tabbladen.Enabled = False
        ToolStrip1.Enabled = False
        MenuStripLogout.Enabled = False
        UserTxt.Visible = False
        Label1.Visible = False
        ShowLogin()
    End Sub

    Private Sub MenuStripLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStripLogout.Click
        If IsLocked(sender) Then Exit Sub
        Logout()
    End Sub

    Private Sub MenuStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStripExit.Click
        If IsLocked(sender) Then Exit Sub
        Me.Close()
    End Sub

    Private Sub LogOffTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogOffTimer.Tick
        If CurrentUser = "" OrElse Not UserPolicies.CheckAutoLogoff.Checked Then Exit Sub
        AllClickAndKeyTimer -= 1
        If AllClickAndKeyTimer <= 0 Then Logout()
    End Sub

    ''' <summary>
    ''' Any key or mouse click in the program restarts the automatic log-off time.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = &H100 Or m.Msg = &H201 Or m.Msg = &H204 Then   'WM_KEYDOWN, WM_LBUTTONDOWN, WM_RBUTTONDOWN
            If UserPolicies.CheckAutoLogoff.Checked Then AllClickAndKeyTimer = AutoLogOff
        End If
        Return False
    End Function

    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.RemoveMessageFilter(Me)
        Server1.Abort()
        NotifyIcon1.Visible = False
        If RestartFlag Then
            RestartFlag = False
            Process.Start(Application.ExecutablePath)
        End If
        If Reflection.Assembly.GetEntryAssembly() Is GetType(Main).Assembly Then
            ' Login's Afsluiten pumps messages right after closing Main; under Mono that takes away
            ' the quit message, so the program is ended once that handler is done.
            Dim Einde As New Timer With {.Interval = 1, .Enabled = True}
            AddHandler Einde.Tick, Sub() Environment.Exit(0)
        End If
    End Sub

    Public Sub AddLog(ByVal Tekst As String, ByVal Locatie As String, ByVal Gebruiker As String)
        Dim Tijd As Date = Date.Now
        LogGrid.Rows.Add(Tijd, Tekst, Locatie, Gebruiker)
        File.AppendAllText(DataDir & "Log.dat", Format(Tijd, "yyyy-MM-dd HH:mm:ss") & vbTab & Tekst & vbTab & Locatie & vbTab & Gebruiker & vbCrLf)
    End Sub

    Public Sub SaveConfiguration()
        File.WriteAllLines(DataDir & "Configuration.dat", {LastUser, DataServerPort.Text})
    End Sub

    Public Function Encrypt(ByVal Tekst As String) As String
        Using Aes As New RijndaelManaged
            Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Tekst & "")
            Return Convert.ToBase64String(Aes.CreateEncryptor(CryptKey, CryptKey).TransformFinalBlock(Bytes, 0, Bytes.Length))
        End Using
    End Function

    Public Function Decrypt(ByVal Tekst As String) As String
        If Tekst = "" Then Return ""
        Using Aes As New RijndaelManaged
            Dim Bytes As Byte() = Convert.FromBase64String(Tekst)
            Return System.Text.Encoding.UTF8.GetString(Aes.CreateDecryptor(CryptKey, CryptKey).TransformFinalBlock(Bytes, 0, Bytes.Length))
        End Using
    End Function

    ''' <summary>
    ''' Writes the grids and buffers to the data files that the clients read, clears the change
    ''' marks and, unless OnlySave, logs the sync under the current user.
    ''' </summary>
    Public Sub MenustripSync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenustripSync.Click
        If sender Is MenustripSync AndAlso IsLocked(sender) Then Exit Sub
        SaveGrid(DataGrid, "Index.dat")
        SaveGrid(PCConfig, "PCFile.dat")
        SaveGrid(IOGrid, "IOIndex.dat")
        SaveGrid(CamGrid, "CamDataFile.dat")
        SaveGrid(UserGrid, "Users.dat", UserGrid.Columns("Password").Index)
        Dim Regels As New List(Of String)
        For Row As Integer = 0 To DataGrid.RowCount - 1
            Dim Velden As New List(Of String) From {CStr(Row)}
            For Veld As Integer = 0 To LocatieBuffer.GetUpperBound(1)
                Velden.Add(LocatieBuffer(Row, Veld))
            Next
            Regels.Add(String.Join(vbTab, Velden))
        Next
        File.WriteAllLines(DataDir & "DataFile.dat", Regels)
        Regels.Clear()
        For Row As Integer = 0 To IOGrid.RowCount - 1
            For Ingang As Integer = 0 To IOkaartBuffer.GetUpperBound(1)
                Dim Velden As New List(Of String) From {CStr(Row), CStr(Ingang)}
                For Veld As Integer = 0 To IOkaartBuffer.GetUpperBound(2)
                    Velden.Add(IOkaartBuffer(Row, Ingang, Veld))
                Next
                Regels.Add(String.Join(vbTab, Velden))
            Next
        Next
        File.WriteAllLines(DataDir & "IODataFile.dat", Regels)
        For Each Grid As DataGridView In {DataGrid, PCConfig, IOGrid, CamGrid, UserGrid}
            For Each Row As DataGridViewRow In Grid.Rows
                Row.Cells(0).Style.BackColor = Color.Empty
            Next
        Next
        MenustripSync.Enabled = False
        IODataChanged = False
        If Not OnlySave Then AddLog("Configuratie gesynchroniseerd", "N.V.T.", CurrentUser)
        OnlySave = False
    End Sub

    ''' <summary>
    ''' Marks location row Row as changed (orange) and enables MenustripSync.
    ''' </summary>
    Public Sub DataChange(ByVal Row As Integer)
        DataGrid(0, Row).Style.BackColor = Color.Orange
        MenustripSync.Enabled = True
    End Sub

    Private Sub DataGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid.CellValueChanged
        If Loading Or e.RowIndex < 0 Then Exit Sub
        LocatieBuffer(e.RowIndex, 0) = DataGrid("LocDescription", e.RowIndex).Value
        DataChange(e.RowIndex)
    End Sub

    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PCConfig.CellValueChanged, CamGrid.CellValueChanged, UserGrid.CellValueChanged
        If Loading Or e.RowIndex < 0 Then Exit Sub
        sender(0, e.RowIndex).Style.BackColor = Color.Orange
        MenustripSync.Enabled = True
    End Sub

    Private Sub IOGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles IOGrid.CellValueChanged
        If Loading Or IORadioNochange = 1 Or e.RowIndex < 0 Then Exit Sub
        IORadioNochange = 1
        IOGrid("IOID", e.RowIndex).Value = Trim(Str(Date.Now.ToFileTime))
        IORadioNochange = 0
        IOGrid("IOActive", e.RowIndex).Style.BackColor = Color.Orange
        IODataChanged = True
        MenustripSync.Enabled = True
    End Sub

    Private Sub Grid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IOGrid.CurrentCellDirtyStateChanged, UserGrid.CurrentCellDirtyStateChanged, PCConfig.CurrentCellDirtyStateChanged
        ' A tick or a choice counts at once, not only when the cell is left.
        If TypeOf sender.CurrentCell Is DataGridViewCheckBoxCell Or TypeOf sender.CurrentCell Is DataGridViewComboBoxCell Then
            sender.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Public Function FindPCByName(ByVal Naam As String) As Integer
        For Row As Integer = 0 To PCConfig.RowCount - 1
            If CStr(PCConfig("PCDescription", Row).Value) = Naam Then Return Row
        Next
        Return -1
    End Function

    Private Sub Server1_Connection(ByVal sender As Object, ByVal e As Dart.Sockets.ConnectionEventArgs) Handles Server1.Connection
        AddLog("Client verbonden: " & e.RemoteEndPoint.ToString, "N.V.T.", Nothing)
    End Sub

    Public Function WaitDoevents(ByVal Msec As Integer) As Integer
        Dim StartTime As Date
        Dim BreakTime As Date
        StartTime = Now
        BreakTime = StartTime.AddMilliseconds(Msec)

        Try
            Do While Date.Compare(BreakTime, Now) > 0
                Application.DoEvents()
            Loop
        Catch ex As Exception
        End Try

    End Function

#Region "Licentie"
    ''' <summary>
    ''' StApp's own check of a licence or upgrade code (the same CDCODE and AppNaam); StApp.exe lies
    ''' beside this program. A valid code of 82 characters also activates the client groups.
    ''' </summary>
    Public Function RetrieveLicentie(ByVal LCode As String) As Integer
        Dim Resultaat As Integer
        Using Setup As New StApp.MainAutoRun
            Resultaat = Setup.RetrieveLicentie(LCode)
        End Using
        If Resultaat <> 0 Then GroupActive = (Len(LCode) = 82)
        Return Resultaat
    End Function
#End Region

#Region "Toolbar and tabs"
    ' Issue 5: the toolbar buttons and the tab jobs. Handlers below are placeholders.

    Public Function Backup(ByVal SaveDefault As Boolean, ByVal Melding As Boolean) As Boolean
    End Function

    Public Sub SendGroups(ByVal IP As String, ByVal Poort As Integer, ByVal AllClients As Boolean)
    End Sub

    Private Sub InfoStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoStripButton.Click
    End Sub

    Private Sub LicenseStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseStripButton.Click
    End Sub

    Private Sub UpgradeStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeStripButton.Click
    End Sub

    Private Sub UserGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserGroups.Click
    End Sub

    Private Sub DestinationDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DestinationDir.Click
    End Sub

    Private Sub BackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupButton.Click
    End Sub

    Private Sub RestoreButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreButton.Click
    End Sub

    Private Sub ClientGroupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientGroupButton.Click
    End Sub

    Private Sub AlarmPCButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmPCButton.Click
    End Sub

    Private Sub ExplorerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplorerButton.Click
    End Sub

    Private Sub CamGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CamGrid.CellDoubleClick
    End Sub

    Private Sub CheckDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDays1.CheckedChanged, CheckDays8.CheckedChanged, CheckDays30.CheckedChanged, CheckDaysNolimit.CheckedChanged
    End Sub

    Private Sub DeleteLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLog.Click
    End Sub

    Private Sub SaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLog.Click
    End Sub

    Private Sub PrintLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLog.Click
    End Sub

    Private Sub DataServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerStart.Click
    End Sub

    Private Sub DataServerAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerAbort.Click
    End Sub
#End Region

End Class
