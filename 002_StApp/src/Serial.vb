''' <summary>
''' On load, fills SerialTxt with the CDCODE value stored under HKEY_CLASSES_ROOT\HWC\Registration.
''' OK writes the trimmed text back there unless it is blank, then closes. Annuleren closes without
''' writing.
''' </summary>
Public Class Serial

    Private Sub Serial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SerialTxt.Text = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Nothing)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' An empty box stores nothing: MainAutoRun closes when CDCODE stays empty.
        If Trim(SerialTxt.Text) <> "" Then
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\HWC\Registration", "CDCODE", Trim(SerialTxt.Text))
        End If
        Me.Close()
    End Sub

    Private Sub AnnulerenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnnulerenButton.Click
        Me.Close()
    End Sub
End Class
