Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

Public Class MainAutoRunTests
    Private Const Reg As String = "HKEY_CLASSES_ROOT\HWC\Registration"
    ''' <summary>
    ''' A fixed serial that several tests store as CDCODE or type into Serial.
    ''' </summary>
    Private Const Serie As String = "A1B2C3-D4E5F6-G7H8J9-K1L2M3-N"
    ''' <summary>
    ''' The folder that StApp runs from, where the tests expect WelnoZa.ini and which is the default
    ''' data folder.
    ''' </summary>
    Private ReadOnly AppDir As String = Path.GetDirectoryName(GetType(StApp.MainAutoRun).Assembly.Location)

    ''' <summary>
    ''' Runs once before any test of the class, so every test sees the same PATH.
    ''' </summary>
    Shared Sub New()
        ' As README's start command does: sc is found on the PATH.
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(GetType(StApp.MainAutoRun).Assembly.Location) & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with no HWC key and no
    ''' WelnoZa.ini; the False argument lets a missing key pass without an exception.
    ''' </summary>
    Public Sub New()
        Registry.ClassesRoot.DeleteSubKeyTree("HWC", False)
        File.Delete(Path.Combine(AppDir, "WelnoZa.ini"))
    End Sub

    ''' <summary>Shows the setup window and raises Activated, answering Serial with the given serial (Nothing: Annuleren).</summary>
    Private Function Activate(serial As String) As StApp.MainAutoRun
        Dim form As New StApp.MainAutoRun
        form.Show()
        ' The callback casts whatever dialog it is handed to Serial, so the test expects Serial to
        ' be the window that Activated opens.
        Using New DialogCloser(Sub(f)
                                   Dim s = DirectCast(f, StApp.Serial)
                                   ' Nothing stands for cancelling: Annuleren is clicked and
                                   ' SerialTxt is left as loaded.
                                   If serial Is Nothing Then s.AnnulerenButton.PerformClick() : Return
                                   s.SerialTxt.Text = serial
                                   s.OKButton.PerformClick()
                               End Sub)
            ' Activated is raised while the closer is still alive, so the Serial dialog it opens
            ' is answered.
            GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {EventArgs.Empty})
        End Using
        ' The form is returned undisposed: the cancel test checks that it closed itself, and the
        ' other tests dispose it with Using.
        Return form
    End Function

    ''' <summary>Reads the service key afresh (Mono keeps an open key's values from when it was read).</summary>
    Private Shared Function ServiceValue(name As String) As Object
        Using key = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\WelnoZa")
            ' With no service key the null-conditional gives Nothing instead of throwing, which
            ' the polling loop below relies on.
            Return key?.GetValue(name)
        End Using
    End Function

    Private Shared Function TempDir() As String
        ' A random name under the temp folder, so no two runs share a folder or find old files in
        ' it.
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    <Fact>
    Public Sub Activated_SerialCancelled_ClosesTheForm()
        Dim form = Activate(Nothing)
        Assert.True(form.IsDisposed)
        Assert.Null(Registry.GetValue(Reg, "CDCODE", Nothing))
    End Sub

    <Fact>
    Public Sub Activated_WithSerial_ShowsCodesUpgradeBoxAndDataFolder()
        ' The spaces around the serial check trimming: CDcodeTxt must show the serial without
        ' them.
        Using form = Activate(" " & Serie & " ")
            Assert.Equal(Serie, form.CDcodeTxt.Text)
            ' Nine groups of four digits joined by dashes.
            Assert.Matches("^\d{4}(-\d{4}){8}$", form.RequestCode.Text)
            Assert.True(form.UpGradeBox.Visible)
            Assert.Equal(AppDir, form.DirTb.Text)
        End Using
        ' Second pass: with LIC and DATADIR stored, the upgrade box is hidden and DirTb shows
        ' DATADIR instead of the program folder.
        Registry.SetValue(Reg, "LIC", "upgrade")
        Registry.SetValue(Reg, "DATADIR", "/data/hwc")
        Using form = Activate(Serie)
            Assert.False(form.UpGradeBox.Visible)
            Assert.Equal("/data/hwc", form.DirTb.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Activeren_WrongCode_SaysOngeldig()
        Registry.SetValue(Reg, "CDCODE", Serie)
        Using form As New StApp.MainAutoRun, closer As New DialogCloser()
            form.Show()
            ' The whole code goes into the first box, as a paste would; see
            ' PastedActivationCode_IsSplitOverTheFiveBoxes.
            form.TextBox2.Text = "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE"
            form.Button2.PerformClick()
            ' Single also asserts that exactly one message box was shown.
            Assert.Contains("ongeldig", closer.Texts.Single())
            Assert.False(form.SoftwareActivated)
        End Using
    End Sub

    <Fact>
    Public Sub PastedActivationCode_IsSplitOverTheFiveBoxes()
        Using form As New StApp.MainAutoRun
            form.TextBox2.Text = "ABCDE-FGHJK-LMNPQ-RSTUV-WXYZ1"
            ' The dashed code of five groups is spread over the five boxes, one group each and
            ' without the dashes.
            Assert.Equal({"ABCDE", "FGHJK", "LMNPQ", "RSTUV", "WXYZ1"}, {form.TextBox2.Text, form.TextBox3.Text, form.TextBox4.Text, form.TextBox5.Text, form.TextBox6.Text})
        End Using
    End Sub

    <Fact>
    Public Sub WrongUpgradeCode_LeavesUpgradeDisabled()
        Registry.SetValue(Reg, "CDCODE", Serie)
        Using form As New StApp.MainAutoRun
            ' A string of that many 7s is not an accepted upgrade code, so the button must stay
            ' disabled.
            form.UpgradeTextBox.Text = New String("7"c, 72)
            Assert.False(form.UpgradeButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OK_NotActivated_ShowsMessBoxAndWritesNothing()
        Dim shown As Form = Nothing
        ' The callback keeps the window that OK opens so its type can be checked after the form is
        ' gone, then closes it.
        Using form As New StApp.MainAutoRun, closer As New DialogCloser(Sub(f)
                                                                          shown = f
                                                                          f.Close()
                                                                      End Sub)
            form.Show()
            form.OKButton.PerformClick()
        End Using
        Assert.IsType(Of StApp.MessBox)(shown)
        Assert.Null(Registry.GetValue(Reg, "DATADIR", Nothing))
        Assert.False(File.Exists(Path.Combine(AppDir, "WelnoZa.ini")))
    End Sub

    <Fact>
    Public Sub OK_Activated_WritesSettingsAndInstallsTheService()
        ' Removes a service left by an earlier run; False lets a missing key pass.
        Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Services\WelnoZa", False)
        Dim dir = TempDir()
        Dim form As New StApp.MainAutoRun
        ' Activation is set directly, so the test does not need a valid activation code.
        form.SoftwareActivated = True
        form.AutoStart.Checked = False
        form.DirTb.Text = dir
        form.Show()
        ' A path pasted through the box's menu does not get in.
        DialogCloser.PasteFromMenu(form.DirTb, "/geen/map")
        form.OKButton.PerformClick()
        Assert.Equal(dir, Registry.GetValue(Reg, "DATADIR", Nothing))
        Assert.Equal(Application.StartupPath & "\WelnoZa.exe", Registry.GetValue(Reg, "SERVICESDIR", Nothing))
        Assert.Contains("StartNow=false", File.ReadAllText(Path.Combine(AppDir, "WelnoZa.ini")))
        ' sc runs in the background after OK: wait for both of its changes.
        Dim until = Date.Now.AddSeconds(15)
        While Date.Now < until AndAlso (ServiceValue("Description") Is Nothing OrElse ServiceValue("DependOnService") Is Nothing)
            DialogCloser.Pump(200)
        End While
        Assert.Equal(AppDir & "\WelnoZa.exe", ServiceValue("ServiceExeFullPath"))
        Assert.Equal("WelnoZa controleert alle HWC intercom communicatie", ServiceValue("Description"))
        ' DependOnService is a multi-string value, so it reads back as a string array.
        Assert.Equal({"Tcpip"}, ServiceValue("DependOnService"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub OK_AfterChoosingAFolderWithData_WritesBackups()
        Dim dir = TempDir()
        ' The same ten names, in the same order, as WelnoZa's backup parts.
        Dim names = {"Index", "IOIndex", "Configuration", "DataFile", "PCFile", "Users", "UPol", "IODataFile", "CamDataFile", "Log"}
        For i = 0 To 9
            ' Each file holds two bytes equal to its index, so the expected backup can be built
            ' exactly.
            File.WriteAllBytes(Path.Combine(dir, names(i) & ".dat"), {CByte(i), CByte(i)})
        Next
        Dim form As New StApp.MainAutoRun
        form.SoftwareActivated = True
        form.AutoStart.Checked = False
        form.DirTb.Text = AppDir
        form.Show()
        ' The callback answers the folder dialog by setting SelectedPath and returning OK instead
        ' of waiting for a user.
        Using New DialogCloser(Sub(f)
                                   form.FolderBrowserDialog1.SelectedPath = dir
                                   f.DialogResult = DialogResult.OK
                               End Sub)
            form.NewDir.PerformClick()
        End Using
        form.OKButton.PerformClick()
        ' The expected backup is the parts joined by FF FE FF FE. For example, the first bytes are
        ' 00 00 FF FE FF FE 01 01.
        Dim expected As New List(Of Byte)
        For i = 0 To 9
            If i > 0 Then expected.AddRange({&HFF, &HFE, &HFF, &HFE})
            expected.AddRange({CByte(i), CByte(i)})
        Next
        ' The backup name carries today's date as ddMMyy.
        Dim day = Date.Now.ToString("ddMMyy")
        Assert.Equal(expected.ToArray(), File.ReadAllBytes(Path.Combine(dir, "Backup_" & day & ".bck")))
        Using second As New StApp.MainAutoRun
            second.DirTb.Text = dir
            ' A second backup on the same day finds Backup_ddMMyy.bck taken and gets the _1
            ' suffix.
            second.Backup(True)
        End Using
        Assert.True(File.Exists(Path.Combine(dir, "Backup_" & day & "_1.bck")))
        Directory.Delete(dir, True)
    End Sub
End Class
