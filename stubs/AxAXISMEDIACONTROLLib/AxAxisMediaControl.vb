' Stand-in for the camera's ActiveX media control (a COM control, which Mono cannot host). It plays
' no video: it shows the stream address it was given as text, and a click on it raises OnMouseUp,
' as the Video form and Main use it.
Imports System.Windows.Forms

Public Class _IAxisMediaControlEvents_OnMouseUpEvent
End Class

Public Class AxAxisMediaControl
    Inherits Label
    Implements System.ComponentModel.ISupportInitialize

    Public Shadows Event OnMouseUp(ByVal sender As Object, ByVal e As _IAxisMediaControlEvents_OnMouseUpEvent)

    ''' <summary>Designer state of the real control; nothing is kept.</summary>
    Public Property OcxState As AxHost.State

    Public Property MediaURL As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    Public Sub New()
        BackColor = System.Drawing.Color.Black
        ForeColor = System.Drawing.Color.White
        TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    End Sub

    Private Sub Clicked(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        RaiseEvent OnMouseUp(Me, New _IAxisMediaControlEvents_OnMouseUpEvent())
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class
