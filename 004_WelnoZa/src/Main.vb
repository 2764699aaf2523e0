Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Main window of the server program. Data flows from the files in DataDir into grids, buffers and
''' the log, and is written back on sync. Policies load from UPol.dat, and the data server is
''' started and stopped here. As IMessageFilter, every key and click of the program passes through
''' it to restart the automatic log-off.
''' </summary>
Public Class Main
    Implements IMessageFilter

    Public OnlySave As Boolean          'Sync zonder logregel (DataDirectory)
    Public IORadioNochange As Integer   'Bij 1 markeert IOGrid_CellValueChanged niets
    Public IODataChanged As Boolean     'IO-gegevens gewijzigd sinds de laatste sync
    Friend Loading As Boolean           'Grids worden vanuit code gevuld: geen wijzigingsmarkering
    Private PolicyKolommen As List(Of DataGridViewColumn)   'Kolommen met een machtiging, bepaald voordat CheckPolicy ReadOnly wijzigt

    ''' <summary>
    ''' Encrypt and Decrypt use these 16 ASCII bytes both as key and as IV, which gives a 128-bit
    ''' key and the 16-byte IV that Rijndael's default 128-bit block needs.
    ''' </summary>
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

    ''' <summary>
    ''' Load order matters. DataDir and the licence limits must be set before LoadData sizes the
    ''' grids. LoadData must run before LoadPolicies reads the grid columns. The message filter
    ''' comes last and is removed again in Main_FormClosed.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Reg As String = CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", Nothing))
        ' In VB a string compared with Nothing is also equal when it is empty, so a missing or
        ' empty DATADIR both fall back to the program folder.
        If Reg = Nothing Then Reg = My.Application.Info.DirectoryPath
        ' DataDir always ends in a backslash; every data path below is DataDir followed by a file
        ' name.
        DataDir = Reg & "\"
        Dim Lic As Integer = RetrieveLicentie(CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "LIC", Nothing)))
        ' A code that RetrieveLicentie rejects gives 0 and leaves the limits as they were.
        If Lic <> 0 Then
            ' Bits 0–4 times ten give the locations, bits 5–9 the PCs, and the rest the users. For
            ' example, Lic 1234 gives 18 × 10 = 180 locations, 38 And 31 = 6 PCs and 1 user.
            MaxLocaties = (Lic And 31) * 10
            MaxPC = (Lic >> 5) And 31
            MaxUsers = Lic >> 10
        End If
        NotifyIcon1.Icon = Me.Icon
        If File.Exists(DataDir & "Configuration.dat") Then
            ' Line one is the last user and line two the port, as SaveConfiguration writes them,
            ' so the file needs at least those two lines.
            Dim Config As String() = File.ReadAllLines(DataDir & "Configuration.dat")
            LastUser = Config(0)
            DataServerPort.Text = Config(1)
        End If
        LoadData()
        LoadPolicies()
        ' A port that is in use or invalid is only logged; the window still loads without the
        ' server.
        Try
            Server1.Listen(Val(DataServerPort.Text))
        Catch ex As Exception
            AddLog("Dataserver niet gestart: " & ex.Message, "N.V.T.", Nothing)
        End Try
        Application.AddMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' Login is shown from Shown, not Load, so it comes up over the already visible main window.
    ''' </summary>
    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ShowLogin()
    End Sub

    ''' <summary>
    ''' Fills the grids, the buffers and the log from the data files in DataDir; a missing file
    ''' leaves empty rows. Without Users.dat row 0 is the master user Admin with no password.
    ''' </summary>
    Friend Sub LoadData()
        ' While Loading is True, the CellValueChanged handlers neither mark rows nor copy values
        ' into the buffers.
        Loading = True
        ' The licence limits fix the row counts; -1 gives cameras as many rows as CamDataFile.dat
        ' has lines.
        LoadGrid(DataGrid, "Index.dat", MaxLocaties)
        LoadGrid(PCConfig, "PCFile.dat", MaxPC)
        LoadGrid(IOGrid, "IOIndex.dat", MaxLocaties)
        LoadGrid(CamGrid, "CamDataFile.dat", -1)
        LoadGrid(UserGrid, "Users.dat", MaxUsers)
        For Row As Integer = 0 To UserGrid.RowCount - 1
            ' Users.dat holds the passwords encrypted; the grid keeps them decrypted, and
            ' MenustripSync_Click encrypts the Password column again when it saves.
            UserGrid("Password", Row).Value = Decrypt(CStr(UserGrid("Password", Row).Value))
        Next
        If Not File.Exists(DataDir & "Users.dat") Then
            UserGrid.Rows(0).SetValues("Admin", Nothing, True, "", True, False, False)
        End If
        For Row As Integer = 0 To DataGrid.RowCount - 1
            ' Location numbers are always the 1-based row number, whatever the file held.
            DataGrid("LocNr", Row).Value = Row + 1
        Next
        ' The buffers are cleared so values from an earlier load or a restore do not remain where
        ' the file has no entry.
        Array.Clear(LocatieBuffer, 0, LocatieBuffer.Length)
        Array.Clear(IOkaartBuffer, 0, IOkaartBuffer.Length)
        For Each Regel As String() In ReadRows("DataFile.dat")
            For Veld As Integer = 1 To Regel.Length - 1
                LocatieBuffer(Val(Regel(0)), Veld - 1) = If(Regel(Veld) = "", Nothing, Regel(Veld))
            Next
        Next
        For Each Regel As String() In ReadRows("IODataFile.dat")
            For Veld As Integer = 2 To Regel.Length - 1
                ' Fields 0 and 1 give the card and the input; field n goes to position n - 2.
                IOkaartBuffer(Val(Regel(0)), Val(Regel(1)), Veld - 2) = If(Regel(Veld) = "", Nothing, Regel(Veld))
            Next
        Next
        LogGrid.Rows.Clear()
        For Each Regel As String() In ReadRows("Log.dat")
            ' The exact format AddLog writes; the fixed digit pattern reads the same in any
            ' culture.
            LogGrid.Rows.Add(Date.ParseExact(Regel(0), "yyyy-MM-dd HH:mm:ss", Nothing), Regel(1), Regel(2), Regel(3))
        Next
        ClientGroups.LoadGroups()
        Loading = False
    End Sub

    ''' <summary>
    ''' One PolicyGrid row per name that CheckPolicy knows and per grid column that it checks and the
    ''' designer leaves editable, all roles allowed (mask 7), then UPol.dat, as UserPolicies.SaveTabel
    ''' writes it, over those defaults.
    ''' </summary>
    Friend Sub LoadPolicies()
        ' Rij is passed ByRef, so each AddPolicy call fills the next UserArrays row.
        Dim Rij As Integer = 0
        ' Clear first: making UserPolicies runs its Radio_CheckedChanged, which clears StartUpFlag.
        UserPolicies.PolicyGrid.Rows.Clear()
        StartUpFlag = True
        For i As Integer = 0 To PolicyNamen.GetUpperBound(0)
            AddPolicy(Rij, PolicyNamen(i, 0), PolicyNamen(i, 1))
        Next
        ' The list is built on the first call only. Later calls, such as after a restore, reuse
        ' it, so columns that CheckPolicy has since made ReadOnly still get their row.
        If PolicyKolommen Is Nothing Then
            ' CheckPolicy leaves the last column of these grids and the last two of CamGrid alone.
            PolicyKolommen = New List(Of DataGridViewColumn)
            For Each Grid As DataGridView In {DataGrid, PCConfig, IOGrid, CamGrid, UserGrid}
                ' UserGrid gives all its columns. For example, a DataGrid with six columns offers
                ' its first five, less those the designer made ReadOnly.
                Dim Overslaan As Integer = If(Grid Is UserGrid, 0, If(Grid Is CamGrid, 2, 1))
                PolicyKolommen.AddRange(Grid.Columns.Cast(Of DataGridViewColumn).Take(Grid.ColumnCount - Overslaan).Where(Function(Kolom) Not Kolom.ReadOnly))
            Next
        End If
        For Each Kolom As DataGridViewColumn In PolicyKolommen
            ' The description is the grid's parent text, the column header and " wijzigen", so the
            ' grid's parent must carry a readable text.
            AddPolicy(Rij, Kolom.Name, Kolom.DataGridView.Parent.Text & ": " & Kolom.HeaderText & " wijzigen")
        Next
        If File.Exists(DataDir & "UPol.dat") Then
            Dim Filefree As Integer = FreeFile()
            Dim Aantal As Integer, Tekst As String = ""
            FileOpen(Filefree, DataDir & "UPol.dat", OpenMode.Input)
            Input(Filefree, Aantal)
            ' One encrypted pair is read for each UserArrays row, so the file must hold exactly as
            ' many pairs; these values overwrite the defaults that AddPolicy set.
            For i As Integer = 0 To UBound(UserArrays)
                For j As Integer = 0 To 1
                    Input(Filefree, Tekst)
                    ' Chr(129) is turned back into a double quote, because a quote inside an Input
                    ' field would end that field.
                    UserArrays(i, j) = Replace(Decrypt(Tekst), Chr(129), ControlChars.Quote)
                Next j
            Next i
            Input(Filefree, Tekst)
            UserPolicies.CheckAutoLogoff.Checked = CBool(Decrypt(Tekst))
            Input(Filefree, Tekst)
            UserPolicies.AutoLogOffTime.Text = Decrypt(Tekst)
            FileClose(Filefree)
            ' Val gives 0 for a time that is not a number.
            AutoLogOff = Val(UserPolicies.AutoLogOffTime.Text)
        End If
        StartUpFlag = False
    End Sub

    Private Sub AddPolicy(ByRef Rij As Integer, ByVal Naam As String, ByVal Omschrijving As String)
        ' The row starts unticked; column 0 holds the name that CheckPolicy looks for.
        UserPolicies.PolicyGrid.Rows.Add(Naam, False, Omschrijving)
        UserArrays(Rij, 0) = Omschrijving
        UserArrays(Rij, 1) = "7"
        Rij += 1
    End Sub

    Private Function ReadRows(ByVal Naam As String) As String()()
        ' A missing file gives an empty array, so callers loop zero times.
        If Not File.Exists(DataDir & Naam) Then Return New String()() {}
        Return File.ReadAllLines(DataDir & Naam).Select(Function(Regel) Regel.Split(vbTab)).ToArray()
    End Function

    ''' <summary>
    ''' Fills Grid with Aantal rows from the file's lines, one cell per tab-separated field. Lines
    ''' beyond Aantal are ignored, and rows beyond the file stay empty. For example, Aantal 3 with a
    ''' file of five lines gives three rows from the first three lines, while Aantal -1 gives five
    ''' rows.
    ''' </summary>
    Private Sub LoadGrid(ByVal Grid As DataGridView, ByVal Naam As String, ByVal Aantal As Integer)
        Dim Regels As String()() = ReadRows(Naam)
        If Aantal < 0 Then Aantal = Regels.Length
        Grid.Rows.Clear()
        ' Rows.Add with a count of 0 throws, so an empty file with Aantal -1 just leaves the grid
        ' empty.
        If Aantal > 0 Then Grid.Rows.Add(Aantal)
        For Row As Integer = 0 To Math.Min(Aantal, Regels.Length) - 1
            For Kolom As Integer = 0 To Math.Min(Grid.ColumnCount, Regels(Row).Length) - 1
                If TypeOf Grid.Columns(Kolom) Is DataGridViewCheckBoxColumn Then
                    ' A checkbox cell is ticked only by the exact text True, which is what
                    ' SaveGrid writes for a ticked box.
                    Grid(Kolom, Row).Value = (Regels(Row)(Kolom) = "True")
                ElseIf Regels(Row)(Kolom) <> "" Then
                    Grid(Kolom, Row).Value = Regels(Row)(Kolom)
                End If
            Next
        Next
    End Sub

    Private Sub SaveGrid(ByVal Grid As DataGridView, ByVal Naam As String, Optional ByVal Geheim As Integer = -1)
        Dim Regels As New List(Of String)
        ' EndEdit commits a cell that is still being edited, so its value is saved too.
        Grid.EndEdit()
        For Each Row As DataGridViewRow In Grid.Rows
            ' The grid's new-row placeholder is not data and is not written.
            If Row.IsNewRow Then Continue For
            Dim Velden As New List(Of String)
            For Each Cel As DataGridViewCell In Row.Cells
                ' Only the column at index Geheim is encrypted; the default -1 matches no column.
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
        ' The tray icon is visible only while Main is hidden, so it is the way back.
        NotifyIcon1.Visible = Verbergen
        If Verbergen Then
            Me.Hide()
        Else
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
            ' An empty CurrentUser means nobody is logged in, so Login is shown again.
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
        ' The sender is late-bound, so any control or menu item with a Tag works. A True result
        ' makes the caller stop after the message.
        If CStr(sender.Tag) <> "Locked" Then Return False
        MsgBox("Deze functie is niet toegestaan voor gebruiker: [" & CurrentUser & "]", , "Mededeling")
        Return True
    End Function

    Friend Sub Logout()
        If UserPolicies.Visible Then UserPolicies.Close()
        ' The log entry is written before CurrentUser is cleared, so it names the user who logged
        ' out.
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
        ' AllClickAndKeyTimer counts ticks down from AutoLogOff. With AutoLogOff 5, the fifth tick
        ' without a key or click logs the user off.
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
        ' False lets every message go on to its control; the filter only watches.
        Return False
    End Function

    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The filter is removed so the closed form gets no further messages, and the server is
        ' stopped so its port is freed.
        Application.RemoveMessageFilter(Me)
        Server1.Abort()
        NotifyIcon1.Visible = False
        If RestartFlag Then
            RestartFlag = False
            ' Starts a new instance after closing, when RestartFlag was set.
            Process.Start(Application.ExecutablePath)
        End If
        ' Only when this program is the entry assembly; another host that loads it, such as a test
        ' runner, is not ended.
        If Reflection.Assembly.GetEntryAssembly() Is GetType(Main).Assembly Then
            ' Login's Afsluiten pumps messages right after closing Main; under Mono that takes away
            ' the quit message, so the program is ended once that handler is done.
            Dim Einde As New Timer With {.Interval = 1, .Enabled = True}
            ' An interval of 1 fires once the current handlers have returned to the message loop.
            AddHandler Einde.Tick, Sub() Environment.Exit(0)
        End If
    End Sub

    Public Sub AddLog(ByVal Tekst As String, ByVal Locatie As String, ByVal Gebruiker As String)
        ' One time value is used for both the grid and the file, so the two match.
        Dim Tijd As Date = Date.Now
        LogGrid.Rows.Add(Tijd, Tekst, Locatie, Gebruiker)
        ' One entry a line: a line break or tab in a field would split it when LoadData reads it back.
        Dim Velden As String() = {Format(Tijd, "yyyy-MM-dd HH:mm:ss"), Tekst, Locatie, Gebruiker}
        ' Veld & "" turns Nothing into an empty string. A CRLF pair becomes a single space, as
        ' does any lone CR, LF or tab. For example, a<CRLF>b<tab>c is stored as a b c.
        File.AppendAllText(DataDir & "Log.dat", String.Join(vbTab, Velden.Select(Function(Veld) System.Text.RegularExpressions.Regex.Replace(Veld & "", "\r\n|[\r\n\t]", " "))) & vbCrLf)
    End Sub

    Public Sub SaveConfiguration()
        ' Two lines that Main_Load and RestoreButton_Click read back as last user and port.
        File.WriteAllLines(DataDir & "Configuration.dat", {LastUser, DataServerPort.Text})
    End Sub

    Public Function Encrypt(ByVal Tekst As String) As String
        ' RijndaelManaged defaults to a 128-bit block, CBC and PKCS7 padding; Nothing is encrypted
        ' as an empty string, and the result is Base64.
        Using Aes As New RijndaelManaged
            Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Tekst & "")
            Return Convert.ToBase64String(Aes.CreateEncryptor(CryptKey, CryptKey).TransformFinalBlock(Bytes, 0, Bytes.Length))
        End Using
    End Function

    Public Function Decrypt(ByVal Tekst As String) As String
        ' Encrypt turns an empty string into one padded block, so only a value that was never
        ' stored is empty here.
        If Tekst = "" Then Return ""
        Using Aes As New RijndaelManaged
            ' Text that is not Base64 from Encrypt with this key throws to the caller.
            Dim Bytes As Byte() = Convert.FromBase64String(Tekst)
            Return System.Text.Encoding.UTF8.GetString(Aes.CreateDecryptor(CryptKey, CryptKey).TransformFinalBlock(Bytes, 0, Bytes.Length))
        End Using
    End Function

    ''' <summary>
    ''' Writes the grids and buffers to the data files that the clients read, clears the change
    ''' marks and, unless OnlySave, logs the sync under the current user.
    ''' </summary>
    Public Sub MenustripSync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenustripSync.Click
        ' Only the menu item itself needs a logged-in user and an unlocked item; a call from code
        ' with another sender saves at once.
        If sender Is MenustripSync AndAlso (CurrentUser = "" OrElse IsLocked(sender)) Then Exit Sub
        SaveGrid(DataGrid, "Index.dat")
        SaveGrid(PCConfig, "PCFile.dat")
        SaveGrid(IOGrid, "IOIndex.dat")
        SaveGrid(CamGrid, "CamDataFile.dat")
        ' The Password column's index is passed so only that column is encrypted.
        SaveGrid(UserGrid, "Users.dat", UserGrid.Columns("Password").Index)
        Dim Regels As New List(Of String)
        ' One line per location: the row number, then every LocatieBuffer column, the layout that
        ' LoadData reads.
        For Row As Integer = 0 To DataGrid.RowCount - 1
            Dim Velden As New List(Of String) From {CStr(Row)}
            For Veld As Integer = 0 To LocatieBuffer.GetUpperBound(1)
                Velden.Add(LocatieBuffer(Row, Veld))
            Next
            Regels.Add(String.Join(vbTab, Velden))
        Next
        File.WriteAllLines(DataDir & "DataFile.dat", Regels)
        Regels.Clear()
        ' One line per card and input: the card number, the input number, then every field of that
        ' pair.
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
                ' Resets the orange mark in column 0 of each row.
                Row.Cells(0).Style.BackColor = Color.Empty
            Next
            ' Without it, Mono keeps showing the orange marks.
            Grid.Invalidate()   ' Mono does not repaint a cell for a new style colour
        Next
        MenustripSync.Enabled = False
        IODataChanged = False
        If Not OnlySave Then AddLog("Configuratie gesynchroniseerd", "N.V.T.", CurrentUser)
        ' OnlySave holds for a single sync, so the next one is logged again.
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
        ' Loading skips changes made while filling; a row index below 0 is a header cell.
        If Loading Or e.RowIndex < 0 Then Exit Sub
        ' Any change in a location row copies its LocDescription into LocatieBuffer column 0, so
        ' the buffer written on sync stays in step with the grid.
        LocatieBuffer(e.RowIndex, 0) = DataGrid("LocDescription", e.RowIndex).Value
        DataChange(e.RowIndex)
    End Sub

    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PCConfig.CellValueChanged, CamGrid.CellValueChanged, UserGrid.CellValueChanged
        If Loading Or e.RowIndex < 0 Then Exit Sub
        ' The sender is late-bound, so the same handler marks any of the three grids.
        sender(0, e.RowIndex).Style.BackColor = Color.Orange
        MenustripSync.Enabled = True
    End Sub

    Private Sub IOGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles IOGrid.CellValueChanged
        ' Writing IOID below raises this event again. IORadioNochange is 1 during that write, so
        ' the nested call returns at once instead of looping.
        If Loading Or IORadioNochange = 1 Or e.RowIndex < 0 Then Exit Sub
        IORadioNochange = 1
        ' ToFileTime gives a new number at each change; Str puts a leading space before a positive
        ' number, hence Trim.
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

    ''' <summary>
    ''' Returns the first row whose PCDescription equals Naam, or -1 when none does.
    ''' </summary>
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
        Dim BreakTime As Date = Now.AddMilliseconds(Msec)

        Try
            ' Keeps pumping messages until Msec milliseconds have passed; an exception from a
            ' handler ends the wait early without reaching the caller.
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
        ' The setup form is only created to run its check and is disposed at once; it is never
        ' shown.
        Using Setup As New StApp.MainAutoRun
            Resultaat = Setup.RetrieveLicentie(LCode)
        End Using
        ' GroupActive changes only for a valid code; any other valid code sets it to False.
        If Resultaat <> 0 Then GroupActive = (Len(LCode) = 82)
        Return Resultaat
    End Function
#End Region

#Region "Toolbar and tabs"
    ' The data files of a backup, in StApp's order, with ClientGroups.dat as the eleventh part.
    Private ReadOnly BackupBestanden As String() = {"Index.dat", "IOIndex.dat", "Configuration.dat", "DataFile.dat", _
        "PCFile.dat", "Users.dat", "UPol.dat", "IODataFile.dat", "CamDataFile.dat", "Log.dat", "ClientGroups.dat"}
    ''' <summary>
    ''' Written between two parts, never before the first or after the last.
    ''' </summary>
    Private ReadOnly Scheider As Byte() = {&HFF, &HFE, &HFF, &HFE}
    ' The backup parts of RestorePattern(1..9): Configuration, PCFile, ClientGroups, DataFile and
    ' Index, IODataFile and IOIndex, Users, UPol, CamDataFile, Log.
    Private ReadOnly HerstelDelen As Integer()() = {New Integer() {2}, New Integer() {4}, New Integer() {10}, _
        New Integer() {3, 0}, New Integer() {7, 1}, New Integer() {5}, New Integer() {6}, New Integer() {8}, New Integer() {9}}
    Private IOTonen As Boolean          'De IO-vakken worden uit IOkaartBuffer gevuld
    Private LogFilter As RadioButton    'Het gekozen CheckDays-filter
    Private PrintRij As Integer         'Volgende logregel om af te drukken

    ''' <summary>
    ''' Joins the data files of DataDir with the separator FF FE FF FE into Backup_ddMMyy[_N].bck,
    ''' in DataDir (SaveDefault) or where the save dialog points.
    ''' </summary>
    Public Function Backup(ByVal SaveDefault As Boolean, ByVal Melding As Boolean) As Boolean
        Dim Bytes As New List(Of Byte)
        For i As Integer = 0 To BackupBestanden.Length - 1
            ' The separator is written even when the file is missing, so each part keeps its place
            ' and a missing file shows up as an empty part.
            If i > 0 Then Bytes.AddRange(Scheider)
            If File.Exists(DataDir & BackupBestanden(i)) Then Bytes.AddRange(File.ReadAllBytes(DataDir & BackupBestanden(i)))
        Next
        Dim Naam As String = "Backup_" & Format(Date.Now, "ddMMyy")
        Dim bakNum As Integer = 1
        ' The first free name wins. When Backup_ddMMyy.bck and _1 exist, the next one is _2. Only
        ' DataDir is checked, even when the user saves elsewhere.
        If File.Exists(DataDir & Naam & ".bck") Then
            Do While File.Exists(DataDir & Naam & "_" & Trim(Str(bakNum)) & ".bck")
                bakNum += 1
            Loop
            Naam = Naam & "_" & Trim(Str(bakNum))
        End If
        Dim Bestand As String = DataDir & Naam & ".bck"
        If Not SaveDefault Then
            SaveFileDialog1.InitialDirectory = DataDir.TrimEnd("\"c)
            SaveFileDialog1.Filter = "bck files (*.bck)|*.bck|All files (*.*)|*.*"
            SaveFileDialog1.FileName = Naam & ".bck"
            ' Cancelling writes nothing and returns False.
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Return False
            Bestand = SaveFileDialog1.FileName
        End If
        File.WriteAllBytes(Bestand, Bytes.ToArray())
        AddLog("Backup gemaakt: " & Bestand, "N.V.T.", CurrentUser)
        If Melding Then MsgBox("De backup is opgeslagen in:" & vbNewLine & Bestand, , "Mededeling")
        Return True
    End Function

    ''' <summary>
    ''' The parts of a backup, split at each separator.
    ''' </summary>
    Friend Function BackupDelen(ByVal Bytes As Byte()) As List(Of Byte())
        Dim Delen As New List(Of Byte())
        Dim Begin As Integer = 0, i As Integer = 0
        ' The search stops when fewer than four bytes remain, as no separator can start there.
        Do While i <= Bytes.Length - Scheider.Length
            If Bytes(i) = Scheider(0) AndAlso Bytes(i + 1) = Scheider(1) AndAlso Bytes(i + 2) = Scheider(2) AndAlso Bytes(i + 3) = Scheider(3) Then
                Delen.Add(Bytes.Skip(Begin).Take(i - Begin).ToArray())
                i += Scheider.Length
                Begin = i
            Else
                i += 1
            End If
        Loop
        ' The bytes after the last separator are always added, so n separators give n + 1 parts
        ' and an empty file gives one empty part.
        Delen.Add(Bytes.Skip(Begin).ToArray())
        Return Delen
    End Function

    ''' <summary>
    ''' Sends the groups, as ClientGroups.SaveGroups wrote them, to IP:Poort or, with AllClients, to
    ''' every client that is not GSM and has an address and a data port.
    ''' </summary>
    Public Sub SendGroups(ByVal IP As String, ByVal Poort As Integer, ByVal AllClients As Boolean)
        If Not File.Exists(DataDir & "ClientGroups.dat") Then Exit Sub
        ' The file is read as text and sent as UTF-8.
        Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(File.ReadAllText(DataDir & "ClientGroups.dat"))
        If Not AllClients Then
            SendBytes(IP, Poort, Bytes)
            Exit Sub
        End If
        For Row As Integer = 0 To PCConfig.RowCount - 1
            ' Rows with no address, no data port or mode GSM are skipped.
            If CStr(PCConfig("PCIP", Row).Value) <> "" And CStr(PCConfig("PCData", Row).Value) <> "" And CStr(PCConfig("ModeSelect", Row).Value) <> "GSM" Then
                ' Val gives 0 for a port text that is not a number.
                SendBytes(PCConfig("PCIP", Row).Value, Val(PCConfig("PCData", Row).Value), Bytes)
            End If
        Next
    End Sub

    Private Sub SendBytes(ByVal IP As String, ByVal Poort As Integer, ByVal Bytes As Byte())
        Try
            Using Client As New System.Net.Sockets.TcpClient
                ' A connection that does not finish within ConnectTimeout, or that fails, throws.
                ' The Catch below logs it, so one unreachable client does not stop the loop.
                If Not Client.BeginConnect(IP, Poort, Nothing, Nothing).AsyncWaitHandle.WaitOne(ConnectTimeout) OrElse Not Client.Connected Then
                    Throw New TimeoutException()
                End If
                Client.GetStream().Write(Bytes, 0, Bytes.Length)
            End Using
        Catch ex As Exception
            AddLog("Clientgroepen niet verzonden naar " & IP & ":" & Poort, "N.V.T.", CurrentUser)
        End Try
    End Sub

    Private Sub InfoStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoStripButton.Click
        If IsLocked(sender) Then Exit Sub
        MsgBox(My.Application.Info.Title & vbNewLine & "Versie " & My.Application.Info.Version.ToString, , "Info")
    End Sub

    Private Sub LicenseStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseStripButton.Click, UpgradeStripButton.Click
        If IsLocked(sender) Then Exit Sub
        Using Licentie As New Licenses
            ' Both buttons open the same window; the upgrade button puts the focus on the upgrade
            ' box.
            If sender Is UpgradeStripButton Then Licentie.ActiveControl = Licentie.UpgradeTextBox
            Licentie.ShowDialog()
        End Using
    End Sub

    Private Sub UserGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserGroups.Click
        If IsLocked(sender) Then Exit Sub
        ' Not modal: closing only hides UserPolicies (it is kept for CheckPolicy).
        UserPolicies.Show()
        UserPolicies.Activate()
    End Sub

    Private Sub DestinationDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DestinationDir.Click
        If IsLocked(sender) Then Exit Sub
        Using Map As New DataDirectory
            Map.ShowDialog()
        End Using
    End Sub

    Private Sub BackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupButton.Click
        If IsLocked(sender) Then Exit Sub
        Backup(False, False)
    End Sub

    ''' <summary>
    ''' Offers the parts that the chosen backup holds, writes the ticked ones back into DataDir and
    ''' reloads the data from there.
    ''' </summary>
    Private Sub RestoreButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreButton.Click
        If IsLocked(sender) Then Exit Sub
        OpenFileDialog1.InitialDirectory = DataDir.TrimEnd("\"c)
        OpenFileDialog1.Filter = "bck files (*.bck)|*.bck|All files (*.*)|*.*"
        OpenFileDialog1.FileName = ""
        ' Cancelling the file choice leaves the data as it was.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Delen As List(Of Byte()) = BackupDelen(File.ReadAllBytes(OpenFileDialog1.FileName))
        For p As Integer = 1 To 9
            ' A choice is offered only when the file holds at least one non-empty part for it. For
            ' example, a file with ten parts has no part 10, so the client-group choice is off.
            RestorePattern(p) = HerstelDelen(p - 1).Any(Function(d) d < Delen.Count AndAlso Delen(d).Length > 0)
        Next
        Using Keuze As New RestoreConfig
            Keuze.ShowDialog()
            ' RestoreConfig ends by hiding itself, after which Mono leaves Main disabled.
            Me.Enabled = True
            ' A Tag of NoRestore means nothing is written and nothing is reloaded.
            If CStr(Keuze.Tag) = "NoRestore" Then Exit Sub
            ' The boxes are in the same order as HerstelDelen, so box p restores the parts
            ' HerstelDelen(p) lists.
            Dim Vinkjes As CheckBox() = {Keuze.ConfigCheck, Keuze.ClientCheck, Keuze.ClientGroupCheck, Keuze.LocatieCheck, _
                Keuze.IOCheck, Keuze.UserCheck, Keuze.PolCheck, Keuze.CamCheck, Keuze.LogCheck}
            For p As Integer = 0 To 8
                If Not Vinkjes(p).Checked Then Continue For
                For Each d As Integer In HerstelDelen(p)
                    ' The part replaces the whole file, even when the part is empty; parts the
                    ' file lacks are skipped.
                    If d < Delen.Count Then File.WriteAllBytes(DataDir & BackupBestanden(d), Delen(d))
                Next
            Next
            ' The restored Configuration.dat is read the same way as in Main_Load.
            If Keuze.ConfigCheck.Checked Then
                Dim Config As String() = File.ReadAllLines(DataDir & "Configuration.dat")
                LastUser = Config(0)
                DataServerPort.Text = Config(1)
            End If
        End Using
        ' Everything is reloaded from the files just written. CheckPolicy is then applied again to
        ' the reloaded policies, and FilterLog applies the chosen filter to the new log rows.
        LoadData()
        LoadPolicies()
        CheckPolicy()
        FilterLog()
        AddLog("Backup hersteld: " & OpenFileDialog1.FileName, "N.V.T.", CurrentUser)
    End Sub

    Private Sub ClientGroupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientGroupButton.Click
        If IsLocked(sender) Then Exit Sub
        Using Groepen As New ClientGroups
            Groepen.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Shows the alarm text of the chosen input and the name of the chosen output of the selected
    ''' IO card (IOkaartBuffer(card, nr, 0) and (card, nr, 1)).
    ''' </summary>
    Private Sub IOGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IOGrid.CurrentCellChanged, InputNr.SelectedIndexChanged, OutputNr.SelectedIndexChanged
        ' IOTonen guards against re-entry: setting SelectedIndex raises this handler again, and
        ' filling the boxes raises IOText_TextChanged, which must not write the shown values back.
        If IOGrid.CurrentCell Is Nothing OrElse IOTonen Then Exit Sub
        IOTonen = True
        If InputNr.SelectedIndex < 0 Then InputNr.SelectedIndex = 0
        If OutputNr.SelectedIndex < 0 Then OutputNr.SelectedIndex = 0
        ' The number shown in the list is the buffer index. For example, the text 3 shows input 3
        ' of the selected card.
        InputAlarmText.Text = IOkaartBuffer(IOGrid.CurrentCell.RowIndex, Val(InputNr.Text), 0)
        OutputName.Text = IOkaartBuffer(IOGrid.CurrentCell.RowIndex, Val(OutputNr.Text), 1)
        IOTonen = False
    End Sub

    Private Sub IOText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputAlarmText.TextChanged, OutputName.TextChanged
        ' Only a user's edit is stored; text filled in by IOGrid_CurrentCellChanged is skipped
        ' while IOTonen is True.
        If IOTonen OrElse IOGrid.CurrentCell Is Nothing Then Exit Sub
        Dim Rij As Integer = IOGrid.CurrentCell.RowIndex
        If sender Is InputAlarmText Then
            IOkaartBuffer(Rij, Val(InputNr.Text), 0) = InputAlarmText.Text
        Else
            IOkaartBuffer(Rij, Val(OutputNr.Text), 1) = OutputName.Text
        End If
        ' A new IOID marks the card changed through IOGrid_CellValueChanged.
        IOGrid("IOID", Rij).Value = Trim(Str(Date.Now.ToFileTime))
    End Sub

    Private Sub AlarmPCButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmPCButton.Click
        If IOGrid.CurrentCell Is Nothing Then Exit Sub
        Using Keuze As New SetAlarmPC
            Keuze.ShowDialog()
        End Using
    End Sub

    Private Sub ExplorerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplorerButton.Click
        If IOGrid.CurrentCell Is Nothing Then Exit Sub
        Dim Adres As String = CStr(IOGrid("IOAddress", IOGrid.CurrentCell.RowIndex).Value)
        If Adres = "" Then Exit Sub
        If Not Adres.Contains("://") Then Adres = "http://" & Adres
        Dim Browser As New IExplorer
        Browser.Label1.Text = "Webadres: " & Adres
        Browser.Show()
        Browser.Explore.Navigate(Adres)
    End Sub

    Private Sub CamGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CamGrid.CellDoubleClick
        If e.RowIndex < 0 OrElse CStr(CamGrid("CamAddress", e.RowIndex).Value) = "" Then Exit Sub
        ' Each double-click opens a separate video window at the mouse position.
        Dim Scherm As New Video
        Scherm.CamNaam.Text = CStr(CamGrid("CamName", e.RowIndex).Value)
        Scherm.AxisScreen.MediaURL = CStr(CamGrid("CamAddress", e.RowIndex).Value)
        Scherm.StartPosition = FormStartPosition.Manual
        Scherm.Location = Cursor.Position
        Scherm.Show()
    End Sub

    Private Sub CheckDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDays1.CheckedChanged, CheckDays8.CheckedChanged, CheckDays30.CheckedChanged, CheckDaysNolimit.CheckedChanged
        ' Switching radio buttons raises the event for the one being unchecked and for the one
        ' being checked; only the newly checked one, if it is not already the filter, gets past
        ' this check.
        If Not sender.Checked OrElse sender Is LogFilter Then Exit Sub
        ' The first choice is made while LogFilter is Nothing and so skips the lock check; after
        ' that, a locked user's choice is undone by checking the previous button again.
        If LogFilter IsNot Nothing AndAlso IsLocked(sender) Then
            LogFilter.Checked = True
            Exit Sub
        End If
        LogFilter = sender
        FilterLog()
    End Sub

    ''' <summary>
    ''' Shows only the log rows of the last 1, 8 or 30 days (the number in the CheckDays name), or all.
    ''' </summary>
    Private Sub FilterLog()
        ' CheckDays has nine letters, so the name from position 10 is the number. For example,
        ' CheckDays8 gives 8, while CheckDaysNolimit gives Val of a word, which is 0, so every row
        ' is shown.
        Dim Dagen As Integer = Val(Mid(LogFilter.Name, 10))
        ' The current cell is cleared first because the row that holds it cannot be hidden.
        LogGrid.CurrentCell = Nothing
        For Each Rij As DataGridViewRow In LogGrid.Rows
            ' The cutoff includes the time of day, so the 1-day filter shows the last 24 hours.
            Rij.Visible = (Dagen = 0 OrElse CDate(Rij.Cells(0).Value) >= Date.Now.AddDays(-Dagen))
        Next
    End Sub

    Private Sub DeleteLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLog.Click
        If IsLocked(sender) Then Exit Sub
        If MsgBox("Wilt U het logboek wissen?", vbYesNo, "Mededeling") <> vbYes Then Exit Sub
        LogGrid.Rows.Clear()
        ' The file is deleted first, so AddLog starts a new Log.dat that holds only this entry.
        File.Delete(DataDir & "Log.dat")
        AddLog("Logboek gewist", "N.V.T.", CurrentUser)
    End Sub

    Private Sub SaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLog.Click
        If IsLocked(sender) Then Exit Sub
        SaveFileDialog1.InitialDirectory = DataDir.TrimEnd("\"c)
        SaveFileDialog1.Filter = "Tekstbestanden (*.txt)|*.txt|All files (*.*)|*.*"
        SaveFileDialog1.FileName = "Logboek_" & Format(Date.Now, "ddMMyy") & ".txt"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Regels As New List(Of String)
        For Each Rij As DataGridViewRow In LogGrid.Rows
            ' Only visible rows are saved, so the chosen day filter also applies to the file.
            If Rij.Visible Then Regels.Add(LogRegel(Rij, vbTab))
        Next
        File.WriteAllLines(SaveFileDialog1.FileName, Regels)
    End Sub

    Private Function LogRegel(ByVal Rij As DataGridViewRow, ByVal Tussen As String) As String
        Return Format(Rij.Cells(0).Value, "dd-MM-yyyy HH:mm:ss") & Tussen & Rij.Cells(1).Value & Tussen & Rij.Cells(2).Value & Tussen & Rij.Cells(3).Value
    End Function

    Private Sub PrintLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintLog.Click
        If IsLocked(sender) Then Exit Sub
        Using Keuze As New PrintDatas
            ' The dialog opens at the button's top-left corner on screen.
            Keuze.Location = PrintLog.PointToScreen(Point.Empty)
            ' Exit Sub inside Using still disposes the dialog. The chosen range stays in
            ' FromprintDate and ToprintDate, which TePrinten reads.
            If Keuze.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        PrintDocument1.DocumentName = "Logboek"
        Try
            ' An error, such as when no printer is available, is shown instead of ending the
            ' program.
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox(ex.Message, , "Mededeling")
        End Try
    End Sub

    Private Function TePrinten(ByVal Rij As Integer) As Boolean
        Dim Datum As Date = LogGrid(0, Rij).Value
        ' Both bounds are inclusive.
        Return Datum >= FromprintDate AndAlso Datum <= ToprintDate
    End Function

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Each print job starts again at the first log row.
        PrintRij = 0
    End Sub

    ''' <summary>
    ''' Prints the log rows from FromprintDate to ToprintDate, a line each, page after page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' In points (the margins are in hundredths of an inch): Mono places text in no other unit right.
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim Letter As New Font("Arial", 9)
        Dim Regel As Single = Letter.GetHeight(e.Graphics)
        ' 0.72 turns hundredths of an inch into points, since 72 points make an inch. For example,
        ' a margin of 100 becomes 72 points.
        Dim x As Single = e.MarginBounds.Left * 0.72F, y As Single = e.MarginBounds.Top * 0.72F
        ' Columns start at 0, 125, 330 and 392 points for time, text, location and user; the last
        ' one ends at the margin width, and each box is 5 points narrower than its column.
        Dim Kolommen As Single() = {0, 125, 330, 392, e.MarginBounds.Width * 0.72F}
        Dim Afkappen As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter}
        e.Graphics.DrawString("Logboek " & Me.Text, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, x, y)
        y += 2 * Regel
        ' The page ends when the next line would pass the bottom margin; rows outside the range
        ' are passed over without using space.
        Do While PrintRij < LogGrid.RowCount AndAlso y + Regel <= e.MarginBounds.Bottom * 0.72F
            If TePrinten(PrintRij) Then
                Dim Velden As String() = Split(LogRegel(LogGrid.Rows(PrintRij), vbTab), vbTab)
                For k As Integer = 0 To 3
                    e.Graphics.DrawString(Velden(k), Letter, Brushes.Black, New RectangleF(x + Kolommen(k), y, Kolommen(k + 1) - Kolommen(k) - 5, Regel), Afkappen)
                Next
                y += Regel
            End If
            PrintRij += 1
        Loop
        ' Rows outside the range after the last printed line are skipped here, so no empty page is
        ' asked for when none of the rest are to be printed.
        Do While PrintRij < LogGrid.RowCount AndAlso Not TePrinten(PrintRij)
            PrintRij += 1
        Loop
        e.HasMorePages = PrintRij < LogGrid.RowCount
    End Sub

    Private Sub DataServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerStart.Click
        If IsLocked(sender) Then Exit Sub
        Try
            ' Listens on the port now in the box; only when that works is the port saved to
            ' Configuration.dat for the next start.
            Server1.Listen(Val(DataServerPort.Text))
            AddLog("Dataserver gestart op poort " & DataServerPort.Text, "N.V.T.", CurrentUser)
            SaveConfiguration()
        Catch ex As Exception
            AddLog("Dataserver niet gestart: " & ex.Message, "N.V.T.", CurrentUser)
            MsgBox(ex.Message, , "Mededeling")
        End Try
    End Sub

    Private Sub DataServerAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerAbort.Click
        If IsLocked(sender) Then Exit Sub
        Server1.Abort()
        AddLog("Dataserver gestopt", "N.V.T.", CurrentUser)
    End Sub

    Private Sub DataServerPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataServerPort.KeyPress
        ' For a locked user every key is swallowed, so the port cannot be typed, and each key
        ' press shows the message again.
        If IsLocked(sender) Then e.Handled = True
    End Sub
#End Region

End Class
