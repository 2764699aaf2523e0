''' <summary>
''' Lets an operator decide which role may use each function. The grid has one row per function with
''' an Active tick, and the three radio buttons pick the role whose bit the ticks show: Admin 1,
''' Manager 2, User 4. The shared UserArrays holds each function's name and role mask. Choosing a
''' role, or activating the form, fills the ticks from the masks while StartUpFlag is set, so the
''' cell handler does not write them back, and a user's tick then sets or clears that role's bit.
''' Closing hides the form, saves the table and the auto-logoff settings encrypted to UPol.dat, and
''' calls CheckPolicy.
''' </summary>
Public Class UserPolicies

    Private Sub PolicyGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PolicyGrid.CellValueChanged

        Dim CurrentUserFunctions As Integer


        If StartUpFlag Then
            'Gewoon vlaggen  
        Else

            ' With no role selected the mask stays 0, so Or and And Not leave every stored mask
            ' unchanged.
            CurrentUserFunctions = 0
            If RadioAdmin.Checked Then
                CurrentUserFunctions = 1
            End If
            If RadioManager.Checked Then
                CurrentUserFunctions = 2
            End If
            If RadioUser.Checked Then
                CurrentUserFunctions = 4
            End If


            For i = 0 To PolicyGrid.RowCount - 1
                UserArrays(i, 0) = PolicyGrid.Item("Functie", i).Value
                'Addition mask adjust (per user class)(SOLTANOR-35=2)
                If PolicyGrid.Item("Active", i).Value = True Then
                    ' Val reads the stored text as a number, so mask 3 (Admin and Manager) with
                    ' User ticked becomes 3 Or 4 = 7.
                    UserArrays(i, 1) = CLng(Val(UserArrays(i, 1))) Or CurrentUserFunctions
                Else

                    ' Only the current role's bit is cleared: unticking Manager on mask 3 gives 3
                    ' And Not 2 = 1.
                    UserArrays(i, 1) = CLng(Val(UserArrays(i, 1))) And Not CurrentUserFunctions
                End If

            Next
        End If
    End Sub


    Public Sub SaveTabel()

        Dim Filefree As Integer
        Dim Plaintext As String = ""

        Filefree = FreeFile()
        FileOpen(Filefree, DataDir & "UPol.dat", OpenMode.Output)




        'aantal functies opslaan

        Write(Filefree, PolicyGrid.RowCount)


        ' After the grid row count, every row of UserArrays is written as two encrypted fields,
        ' followed by the auto-logoff tick and time.
        For i = 0 To UBound(UserArrays)
            For j = 0 To 1
                ' Write wraps strings in quotes, so embedded quotes are swapped for Chr(129)
                ' before encrypting.
                Plaintext = Replace(UserArrays(i, j), ControlChars.Quote, Chr(129))
                If Plaintext = Nothing Then Plaintext = ""
                Plaintext = Main.Encrypt(Plaintext)
                Write(Filefree, Plaintext)
            Next j
        Next i

        Write(Filefree, Main.Encrypt(CheckAutoLogoff.Checked.ToString))
        Write(Filefree, Main.Encrypt(AutoLogOffTime.Text))


        FileClose(Filefree)

        'Global timers aanpassen aan settings!
        AutoLogOff = AutoLogOffTime.Text


        ' AutoLogOff takes the box's text converted to Integer, and the running timer is reset to
        ' that value.
        AllClickAndKeyTimer = AutoLogOff


    End Sub

    Private Sub Radio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAdmin.CheckedChanged, RadioManager.CheckedChanged, RadioUser.CheckedChanged

        Dim ZoekVar As Integer = 0

        ' Ticks set from here on are programmatic, so CellValueChanged ignores them until the flag
        ' is cleared at the end.
        StartUpFlag = True

        If RadioAdmin.Checked = True Then
            For i = 0 To PolicyGrid.RowCount - 1
                ' For example, mask 5 shows ticked under Admin and User and unticked under
                ' Manager.
                ZoekVar = Val(UserArrays(i, 1)) And 1
                If ZoekVar = 1 Then
                    PolicyGrid.Item("Active", i).Value = True
                Else
                    PolicyGrid.Item("Active", i).Value = False
                End If
            Next
        End If

        If RadioManager.Checked = True Then
            For i = 0 To PolicyGrid.RowCount - 1
                ZoekVar = Val(UserArrays(i, 1)) And 2
                If ZoekVar = 2 Then
                    PolicyGrid.Item("Active", i).Value = True
                Else
                    PolicyGrid.Item("Active", i).Value = False
                End If
            Next
        End If
        If RadioUser.Checked = True Then

            For i = 0 To PolicyGrid.RowCount - 1

                ZoekVar = Val(UserArrays(i, 1)) And 4
                If ZoekVar = 4 Then
                    PolicyGrid.Item("Active", i).Value = True
                Else
                    PolicyGrid.Item("Active", i).Value = False
                End If
            Next
        End If

        StartUpFlag = False

    End Sub

    Public Sub UserPolicies_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim OldFlag As Boolean


        ' Radio_CheckedChanged clears StartUpFlag when it returns, so the earlier value is kept
        ' here and restored afterwards.
        OldFlag = StartUpFlag
        StartUpFlag = True

        For i = 0 To PolicyGrid.RowCount - 1
            PolicyGrid.Item("Functie", i).Value = UserArrays(i, 0)
        Next

        Radio_CheckedChanged(sender, Nothing)

        StartUpFlag = OldFlag
    End Sub

    Private Sub UserPolicies_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Commit a tick still being edited, so that it counts before the settings are saved.
        PolicyGrid.EndEdit()
        ' Cancelling and hiding keeps this form instance and its grid alive for the next time it
        ' is shown.
        e.Cancel = True
        Me.Visible = False

        SaveTabel()

        'Are policies active ?
        CheckPolicy()

    End Sub

    Private Sub CheckAutoLogoff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAutoLogoff.CheckedChanged
        If CheckAutoLogoff.Checked Then
            AllClickAndKeyTimer = 300
            AutoLogOffTime.Enabled = True
        Else
            AutoLogOffTime.Enabled = False
            ' Assigning Nothing to an Integer gives 0.
            AllClickAndKeyTimer = Nothing
        End If
    End Sub

    Private Sub UserPolicies_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Private Sub AutoLogOffTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AutoLogOffTime.KeyPress

        Dim KeyAscii As Char = e.KeyChar

        If KeyAscii = ControlChars.Cr Then e.Handled = True
        ' Only digits and control keys such as Backspace get through, and Enter is swallowed as
        ' well.
        If Char.IsDigit(KeyAscii) = False And Char.IsControl(KeyAscii) = False Then       'Numerieke invoeging alleen
            e.Handled = True
        End If

    End Sub

    Private Sub AutoLogOffTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoLogOffTime.Leave
        ' Empty text gives Val 0, so it is also raised to the minimum of 10.
        If Val(AutoLogOffTime.Text) < 10 Then AutoLogOffTime.Text = "10"
    End Sub
End Class
