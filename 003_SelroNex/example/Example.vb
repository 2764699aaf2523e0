' Example: shows the SelroNex print dialog and writes the chosen range to the console.
Imports System.Windows.Forms
Imports SelroNex

Module Example
    Sub Main()
        Using dialog As New PrintDatas
            If dialog.ShowDialog() = DialogResult.OK Then
                Console.WriteLine("Afdrukken van {0:dd-MM-yyyy HH:mm:ss} tot {1:dd-MM-yyyy HH:mm:ss}", FromprintDate, ToprintDate)
            Else
                Console.WriteLine("Afdrukken geannuleerd")
            End If
        End Using
    End Sub
End Module
