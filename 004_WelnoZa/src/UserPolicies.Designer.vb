<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserPolicies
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserPolicies))
        Me.RadioAdmin = New System.Windows.Forms.RadioButton()
        Me.RadioManager = New System.Windows.Forms.RadioButton()
        Me.RadioUser = New System.Windows.Forms.RadioButton()
        Me.PolicyGrid = New System.Windows.Forms.DataGridView()
        Me.CheckAutoLogoff = New System.Windows.Forms.CheckBox()
        Me.AutoLogOffTime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FunctionID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Active = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Functie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.PolicyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioAdmin
        '
        Me.RadioAdmin.AutoSize = True
        Me.RadioAdmin.Checked = True
        Me.RadioAdmin.ForeColor = System.Drawing.Color.Black
        Me.RadioAdmin.Location = New System.Drawing.Point(12, 6)
        Me.RadioAdmin.Name = "RadioAdmin"
        Me.RadioAdmin.Size = New System.Drawing.Size(85, 17)
        Me.RadioAdmin.TabIndex = 2
        Me.RadioAdmin.TabStop = True
        Me.RadioAdmin.Text = "Administrator"
        Me.RadioAdmin.UseVisualStyleBackColor = True
        '
        'RadioManager
        '
        Me.RadioManager.AutoSize = True
        Me.RadioManager.ForeColor = System.Drawing.Color.Black
        Me.RadioManager.Location = New System.Drawing.Point(12, 23)
        Me.RadioManager.Name = "RadioManager"
        Me.RadioManager.Size = New System.Drawing.Size(74, 17)
        Me.RadioManager.TabIndex = 3
        Me.RadioManager.Text = "Beheerder"
        Me.RadioManager.UseVisualStyleBackColor = True
        '
        'RadioUser
        '
        Me.RadioUser.AutoSize = True
        Me.RadioUser.ForeColor = System.Drawing.Color.Black
        Me.RadioUser.Location = New System.Drawing.Point(12, 40)
        Me.RadioUser.Name = "RadioUser"
        Me.RadioUser.Size = New System.Drawing.Size(71, 17)
        Me.RadioUser.TabIndex = 4
        Me.RadioUser.Text = "Gebruiker"
        Me.RadioUser.UseVisualStyleBackColor = True
        '
        'PolicyGrid
        '
        Me.PolicyGrid.AllowUserToAddRows = False
        Me.PolicyGrid.AllowUserToDeleteRows = False
        Me.PolicyGrid.AllowUserToResizeColumns = False
        Me.PolicyGrid.AllowUserToResizeRows = False
        Me.PolicyGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PolicyGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FunctionID, Me.Active, Me.Functie})
        Me.PolicyGrid.Location = New System.Drawing.Point(12, 66)
        Me.PolicyGrid.MultiSelect = False
        Me.PolicyGrid.Name = "PolicyGrid"
        Me.PolicyGrid.RowHeadersVisible = False
        Me.PolicyGrid.Size = New System.Drawing.Size(282, 275)
        Me.PolicyGrid.TabIndex = 5
        '
        'CheckAutoLogoff
        '
        Me.CheckAutoLogoff.AutoSize = True
        Me.CheckAutoLogoff.Checked = True
        Me.CheckAutoLogoff.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckAutoLogoff.Location = New System.Drawing.Point(6, 12)
        Me.CheckAutoLogoff.Name = "CheckAutoLogoff"
        Me.CheckAutoLogoff.Size = New System.Drawing.Size(130, 17)
        Me.CheckAutoLogoff.TabIndex = 6
        Me.CheckAutoLogoff.Text = "Automatisch afmelden"
        Me.CheckAutoLogoff.UseVisualStyleBackColor = True
        '
        'AutoLogOffTime
        '
        Me.AutoLogOffTime.AcceptsReturn = True
        Me.AutoLogOffTime.Location = New System.Drawing.Point(6, 34)
        Me.AutoLogOffTime.MaxLength = 4
        Me.AutoLogOffTime.Name = "AutoLogOffTime"
        Me.AutoLogOffTime.Size = New System.Drawing.Size(39, 20)
        Me.AutoLogOffTime.TabIndex = 7
        Me.AutoLogOffTime.Text = "120"
        Me.AutoLogOffTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Sec."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckAutoLogoff)
        Me.GroupBox1.Controls.Add(Me.AutoLogOffTime)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(151, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(143, 61)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'FunctionID
        '
        Me.FunctionID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FunctionID.HeaderText = "FunctionID"
        Me.FunctionID.Name = "FunctionID"
        Me.FunctionID.ReadOnly = True
        Me.FunctionID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FunctionID.Visible = False
        Me.FunctionID.Width = 65
        '
        'Active
        '
        Me.Active.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Active.HeaderText = "Aktief"
        Me.Active.Name = "Active"
        Me.Active.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Active.Width = 40
        '
        'Functie
        '
        Me.Functie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Functie.HeaderText = "Omschrijving"
        Me.Functie.Name = "Functie"
        Me.Functie.ReadOnly = True
        Me.Functie.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Functie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UserPolicies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(307, 355)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PolicyGrid)
        Me.Controls.Add(Me.RadioUser)
        Me.Controls.Add(Me.RadioManager)
        Me.Controls.Add(Me.RadioAdmin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(313, 380)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(313, 380)
        Me.Name = "UserPolicies"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Machtigingen"
        Me.TopMost = True
        CType(Me.PolicyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioAdmin As System.Windows.Forms.RadioButton
    Friend WithEvents RadioManager As System.Windows.Forms.RadioButton
    Friend WithEvents RadioUser As System.Windows.Forms.RadioButton
    Friend WithEvents PolicyGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CheckAutoLogoff As System.Windows.Forms.CheckBox
    Friend WithEvents AutoLogOffTime As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FunctionID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Active As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Functie As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
