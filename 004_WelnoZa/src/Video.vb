''' <summary>
''' Closes this window as soon as a mouse button is released over the embedded Axis media control.
''' </summary>
Public Class Video

    Private Sub AxisScreen_OnMouseUp(ByVal sender As System.Object, ByVal e As AxAXISMEDIACONTROLLib._IAxisMediaControlEvents_OnMouseUpEvent) Handles AxisScreen.OnMouseUp
        Me.Close()
    End Sub
End Class
