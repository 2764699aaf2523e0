''' <summary>
''' Dialog that turns the user's choice of all dates or a chosen span into the
''' FromprintDate/ToprintDate range when OK is clicked; the radio handler enables the date pickers
''' only for a chosen span.
''' </summary>
Public Class PrintDatas


    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        If PrintAllRadio.Checked = True Then
            ' Printing all uses the picker's own MinDate/MaxDate as the widest range.
            FromprintDate = PrintFrom.MinDate
            ToprintDate = PrintFrom.MaxDate
        Else
            FromprintDate = PrintFrom.Value.Date
            ' Adding 23:59:59 keeps the whole last day, so picking the 5th ends at the 5th
            ' 23:59:59.
            ToprintDate = PrintTo.Value.Date.Add(New TimeSpan(23, 59, 59))
        End If
    End Sub

    Private Sub PrintRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PrintAllRadio.CheckedChanged, PrintSelRadio.CheckedChanged
        If PrintAllRadio.Checked = True Then
            PrintFrom.Enabled = False
            PrintTo.Enabled = False
        Else
            PrintFrom.Enabled = True
            PrintTo.Enabled = True
        End If
    End Sub

    Private Sub PrintDatas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
