''' <summary>
''' Lets the user tick which configured PCs should be linked to the current alarm input, and keeps
''' that choice in slot 20 of IOkaartBuffer for the selected IOGrid row and input number. On load,
''' the grid gets one row per Main.PCConfig row, and rows with a blank description are hidden. A box
''' is ticked when a stored entry equals that PC's "IP|Data" string. On closing, the ticked rows are
''' joined with Chr(254) and written back to the same slot.
''' </summary>
Public Class SetAlarmPC
    ''' <summary>
    ''' True only while the load fills the grid, so CellValueChanged ignores those programmatic
    ''' edits.
    ''' </summary>
    Dim LoadFlag As Boolean = False

    Private Sub SetAlarmPC_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Commits a checkbox still in edit mode so its latest state is read below.
        PCSelectGrid.EndEdit()
        Dim MemContentString As String = ""
        For RowNr As Integer = 0 To PCSelectGrid.RowCount - 1
            If PCSelectGrid(1, RowNr).Value <> "" And PCSelectGrid(0, RowNr).Value = True Then
                ' Row numbers line up with Main.PCConfig because the load creates exactly one grid
                ' row per config row.
                MemContentString += Main.PCConfig("PCIP", RowNr).Value + "|" + Main.PCConfig("PCData", RowNr).Value + Chr(254)
            End If
        Next
        ' Drops the trailing separator, so two picks give "IP1|D1" Chr(254) "IP2|D2".
        If Len(MemContentString) > 0 Then MemContentString = Strings.Left(MemContentString, Len(MemContentString) - 1)
        IOkaartBuffer(Main.IOGrid.CurrentCell.RowIndex, Val(Main.InputNr.Text), 20) = MemContentString
    End Sub

    Private Sub SetAlarmPC_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        LoadFlag = True
        Dim MemContentRow As String() = {}
        PCSelectGrid.RowCount = Main.PCConfig.RowCount
        Me.Left = Main.Left + Main.InputGroupBox.Left + 39
        Me.Top = Main.Top + Main.InputAlarmText.Top + 160
        For RowNr As Integer = 0 To Main.PCConfig.RowCount - 1
            PCSelectGrid(1, RowNr).Value = Main.PCConfig("PCDescription", RowNr).Value
            PCSelectGrid(0, RowNr).Value = False
        Next RowNr
        For RowNr As Integer = 0 To PCSelectGrid.RowCount - 1
            If PCSelectGrid(1, RowNr).Value = "" Then
                PCSelectGrid.Rows(RowNr).Visible = False
            End If
        Next
        MemContentRow = Split(IOkaartBuffer(Main.IOGrid.CurrentCell.RowIndex, Val(Main.InputNr.Text), 20), Chr(254))
        For InputRowNr = 0 To MemContentRow.Length - 1
            For PCNr = 0 To PCSelectGrid.RowCount - 1
                If MemContentRow(InputRowNr) = Main.PCConfig("PCIP", PCNr).Value + "|" + Main.PCConfig("PCData", PCNr).Value Then
                    PCSelectGrid(0, PCNr).Value = True
                End If
            Next
        Next
        LoadFlag = False
        Me.TopMost = True
    End Sub

    Private Sub PCSelectGrid_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PCSelectGrid.CellValueChanged
        ' Only user edits made while the form is shown mark the input as changed.
        If LoadFlag Or Me.Visible = False Then
            Exit Sub
        End If
        Main.IOGrid("IOActive", Main.IOGrid.CurrentCell.RowIndex).Style.BackColor = System.Drawing.Color.Orange
        Main.MenustripSync.Enabled = True
        ' IORadioNochange is set only around the IOID update and cleared right after.
        Main.IORadioNochange = 1
        ' A fresh time-based IOID is stored for the row.
        Main.IOGrid("IOID", Main.IOGrid.CurrentCell.RowIndex).Value = (Trim(Str(Date.Now.ToFileTime)))
        Main.IODataChanged = True
        Main.IORadioNochange = 0
    End Sub
End Class
