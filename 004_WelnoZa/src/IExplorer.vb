''' <summary>
''' Shows the web browser's status text in a label while a page loads.
''' </summary>
Public Class IExplorer

    Private Sub Explore_ProgressChanged(sender As System.Object, e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles Explore.ProgressChanged
        Label1.Text = Explore.StatusText
    End Sub
End Class
