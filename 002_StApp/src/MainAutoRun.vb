' Runs a setup and activation form: on first activation it stops and removes a background service,
' reads a registration code from the registry, and checks a machine-bound activation code before
' the service may be reinstalled. CreateKey is the shared engine. CheckRegistration chains it over
' the registry code, the first CPU id and the system volume serial to build a request code and the
' expected activation code. RetrieveLicentie uses it on an upgrade code to get a packed number. A
' match sets SoftwareActivated and stores an inverted, reversed record in Reg.cob so later runs
' can skip entry. OKButton_Click refuses to continue until SoftwareActivated is set, optionally
' backs up the data folder, then writes the service ini and shells out to install and configure
' the service.
Imports System.Security.Cryptography
Imports System.Management
Imports Microsoft.Win32
Imports System.ServiceProcess

Public Class MainAutoRun

    Private Const VALID_CHARACTERS As String = "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ"
    ''' <summary>
    ''' Each ampersand is one generated character, so this gives 20 characters in five dashed groups
    ''' of four.
    ''' </summary>
    Private Const DEFAULT_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&"
    ''' <summary>
    ''' Ten digits, so CreateKey output over this set is purely numeric with modulus 10.
    ''' </summary>
    Private Const VALID_NUMMERIC As String = "0123456789"
    ''' <summary>
    ''' 28 ampersands in seven groups of four: 34 characters including dashes, the middle part of
    ''' the request code.
    ''' </summary>
    Private Const NUMMERIC_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&-&&&&-&&&&"
    ''' <summary>
    ''' 25 ampersands in five groups of five make 29 characters, the length the activation boxes and
    ''' the Reg.cob tail expect.
    ''' </summary>
    Private Const ACTIVATION_FORMAT As String = "&&&&&-&&&&&-&&&&&-&&&&&-&&&&&"
    ''' <summary>
    ''' Gives "xxxx-xxxx"; CheckRegistration takes characters 1-4 and 6-9 from it to frame the
    ''' request code.
    ''' </summary>
    Private Const NUMMERICCHK_FORMAT As String = "&&&&-&&&&"

    ''' <summary>
    ''' These initializers query the machine through management classes when the form is
    ''' constructed, so any failure surfaces at construction time.
    ''' </summary>
    Dim CPUserial As String = GetCPUId()
    Dim HDserial As String = GetHDSerial()
    ''' <summary>
    ''' Passed as the user-name argument to CreateKey in every chain, so changing it changes every
    ''' request and activation code.
    ''' </summary>
    Dim AppNaam As String = "HWC2718179"
    Dim Root As String
    ''' <summary>
    ''' Expected activation code computed by CheckRegistration; Button2_Click compares the typed
    ''' boxes against it.
    ''' </summary>
    Public LicentieCode As String
    ''' <summary>
    ''' Upgrade code text that UpgradeButton_Click saves under LIC; it is also the default returned
    ''' when LIC is missing at startup.
    ''' </summary>
    Public LicentieSleutel As String
    ''' <summary>
    ''' Packed limits decoded by RetrieveLicentie from the upgrade box and unpacked as bit fields in
    ''' UpgradeButton_Click.
    ''' </summary>
    Dim Result As Integer

    ''' <summary>
    ''' Current limits, shown as the "Huidig" column and compared with the decoded upgrade values.
    ''' </summary>
    Public MaxLocaties = 10
    Public MaxUsers = 5
    Public MaxPC = 1
    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag limits the setup sequence to
    ''' the first activation.
    ''' </summary>
    Dim FirstTime As Boolean = True
    Public SoftwareActivated As Boolean = False
    ''' <summary>
    ''' Set by NewDir_Click when the chosen folder already holds .dat files; OKButton_Click consumes
    ''' and resets it.
    ''' </summary>
    Public MakeBackup As Boolean = False


    ''' <summary>
    ''' Spins while pumping window messages until Msec milliseconds have passed, so the UI keeps
    ''' repainting during the wait; zero or negative returns at once, and any exception ends the
    ''' wait silently.
    ''' </summary>
    Public Function WaitDoevents(ByVal Msec As Integer) As Integer
        Dim BreakTime As Date = Now.AddMilliseconds(Msec)

        Try
            Do While Date.Compare(BreakTime, Now) > 0
                Application.DoEvents()
            Loop
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds a management path from the SystemDrive variable, e.g.
    ''' Win32_LogicalDisk.DeviceID="C:", and returns that volume's serial number as text;
    ''' reformatting the volume changes it.
    ''' </summary>
    Public Function GetHDSerial() As String
        Dim strDrive As String = Environment.GetEnvironmentVariable("SystemDrive")
        Dim objLogicalDisk As New ManagementObject("Win32_LogicalDisk.DeviceID=""" & strDrive & """")
        Dim objSerialNumber As PropertyData = objLogicalDisk.Properties("VolumeSerialNumber")
        Return objSerialNumber.Value.ToString
    End Function

    ''' <summary>
    ''' Enumerates all processors but keeps only the first ProcessorID; with no instances it returns
    ''' an empty string.
    ''' </summary>
    Public Function GetCPUId() As String
        Dim cpuInfo As String = String.Empty
        Dim temp As String = String.Empty
        Dim mc As ManagementClass = New ManagementClass("Win32_Processor")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        For Each mo As ManagementObject In moc
            If cpuInfo = String.Empty Then
                'Get only the first CPU Id
                cpuInfo = mo.Properties("ProcessorID").Value.ToString()
            End If
        Next
        Return cpuInfo
    End Function

    ''' <summary>
    ''' Removes the character at 1-based pos by joining what lies before and after it, e.g.
    ''' "ABCDE",3 gives "AB" &amp; "DE" = "ABDE"; a pos past the end returns the text unchanged.
    ''' </summary>
    Private Function StringCharDelete(ByVal source As String, ByVal pos As Integer) As String
        Dim newString As String = ""

        newString = Microsoft.VisualBasic.Left(source, pos - 1)
        newString = newString & Microsoft.VisualBasic.Mid(source, pos + 1)
        Return newString
    End Function

    ''' <summary>
    ''' Deterministic generator: the same key, name, format and symbol set always give the same
    ''' string, which every comparison in this form depends on; it emits one symbol from
    ''' ValidCharacters per ampersand in sFormat.
    ''' </summary>
    Public Function CreateKey(ByVal ApplicationKey As String, _
                              ByVal UserName As String, _
                              Optional ByVal sFormat As String = DEFAULT_FORMAT, _
                              Optional ByVal ValidCharacters As String = VALID_CHARACTERS) As String
        Dim rtn As String = ""
        Dim key As String = Nothing
        Dim uName As String = Nothing
        Dim keyChar As String = Nothing
        Dim unameChar As String = Nothing
        Dim sIndex As Integer
        Dim keyIndex As Integer
        Dim curIndex As Integer
        Dim rtnIndex As String = ""
        Dim i As Integer, i1 As Integer

        ' Case and surrounding spaces of the name do not affect the characters read, though the
        ' second mask below uses the untrimmed length.
        uName = LCase$(Trim$(UserName))
        If Len(uName) = 0 Then
            ' An empty or all-space name raises error 1001 to the caller.
            Err.Raise(1001, , "Invalid Username")
            Return "ERROR"
        End If

        ' Positions wrap with Mod and start at the second character: with a 4-character key,
        ' sIndex 1,2,3,4 reads characters 2,3,4,1. An empty ApplicationKey makes the Mod divide by
        ' zero and throw.
        For sIndex = 1 To CountAmpersands(sFormat)
            unameChar = Mid$(uName, (sIndex Mod Len(uName)) + 1, 1)
            keyChar = Mid$(ApplicationKey, (sIndex Mod Len(ApplicationKey)) + 1, 1)
            ' Multiplication binds before +1. For key character "A" (65), sIndex 1, key length 5
            ' and 34 symbols: 65*1*5+1 = 326, 326 Mod 34 = 20, plus 1 gives a mask of 21.
            keyIndex = ((Asc(keyChar) * (sIndex) * Len(ApplicationKey) + 1) Mod Len(ValidCharacters)) + 1
            ' The mask is at most the symbol count, so XOR keeps the code inside 0-255 for
            ' byte-range input.
            unameChar = Chr((Asc(unameChar) Xor keyIndex))
            ' Second mask depends on the raw name length, so a name with extra spaces yields a
            ' different key.
            keyIndex = ((Asc(keyChar) * (sIndex) * Len(UserName) + 1) Mod Len(ValidCharacters)) + 1
            unameChar = Chr((Asc(unameChar) Xor keyIndex))
            ' Folds the masked name character with the key character into 1..34. For example, 100
            ' Xor 65 = 37, 37 Mod 34 = 3, plus 1 selects the fourth symbol, "3".
            curIndex = ((Asc(unameChar) Xor Asc(keyChar)) Mod Len(ValidCharacters)) + 1
            rtnIndex = rtnIndex & Mid$(ValidCharacters, curIndex, 1)
        Next sIndex

        ' Dashes are only inserted for the three known dashed formats; any other format, such as
        ' ten plain ampersands, returns the raw symbols.
        If ((InStr(1, sFormat, "-") <> 0) _
          And (sFormat = DEFAULT_FORMAT Or sFormat = NUMMERIC_FORMAT Or sFormat = NUMMERICCHK_FORMAT)) Then
            ' The +3 inside the body plus the loop's own +1 steps by four, so 20 symbols give
            ' groups starting at 1, 5, 9, 13 and 17.
            For keyIndex = 1 To CountAmpersands(sFormat)
                rtn = rtn & Mid$(rtnIndex, keyIndex, 4) & "-"
                keyIndex = keyIndex + 3
            Next keyIndex

            ' Drops the dash appended after the last group.
            rtn = Microsoft.VisualBasic.Left(rtn, Len(rtn) - 1)

        ElseIf ((InStr(1, sFormat, "-") <> 0) And sFormat = ACTIVATION_FORMAT) Then
            ' Steps by five (body +4, loop +1): 25 symbols give groups at 1, 6, 11, 16 and 21, 29
            ' characters in all.
            For keyIndex = 1 To CountAmpersands(sFormat)
                rtn = rtn & Mid$(rtnIndex, keyIndex, 5) & "-"
                keyIndex = keyIndex + 4
            Next keyIndex

            rtn = Microsoft.VisualBasic.Left(rtn, Len(rtn) - 1)
        Else
            ' Undashed output is as long as the ampersand count, e.g. 10 characters for
            ' "&&&&&&&&&&".
            rtn = rtnIndex
        End If

        CreateKey = rtn
    End Function

    ''' <summary>
    ''' Returns 0 for every rejection, otherwise the numeric value of five characters picked from
    ''' the code. Only 72- or 82-character input is considered; the longer form carries 10 extra
    ''' trailing characters.
    ''' </summary>
    Public Function RetrieveLicentie(ByVal LCode As String) As Integer
        Dim VKey As String
        Dim draai As Integer
        Dim key As String
        Dim Service As String
        Dim ControlNum As Integer
        Dim mService As String
        Dim mKey As String
        Dim Verloop As String
        Dim mVerloop As String
        Dim keyOffset As Integer

        keyOffset = 0
        Service = ""
        ControlNum = 0
        Dim gemaakt As String
        Dim SLeutel As String = LCode
        Dim Sleutel2 As String = ""
        Dim Product As String = ""

        mService = Nothing
        mVerloop = Nothing

        ' Full Length 72 chars.

        If Len(LCode) <> 72 And Len(LCode) <> 82 Then
            Return 0
        End If

        ' The checks below run on the first 72 characters only.
        If Len(LCode) > 72 Then
            mVerloop = Microsoft.VisualBasic.Right(LCode, 10)
            SLeutel = Microsoft.VisualBasic.Left(LCode, 72)

        End If

        ' The characters at 40, 43, 46 and 49 form a decimal checksum of the rest of the code.
        Service = Mid(SLeutel, 40, 1) & Mid(SLeutel, 43, 1) & Mid(SLeutel, 46, 1) & Mid(SLeutel, 49, 1)
        ' Deletes right to left so each deletion leaves the lower positions unshifted.
        SLeutel = StringCharDelete(SLeutel, 49)
        SLeutel = StringCharDelete(SLeutel, 46)
        SLeutel = StringCharDelete(SLeutel, 43)
        SLeutel = StringCharDelete(SLeutel, 40)

        Dim i As Integer
        i = 0

        ' Sums the character codes of the 68 remaining characters; e.g. 68 characters averaging
        ' code 60 sum to 4080, so the checksum must read "4080". Val of a non-numeric checksum
        ' gives 0.
        For i1 As Integer = 1 To Len(SLeutel)
            i = i + Asc(Mid(SLeutel, i1, 1))
        Next

        If i <> Val(Service) Then
            Return 0
        End If

        ' Characters 5, 10, 15, 20 and 25 of the 68-character string must match the registration
        ' code, tying the upgrade to this installation.
        Dim ControlString(4) As String
        ControlString(0) = (Mid(SLeutel, 5, 1))
        ControlString(1) = (Mid(SLeutel, 10, 1))
        ControlString(2) = (Mid(SLeutel, 15, 1))
        ControlString(3) = (Mid(SLeutel, 20, 1))
        ControlString(4) = (Mid(SLeutel, 25, 1))

        mKey = ControlString(0) & ControlString(1) & ControlString(2) & ControlString(3) & ControlString(4)

        Verloop = mKey

        ' Again right to left, leaving 63 characters.
        SLeutel = StringCharDelete(SLeutel, 25)
        SLeutel = StringCharDelete(SLeutel, 20)
        SLeutel = StringCharDelete(SLeutel, 15)
        SLeutel = StringCharDelete(SLeutel, 10)
        SLeutel = StringCharDelete(SLeutel, 5)

        Dim sCDCode As String
        ' Uses the same characters 1, 8, 15, 22 and 29 of the registration code that
        ' CheckRegistration extracts.
        sCDCode = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Nothing)

        ' A missing value is Nothing, which VB string comparison treats as equal to "", so it is
        ' rejected too.
        If sCDCode = "" Then
            Return 0
        Else
            Dim strCD(4) As String
            strCD(0) = Mid(sCDCode, 1, 1)
            strCD(1) = Mid(sCDCode, 8, 1)
            strCD(2) = Mid(sCDCode, 15, 1)
            strCD(3) = Mid(sCDCode, 22, 1)
            strCD(4) = Mid(sCDCode, 29, 1)

            sCDCode = strCD(0) & strCD(1) & strCD(2) & strCD(3) & strCD(4)
            If sCDCode <> Verloop Then
                Return 0
            End If
        End If

        ' The first remaining character sets where the payload starts: a letter maps to code-64+10
        ' ("C", 67, gives 13), a digit to its value ("7" gives 7).
        keyOffset = Asc(Microsoft.VisualBasic.Left(SLeutel, 1))

        If keyOffset > 64 Then
            keyOffset = (keyOffset - 64) + 10
        Else
            keyOffset = keyOffset - 48
        End If
        Sleutel2 = Verloop & StrReverse(Verloop)

        Sleutel2 = CreateKey(Sleutel2, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        Sleutel2 = CreateKey(Sleutel2, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        Sleutel2 = CreateKey(Sleutel2, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        Sleutel2 = CreateKey(Sleutel2, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        Sleutel2 = CreateKey(Sleutel2, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)

        Sleutel2 = CreateKey(Sleutel2, Service, "&&&&&&&&&&", VALID_CHARACTERS)

        Dim ControlString_2(4) As String
        ' Takes every second character after the offset; offset 7 reads positions 9, 11, 13, 15
        ' and 17.
        ControlString_2(0) = Mid(SLeutel, keyOffset + 2, 1)
        ControlString_2(1) = Mid(SLeutel, keyOffset + 4, 1)
        ControlString_2(2) = Mid(SLeutel, keyOffset + 6, 1)
        ControlString_2(3) = Mid(SLeutel, keyOffset + 8, 1)
        ControlString_2(4) = Mid(SLeutel, keyOffset + 10, 1)

        mService = ControlString_2(0) & ControlString_2(1) & ControlString_2(2) & ControlString_2(3) & ControlString_2(4)

        ' Val reads only the leading digits, so "12A45" gives 12, and a leading letter gives 0,
        ' which callers treat as invalid.
        Return Val(mService)


    End Function

    ''' <summary>
    ''' True only for a Running status; Stopped, pending or paused states, or an exception such as
    ''' an unknown service, all leave the default False.
    ''' </summary>
    Public Function CheckIfServiceIsRunning(ByVal serviceName As String) As Boolean

        Dim isRunning As Boolean
        Dim sc As New ServiceProcess.ServiceController(serviceName)

        Try
            If sc.Status = ServiceControllerStatus.Stopped Then
                isRunning = False

            ElseIf sc.Status = ServiceControllerStatus.Running Then
                isRunning = True
            End If
        Catch ex As Exception

        End Try
        Return isRunning

    End Function

    ''' <summary>
    ''' Counts ampersands to set how many symbols CreateKey generates; DEFAULT_FORMAT gives 20.
    ''' </summary>
    Private Function CountAmpersands(ByVal Format As String) As Integer
        Dim rtn As Integer

        For i As Integer = 1 To Len(Format)
            If (Mid(Format, i, 1) = "&") Then
                rtn = rtn + 1
            End If
        Next i

        CountAmpersands = rtn
    End Function

    Public Function IsGoodKey(ByVal ApplicationKey As String, _
                              ByVal UserName As String, _
                              ByVal Key As String, _
                              Optional ByVal sFormat As String = DEFAULT_FORMAT, _
                              Optional ByVal ValidCharacters As String = VALID_CHARACTERS) As Boolean
        ' Regenerates the key from the same inputs and compares both sides trimmed and
        ' lower-cased, so case and outer spaces in the typed key are ignored.
        If (LCase(Trim$(Key)) <> LCase(CreateKey(ApplicationKey, UserName, sFormat, ValidCharacters))) Then
            IsGoodKey = False
        Else
            IsGoodKey = True
        End If

    End Function

    ''' <summary>
    ''' Appends AddBytes to SourceBytes; a Nothing array has no Length, so the caught exception
    ''' leaves its size at 0. Example: 3 bytes plus 4 bytes gives 7, with positions 3-6 filled from
    ''' AddBytes.
    ''' </summary>
    Public Function ArrayMerge(ByVal SourceBytes() As Byte, ByVal AddBytes() As Byte) As Byte()
        Dim SourceSize As Integer = 0
        Dim AddSize As Integer = 0
        Dim iX As Integer

        Try
            SourceSize = SourceBytes.Length
        Catch ex As Exception

        End Try
        Try
            AddSize = AddBytes.Length
        Catch ex As Exception

        End Try

        ' With nothing on either side the input comes back as is, possibly Nothing.
        If SourceSize + AddSize = 0 Then
            Return SourceBytes
        End If

        ' ReDim Preserve also creates the array when SourceBytes is Nothing; callers must use the
        ' returned array.
        ReDim Preserve SourceBytes(SourceSize + AddSize - 1)

        iX = 0
        For X As Integer = SourceSize To SourceSize + AddSize - 1
            SourceBytes(X) = AddBytes(iX)
            iX += 1
        Next X

        Return SourceBytes

    End Function

    ''' <summary>
    ''' Packs ten data files from the DirTb folder into one .bck file, always separating them with
    ''' the same four-byte marker. A missing file adds nothing but its marker is still written, so
    ''' slots keep their order.
    ''' </summary>
    Public Function Backup(ByVal SaveDefault As Boolean) As Boolean

        Dim Index As Byte() = Nothing
        Dim IOIndex As Byte() = Nothing
        Dim Config As Byte() = Nothing
        Dim DataFile As Byte() = Nothing
        Dim PCFile As Byte() = Nothing
        Dim Users As Byte() = Nothing
        Dim UPol As Byte() = Nothing
        Dim IODataFile As Byte() = Nothing
        Dim CamDataFile As Byte() = Nothing
        Dim Log As Byte() = Nothing

        If My.Computer.FileSystem.FileExists(DirTb.Text & "\Index.dat") Then
            Index = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\Index.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\IOIndex.dat") Then
            IOIndex = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\IOIndex.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\Configuration.dat") Then
            Config = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\Configuration.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\DataFile.dat") Then
            DataFile = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\DataFile.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\PCFile.dat") Then
            PCFile = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\PCFile.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\Users.dat") Then
            Users = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\Users.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\UPol.dat") Then
            UPol = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\UPol.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\IODataFile.dat") Then
            IODataFile = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\IODataFile.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\CamDataFile.dat") Then
            CamDataFile = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\CamDataFile.dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\Log.dat") Then
            Log = My.Computer.FileSystem.ReadAllBytes(DirTb.Text & "\Log.dat")
        End If

        Dim ReadBytes() As Byte = Nothing
        ' Nine copies of this marker separate the ten slots.
        Dim Scheider As Byte() = {&HFF, &HFE, &HFF, &HFE}

        ReadBytes = ArrayMerge(ReadBytes, Index)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, IOIndex)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, Config)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, DataFile)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, PCFile)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, Users)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, UPol)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, IODataFile)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, CamDataFile)
        ReadBytes = ArrayMerge(ReadBytes, Scheider)
        ReadBytes = ArrayMerge(ReadBytes, Log)

        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.InitialDirectory = DirTb.Text
        SaveFileDialog1.Filter = "bck files (*.bck)|*.bck|All files (*.*)|*.*"

        ' Names the backup Backup_ plus the day as ddMMyy; if that exists, the first free numeric
        ' suffix is used, e.g. with _1 taken it becomes _2.
        Dim bakNum As Integer = 1
        If My.Computer.FileSystem.FileExists(DirTb.Text & "\" & "Backup_" & Format(Date.Now, "ddMMyy") & ".bck") Then
            Do While My.Computer.FileSystem.FileExists(DirTb.Text & "\Backup_" & Format(Date.Now, "ddMMyy") & "_" & Trim(Str(bakNum)) & ".bck")
                bakNum += 1
            Loop

            ' Only seeds the dialog; with SaveDefault False the path the user picks is written,
            ' with True the file goes straight into the DirTb folder.
            SaveFileDialog1.FileName = "\Backup_" & Format(Date.Now, "ddMMyy") & "_" & Trim(Str(bakNum)) & ".bck"
            If SaveDefault = False Then
                ' Cancelling leaves the function without writing anything.
                If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                    Exit Function
                End If
                ' The False argument overwrites rather than appends.
                My.Computer.FileSystem.WriteAllBytes(SaveFileDialog1.FileName, ReadBytes, False)
            Else
                My.Computer.FileSystem.WriteAllBytes(DirTb.Text & "\" & "Backup_" & Format(Date.Now, "ddMMyy") & "_" & Trim(Str(bakNum)) & ".bck", ReadBytes, False)
            End If
        Else
            SaveFileDialog1.FileName = "\Backup_" & Format(Date.Now, "ddMMyy") & ".bck"
            If SaveDefault = False Then
                If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                    Exit Function
                End If
                My.Computer.FileSystem.WriteAllBytes(SaveFileDialog1.FileName, ReadBytes, False)
            Else
                My.Computer.FileSystem.WriteAllBytes(DirTb.Text & "\" & "Backup_" & Format(Date.Now, "ddMMyy") & ".bck", ReadBytes, False)
            End If
        End If

    End Function

    ''' <summary>
    ''' Has two paths. If Reg.cob matches this machine, version and stored code, it hides
    ''' ActivateBox and sets SoftwareActivated. Otherwise RegString shows the request code, stores
    ''' the expected code in LicentieCode, and, if the five boxes already match, sets
    ''' SoftwareActivated and writes a new Reg.cob.
    ''' </summary>
    Private Sub CheckRegistration()
        Dim SNum As String
        Dim sAppCode As String
        Dim uName As String
        Dim ControlString As String
        Dim ScodeString As String
        Dim ControlNum As String
        Dim KeyString As String
        Dim REGTemp As String = ""
        Dim REG As String = ""
        Dim Sleep As String = ""
        Dim sCode As String
        Dim FreeAppSerie As Integer

        REGTemp = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Nothing)
        sAppCode = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "VERSION", Nothing)
        ' REG keeps the untouched registration code because REGTemp is reused for the file
        ' contents.
        REG = REGTemp

        If REGTemp <> "" Then
            ' Characters 1, 8, 15, 22 and 29 of the registration code, the same picks
            ' RetrieveLicentie checks.
            ScodeString = Mid(REGTemp, 1, 1)
            ScodeString = ScodeString & Mid(REGTemp, 8, 1)
            ScodeString = ScodeString & Mid(REGTemp, 15, 1)
            ScodeString = ScodeString & Mid(REGTemp, 22, 1)
            ScodeString = ScodeString & Mid(REGTemp, 29, 1)

            FreeAppSerie = FreeFile()
            ' Reg.cob is opened by relative name here and at the write below, so the current
            ' directory must be the application folder.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
            If My.Computer.FileSystem.FileExists("Reg.cob") Then
                FileOpen(FreeAppSerie, "Reg.cob", OpenMode.Input)
                Input(FreeAppSerie, REGTemp)
                FileClose(FreeAppSerie)
                For sIndex As Integer = 1 To Len(REGTemp)
                    ' Each character becomes 255 minus its code ("A", 65, becomes 190); with the
                    ' reversal this undoes the encoding done when the file is written.
                    Mid(REGTemp, sIndex, 1) = Chr(255 - Asc(Mid(REGTemp, sIndex, 1)))
                Next
                REGTemp = StrReverse(REGTemp)
                ' A file written by this code splits into four fields: version, CPU id, volume
                ' serial, and request code with the activation code appended.
                Dim datum = Split(REGTemp, vbCr)

                '----------------------------
                'Controleer of de juiste PC het programma gebruikt.
                '----------------------------

                If datum.Length <> 2 Then
                    ' A different CPU id or volume serial means another machine, so activation
                    ' must be redone.
                    If datum(1) <> CPUserial Then
                        GoTo regstring   'Andere Computer waarop de software is geinstalleerd.
                    End If
                    If datum(2) <> HDserial Then
                        GoTo regstring   'Andere Computer waarop de software is geinstalleerd.
                    End If
                End If
                ' Compares the first character of the stored and running version, e.g. stored
                ' "1.x" against running "2.x" forces reactivation.
                If Microsoft.VisualBasic.Left(REGTemp, 1) <> Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) Then
                    REGTemp = Microsoft.VisualBasic.Right(REGTemp, 29)
                    GoTo regstring
                End If

                ' The last 29 characters are the stored activation code.
                Sleep = Microsoft.VisualBasic.Right(REGTemp, 29)

                uName = CreateKey(ScodeString, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)

                If datum.Length <> 2 Then
                    ' Three rounds of numeric CreateKey bind the code to the application name, the
                    ' first version digit, the CPU id and the volume serial.
                    REGTemp = CreateKey(REG, AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                    REGTemp = CreateKey(REGTemp, CPUserial, NUMMERIC_FORMAT, VALID_NUMMERIC)

                    REGTemp = CreateKey(REGTemp, HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                    ' Request code layout: 4 check digits, dash, 34-character machine part, dash,
                    ' 4 reversed check digits, 44 characters.
                    uName = Mid$(uName, 6, 4) & "-" & REGTemp & "-" & StrReverse(Mid$(uName, 1, 4))
                Else
                    uName = Mid$(uName, 6, 4) & "-" & CreateKey(REG, AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid$(uName, 1, 4))
                End If


                ' Seeds with the first four characters of the request code, then folds in the
                ' groups at 6, 11, ..., 41, eight more rounds of 29 characters each.
                sCode = CreateKey(uName, Microsoft.VisualBasic.Left(uName, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)

                For sIndex As Integer = 6 To 44 Step 5
                    sCode = (CreateKey(sCode, Mid(uName, sIndex, 4), ACTIVATION_FORMAT, VALID_CHARACTERS))
                Next

                If Sleep <> sCode Then
                    GoTo regstring
                End If

                ' Security Code of controlecode OK -> We have a valid GRATIS APP Code. Let set the lables and all.
                ActivateBox.Visible = False
                ' Leaves before RegString, so the request fields are not filled when the stored
                ' activation is valid.
                SoftwareActivated = True
                Exit Sub

            End If

' Reached when Reg.cob is absent, belongs to another machine or version, or holds a non-matching
' code.
RegString:

            'SHOW CDcode and an editable ControlCode field.
            My.Application.DoEvents()
            CDcodeTxt.Text = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Nothing)

            uName = CreateKey(ScodeString, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)

            REGTemp = CreateKey(REG, AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            REGTemp = CreateKey(REGTemp, CPUserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            REGTemp = CreateKey(REGTemp, HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            ' The same 44-character request code built above, shown for the user to obtain an
            ' activation code.
            uName = Mid$(uName, 6, 4) & "-" & REGTemp & "-" & StrReverse(Mid$(uName, 1, 4))

            RequestCode.Text = uName

            ' Same derivation as the fast path, so a code issued for this request passes there on
            ' later runs.
            ControlNum = CreateKey(RequestCode.Text, Microsoft.VisualBasic.Left(RequestCode.Text, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
            For j As Integer = 6 To 44 Step 5
                ControlNum = (CreateKey(ControlNum, Mid(RequestCode.Text, j, 4), ACTIVATION_FORMAT, VALID_CHARACTERS))
            Next j

            LicentieCode = ControlNum

            ' The five boxes rejoined with dashes give the 29-character activation format.
            If ControlNum = (TextBox2.Text & "-" & TextBox3.Text & "-" & TextBox4.Text & "-" & TextBox5.Text & "-" & TextBox6.Text) Then
                SoftwareActivated = True
                My.Application.DoEvents()
                FreeAppSerie = FreeFile()
                FileOpen(FreeAppSerie, "Reg.cob", OpenMode.Output)
                ' Record layout read back above: full version, CPU id, volume serial, request
                ' code, then the activation code, which must end the record.
                REGTemp = My.Application.Info.Version.ToString & vbCr
                REGTemp = REGTemp & CPUserial & vbCr
                REGTemp = REGTemp & HDserial & vbCr
                REGTemp = REGTemp & Mid(uName, 6, 4) & "-" & CreateKey(REG, AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid$(uName, 1, 4))
                REGTemp = REGTemp & LicentieCode
                ' Reversal then inversion; the read side inverts then reverses, which restores the
                ' text because the two steps are independent per character.
                REGTemp = StrReverse(REGTemp)
                For sIndex As Integer = 1 To Len(REGTemp)
                    Mid(REGTemp, sIndex, 1) = Chr(255 - Asc(Mid(REGTemp, sIndex, 1)))
                Next
                ' Write stores the string quoted and Input strips the quotes on reading.
                Write(FreeAppSerie, REGTemp)
                FileClose(FreeAppSerie)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-time setup: stop and remove the old service, obtain the registration code through the
    ''' Serial dialog, close if none, then set the data folder, check activation and size the form
    ''' to the visible boxes.
    ''' </summary>
    Private Sub MainAutoRun_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If FirstTime = True Then
            Dim REGTemp As String

            FirstTime = False
            If CheckIfServiceIsRunning("WelnoZa") = True Then
                MsgBox("De service WelnoZa is nog gestart" & vbCrLf & "Deze service word nu gestopt!", MsgBoxStyle.OkOnly, "Foutmelding")
                ' Shell runs the stop command hidden and returns without waiting for it.
                Shell("Net stop WelnoZa", AppWinStyle.Hide)
            End If

            Shell(My.Application.Info.DirectoryPath & "\ServiceEx remove WelnoZa", AppWinStyle.Hide)

            REGTemp = ""
            ' Check Registration Code
            Serial.ShowDialog()
            ' Read after the modal Serial dialog closes; with no registration code the form
            ' closes.
            REGTemp = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Nothing)
            If REGTemp = "" Or REGTemp = Nothing Then
                Me.Close()
                Exit Sub
            End If
            CDcodeTxt.Text = REGTemp

            ' When LIC is missing the current LicentieSleutel is returned as the default.
            REGTemp = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "LIC", LicentieSleutel)
            Me.Visible = True

            ' A stored upgrade code hides the upgrade box.
            If REGTemp <> "" Then
                UpGradeBox.Visible = False
            Else
                UpGradeBox.Visible = True

            End If

            ' Without DATADIR the application folder is the data folder.
            REGTemp = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", Nothing)
            If REGTemp = Nothing Then
                DirTb.Text = My.Application.Info.DirectoryPath
            Else
                DirTb.Text = REGTemp
            End If

            ' Runs after DirTb is set; it decides whether ActivateBox stays visible, which drives
            ' the layout below.
            CheckRegistration()

            ' Three of the four visibility combinations get their own positions and height; with
            ' both boxes visible the designer layout remains.
            If ActivateBox.Visible = False And UpGradeBox.Visible = False Then
                DataLocBox.Top = 84
                AutoStart.Top = 156
                OKButton.Top = 148
                Me.Height = 224
                Label5.Text = "HWC Server installatie setup"
            End If

            If ActivateBox.Visible = False And UpGradeBox.Visible = True Then    'Level2
                UpGradeBox.Top = 84
                DataLocBox.Top = 194
                AutoStart.Top = 266
                OKButton.Top = 258
                Me.Height = 334
                Label5.Text = "HWC Server installatie setup"
            End If
            If ActivateBox.Visible = True And UpGradeBox.Visible = False Then    'Level4
                UpGradeBox.Top = 84
                DataLocBox.Top = 244
                AutoStart.Top = 316
                OKButton.Top = 308
                Me.Height = 384
                Label5.Text = "HWC Server installatie setup"
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Re-running CheckRegistration refreshes LicentieCode and may already record the activation
    ''' before the typed code is compared.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        CheckRegistration()
        If LicentieCode = TextBox2.Text & "-" & TextBox3.Text & "-" & TextBox4.Text & "-" & TextBox5.Text & "-" & TextBox6.Text Then
            ActivateBox.Enabled = False
            MsgBox("De activatie is gelukt")
        Else
            MsgBox("De ingevoerde licentiecode is ongeldig." & vbCrLf & "Controleer de ingevoerde code en klik op Activeren", MsgBoxStyle.OkOnly, "Mededeling")
        End If

    End Sub

    ''' <summary>
    ''' Upper-cases typed characters and swallows Enter so it doesn't trigger other handling.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        e.KeyChar = UCase(e.KeyChar)

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A pasted 29-character code is split at the characters after each dash (7, 13, 19, 25).
    ''' Setting TextBox2 to five characters re-enters this handler and moves focus on, but the final
    ''' Focus call leaves the caret in TextBox6.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

        If Len(TextBox2.Text) = 29 Then
            TextBox3.Text = Mid(TextBox2.Text, 7, 5)
            TextBox4.Text = Mid(TextBox2.Text, 13, 5)
            TextBox5.Text = Mid(TextBox2.Text, 19, 5)
            TextBox6.Text = Mid(TextBox2.Text, 25, 5)
            TextBox2.Text = Microsoft.VisualBasic.Left(TextBox2.Text, 5)
            TextBox6.Focus()
        ElseIf Len(TextBox2.Text) = 5 Then
            TextBox3.Focus()
        End If

        ' Clears any selection the programmatic text changes left behind.
        TextBox2.SelectionLength = 0
        TextBox3.SelectionLength = 0
        TextBox4.SelectionLength = 0
        TextBox5.SelectionLength = 0
        TextBox6.SelectionLength = 0

    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        e.KeyChar = UCase(e.KeyChar)

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each full five-character box moves focus to the next, chaining 3 to 4 to 5 to 6.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If Len(TextBox3.Text) = 5 Then
            TextBox4.Focus()
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        e.KeyChar = UCase(e.KeyChar)

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If Len(TextBox4.Text) = 5 Then
            TextBox5.Focus()
        End If
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        e.KeyChar = UCase(e.KeyChar)

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If Len(TextBox5.Text) = 5 Then
            TextBox6.Focus()
        End If
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress

        e.KeyChar = UCase(e.KeyChar)

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Back) Then ' backspace
            Exit Sub
        End If
        ' Blocks further characters once the last box holds five.
        If Len(TextBox6.Text) >= 5 Then
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        ' Also upper-cases pasted text, which KeyPress never sees.
        TextBox6.Text = UCase(TextBox6.Text)
        TextBox6.Focus()
    End Sub

    ''' <summary>
    ''' Unpacks Result as bit fields: low 5 bits times 10 are locations, next 5 bits workstations,
    ''' the rest users. Example: 1125 And 31 = 5 gives 50 locations, 1125 &gt;&gt; 5 = 35, 35 And 31
    ''' = 3 workstations, 35 &gt;&gt; 5 = 1 user.
    ''' </summary>
    Private Sub UpgradeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeButton.Click
        Dim REGTemp As String = ""
        LicentieSleutel = UpgradeTextBox.Text

        Dim Locaties
        Dim Werkstations
        Dim Users
        Dim tmpResult As Integer = Result

        Locaties = (tmpResult And 31) * 10
        tmpResult = tmpResult >> 5
        Werkstations = tmpResult And 31
        tmpResult = tmpResult >> 5
        Users = tmpResult

        ' Only the 82-character form, with the extra trailing part, reports client groups as
        ' activated.
        If Len(UpgradeTextBox.Text) <> 82 Then
            REGTemp = "Clientgroepen niet geactiveerd"
        Else
            REGTemp = "Clientgroepen geactiveerd"
        End If


        ' If any current limit is larger than the new one, answering No stops before the registry
        ' is changed.
        If Val(MaxLocaties) > Val(Locaties) Or Val(MaxPC) > Val(Werkstations) Or Val(MaxUsers) > Val(Users) Then
            If MsgBox("De door U ingevoerde opwaardeer code, zal leiden tot gegevensverlies!" & vbCrLf & vbCrLf & vbTab & "              Huidig                          Nieuw" & vbCrLf & "Clients     " & vbTab & vbTab & MaxPC & vbTab & vbTab & Werkstations & vbCrLf & "Locaties   " & vbTab & vbTab & MaxLocaties & vbTab & vbTab & Locaties & vbCrLf & "Gebruikers" & vbTab & MaxUsers & vbTab & vbTab & Users & vbCrLf & vbCrLf & REGTemp & vbCrLf & vbCrLf & "Wilt U de huidige licentie wijzigen? ", MsgBoxStyle.YesNo, "Waarschuwing") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Application.DoEvents()

        ' A non-empty LIC hides the upgrade box on the next start.
        My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "LIC", LicentieSleutel)

        MsgBox("De ingevoerde upgrade code is correct!" & vbCrLf & vbCrLf & vbTab & "               Huidig                         Nieuw" & vbCrLf & "Clients     " & vbTab & vbTab & MaxPC & vbTab & vbTab & Werkstations & vbCrLf & "Locaties   " & vbTab & vbTab & MaxLocaties & vbTab & vbTab & Locaties & vbCrLf & "Gebruikers" & vbTab & MaxUsers & vbTab & vbTab & Users & vbCrLf & vbCrLf & REGTemp, MsgBoxStyle.OkOnly, "Mededeling")

        ' Disabled so the same code is not applied twice.
        UpgradeButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Validates on every edit; the button is enabled only when RetrieveLicentie returns non-zero,
    ''' and clearing the box leaves the button as it was.
    ''' </summary>
    Private Sub UpgradeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpgradeTextBox.TextChanged
        Dim i2 As Integer
        Dim Users As Integer
        Dim Werkstations As Integer
        Dim Locaties As Integer

        If UpgradeTextBox.Text = "" Then
            Exit Sub
        End If

        Locaties = 0
        Werkstations = 0
        Users = 0
        Result = RetrieveLicentie(UpgradeTextBox.Text)

        If Result = 0 Then
            UpgradeButton.Enabled = False

        Else
            UpgradeButton.Enabled = True
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Order matters: activation check, optional backup, registry paths, ini file, service install,
    ''' a pause, then description and dependency settings.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim Param As String = ""

        If SoftwareActivated = False Then
            MessBox.ShowDialog()
            Exit Sub
        End If
        If MakeBackup = True Then
            ' True writes a default-named backup into the data folder without a dialog.
            Backup(True)
        End If

        MakeBackup = False

        My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", DirTb.Text)
        My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "SERVICESDIR", Application.StartupPath & "\WelnoZa.exe")

        ' Settings file for the helper executable that installs the service; StartNow follows the
        ' AutoStart box.
        Param = "; The section identifier below is REQUIRED" & vbCrLf
        Param = Param & "[ServiceEx]" & vbCrLf
        Param = Param & "ServiceExeFullPath = """ & My.Application.Info.DirectoryPath & "\WelnoZa.exe""" & vbCrLf
        Param = Param & "options = /?" & vbCrLf
        Param = Param & "desktop = true" & vbCrLf
        Param = Param & "Start=Auto" & vbCrLf

        If AutoStart.Checked = False Then
            Param = Param & "StartNow=false" & vbCrLf

        Else
            Param = Param & "StartNow=true" & vbCrLf

        End If

        ' A failed write is reported, but installation continues.
        Try : My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\WelnoZa.ini", Param, False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Shell(My.Application.Info.DirectoryPath & "\ServiceEx install WelnoZa", AppWinStyle.Hide)
        ' Shell returns immediately, so this 1.5-second wait gives the hidden install time to
        ' finish before sc edits the service.
        WaitDoevents(1500)

        Try
            Param = "sc description WelnoZa ""WelnoZa controleert alle HWC intercom communicatie"""
            Shell(Param, AppWinStyle.Hide)

            ' sc needs the space after "depend="; this makes the service start only after the
            ' Tcpip service.
            Param = "sc config WelnoZa depend= Tcpip"
            Shell(Param, AppWinStyle.Hide)
        Catch ex As Exception
            MsgBox(ex)
        End Try

        Me.Close()
    End Sub

    Private Sub NewDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewDir.Click
        Dim ForigDir As String = DirTb.Text
        FolderBrowserDialog1.SelectedPath = DirTb.Text

        ' Cancelling keeps the old folder.
        If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.Cancel Then
            DirTb.Text = FolderBrowserDialog1.SelectedPath
            DirTb.SelectionLength = 0
        End If

        ' Only a changed folder is scanned; any top-level .dat file there requests a backup before
        ' setup finishes.
        If ForigDir <> DirTb.Text Then
            Dim xarr(My.Computer.FileSystem.GetFiles(DirTb.Text, FileIO.SearchOption.SearchTopLevelOnly, "*.dat").Count) As String
            Dim xindex As Integer = 0
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(DirTb.Text, FileIO.SearchOption.SearchTopLevelOnly, "*.dat")
                xarr(xindex) = foundFile
                xindex += 1
            Next
            If xindex > 0 Then
                MakeBackup = True
            End If
        End If

        'OK Dir is selected. Look if there is something in dir or not
    End Sub

    Private Sub DirTb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DirTb.KeyDown
        e.Handled = True
    End Sub

End Class
