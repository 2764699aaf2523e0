' Edits up to eight named client groups, each built from the configured stations, and keeps them
' in the shared ClientGroeps table and in ClientGroups.dat. Row 0 of the table holds each group's
' member count, slots 0 to 29 of rows 1 to 8 hold member entries, and slot 30 holds the group
' name. Slot i of a group belongs to list item i, so the check boxes and the table are kept in
' step on each group switch and mouse release. OK recounts, saves, carries renamed group names
' into LocatieBuffer and, when anything changed, sends and syncs the groups.
Imports System.Text

Public Class ClientGroups

    ''' <summary>
    ''' Group being edited, 1 to 8. It is set from the name of the clicked group button.
    ''' </summary>
    Dim CurrentGroup As Integer = 1
    ''' <summary>
    ''' Set per group when its name is edited after loading. OK uses it to decide which groups to
    ''' rename in LocatieBuffer.
    ''' </summary>
    Dim GroupNameChanged(8) As Boolean
    ''' <summary>
    ''' Names as loaded. OK searches LocatieBuffer for these to replace them.
    ''' </summary>
    Dim GroupOldName(8) As String
    ''' <summary>
    ''' StartFlag is True while the form loads, so that the check and text events it fires don't
    ''' count as user changes. GroupChange marks that the groups must be sent on OK.
    ''' </summary>
    Dim StartFlag As Boolean = False, GroupChange As Boolean = False
    Private Sub ClientGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k, row As Integer

        StartFlag = True
        GroupListBox.Items.Clear()
        LoadGroups()

        If ClientGroeps(CurrentGroup, 30) = "" Then
            GroupName.Text = "Groep" & Trim(Str(CurrentGroup))
        Else
            GroupName.Text = ClientGroeps(CurrentGroup, 30)
        End If

        ' Only stations with a description, IP, data and audio value are listed, at most 30: slot 30
        ' of a group holds its name.
        For row = 0 To Main.PCConfig.RowCount - 1
            If GroupListBox.Items.Count = 30 Then
            ElseIf Main.PCConfig.Item("PCDescription", row).Value = "" Then
            ElseIf Main.PCConfig.Item("PCIP", row).Value = "" Then
            ElseIf Main.PCConfig.Item("PCData", row).Value = "" Then
            ElseIf Main.PCConfig.Item("PCAudio", row).Value = "" Then
            Else
                GroupListBox.Items.Add(Main.PCConfig.Item("PCDescription", row).Value)
            End If
        Next

        Grp1.Checked = True
        ' Shows group 1's name and check marks, as if it had been clicked.
        Grp_Click(Grp1, Nothing)

        For k = 1 To 8
            GroupOldName(k) = ClientGroeps(k, 30)
        Next k

        StartFlag = False
    End Sub

    Private Sub GroupName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupName.Leave
        ' An empty name is still stored below. On OK, VB compares it equal to Nothing, so it
        ' becomes the default name.
        If Trim(GroupName.Text).Length = 0 Then
            MsgBox("Er is geen groepnaam ingevoerd")
            sender.focus
        End If
        ClientGroeps(CurrentGroup, 30) = GroupName.Text
    End Sub

    Private Sub Grp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grp1.Click, Grp2.Click, Grp3.Click, Grp4.Click, Grp5.Click, Grp6.Click, Grp7.Click, Grp8.Click
        Dim i As Integer
        Dim TempFlag As Boolean

        ' SetItemChecked below raises ItemCheck, which sets GroupChange. The saved value is
        ' restored so that switching groups alone does not count as a change.
        TempFlag = GroupChange
        ' Takes the fourth character of the button name, so "Grp3" gives 3 by implicit conversion.
        CurrentGroup = Mid(CStr(sender.name), 4, 1)

        If ClientGroeps(CurrentGroup, 30) = "" Then
            GroupName.Text = "Groep" & Trim(Str(CurrentGroup))
        Else
            GroupName.Text = ClientGroeps(CurrentGroup, 30)
        End If


        For i = 0 To GroupListBox.Items.Count - 1
            ' In VB, "" compares equal to Nothing, so an empty slot leaves the box unchecked.
            If ClientGroeps(CurrentGroup, i) <> Nothing Then
                GroupListBox.SetItemChecked(i, True)
            Else
                GroupListBox.SetItemChecked(i, False)
            End If
        Next
        GroupChange = TempFlag
    End Sub

    Private Sub GroupListBox_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles GroupListBox.ItemCheck
        Dim found As Integer
        If e.NewValue = CheckState.Checked Then
            found = Main.FindPCByName(GroupListBox.Items(e.Index))
            If found <> -1 Then
                If Main.PCConfig.Item("ModeSelect", found).Value <> "GSM" Then
                    ClientGroeps(CurrentGroup, e.Index) = Main.PCConfig.Item("PCDescription", found).Value + "^" + Main.PCConfig.Item("PCIP", found).Value + "^" + Main.PCConfig.Item("PCData", found).Value + "^" + Main.PCConfig.Item("PCAudio", found).Value + "^" + Main.PCConfig.Item("ModeSelect", found).Value
                    ' The count is kept as a string: for example "2" becomes "3". OK recounts the
                    ' slots anyway.
                    ClientGroeps(0, CurrentGroup) = Trim(Str(Val(ClientGroeps(0, CurrentGroup)) + 1))
                Else
                    MsgBox("Een GSM client kan niet aan een client groep toegevoegd worden.", , "Mededeling")
                    ' The box still ends up checked by this click. MouseUp clears it again from
                    ' the table.
                    ClientGroeps(CurrentGroup, e.Index) = Nothing
                End If
            End If
        Else
            ClientGroeps(CurrentGroup, e.Index) = Nothing
            ClientGroeps(0, CurrentGroup) = Trim(Str(Val(ClientGroeps(0, CurrentGroup)) - 1))
        End If
        If StartFlag = False Then GroupChange = True
    End Sub
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim cnt(8) As Integer
        Dim i, j, a, ch As Integer

        For i = 1 To 8
            cnt(i) = 0
            ' Slot 30 is the name, so only slots 0 to 29 are counted.
            For j = 0 To 29
                If ClientGroeps(i, j) <> Nothing Then
                    cnt(i) += 1
                End If
            Next j
        Next i


        For a = 1 To 8
            ClientGroeps(0, a) = cnt(a)

            ' Fills in a default such as "Groep4" for a group whose name is missing or empty.
            If ClientGroeps(a, 30) = Nothing Then ClientGroeps(a, 30) = "Groep" & Trim(Str(a))
        Next
        SaveGroups()
        'wijzig template buffer
        For a = 1 To 8
            If GroupNameChanged(a) = False Then GoTo NextGroup
            For i = 0 To Main.DataGrid.RowCount - 1
                ' ch takes 11, 21, … 161, so with ch+1 and ch+2 each row's columns 11–13, 21–23 …
                ' 161–163 are checked for the marker "# ^" followed by the old group name.
                For ch = 11 To 164 Step 10
                    If LocatieBuffer(i, ch) = "# ^" & GroupOldName(a) Then
                        LocatieBuffer(i, ch) = "# ^" & ClientGroeps(a, 30)
                        ' Each match reports the row through DataChange, even if the same row has
                        ' several matches.
                        Main.DataChange(i)
                    End If
                    If LocatieBuffer(i, ch + 1) = "# ^" & GroupOldName(a) Then
                        LocatieBuffer(i, ch + 1) = "# ^" & ClientGroeps(a, 30)
                        Main.DataChange(i)
                    End If
                    If LocatieBuffer(i, ch + 2) = "# ^" & GroupOldName(a) Then
                        LocatieBuffer(i, ch + 2) = "# ^" & ClientGroeps(a, 30)
                        Main.DataChange(i)
                    End If
                Next
            Next
            GroupNameChanged(a) = False
