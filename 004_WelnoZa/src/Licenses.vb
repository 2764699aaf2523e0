''' <summary>
''' A form that shows the current user, PC and location limits and group status, and lets a new
''' license key be entered and applied. Typing a key makes the form decode it through
''' Main.RetrieveLicentie, and the upgrade button is enabled only when that returns nonzero.
''' Clicking the button unpacks the result into new limits and compares them with the current shared
''' values. The key is then either rejected or stored in the registry, after which the main form is
''' closed with a restart flag.
''' </summary>
Public Class Licenses

    ''' <summary>
    ''' Packed license value from the last nonempty key typed. UpgradeButton_Click reads it, so it
    ''' must be set before the button is enabled.
    ''' </summary>
    Dim Result As Integer
    ''' <summary>
    ''' Copy of GroupActive taken before each decode, so the click handler can tell whether the
    ''' group setting changed.
    ''' </summary>
    Dim OldGroupActive As Boolean = False

    ''' <summary>
    ''' Fills the "current" column from the shared values MaxUsers, MaxPC, MaxLocaties and
    ''' GroupActive.
    ''' </summary>
    Private Sub Licenses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpgradeTextBox.Text = ""

        UserLabel2.Text = ": " + MaxUsers.ToString
        PCLabel2.Text = ": " + MaxPC.ToString
        LocLabel2.Text = ": " + MaxLocaties.ToString
        If GroupActive = False Then
            GroupLabel2.Text = ": Niet geactiveerd"
        Else
            GroupLabel2.Text = ": Geactiveerd"
        End If
    End Sub

    Private Sub InfoOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoOK.Click
        Me.Close()
    End Sub

    Private Sub UpgradeCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeCancel.Click
        UpgradeTextBox.Text = ""
        Me.Close()
    End Sub

    Private Sub UpgradeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeButton.Click

        Dim GroupText As String
        Dim PCUpgrade, LocUpgrade, UserUpgrade As Object

        LicentieSleutel = UpgradeTextBox.Text
        ' Low 5 bits times 10 give locations, the next 5 bits give PCs, and the bits from 10
        ' upward give users. For example, Result 1091 gives 3*10 = 30 locations, (1091>>5) And 31
        ' = 2 PCs and 1091>>10 = 1 user.
        LocUpgrade = ((Result And 31) * 10)
        PCUpgrade = ((Result >> 5) And 31)
        UserUpgrade = (Result >> 10)
        ' Clearing the box fires TextChanged, which exits early on empty text, so the button stays
        ' disabled until a new key is typed.
        UpgradeTextBox.Text = ""
        UpgradeButton.Enabled = False
        GroupText = ""
        If GroupActive = False Then
            GroupText = "Clientgroepen niet geactiveerd"
        Else
            GroupText = "Clientgroepen geactiveerd"
        End If


        ' When every limit and the group flag match, the user is told nothing would change and no
        ' key is stored.
        If Val(MaxLocaties) = Val(LocUpgrade) And Val(MaxPC) = Val(PCUpgrade) And Val(MaxUsers) = Val(UserUpgrade) And OldGroupActive = GroupActive Then
            MsgBox("Deze upgrade code, zal niet tot wijzigingen in het systeem leiden" & vbCrLf & vbCrLf & _
                   Chr(9) & "               Huidig                         Nieuw" & vbCrLf & _
                   "Clients     " & Chr(9) & Chr(9) & MaxPC & Chr(9) & Chr(9) & PCUpgrade & vbCrLf & _
                   "Locaties   " & Chr(9) & Chr(9) & MaxLocaties & Chr(9) & Chr(9) & LocUpgrade & vbCrLf & _
                   "Gebruikers" & Chr(9) & MaxUsers & Chr(9) & Chr(9) & UserUpgrade & vbCrLf & vbCrLf & _
                   GroupText & vbCrLf & vbCrLf & _
                    "De huidige licentie zal gehandhaafd blijven!", , "Waarschuwing")

        Else
            ' Any limit lower than the current one counts as a downgrade that could lose data.
            If Val(MaxLocaties) > Val(LocUpgrade) Or Val(MaxPC) > Val(PCUpgrade) Or Val(MaxUsers) > Val(UserUpgrade) Then
                ' Outside "Lic4", a downgrade is always refused. Under "Lic4", the user may
                ' confirm it with Yes.
                If CurrentLicense <> "Lic4" Then
                    MsgBox("De door U ingevoerde opwaardeer code, zal leiden tot gegevensverlies!" & vbCrLf & vbCrLf & _
                           Chr(9) & "               Huidig                         Nieuw" & vbCrLf & _
                           "Clients     " & Chr(9) & Chr(9) & MaxPC & Chr(9) & Chr(9) & PCUpgrade & vbCrLf & _
                           "Locaties   " & Chr(9) & Chr(9) & MaxLocaties & Chr(9) & Chr(9) & LocUpgrade & vbCrLf & _
                           "Gebruikers" & Chr(9) & MaxUsers & Chr(9) & Chr(9) & UserUpgrade & vbCrLf & vbCrLf & _
                           GroupText & vbCrLf & vbCrLf & _
                            "De huidige licentie zal gehandhaafd blijven!", , "Waarschuwing")
                    Exit Sub

                Else
                    If MsgBox("De door U ingevoerde opwaardeer code, zal leiden tot gegevensverlies!" & vbCrLf & vbCrLf & _
                           Chr(9) & "              Huidig                          Nieuw" & vbCrLf & _
                           "Clients     " & Chr(9) & Chr(9) & MaxPC & Chr(9) & Chr(9) & PCUpgrade & vbCrLf & _
                           "Locaties   " & Chr(9) & Chr(9) & MaxLocaties & Chr(9) & Chr(9) & LocUpgrade & vbCrLf & _
                           "Gebruikers" & Chr(9) & MaxUsers & Chr(9) & Chr(9) & UserUpgrade & vbCrLf & vbCrLf & _
                           GroupText & vbCrLf & vbCrLf & _
                            "Wilt U de huidige licentie wijzigen? ", MsgBoxStyle.YesNo, "Waarschuwing") = vbNo Then
                        Exit Sub

                    End If
                End If
            End If
            ' Re-reads the shared limit values and forces a repaint with DoEvents so the labels
            ' are drawn before the restart sequence.
            UserLabel2.Text = ": " + MaxUsers.ToString
            PCLabel2.Text = ": " + MaxPC.ToString
            LocLabel2.Text = ": " + MaxLocaties.ToString
            If GroupActive = False Then
                GroupLabel2.Text = ": Niet geactiveerd"
            Else
                GroupLabel2.Text = ": Geactiveerd"
            End If
            UserLabel2.Refresh()
            PCLabel2.Refresh()
            LocLabel2.Refresh()
            GroupLabel2.Refresh()
            Application.DoEvents()


            ' Stores the raw key text, not the decoded numbers, under the LIC value.
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "LIC", LicentieSleutel)
            Me.Close()
            MsgBox("Het programma is succesvol opgewaardeerd en wordt opnieuw opgestart.", , "Mededeling")
            UpgradeDone = True
            ' Aborts the server thread and waits 500 ms before RestartFlag and Main.Close trigger
            ' the restart.
            Main.Server1.Abort()
            Main.WaitDoevents(500)

            RestartFlag = True
            Main.Close()
        End If
    End Sub

    Private Sub UpgradeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeTextBox.TextChanged
        Dim PCUpgrade, LocUpgrade, UserUpgrade As Integer

        If UpgradeTextBox.Text = "" Then
            Exit Sub
        End If

        PCUpgrade = 0
        LocUpgrade = 0
        UserUpgrade = 0
        ' Captured before RetrieveLicentie runs, for the comparison in the click handler.
        OldGroupActive = GroupActive

        Result = Main.RetrieveLicentie(UpgradeTextBox.Text)
        ' Result is compared with False, which converts to 0, so any nonzero result enables the
        ' button.
        If Result = False Then
            UpgradeButton.Enabled = False
            Exit Sub
        End If
        UpgradeButton.Enabled = True
    End Sub
End Class
