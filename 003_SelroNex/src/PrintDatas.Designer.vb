<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintDatas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintDatas))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.PrintFrom = New System.Windows.Forms.DateTimePicker()
        Me.PrintTo = New System.Windows.Forms.DateTimePicker()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PrintAllRadio = New System.Windows.Forms.RadioButton()
        Me.PrintSelRadio = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Vanaf"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Tot"
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(78, 125)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(71, 23)
        Me.OKButton.TabIndex = 10
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'PrintFrom
        '
        Me.PrintFrom.CalendarTitleBackColor = System.Drawing.Color.Blue
        Me.PrintFrom.CustomFormat = "dddd dd MMM yyyy"
        Me.PrintFrom.Enabled = False
        Me.PrintFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PrintFrom.Location = New System.Drawing.Point(5, 63)
        Me.PrintFrom.Name = "PrintFrom"
        Me.PrintFrom.Size = New System.Drawing.Size(144, 20)
        Me.PrintFrom.TabIndex = 11
        '
        'PrintTo
        '
        Me.PrintTo.CustomFormat = "dddd dd MMM yyyy"
        Me.PrintTo.Enabled = False
        Me.PrintTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PrintTo.Location = New System.Drawing.Point(5, 99)
        Me.PrintTo.Name = "PrintTo"
        Me.PrintTo.Size = New System.Drawing.Size(144, 20)
        Me.PrintTo.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(5, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Annuleren"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PrintAllRadio
        '
        Me.PrintAllRadio.AutoSize = True
        Me.PrintAllRadio.Checked = True
        Me.PrintAllRadio.Location = New System.Drawing.Point(5, 12)
        Me.PrintAllRadio.Name = "PrintAllRadio"
        Me.PrintAllRadio.Size = New System.Drawing.Size(98, 17)
        Me.PrintAllRadio.TabIndex = 14
        Me.PrintAllRadio.TabStop = True
        Me.PrintAllRadio.Text = "Alles afdrukken"
        Me.PrintAllRadio.UseVisualStyleBackColor = True
        '
        'PrintSelRadio
        '
        Me.PrintSelRadio.AutoSize = True
        Me.PrintSelRadio.Location = New System.Drawing.Point(5, 29)
        Me.PrintSelRadio.Name = "PrintSelRadio"
        Me.PrintSelRadio.Size = New System.Drawing.Size(117, 17)
        Me.PrintSelRadio.TabIndex = 15
        Me.PrintSelRadio.Text = "Selectief afdrukken"
        Me.PrintSelRadio.UseVisualStyleBackColor = True
        '
        'PrintDatas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(155, 155)
        Me.Controls.Add(Me.PrintSelRadio)
        Me.Controls.Add(Me.PrintAllRadio)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PrintTo)
        Me.Controls.Add(Me.PrintFrom)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintDatas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Afdrukken"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents PrintFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents PrintTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PrintAllRadio As System.Windows.Forms.RadioButton
    Friend WithEvents PrintSelRadio As System.Windows.Forms.RadioButton
End Class
