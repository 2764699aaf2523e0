''' <summary>
''' A dialog for choosing which of nine categories to restore, each shown as a checkbox. On load,
''' each box is enabled only when its matching entry, indices 1 to 9 of RestorePattern, is True.
''' Disabling a box raises Check_EnabledChanged, which clears its check, so an unavailable category
''' cannot stay selected. Button1 hides the form only when CheckCount finds at least one ticked box,
''' while Button2 marks Tag as "NoRestore" and hides it. Because the form is hidden rather than
''' closed, the checkbox states and Tag stay readable on the instance afterwards.
''' </summary>
Public Class RestoreConfig
    ''' <summary>
    ''' Returns a number from 0 to 9, adding one for each ticked box; Button1 treats 0 as an invalid
    ''' selection.
    ''' </summary>
    Private Function CheckCount() As Integer
        Dim CheckInt As Integer = 0

        If ConfigCheck.Checked = True Then CheckInt += 1
        If ClientCheck.Checked = True Then CheckInt += 1
        If ClientGroupCheck.Checked = True Then CheckInt += 1
        If LocatieCheck.Checked = True Then CheckInt += 1
        If IOCheck.Checked = True Then CheckInt += 1
        If UserCheck.Checked = True Then CheckInt += 1
        If PolCheck.Checked = True Then CheckInt += 1
        If CamCheck.Checked = True Then CheckInt += 1
        If LogCheck.Checked = True Then CheckInt += 1

        Return CheckInt
    End Function

    ''' <summary>
    ''' With only LogCheck ticked, CheckCount returns 1 and the form hides with Tag unchanged; with
    ''' none ticked, the form stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If CheckCount() = 0 Then
            MsgBox("Er moet minimaal 1 item aangevinkt zijn")
        Else
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all nine boxes and rechecks every box instead of only the sender, so any
    ''' enabled change clears each disabled box.
    ''' </summary>
    Private Sub Check_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LocatieCheck.EnabledChanged, UserCheck.EnabledChanged, PolCheck.EnabledChanged, CamCheck.EnabledChanged, LogCheck.EnabledChanged, IOCheck.EnabledChanged, ConfigCheck.EnabledChanged, ClientCheck.EnabledChanged, ClientGroupCheck.EnabledChanged
        If ConfigCheck.Enabled = False Then ConfigCheck.Checked = False
        If ClientCheck.Enabled = False Then ClientCheck.Checked = False
        If ClientGroupCheck.Enabled = False Then ClientGroupCheck.Checked = False
        If LocatieCheck.Enabled = False Then LocatieCheck.Checked = False
        If IOCheck.Enabled = False Then IOCheck.Checked = False
        If UserCheck.Enabled = False Then UserCheck.Checked = False
        If PolCheck.Enabled = False Then PolCheck.Checked = False
        If CamCheck.Enabled = False Then CamCheck.Checked = False
        If LogCheck.Enabled = False Then LogCheck.Checked = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Tag is only set on this cancel path, which tells it apart from a confirmed selection.
        Me.Tag = "NoRestore"
        Me.Hide()
    End Sub

    Private Sub RestoreConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Indices 1 to 9 map in order to the nine boxes, and index 0 is not read here.
        If RestorePattern(1) = True Then
            ConfigCheck.Enabled = True
        Else
            ConfigCheck.Enabled = False
        End If

        If RestorePattern(2) = True Then
            ClientCheck.Enabled = True
        Else
            ClientCheck.Enabled = False
        End If

        If RestorePattern(3) = True Then
            ClientGroupCheck.Enabled = True
        Else
            ClientGroupCheck.Enabled = False
        End If

        If RestorePattern(4) = True Then
            LocatieCheck.Enabled = True
        Else
            LocatieCheck.Enabled = False
        End If

        If RestorePattern(5) = True Then
            IOCheck.Enabled = True
        Else
            IOCheck.Enabled = False
        End If

        If RestorePattern(6) = True Then
            UserCheck.Enabled = True
        Else
            UserCheck.Enabled = False
        End If

        If RestorePattern(7) = True Then
            PolCheck.Enabled = True
        Else
            PolCheck.Enabled = False
        End If

        If RestorePattern(8) = True Then
            CamCheck.Enabled = True
        Else
            CamCheck.Enabled = False
        End If

        If RestorePattern(9) = True Then
            LogCheck.Enabled = True
        Else
            LogCheck.Enabled = False
        End If

    End Sub
End Class
