<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientGroups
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientGroups))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupName = New System.Windows.Forms.TextBox
        Me.GroupListBox = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Grp2 = New System.Windows.Forms.RadioButton
        Me.Grp8 = New System.Windows.Forms.RadioButton
        Me.Grp1 = New System.Windows.Forms.RadioButton
        Me.Grp7 = New System.Windows.Forms.RadioButton
        Me.Grp3 = New System.Windows.Forms.RadioButton
        Me.Grp6 = New System.Windows.Forms.RadioButton
        Me.Grp4 = New System.Windows.Forms.RadioButton
        Me.Grp5 = New System.Windows.Forms.RadioButton
        Me.OKButton = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GroupName)
        Me.GroupBox1.Controls.Add(Me.GroupListBox)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(394, 324)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Groep naam"
        '
        'GroupName
        '
        Me.GroupName.Location = New System.Drawing.Point(21, 82)
        Me.GroupName.Name = "GroupName"
        Me.GroupName.Size = New System.Drawing.Size(348, 20)
        Me.GroupName.TabIndex = 10
        '
        'GroupListBox
        '
        Me.GroupListBox.CheckOnClick = True
        Me.GroupListBox.Location = New System.Drawing.Point(10, 124)
        Me.GroupListBox.Name = "GroupListBox"
        Me.GroupListBox.Size = New System.Drawing.Size(371, 184)
        Me.GroupListBox.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Grp2)
        Me.GroupBox2.Controls.Add(Me.Grp8)
        Me.GroupBox2.Controls.Add(Me.Grp1)
        Me.GroupBox2.Controls.Add(Me.Grp7)
        Me.GroupBox2.Controls.Add(Me.Grp3)
        Me.GroupBox2.Controls.Add(Me.Grp6)
        Me.GroupBox2.Controls.Add(Me.Grp4)
        Me.GroupBox2.Controls.Add(Me.Grp5)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(371, 105)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Groep nummer"
        '
        'Grp2
        '
        Me.Grp2.AutoSize = True
        Me.Grp2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp2.Location = New System.Drawing.Point(52, 26)
        Me.Grp2.Name = "Grp2"
        Me.Grp2.Size = New System.Drawing.Size(31, 17)
        Me.Grp2.TabIndex = 1
        Me.Grp2.Text = "2"
        Me.Grp2.UseVisualStyleBackColor = True
        '
        'Grp8
        '
        Me.Grp8.AutoSize = True
        Me.Grp8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp8.Location = New System.Drawing.Point(328, 26)
        Me.Grp8.Name = "Grp8"
        Me.Grp8.Size = New System.Drawing.Size(31, 17)
        Me.Grp8.TabIndex = 7
        Me.Grp8.Text = "8"
        Me.Grp8.UseVisualStyleBackColor = True
        '
        'Grp1
        '
        Me.Grp1.AutoSize = True
        Me.Grp1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp1.Checked = True
        Me.Grp1.Location = New System.Drawing.Point(6, 26)
        Me.Grp1.Name = "Grp1"
        Me.Grp1.Size = New System.Drawing.Size(31, 17)
        Me.Grp1.TabIndex = 0
        Me.Grp1.TabStop = True
        Me.Grp1.Text = "1"
        Me.Grp1.UseVisualStyleBackColor = True
        '
        'Grp7
        '
        Me.Grp7.AutoSize = True
        Me.Grp7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp7.Location = New System.Drawing.Point(282, 26)
        Me.Grp7.Name = "Grp7"
        Me.Grp7.Size = New System.Drawing.Size(31, 17)
        Me.Grp7.TabIndex = 7
        Me.Grp7.Text = "7"
        Me.Grp7.UseVisualStyleBackColor = True
        '
        'Grp3
        '
        Me.Grp3.AutoSize = True
        Me.Grp3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp3.Location = New System.Drawing.Point(98, 26)
        Me.Grp3.Name = "Grp3"
        Me.Grp3.Size = New System.Drawing.Size(31, 17)
        Me.Grp3.TabIndex = 2
        Me.Grp3.Text = "3"
        Me.Grp3.UseVisualStyleBackColor = True
        '
        'Grp6
        '
        Me.Grp6.AutoSize = True
        Me.Grp6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp6.Location = New System.Drawing.Point(236, 26)
        Me.Grp6.Name = "Grp6"
        Me.Grp6.Size = New System.Drawing.Size(31, 17)
        Me.Grp6.TabIndex = 6
        Me.Grp6.Text = "6"
        Me.Grp6.UseVisualStyleBackColor = True
        '
        'Grp4
        '
        Me.Grp4.AutoSize = True
        Me.Grp4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp4.Location = New System.Drawing.Point(144, 26)
        Me.Grp4.Name = "Grp4"
        Me.Grp4.Size = New System.Drawing.Size(31, 17)
        Me.Grp4.TabIndex = 3
        Me.Grp4.Text = "4"
        Me.Grp4.UseVisualStyleBackColor = True
        '
        'Grp5
        '
        Me.Grp5.AutoSize = True
        Me.Grp5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Grp5.Location = New System.Drawing.Point(190, 26)
        Me.Grp5.Name = "Grp5"
        Me.Grp5.Size = New System.Drawing.Size(31, 17)
        Me.Grp5.TabIndex = 5
        Me.Grp5.Text = "5"
        Me.Grp5.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(304, 335)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(99, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Location = New System.Drawing.Point(200, 335)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(99, 23)
        Me.CancelBut.TabIndex = 2
        Me.CancelBut.Text = "Annuleren"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ClientGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientGroups"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Client groepen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp8 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp7 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp6 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp5 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp4 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp3 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp2 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupName As System.Windows.Forms.TextBox
    Friend WithEvents GroupListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
End Class
