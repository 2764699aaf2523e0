<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestoreConfig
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
        Me.ConfigCheck = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ClientGroupCheck = New System.Windows.Forms.CheckBox
        Me.PolCheck = New System.Windows.Forms.CheckBox
        Me.IOCheck = New System.Windows.Forms.CheckBox
        Me.ClientCheck = New System.Windows.Forms.CheckBox
        Me.LogCheck = New System.Windows.Forms.CheckBox
        Me.CamCheck = New System.Windows.Forms.CheckBox
        Me.UserCheck = New System.Windows.Forms.CheckBox
        Me.LocatieCheck = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ConfigCheck
        '
        Me.ConfigCheck.AutoSize = True
        Me.ConfigCheck.Checked = True
        Me.ConfigCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ConfigCheck.Location = New System.Drawing.Point(12, 21)
        Me.ConfigCheck.Name = "ConfigCheck"
        Me.ConfigCheck.Size = New System.Drawing.Size(98, 20)
        Me.ConfigCheck.TabIndex = 0
        Me.ConfigCheck.Text = "Configuratie"
        Me.ConfigCheck.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ClientGroupCheck)
        Me.GroupBox1.Controls.Add(Me.PolCheck)
        Me.GroupBox1.Controls.Add(Me.IOCheck)
        Me.GroupBox1.Controls.Add(Me.ClientCheck)
        Me.GroupBox1.Controls.Add(Me.LogCheck)
        Me.GroupBox1.Controls.Add(Me.CamCheck)
        Me.GroupBox1.Controls.Add(Me.UserCheck)
        Me.GroupBox1.Controls.Add(Me.LocatieCheck)
        Me.GroupBox1.Controls.Add(Me.ConfigCheck)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 226)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Welke items wilt herstellen."
        '
        'ClientGroupCheck
        '
        Me.ClientGroupCheck.AutoSize = True
        Me.ClientGroupCheck.Checked = True
        Me.ClientGroupCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ClientGroupCheck.Location = New System.Drawing.Point(12, 64)
        Me.ClientGroupCheck.Name = "ClientGroupCheck"
        Me.ClientGroupCheck.Size = New System.Drawing.Size(116, 20)
        Me.ClientGroupCheck.TabIndex = 8
        Me.ClientGroupCheck.Text = "Client Groepen"
        Me.ClientGroupCheck.UseVisualStyleBackColor = True
        '
        'PolCheck
        '
        Me.PolCheck.AutoSize = True
        Me.PolCheck.Checked = True
        Me.PolCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PolCheck.Location = New System.Drawing.Point(12, 152)
        Me.PolCheck.Name = "PolCheck"
        Me.PolCheck.Size = New System.Drawing.Size(189, 20)
        Me.PolCheck.TabIndex = 7
        Me.PolCheck.Text = "Gebruikers bevoegdheden"
        Me.PolCheck.UseVisualStyleBackColor = True
        '
        'IOCheck
        '
        Me.IOCheck.AutoSize = True
        Me.IOCheck.Checked = True
        Me.IOCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IOCheck.Location = New System.Drawing.Point(12, 108)
        Me.IOCheck.Name = "IOCheck"
        Me.IOCheck.Size = New System.Drawing.Size(93, 20)
        Me.IOCheck.TabIndex = 6
        Me.IOCheck.Text = "I/O Kaarten"
        Me.IOCheck.UseVisualStyleBackColor = True
        '
        'ClientCheck
        '
        Me.ClientCheck.AutoSize = True
        Me.ClientCheck.Checked = True
        Me.ClientCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ClientCheck.Location = New System.Drawing.Point(12, 42)
        Me.ClientCheck.Name = "ClientCheck"
        Me.ClientCheck.Size = New System.Drawing.Size(67, 20)
        Me.ClientCheck.TabIndex = 5
        Me.ClientCheck.Text = "Clients"
        Me.ClientCheck.UseVisualStyleBackColor = True
        '
        'LogCheck
        '
        Me.LogCheck.AutoSize = True
        Me.LogCheck.Checked = True
        Me.LogCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogCheck.Location = New System.Drawing.Point(12, 196)
        Me.LogCheck.Name = "LogCheck"
        Me.LogCheck.Size = New System.Drawing.Size(81, 20)
        Me.LogCheck.TabIndex = 4
        Me.LogCheck.Text = "Logboek"
        Me.LogCheck.UseVisualStyleBackColor = True
        '
        'CamCheck
        '
        Me.CamCheck.AutoSize = True
        Me.CamCheck.Checked = True
        Me.CamCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CamCheck.Location = New System.Drawing.Point(12, 174)
        Me.CamCheck.Name = "CamCheck"
        Me.CamCheck.Size = New System.Drawing.Size(100, 20)
        Me.CamCheck.TabIndex = 3
        Me.CamCheck.Text = "IP Camera's"
        Me.CamCheck.UseVisualStyleBackColor = True
        '
        'UserCheck
        '
        Me.UserCheck.AutoSize = True
        Me.UserCheck.Checked = True
        Me.UserCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UserCheck.Location = New System.Drawing.Point(12, 130)
        Me.UserCheck.Name = "UserCheck"
        Me.UserCheck.Size = New System.Drawing.Size(93, 20)
        Me.UserCheck.TabIndex = 2
        Me.UserCheck.Text = "Gebruikers"
        Me.UserCheck.UseVisualStyleBackColor = True
        '
        'LocatieCheck
        '
        Me.LocatieCheck.AutoSize = True
        Me.LocatieCheck.Checked = True
        Me.LocatieCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LocatieCheck.Location = New System.Drawing.Point(12, 86)
        Me.LocatieCheck.Name = "LocatieCheck"
        Me.LocatieCheck.Size = New System.Drawing.Size(78, 20)
        Me.LocatieCheck.TabIndex = 1
        Me.LocatieCheck.Text = "Locaties"
        Me.LocatieCheck.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(146, 243)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(70, 243)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Annuleren"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RestoreConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(231, 274)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestoreConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Herstel keuze"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ConfigCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ClientCheck As System.Windows.Forms.CheckBox
    Friend WithEvents LogCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CamCheck As System.Windows.Forms.CheckBox
    Friend WithEvents UserCheck As System.Windows.Forms.CheckBox
    Friend WithEvents LocatieCheck As System.Windows.Forms.CheckBox
    Friend WithEvents IOCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PolCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ClientGroupCheck As System.Windows.Forms.CheckBox
End Class
