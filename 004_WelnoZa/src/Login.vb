''' <summary>
''' Checks the typed name and password against the rows of Main.UserGrid and, on success, sets the
''' shared CurrentUser, CurrentLicense and CurrentConfigUser, updates Main's header and controls,
''' logs the login and saves the configuration. Enter in the name box moves to the password box, and
''' Enter there runs the same check as OK. Closing without a logged-in user hands control back to
''' Main through AnimateWindow(True) unless ForceQuit is set; the quit button sets it before closing
''' both forms.
''' </summary>
Public Class Login
    Dim Attempts As Integer = 0

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' A non-empty CurrentConfigUser means another user holds the configuration, so this login
        ' is refused outright.
        If CurrentConfigUser <> "" Then
            MsgBox("De configuratie wordt gemuteerd door gebruiker: [" & CurrentConfigUser & "]" & vbNewLine & "Probeer het later opnieuw.", , "Mededeling")
            Exit Sub
        End If
        If Username.Text = "" Then
            MsgBox("Gebruikersnaam of wachtwoord niet ingevoerd.", , "Mededeling")
            If Username.Text = "" Then
                Username.Focus()
                Exit Sub
            End If
        End If
        ' The name match ignores case, but the password must match exactly. For example, "admin"
        ' matches a row holding "Admin", and the first row matching both stops the loop.
        For kx As Integer = 0 To Main.UserGrid.RowCount - 1
            If UCase(Username.Text) <> UCase(Main.UserGrid.Item("UserName", kx).Value) Then
                ' Do Nothing
            Else
                If Password.Text <> CStr(Main.UserGrid.Item("Password", kx).Value) Then
                    ' Do Nothing
                Else
                    ' A deactivated account exits here, before any shared state is set.
                    If Main.UserGrid.Item("UserActive", kx).Value = False Then
                        MsgBox("Gebruikersaccount is gedeactiveerd." & vbNewLine & "Neem contact op met systeembeheer om de gebruikersaccount te activeren", , "Mededeling")
                        Exit Sub
                    End If
                    CurrentUser = Main.UserGrid.Item("UserName", kx).Value
                    ' Later licence columns override earlier ones, so a row with Lic1 and Lic3
                    ' both true leaves "Lic3".
                    If Main.UserGrid.Item("Lic1", kx).Value = True Then CurrentLicense = "Lic1"
                    If Main.UserGrid.Item("Lic2", kx).Value = True Then CurrentLicense = "Lic2"
                    If Main.UserGrid.Item("Lic3", kx).Value = True Then CurrentLicense = "Lic3"
                    Main.MenuStripLogout.Enabled = True
                    If Main.UserGrid.Item("FullName", kx).Value <> Nothing Then
                        Main.UserTxt.Text = Main.UserGrid.Item("FullName", kx).Value + "  (" + CurrentUser + ")"
                    Else
                        Main.UserTxt.Text = CurrentUser
                    End If
                    ' Right-aligns the user label 20 pixels from Main's right edge and places
                    ' Label1 79 pixels to its left.
                    Main.UserTxt.Left = Main.Width - Main.UserTxt.Width - 20
                    Main.Label1.Left = Main.UserTxt.Left - 79
                    Main.UserTxt.Visible = True
                    Main.Label1.Visible = True

                    Exit For
                End If
            End If
        Next
        ' Success is judged by CurrentLicense starting with "Lic", not by whether a row matched.
        ' On failure, the log records the typed name.
        If Microsoft.VisualBasic.Left(CurrentLicense, 3) <> "Lic" Then
            MsgBox("Gebruiker kan niet aangemeld worden, controleer de inloggegevens", , "Mededeling")
            Main.AddLog("Server gebruiker aanmelding mislukt", "N.V.T.", Username.Text)
            ' A user without a licence was already shown above: take that back.
            CurrentUser = ""
            Main.MenuStripLogout.Enabled = False
            Main.UserTxt.Visible = False
            Main.Label1.Visible = False
            Exit Sub
        End If

        Main.AddLog("Server gebruiker aangemeld", "N.V.T.", CurrentUser)

        ' Claiming the configuration for this user makes the check at the top of this method block
        ' other logins.
        CurrentConfigUser = CurrentUser
        Main.Tabbladen.Enabled = True
        Main.ToolStrip1.Enabled = True
        CheckPolicy()
        LastUser = Username.Text
        Main.SaveConfiguration()
        ' Restarts the auto-logoff countdown from the configured AutoLogOff value.
        AllClickAndKeyTimer = AutoLogOff
        Me.Close()
    End Sub

    Private Sub Login_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' After a successful login, closing does nothing extra.
        If CurrentUser <> "" Then
        Else
            If ForceQuit = True Then
                Exit Sub
            End If
            Main.AnimateWindow(True)
        End If
    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Prefills the name with LastUser if a grid row still has it; otherwise it uses the first
        ' row's name, so the grid needs at least one row.
        If LastUser <> "" Then
            For kx As Integer = 0 To Main.UserGrid.RowCount - 1
                If Main.UserGrid.Item("UserName", kx).Value = LastUser Then
                    GoTo gevonden1
                End If
            Next
        End If
        LastUser = Main.UserGrid.Item("UserName", 0).Value
gevonden1:
        Username.Text = LastUser
        Password.Text = ""
    End Sub

    Private Sub Login_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Username.Focus()
    End Sub

    Private Sub Username_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Username.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Password.Focus()
        End If
    End Sub

    Private Sub Password_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Password.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ' OK_Click never reads its EventArgs, so passing Nothing is enough.
            OK_Click(sender, Nothing)
        End If
    End Sub

    Private Sub QuitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitButton.Click
        If MsgBox("Wilt U dit programma beeindigen?", vbYesNo, "Mededeling") = vbYes Then
            ' Setting ForceQuit before Close makes FormClosing skip AnimateWindow. DoEvents lets
            ' the close finish before Main is closed.
            ForceQuit = True

            Me.Close()
            Application.DoEvents()


            Main.Refresh()
            Main.Close()
            Application.DoEvents()

        Else
            Username.Focus()
        End If
    End Sub

    Private Sub Login_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimising is treated as dismissing the form: Main is shown again and this form closes.
        If Me.WindowState = FormWindowState.Minimized Then
            Main.AnimateWindow(True)
            Me.Visible = False
            Me.Close()
        End If
    End Sub

    Public Sub SysTrayButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysTrayButton.Click
        ' Only acts when nobody is logged in and no quit is under way.
        If CurrentUser <> "" Then
        Else
            If ForceQuit = True Then
                Exit Sub
            End If
            Me.Visible = False
            Me.Close()
            Exit Sub
        End If
    End Sub

End Class
