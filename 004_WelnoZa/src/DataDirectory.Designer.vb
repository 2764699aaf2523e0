<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataDirectory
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
        Me.DataLocBox = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DirTb = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.NewDir = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DataLocBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataLocBox
        '
        Me.DataLocBox.Controls.Add(Me.Button1)
        Me.DataLocBox.Controls.Add(Me.DirTb)
        Me.DataLocBox.Controls.Add(Me.OKButton)
        Me.DataLocBox.Controls.Add(Me.NewDir)
        Me.DataLocBox.Location = New System.Drawing.Point(9, 5)
        Me.DataLocBox.Name = "DataLocBox"
        Me.DataLocBox.Size = New System.Drawing.Size(497, 95)
        Me.DataLocBox.TabIndex = 40
        Me.DataLocBox.TabStop = False
        Me.DataLocBox.Text = "Database directory"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(273, 54)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 29)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "Annuleren"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DirTb
        '
        Me.DirTb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirTb.Location = New System.Drawing.Point(10, 19)
        Me.DirTb.Name = "DirTb"
        Me.DirTb.ReadOnly = True
        Me.DirTb.Size = New System.Drawing.Size(437, 22)
        Me.DirTb.TabIndex = 36
        Me.DirTb.WordWrap = False
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(381, 54)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(102, 29)
        Me.OKButton.TabIndex = 41
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'NewDir
        '
        Me.NewDir.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.NewDir.Location = New System.Drawing.Point(450, 18)
        Me.NewDir.Margin = New System.Windows.Forms.Padding(0)
        Me.NewDir.Name = "NewDir"
        Me.NewDir.Size = New System.Drawing.Size(33, 22)
        Me.NewDir.TabIndex = 32
        Me.NewDir.Text = ChrW(&HF0A0) & ChrW(&HF0A0) & ChrW(&HF0A0)
        Me.NewDir.UseVisualStyleBackColor = True
        '
        'DataDirectory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 109)
        Me.Controls.Add(Me.DataLocBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DataDirectory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database directory"
        Me.DataLocBox.ResumeLayout(False)
        Me.DataLocBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataLocBox As System.Windows.Forms.GroupBox
    Friend WithEvents DirTb As System.Windows.Forms.TextBox
    Friend WithEvents NewDir As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
