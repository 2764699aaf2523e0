Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports SelroNex
Imports Xunit

Public Class PrintDatasTests
    ' Shows the dialog as a program does; once it is open, choice sets it and OK is pressed.
    Private Shared Sub Choose(choice As Action(Of PrintDatas))
        ' The dates are shared, so they are cleared first; otherwise a value left by another test
        ' could satisfy the asserts.
        FromprintDate = Nothing
        ToprintDate = Nothing
        ' The callback runs while the modal dialog is open: it applies the choice and presses OK,
        ' so ShowDialog returns OK.
        Using closer As New DialogCloser(Sub(f)
                                              choice(DirectCast(f, PrintDatas))
                                              DirectCast(f, PrintDatas).OKButton.PerformClick()
                                          End Sub), dialog As New PrintDatas
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
        End Using
    End Sub

    <Fact>
    Public Sub AllesAfdrukken_GivesPickersWidestRange()
        ' The picker values are copied inside the callback because the dialog is disposed when
        ' Choose returns.
        Dim min, max As Date, enabled As Boolean
        Choose(Sub(d)
                   min = d.PrintFrom.MinDate
                   max = d.PrintFrom.MaxDate
                   enabled = d.PrintFrom.Enabled
               End Sub)
        ' By default the picker is disabled, and the range is the picker's own minimum and
        ' maximum.
        Assert.False(enabled)
        Assert.Equal(min, FromprintDate)
        Assert.Equal(max, ToprintDate)
    End Sub

    <Fact>
    Public Sub SelectiefAfdrukken_GivesDayBoundsInAnyCulture()
        Dim culture = Thread.CurrentThread.CurrentCulture
        ' en-US gives a different date order from the dialog's own format, which shows the bounds
        ' do not depend on the culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Dim enabled As Boolean
        Try
            Choose(Sub(d)
                       d.PrintSelRadio.Checked = True
                       enabled = d.PrintFrom.Enabled
                       d.PrintFrom.Value = New Date(2024, 3, 5, 14, 30, 0)
                       d.PrintTo.Value = New Date(2024, 3, 20, 8, 15, 0)
                   End Sub)
            Assert.True(enabled)
            ' A From time of 14:30 becomes 00:00:00 of that day, and a To time of 08:15 becomes
            ' 23:59:59.
            Assert.Equal(New Date(2024, 3, 5, 0, 0, 0), FromprintDate)
            Assert.Equal(New Date(2024, 3, 20, 23, 59, 59), ToprintDate)
        Finally
            ' The culture is restored even when an assert fails, so other tests are not affected.
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
