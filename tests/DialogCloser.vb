' Test helper shared by the test projects (linked into each): while it lives, a timer on the test's
' thread answers every message box or dialog that opens after it was made, keeping each one's text.
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Class DialogCloser
    Implements IDisposable

    ''' <summary>The text of each message box (or the caption of each other form) in the order they opened.</summary>
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Known As New HashSet(Of Form)
    Private ReadOnly Answer As Action(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    ''' <param name="answer">What to do with a dialog that opens; by default it is closed.</param>
    Public Sub New(Optional answer As Action(Of Form) = Nothing)
        Me.Answer = answer
        For Each f As Form In Application.OpenForms
            Known.Add(f)
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim open As New List(Of Form)
        For Each f As Form In Application.OpenForms
            open.Add(f)
        Next
        For Each f In open
            If Known.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
            Known.Add(f)
            Dim field = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Texts.Add(If(field Is Nothing, f.Text, CStr(field.GetValue(f))))
            If Answer Is Nothing OrElse field IsNot Nothing Then f.Close() Else Answer(f)
        Next
    End Sub

    ''' <summary>Lets the message loop run for the given time, so that timers and events can fire.</summary>
    Public Shared Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Pastes the text as a user would, through the box's own right-click menu: Paste is clicked only when that menu offers it.</summary>
    Public Shared Sub PasteFromMenu(box As TextBox, tekst As String)
        Clipboard.SetText(tekst)
        Dim menu = CType(GetType(TextBox).GetField("menu", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box), ContextMenu)
        GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, {EventArgs.Empty})
        For Each item As MenuItem In menu.MenuItems
            If item.Text = "&Paste" AndAlso item.Enabled Then item.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