NextGroup:
        Next

        If GroupChange = True Then
            ' The groups go out only when GroupChange is set: a member was toggled or a name was
            ' edited after loading.
            Main.SendGroups("0.0.0.0", 0, True)
            GroupChange = False

            Main.MenustripSync_Click(sender, Nothing)
        End If
        Me.Close()
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        GroupChange = False
        ' Discards unsaved edits in the table by reloading it from the file.
        LoadGroups()
        Me.Close()
    End Sub
    Private Sub GroupName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupName.TextChanged
        If StartFlag = False Then
            GroupNameChanged(CurrentGroup) = True
            GroupChange = True
        End If
    End Sub

    Private Sub GroupListBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupListBox.MouseUp
        Dim i As Integer
        For i = 0 To GroupListBox.Items.Count - 1
            ' Puts the check marks back to match the table after a click. This undoes a refused
            ' GSM check.
            If ClientGroeps(CurrentGroup, i) <> Nothing Then
                GroupListBox.SetItemChecked(i, True)
            Else
                GroupListBox.SetItemChecked(i, False)
            End If
        Next
    End Sub

    Shared Function StrToByteArray(ByVal str As String) As Byte()
        ' Encodes the string as UTF-8, the same encoding ByteArrayToStr decodes.
        Dim encoding As New System.Text.UTF8Encoding
        Return encoding.GetBytes(str)
    End Function

    ' Converts byte array to string
    Shared Function ByteArrayToStr(ByVal dBytes() As Byte) As String
        Dim encoding As New System.Text.UTF8Encoding
        Return encoding.GetString(dBytes)
    End Function

    Sub SaveGroups()
        Dim txs As String = ""
        Dim i, j As Integer

        ' Writes 9 x 31 = 279 fields, group by group, joined by "~" with no trailing separator.
        ' Nothing is written as an empty field. A "~" in a name or station is dropped, here and in
        ' memory, so that it can't split a field.
        For i = 0 To 8
            For j = 0 To 30
                ' The strip is written back into the table, so memory matches what is saved.
                ClientGroeps(i, j) = Replace(ClientGroeps(i, j), "~", "")
                txs = txs & ClientGroeps(i, j)
                ' Leaves out the separator after the last field, so the file splits into exactly
                ' 279 fields.
                If i = 8 And j = 30 Then Exit For
                txs = txs & "~"
            Next j
        Next i

        My.Computer.FileSystem.WriteAllText(DataDir & "ClientGroups.dat", txs, False)

    End Sub

    Sub LoadGroups()
        Dim bytes() As Byte = Nothing
        Dim strt() As String = Nothing
        Dim txs As String = ""
        Dim i, j, a As Integer

        If My.Computer.FileSystem.FileExists(DataDir & "ClientGroups.dat") = True Then
            bytes = My.Computer.FileSystem.ReadAllBytes(DataDir & "ClientGroups.dat")
            txs = ByteArrayToStr(bytes)
            ' Fields are read in the same group-major order SaveGroups wrote them: field i goes to
            ' group i \ 31, slot i Mod 31.
            strt = Split(txs, "~")
            If strt.Length < 2 Then Exit Sub
            i = 0
            ' Field 0 (group 0, slot 0) is always loaded as Nothing.
            strt(0) = ""

            For j = 0 To 8
                For a = 0 To 30
                    ' Empty fields come back as Nothing, the reverse of SaveGroups writing Nothing
                    ' as an empty field.
                    If strt(i) = "" Then
                        ClientGroeps(j, a) = Nothing
                    Else
                        ClientGroeps(j, a) = strt(i)
                    End If
                    i = i + 1
                Next
            Next
        Else
            ' With no file there are no saved groups.
            Array.Clear(ClientGroeps, 0, ClientGroeps.Length)
        End If
    End Sub


End Class
