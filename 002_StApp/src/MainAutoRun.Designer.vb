<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainAutoRun
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainAutoRun))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CDcodeTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RequestCode = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UpgradeTextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UpgradeButton = New System.Windows.Forms.Button()
        Me.DirTb = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.AutoStart = New System.Windows.Forms.CheckBox()
        Me.NewDir = New System.Windows.Forms.Button()
        Me.ActivateBox = New System.Windows.Forms.GroupBox()
        Me.UpGradeBox = New System.Windows.Forms.GroupBox()
        Me.DataLocBox = New System.Windows.Forms.GroupBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ActivateBox.SuspendLayout()
        Me.UpGradeBox.SuspendLayout()
        Me.DataLocBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(425, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(-3, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 77)
        Me.Panel1.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(353, 40)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Neem contact op met uw leverancier om de" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "software te activeren." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CDcodeTxt
        '
        Me.CDcodeTxt.BackColor = System.Drawing.Color.White
        Me.CDcodeTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CDcodeTxt.Location = New System.Drawing.Point(77, 28)
        Me.CDcodeTxt.Name = "CDcodeTxt"
        Me.CDcodeTxt.ReadOnly = True
        Me.CDcodeTxt.Size = New System.Drawing.Size(319, 22)
        Me.CDcodeTxt.TabIndex = 14
        Me.CDcodeTxt.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(74, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Serienummer:"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(77, 104)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(62, 22)
        Me.TextBox2.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Activatiecode:"
        '
        'RequestCode
        '
        Me.RequestCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RequestCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RequestCode.Location = New System.Drawing.Point(77, 65)
        Me.RequestCode.Name = "RequestCode"
        Me.RequestCode.ReadOnly = True
        Me.RequestCode.Size = New System.Drawing.Size(319, 22)
        Me.RequestCode.TabIndex = 15
        Me.RequestCode.TabStop = False
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(141, 104)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(62, 22)
        Me.TextBox3.TabIndex = 17
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(205, 104)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(62, 22)
        Me.TextBox4.TabIndex = 18
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(408, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 100)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "Activeren"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(269, 104)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(62, 22)
        Me.TextBox5.TabIndex = 19
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(333, 104)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(62, 22)
        Me.TextBox6.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Controlecode:"
        '
        'UpgradeTextBox
        '
        Me.UpgradeTextBox.Location = New System.Drawing.Point(77, 19)
        Me.UpgradeTextBox.Multiline = True
        Me.UpgradeTextBox.Name = "UpgradeTextBox"
        Me.UpgradeTextBox.Size = New System.Drawing.Size(328, 66)
        Me.UpgradeTextBox.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Upgradecode:"
        '
        'UpgradeButton
        '
        Me.UpgradeButton.Enabled = False
        Me.UpgradeButton.Location = New System.Drawing.Point(408, 19)
        Me.UpgradeButton.Name = "UpgradeButton"
        Me.UpgradeButton.Size = New System.Drawing.Size(75, 66)
        Me.UpgradeButton.TabIndex = 30
        Me.UpgradeButton.Text = "Upgrade"
        Me.UpgradeButton.UseVisualStyleBackColor = True
        '
        'DirTb
        '
        Me.DirTb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirTb.Location = New System.Drawing.Point(12, 19)
        Me.DirTb.Name = "DirTb"
        Me.DirTb.ReadOnly = True
        Me.DirTb.Size = New System.Drawing.Size(435, 22)
        Me.DirTb.TabIndex = 36
        Me.DirTb.WordWrap = False
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(405, 414)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(102, 39)
        Me.OKButton.TabIndex = 35
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'AutoStart
        '
        Me.AutoStart.AutoSize = True
        Me.AutoStart.Checked = True
        Me.AutoStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoStart.Location = New System.Drawing.Point(10, 426)
        Me.AutoStart.Name = "AutoStart"
        Me.AutoStart.Size = New System.Drawing.Size(161, 17)
        Me.AutoStart.TabIndex = 34
        Me.AutoStart.Text = "HWC services direct starten."
        Me.AutoStart.UseVisualStyleBackColor = True
        '
        'NewDir
        '
        Me.NewDir.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.NewDir.Location = New System.Drawing.Point(450, 18)
        Me.NewDir.Margin = New System.Windows.Forms.Padding(0)
        Me.NewDir.Name = "NewDir"
        Me.NewDir.Size = New System.Drawing.Size(33, 22)
        Me.NewDir.TabIndex = 32
        Me.NewDir.Text = Global.Microsoft.VisualBasic.ChrW(61600) & Global.Microsoft.VisualBasic.ChrW(61600) & Global.Microsoft.VisualBasic.ChrW(61600)
        Me.NewDir.UseVisualStyleBackColor = True
        '
        'ActivateBox
        '
        Me.ActivateBox.Controls.Add(Me.CDcodeTxt)
        Me.ActivateBox.Controls.Add(Me.RequestCode)
        Me.ActivateBox.Controls.Add(Me.TextBox2)
        Me.ActivateBox.Controls.Add(Me.Label1)
        Me.ActivateBox.Controls.Add(Me.TextBox6)
        Me.ActivateBox.Controls.Add(Me.TextBox5)
        Me.ActivateBox.Controls.Add(Me.Button2)
        Me.ActivateBox.Controls.Add(Me.TextBox4)
        Me.ActivateBox.Controls.Add(Me.TextBox3)
        Me.ActivateBox.Controls.Add(Me.Label3)
        Me.ActivateBox.Controls.Add(Me.Label2)
        Me.ActivateBox.Controls.Add(Me.Label4)
        Me.ActivateBox.Location = New System.Drawing.Point(10, 84)
        Me.ActivateBox.Name = "ActivateBox"
        Me.ActivateBox.Size = New System.Drawing.Size(497, 154)
        Me.ActivateBox.TabIndex = 37
        Me.ActivateBox.TabStop = False
        Me.ActivateBox.Text = "Activeren"
        '
        'UpGradeBox
        '
        Me.UpGradeBox.Controls.Add(Me.UpgradeTextBox)
        Me.UpGradeBox.Controls.Add(Me.Label6)
        Me.UpGradeBox.Controls.Add(Me.UpgradeButton)
        Me.UpGradeBox.Location = New System.Drawing.Point(10, 244)
        Me.UpGradeBox.Name = "UpGradeBox"
        Me.UpGradeBox.Size = New System.Drawing.Size(497, 104)
        Me.UpGradeBox.TabIndex = 38
        Me.UpGradeBox.TabStop = False
        Me.UpGradeBox.Text = "Upgrade code"
        '
        'DataLocBox
        '
        Me.DataLocBox.Controls.Add(Me.DirTb)
        Me.DataLocBox.Controls.Add(Me.NewDir)
        Me.DataLocBox.Location = New System.Drawing.Point(10, 354)
        Me.DataLocBox.Name = "DataLocBox"
        Me.DataLocBox.Size = New System.Drawing.Size(497, 54)
        Me.DataLocBox.TabIndex = 39
        Me.DataLocBox.TabStop = False
        Me.DataLocBox.Text = "Database directory"
        '
        'MainAutoRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 463)
        Me.Controls.Add(Me.DataLocBox)
        Me.Controls.Add(Me.UpGradeBox)
        Me.Controls.Add(Me.ActivateBox)
        Me.Controls.Add(Me.AutoStart)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainAutoRun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programma initialiseren"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ActivateBox.ResumeLayout(False)
        Me.ActivateBox.PerformLayout()
        Me.UpGradeBox.ResumeLayout(False)
        Me.UpGradeBox.PerformLayout()
        Me.DataLocBox.ResumeLayout(False)
        Me.DataLocBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CDcodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RequestCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UpgradeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents UpgradeButton As System.Windows.Forms.Button
    Friend WithEvents DirTb As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents AutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents NewDir As System.Windows.Forms.Button
    Friend WithEvents ActivateBox As System.Windows.Forms.GroupBox
    Friend WithEvents UpGradeBox As System.Windows.Forms.GroupBox
    Friend WithEvents DataLocBox As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
