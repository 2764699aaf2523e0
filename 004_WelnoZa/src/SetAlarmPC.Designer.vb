<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetAlarmPC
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetAlarmPC))
        Me.PCSelectGrid = New System.Windows.Forms.DataGridView()
        Me.SetPC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PCdescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.PCSelectGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PCSelectGrid
        '
        Me.PCSelectGrid.AllowUserToAddRows = False
        Me.PCSelectGrid.AllowUserToDeleteRows = False
        Me.PCSelectGrid.AllowUserToResizeColumns = False
        Me.PCSelectGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PCSelectGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.PCSelectGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PCSelectGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SetPC, Me.PCdescription})
        Me.PCSelectGrid.Location = New System.Drawing.Point(6, 6)
        Me.PCSelectGrid.MultiSelect = False
        Me.PCSelectGrid.Name = "PCSelectGrid"
        Me.PCSelectGrid.RowHeadersVisible = False
        Me.PCSelectGrid.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.PCSelectGrid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.PCSelectGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.PCSelectGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.PCSelectGrid.Size = New System.Drawing.Size(277, 259)
        Me.PCSelectGrid.TabIndex = 6
        '
        'SetPC
        '
        Me.SetPC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.SetPC.HeaderText = "Aktief"
        Me.SetPC.Name = "SetPC"
        Me.SetPC.Width = 40
        '
        'PCdescription
        '
        Me.PCdescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PCdescription.HeaderText = "Omschrijving"
        Me.PCdescription.Name = "PCdescription"
        Me.PCdescription.ReadOnly = True
        Me.PCdescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SetAlarmPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 273)
        Me.Controls.Add(Me.PCSelectGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetAlarmPC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Input Alarm PC"
        Me.TopMost = True
        CType(Me.PCSelectGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PCSelectGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SetPC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PCdescription As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
