<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Video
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Video))
        Me.AxisScreen = New AxAXISMEDIACONTROLLib.AxAxisMediaControl()
        Me.CamNaam = New System.Windows.Forms.Label()
        CType(Me.AxisScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxisScreen
        '
        Me.AxisScreen.Enabled = True
        Me.AxisScreen.Location = New System.Drawing.Point(6, 20)
        Me.AxisScreen.Name = "AxisScreen"
        Me.AxisScreen.OcxState = CType(resources.GetObject("AxisScreen.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxisScreen.Size = New System.Drawing.Size(160, 120)
        Me.AxisScreen.TabIndex = 11
        '
        'CamNaam
        '
        Me.CamNaam.Location = New System.Drawing.Point(4, 3)
        Me.CamNaam.Name = "CamNaam"
        Me.CamNaam.Size = New System.Drawing.Size(163, 13)
        Me.CamNaam.TabIndex = 12
        Me.CamNaam.Text = "Label1"
        Me.CamNaam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Video
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(172, 148)
        Me.ControlBox = False
        Me.Controls.Add(Me.CamNaam)
        Me.Controls.Add(Me.AxisScreen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximumSize = New System.Drawing.Size(172, 148)
        Me.MinimumSize = New System.Drawing.Size(172, 148)
        Me.Name = "Video"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.AxisScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxisScreen As AxAXISMEDIACONTROLLib.AxAxisMediaControl
    Friend WithEvents CamNaam As System.Windows.Forms.Label
End Class
