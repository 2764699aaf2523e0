' Turns a DataGridView's double buffering on or off by setting its non-public DoubleBuffered
' property through reflection.
Imports System.Windows.Forms

Module ExtendedMethods
    Public Sub DoubleBuffered(dgv As DataGridView, setting As Boolean)
        Dim dgvType = dgv.[GetType]()
        Dim pi = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub
End Module
