''' <summary>
''' Closes the window when OK is clicked and does nothing else.
''' </summary>
Public Class MessBox

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
