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
        Me.DirTb = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.NewDir = New System.Windows.Forms.Button()
        Me.DataLocBox = New System.Windows.Forms.GroupBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.RegLabel = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.DataLocBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(441, 7)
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
        Me.Label5.Location = New System.Drawing.Point(21, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Data directory instellen"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.OKButton.Location = New System.Drawing.Point(403, 146)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(102, 31)
        Me.OKButton.TabIndex = 35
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
        'DataLocBox
        '
        Me.DataLocBox.Controls.Add(Me.DirTb)
        Me.DataLocBox.Controls.Add(Me.NewDir)
        Me.DataLocBox.Location = New System.Drawing.Point(8, 86)
        Me.DataLocBox.Name = "DataLocBox"
        Me.DataLocBox.Size = New System.Drawing.Size(497, 54)
        Me.DataLocBox.TabIndex = 39
        Me.DataLocBox.TabStop = False
        Me.DataLocBox.Text = "Database directory"
        '
        'RegLabel
        '
        Me.RegLabel.Location = New System.Drawing.Point(19, 152)
        Me.RegLabel.Name = "RegLabel"
        Me.RegLabel.Size = New System.Drawing.Size(264, 19)
        Me.RegLabel.TabIndex = 40
        Me.RegLabel.Text = "Audio module : "
        '
        'MainAutoRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 187)
        Me.Controls.Add(Me.RegLabel)
        Me.Controls.Add(Me.DataLocBox)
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
        Me.DataLocBox.ResumeLayout(False)
        Me.DataLocBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DirTb As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents NewDir As System.Windows.Forms.Button
    Friend WithEvents DataLocBox As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RegLabel As System.Windows.Forms.Label
End Class
