''' <summary>
''' Lets the user choose the data directory, stored in the registry as DATADIR under
''' HKEY_CLASSES_ROOT\HWC\Registration. On load the box shows that value, or the application
''' directory when none is stored. On OK the registry is written first, then the shared DataDir is
''' switched, a backup may run and the data is saved through Main, UserPolicies and ClientGroups. If
''' the registry write or any save throws, DataDir returns to its earlier value.
''' </summary>
Public Class DataDirectory

    Private Sub NewDir_Click(sender As System.Object, e As System.EventArgs) Handles NewDir.Click
        FolderBrowserDialog1.SelectedPath = DirTb.Text
        If Not FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            DirTb.Text = FolderBrowserDialog1.SelectedPath
            DirTb.SelectionLength = 0
        End If
    End Sub

    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        Dim oldDir = DataDir
        ' try to set the path in the registry
        Try
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", DirTb.Text)
        Catch ex As Exception
            DataDir = oldDir
            MsgBox(ex.Message)
            Main.AddLog("Database directory niet gewijzigd", "N.V.T.", Nothing)
            Exit Sub
        End Try
        ' DataDir carries a trailing backslash, while the registry holds the path without one.
        DataDir = DirTb.Text & "\"
        Dim i As Integer
        If oldDir <> DataDir Then
            Dim bak(My.Computer.FileSystem.GetFiles(DataDir, FileIO.SearchOption.SearchTopLevelOnly, "*.dat").Count) As String
            i = 0
            For Each dataFile In My.Computer.FileSystem.GetFiles(DataDir, FileIO.SearchOption.SearchTopLevelOnly, "*.dat")
                bak(i) = dataFile
                i = i + 1
            Next
            ' if changed and data files are present, make a backup of the database
            If i > 0 Then
                Main.Backup(True, True)
            End If
        End If
        Try
            Main.OnlySave = True
            Main.MenustripSync_Click(sender, Nothing)
            UserPolicies.SaveTabel()
            ClientGroups.SaveGroups()
            Main.SaveConfiguration()
            Main.AddLog("Database directory gewijzigd", "N.V.T.", Nothing)
        Catch ex As Exception
            DataDir = oldDir
            ' Drops the trailing backslash so the registry gets back the form written before, e.g.
            ' C:\Data\ becomes C:\Data.
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", Microsoft.VisualBasic.Left(oldDir, Len(oldDir) - 1))
            Main.AddLog("Database directory niet gewijzigd", "N.V.T.", Nothing)
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub
    Private Sub DirTb_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DirTb.KeyDown
        e.Handled = True
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub DataDirectory_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'READ DIRECTORY PATH FROM SYSTEM REGISTRY
        Dim regString As String = CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "DATADIR", Nothing))
        If regString = Nothing Then
            DirTb.Text = My.Application.Info.DirectoryPath
        Else
            DirTb.Text = regString
        End If
    End Sub

    Private Sub DirTb_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles DirTb.MouseDown
        ' Clicking into the box while it already has focus moves focus to the folder button.
        If DirTb.Focused Then NewDir.Focus()
    End Sub
End Class
