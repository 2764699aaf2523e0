<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuStripLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenustripSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStripExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.InfoStripButton = New System.Windows.Forms.ToolStripButton()
        Me.LicenseStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UpgradeStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserGroups = New System.Windows.Forms.ToolStripButton()
        Me.DestinationDir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackupButton = New System.Windows.Forms.ToolStripButton()
        Me.RestoreButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClientGroupButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UserTxt = New System.Windows.Forms.Label()
        Me.Tabbladen = New System.Windows.Forms.TabControl()
        Me.TabLocaties = New System.Windows.Forms.TabPage()
        Me.DataGrid = New System.Windows.Forms.DataGridView()
        Me.LocNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabClients = New System.Windows.Forms.TabPage()
        Me.PCConfig = New System.Windows.Forms.DataGridView()
        Me.PCDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PCIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PCData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PCAudio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModeSelect = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabIO = New System.Windows.Forms.TabPage()
        Me.IOGrid = New System.Windows.Forms.DataGridView()
        Me.IOActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IOID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IODescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IOAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InputGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.InputNr = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.InputAlarmText = New System.Windows.Forms.TextBox()
        Me.AlarmPCButton = New System.Windows.Forms.Button()
        Me.OutputGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OutputNr = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OutputName = New System.Windows.Forms.TextBox()
        Me.ExplorerButton = New System.Windows.Forms.Button()
        Me.TabCamera = New System.Windows.Forms.TabPage()
        Me.CamGrid = New System.Windows.Forms.DataGridView()
        Me.CamName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CamAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabGebruikers = New System.Windows.Forms.TabPage()
        Me.UserGrid = New System.Windows.Forms.DataGridView()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FullName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Password = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lic1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Lic2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Lic3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabLog = New System.Windows.Forms.TabPage()
        Me.LogGrid = New System.Windows.Forms.DataGridView()
        Me.LogDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LogText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LogLocatie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LogUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckDays1 = New System.Windows.Forms.RadioButton()
        Me.CheckDays8 = New System.Windows.Forms.RadioButton()
        Me.CheckDays30 = New System.Windows.Forms.RadioButton()
        Me.CheckDaysNolimit = New System.Windows.Forms.RadioButton()
        Me.DeleteLog = New System.Windows.Forms.Button()
        Me.SaveLog = New System.Windows.Forms.Button()
        Me.PrintLog = New System.Windows.Forms.Button()
        Me.TabServer = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataServerPort = New System.Windows.Forms.TextBox()
        Me.DataServerStart = New System.Windows.Forms.Button()
        Me.DataServerAbort = New System.Windows.Forms.Button()
        Me.Server1 = New Dart.Sockets.Server()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.LogOffTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Tabbladen.SuspendLayout()
        Me.TabLocaties.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabClients.SuspendLayout()
        CType(Me.PCConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabIO.SuspendLayout()
        CType(Me.IOGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputGroupBox.SuspendLayout()
        Me.OutputGroupBox.SuspendLayout()
        Me.TabCamera.SuspendLayout()
        CType(Me.CamGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGebruikers.SuspendLayout()
        CType(Me.UserGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLog.SuspendLayout()
        CType(Me.LogGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuStripLogout, Me.MenustripSync, Me.MenuStripExit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuStripLogout
        '
        Me.MenuStripLogout.Enabled = False
        Me.MenuStripLogout.Name = "MenuStripLogout"
        Me.MenuStripLogout.Size = New System.Drawing.Size(68, 20)
        Me.MenuStripLogout.Text = "Afmelden"
        '
        'MenustripSync
        '
        Me.MenustripSync.Enabled = False
        Me.MenustripSync.Name = "MenustripSync"
        Me.MenustripSync.Size = New System.Drawing.Size(98, 20)
        Me.MenustripSync.Text = "Synchroniseren"
        '
        'MenuStripExit
        '
        Me.MenuStripExit.Name = "MenuStripExit"
        Me.MenuStripExit.Size = New System.Drawing.Size(66, 20)
        Me.MenuStripExit.Text = "Afsluiten"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Enabled = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoStripButton, Me.LicenseStripButton, Me.UpgradeStripButton, Me.ToolStripSeparator1, Me.UserGroups, Me.DestinationDir, Me.ToolStripSeparator2, Me.BackupButton, Me.RestoreButton, Me.ToolStripSeparator3, Me.ClientGroupButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'InfoStripButton
        '
        Me.InfoStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.InfoStripButton.Name = "InfoStripButton"
        Me.InfoStripButton.Size = New System.Drawing.Size(32, 22)
        Me.InfoStripButton.Text = "Info"
        '
        'LicenseStripButton
        '
        Me.LicenseStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LicenseStripButton.Name = "LicenseStripButton"
        Me.LicenseStripButton.Size = New System.Drawing.Size(51, 22)
        Me.LicenseStripButton.Text = "Licentie"
        '
        'UpgradeStripButton
        '
        Me.UpgradeStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UpgradeStripButton.Name = "UpgradeStripButton"
        Me.UpgradeStripButton.Size = New System.Drawing.Size(79, 22)
        Me.UpgradeStripButton.Text = "Opwaarderen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'UserGroups
        '
        Me.UserGroups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UserGroups.Name = "UserGroups"
        Me.UserGroups.Size = New System.Drawing.Size(85, 22)
        Me.UserGroups.Text = "Machtigingen"
        '
        'DestinationDir
        '
        Me.DestinationDir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DestinationDir.Name = "DestinationDir"
        Me.DestinationDir.Size = New System.Drawing.Size(61, 22)
        Me.DestinationDir.Text = "Datamap"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BackupButton
        '
        Me.BackupButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(48, 22)
        Me.BackupButton.Text = "Backup"
        '
        'RestoreButton
        '
        Me.RestoreButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RestoreButton.Name = "RestoreButton"
        Me.RestoreButton.Size = New System.Drawing.Size(65, 22)
        Me.RestoreButton.Text = "Herstellen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ClientGroupButton
        '
        Me.ClientGroupButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ClientGroupButton.Name = "ClientGroupButton"
        Me.ClientGroupButton.Size = New System.Drawing.Size(84, 22)
        Me.ClientGroupButton.Text = "Clientgroepen"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(600, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Gebruiker:"
        Me.Label1.Visible = False
        '
        'UserTxt
        '
        Me.UserTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserTxt.AutoSize = True
        Me.UserTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserTxt.Location = New System.Drawing.Point(679, 5)
        Me.UserTxt.Name = "UserTxt"
        Me.UserTxt.Size = New System.Drawing.Size(0, 13)
        Me.UserTxt.TabIndex = 3
        Me.UserTxt.Visible = False
        '
        'Tabbladen
        '
        Me.Tabbladen.Controls.Add(Me.TabLocaties)
        Me.Tabbladen.Controls.Add(Me.TabClients)
        Me.Tabbladen.Controls.Add(Me.TabIO)
        Me.Tabbladen.Controls.Add(Me.TabCamera)
        Me.Tabbladen.Controls.Add(Me.TabGebruikers)
        Me.Tabbladen.Controls.Add(Me.TabLog)
        Me.Tabbladen.Controls.Add(Me.TabServer)
        Me.Tabbladen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabbladen.Enabled = False
        Me.Tabbladen.Location = New System.Drawing.Point(0, 49)
        Me.Tabbladen.Name = "Tabbladen"
        Me.Tabbladen.SelectedIndex = 0
        Me.Tabbladen.Size = New System.Drawing.Size(800, 511)
        Me.Tabbladen.TabIndex = 4
        '
        'TabLocaties
        '
        Me.TabLocaties.Controls.Add(Me.DataGrid)
        Me.TabLocaties.Location = New System.Drawing.Point(4, 22)
        Me.TabLocaties.Name = "TabLocaties"
        Me.TabLocaties.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLocaties.Size = New System.Drawing.Size(792, 485)
        Me.TabLocaties.TabIndex = 0
        Me.TabLocaties.Text = "Locaties"
        Me.TabLocaties.UseVisualStyleBackColor = True
        '
        'DataGrid
        '
        Me.DataGrid.AllowUserToAddRows = False
        Me.DataGrid.AllowUserToDeleteRows = False
        Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LocNr, Me.LocDescription})
        Me.DataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid.Location = New System.Drawing.Point(3, 3)
        Me.DataGrid.MultiSelect = False
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.RowHeadersVisible = False
        Me.DataGrid.Size = New System.Drawing.Size(786, 479)
        Me.DataGrid.TabIndex = 0
        '
        'LocNr
        '
        Me.LocNr.HeaderText = "Nr"
        Me.LocNr.Name = "LocNr"
        Me.LocNr.ReadOnly = True
        Me.LocNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LocNr.Width = 40
        '
        'LocDescription
        '
        Me.LocDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LocDescription.HeaderText = "Omschrijving"
        Me.LocDescription.Name = "LocDescription"
        Me.LocDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabClients
        '
        Me.TabClients.Controls.Add(Me.PCConfig)
        Me.TabClients.Location = New System.Drawing.Point(4, 22)
        Me.TabClients.Name = "TabClients"
        Me.TabClients.Padding = New System.Windows.Forms.Padding(3)
        Me.TabClients.Size = New System.Drawing.Size(792, 485)
        Me.TabClients.TabIndex = 1
        Me.TabClients.Text = "Clients"
        Me.TabClients.UseVisualStyleBackColor = True
        '
        'PCConfig
        '
        Me.PCConfig.AllowUserToAddRows = False
        Me.PCConfig.AllowUserToDeleteRows = False
        Me.PCConfig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PCConfig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PCDescription, Me.PCIP, Me.PCData, Me.PCAudio, Me.ModeSelect})
        Me.PCConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCConfig.Location = New System.Drawing.Point(3, 3)
        Me.PCConfig.MultiSelect = False
        Me.PCConfig.Name = "PCConfig"
        Me.PCConfig.RowHeadersVisible = False
        Me.PCConfig.Size = New System.Drawing.Size(786, 479)
        Me.PCConfig.TabIndex = 0
        '
        'PCDescription
        '
        Me.PCDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PCDescription.HeaderText = "Omschrijving"
        Me.PCDescription.Name = "PCDescription"
        Me.PCDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PCIP
        '
        Me.PCIP.HeaderText = "IP-adres"
        Me.PCIP.Name = "PCIP"
        Me.PCIP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PCIP.Width = 120
        '
        'PCData
        '
        Me.PCData.HeaderText = "Datapoort"
        Me.PCData.Name = "PCData"
        Me.PCData.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PCData.Width = 80
        '
        'PCAudio
        '
        Me.PCAudio.HeaderText = "Audiopoort"
        Me.PCAudio.Name = "PCAudio"
        Me.PCAudio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PCAudio.Width = 80
        '
        'ModeSelect
        '
        Me.ModeSelect.HeaderText = "Verbinding"
        Me.ModeSelect.Items.AddRange(New Object() {"LAN", "GSM"})
        Me.ModeSelect.Name = "ModeSelect"
        Me.ModeSelect.Width = 80
        '
        'TabIO
        '
        Me.TabIO.Controls.Add(Me.IOGrid)
        Me.TabIO.Controls.Add(Me.InputGroupBox)
        Me.TabIO.Controls.Add(Me.OutputGroupBox)
        Me.TabIO.Controls.Add(Me.ExplorerButton)
        Me.TabIO.Location = New System.Drawing.Point(4, 22)
        Me.TabIO.Name = "TabIO"
        Me.TabIO.Padding = New System.Windows.Forms.Padding(3)
        Me.TabIO.Size = New System.Drawing.Size(792, 485)
        Me.TabIO.TabIndex = 2
        Me.TabIO.Text = "IO-kaarten"
        Me.TabIO.UseVisualStyleBackColor = True
        '
        'IOGrid
        '
        Me.IOGrid.AllowUserToAddRows = False
        Me.IOGrid.AllowUserToDeleteRows = False
        Me.IOGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IOGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.IOGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IOActive, Me.IOID, Me.IODescription, Me.IOAddress})
        Me.IOGrid.Location = New System.Drawing.Point(6, 6)
        Me.IOGrid.MultiSelect = False
        Me.IOGrid.Name = "IOGrid"
        Me.IOGrid.RowHeadersVisible = False
        Me.IOGrid.Size = New System.Drawing.Size(520, 473)
        Me.IOGrid.TabIndex = 0
        '
        'IOActive
        '
        Me.IOActive.HeaderText = "Aktief"
        Me.IOActive.Name = "IOActive"
        Me.IOActive.Width = 40
        '
        'IOID
        '
        Me.IOID.HeaderText = "ID"
        Me.IOID.Name = "IOID"
        Me.IOID.ReadOnly = True
        Me.IOID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.IOID.Width = 120
        '
        'IODescription
        '
        Me.IODescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.IODescription.HeaderText = "Omschrijving"
        Me.IODescription.Name = "IODescription"
        Me.IODescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IOAddress
        '
        Me.IOAddress.HeaderText = "Adres"
        Me.IOAddress.Name = "IOAddress"
        Me.IOAddress.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.IOAddress.Width = 120
        '
        'InputGroupBox
        '
        Me.InputGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputGroupBox.Controls.Add(Me.Label2)
        Me.InputGroupBox.Controls.Add(Me.InputNr)
        Me.InputGroupBox.Controls.Add(Me.Label3)
        Me.InputGroupBox.Controls.Add(Me.InputAlarmText)
        Me.InputGroupBox.Controls.Add(Me.AlarmPCButton)
        Me.InputGroupBox.Location = New System.Drawing.Point(532, 6)
        Me.InputGroupBox.Name = "InputGroupBox"
        Me.InputGroupBox.Size = New System.Drawing.Size(254, 130)
        Me.InputGroupBox.TabIndex = 1
        Me.InputGroupBox.TabStop = False
        Me.InputGroupBox.Text = "Ingangen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ingang"
        '
        'InputNr
        '
        Me.InputNr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InputNr.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.InputNr.Location = New System.Drawing.Point(80, 19)
        Me.InputNr.Name = "InputNr"
        Me.InputNr.Size = New System.Drawing.Size(50, 21)
        Me.InputNr.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Alarmtekst"
        '
        'InputAlarmText
        '
        Me.InputAlarmText.Location = New System.Drawing.Point(80, 49)
        Me.InputAlarmText.Name = "InputAlarmText"
        Me.InputAlarmText.Size = New System.Drawing.Size(164, 20)
        Me.InputAlarmText.TabIndex = 3
        '
        'AlarmPCButton
        '
        Me.AlarmPCButton.Location = New System.Drawing.Point(80, 80)
        Me.AlarmPCButton.Name = "AlarmPCButton"
        Me.AlarmPCButton.Size = New System.Drawing.Size(164, 23)
        Me.AlarmPCButton.TabIndex = 4
        Me.AlarmPCButton.Text = "Alarm PC's"
        Me.AlarmPCButton.UseVisualStyleBackColor = True
        '
        'OutputGroupBox
        '
        Me.OutputGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputGroupBox.Controls.Add(Me.Label4)
        Me.OutputGroupBox.Controls.Add(Me.OutputNr)
        Me.OutputGroupBox.Controls.Add(Me.Label5)
        Me.OutputGroupBox.Controls.Add(Me.OutputName)
        Me.OutputGroupBox.Location = New System.Drawing.Point(532, 142)
        Me.OutputGroupBox.Name = "OutputGroupBox"
        Me.OutputGroupBox.Size = New System.Drawing.Size(254, 85)
        Me.OutputGroupBox.TabIndex = 2
        Me.OutputGroupBox.TabStop = False
        Me.OutputGroupBox.Text = "Uitgangen"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Uitgang"
        '
        'OutputNr
        '
        Me.OutputNr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OutputNr.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.OutputNr.Location = New System.Drawing.Point(80, 19)
        Me.OutputNr.Name = "OutputNr"
        Me.OutputNr.Size = New System.Drawing.Size(50, 21)
        Me.OutputNr.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Naam"
        '
        'OutputName
        '
        Me.OutputName.Location = New System.Drawing.Point(80, 49)
        Me.OutputName.Name = "OutputName"
        Me.OutputName.Size = New System.Drawing.Size(164, 20)
        Me.OutputName.TabIndex = 3
        '
        'ExplorerButton
        '
        Me.ExplorerButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExplorerButton.Location = New System.Drawing.Point(612, 237)
        Me.ExplorerButton.Name = "ExplorerButton"
        Me.ExplorerButton.Size = New System.Drawing.Size(164, 23)
        Me.ExplorerButton.TabIndex = 3
        Me.ExplorerButton.Text = "Webpagina IO-kaart"
        Me.ExplorerButton.UseVisualStyleBackColor = True
        '
        'TabCamera
        '
        Me.TabCamera.Controls.Add(Me.CamGrid)
        Me.TabCamera.Location = New System.Drawing.Point(4, 22)
        Me.TabCamera.Name = "TabCamera"
        Me.TabCamera.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCamera.Size = New System.Drawing.Size(792, 485)
        Me.TabCamera.TabIndex = 3
        Me.TabCamera.Text = "Camera's"
        Me.TabCamera.UseVisualStyleBackColor = True
        '
        'CamGrid
        '
        Me.CamGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CamGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CamName, Me.CamAddress})
        Me.CamGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CamGrid.Location = New System.Drawing.Point(3, 3)
        Me.CamGrid.MultiSelect = False
        Me.CamGrid.Name = "CamGrid"
        Me.CamGrid.RowHeadersVisible = False
        Me.CamGrid.Size = New System.Drawing.Size(786, 479)
        Me.CamGrid.TabIndex = 0
        '
        'CamName
        '
        Me.CamName.HeaderText = "Camera"
        Me.CamName.Name = "CamName"
        Me.CamName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CamName.Width = 200
        '
        'CamAddress
        '
        Me.CamAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CamAddress.HeaderText = "Stream adres"
        Me.CamAddress.Name = "CamAddress"
        Me.CamAddress.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabGebruikers
        '
        Me.TabGebruikers.Controls.Add(Me.UserGrid)
        Me.TabGebruikers.Location = New System.Drawing.Point(4, 22)
        Me.TabGebruikers.Name = "TabGebruikers"
        Me.TabGebruikers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGebruikers.Size = New System.Drawing.Size(792, 485)
        Me.TabGebruikers.TabIndex = 4
        Me.TabGebruikers.Text = "Gebruikers"
        Me.TabGebruikers.UseVisualStyleBackColor = True
        '
        'UserGrid
        '
        Me.UserGrid.AllowUserToAddRows = False
        Me.UserGrid.AllowUserToDeleteRows = False
        Me.UserGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.UserGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserName, Me.FullName, Me.UserActive, Me.Password, Me.Lic1, Me.Lic2, Me.Lic3})
        Me.UserGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserGrid.Location = New System.Drawing.Point(3, 3)
        Me.UserGrid.MultiSelect = False
        Me.UserGrid.Name = "UserGrid"
        Me.UserGrid.RowHeadersVisible = False
        Me.UserGrid.Size = New System.Drawing.Size(786, 479)
        Me.UserGrid.TabIndex = 0
        '
        'UserName
        '
        Me.UserName.HeaderText = "Gebruikersnaam"
        Me.UserName.Name = "UserName"
        Me.UserName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UserName.Width = 120
        '
        'FullName
        '
        Me.FullName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FullName.HeaderText = "Volledige naam"
        Me.FullName.Name = "FullName"
        Me.FullName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UserActive
        '
        Me.UserActive.HeaderText = "Aktief"
        Me.UserActive.Name = "UserActive"
        Me.UserActive.Width = 40
        '
        'Password
        '
        Me.Password.HeaderText = "Wachtwoord"
        Me.Password.Name = "Password"
        Me.Password.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Password.Width = 100
        '
        'Lic1
        '
        Me.Lic1.HeaderText = "Administrator"
        Me.Lic1.Name = "Lic1"
        Me.Lic1.Width = 70
        '
        'Lic2
        '
        Me.Lic2.HeaderText = "Beheerder"
        Me.Lic2.Name = "Lic2"
        Me.Lic2.Width = 70
        '
        'Lic3
        '
        Me.Lic3.HeaderText = "Gebruiker"
        Me.Lic3.Name = "Lic3"
        Me.Lic3.Width = 70
        '
        'TabLog
        '
        Me.TabLog.Controls.Add(Me.LogGrid)
        Me.TabLog.Controls.Add(Me.CheckDays1)
        Me.TabLog.Controls.Add(Me.CheckDays8)
        Me.TabLog.Controls.Add(Me.CheckDays30)
        Me.TabLog.Controls.Add(Me.CheckDaysNolimit)
        Me.TabLog.Controls.Add(Me.DeleteLog)
        Me.TabLog.Controls.Add(Me.SaveLog)
        Me.TabLog.Controls.Add(Me.PrintLog)
        Me.TabLog.Location = New System.Drawing.Point(4, 22)
        Me.TabLog.Name = "TabLog"
        Me.TabLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLog.Size = New System.Drawing.Size(792, 485)
        Me.TabLog.TabIndex = 5
        Me.TabLog.Text = "Logboek"
        Me.TabLog.UseVisualStyleBackColor = True
        '
        'LogGrid
        '
        Me.LogGrid.AllowUserToAddRows = False
        Me.LogGrid.AllowUserToDeleteRows = False
        Me.LogGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LogGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LogDate, Me.LogText, Me.LogLocatie, Me.LogUser})
        Me.LogGrid.Location = New System.Drawing.Point(6, 6)
        Me.LogGrid.Name = "LogGrid"
        Me.LogGrid.ReadOnly = True
        Me.LogGrid.RowHeadersVisible = False
        Me.LogGrid.Size = New System.Drawing.Size(780, 440)
        Me.LogGrid.TabIndex = 0
        '
        'LogDate
        '
        Me.LogDate.DefaultCellStyle.Format = "dd-MM-yyyy HH:mm:ss"
        Me.LogDate.HeaderText = "Datum"
        Me.LogDate.Name = "LogDate"
        Me.LogDate.Width = 130
        '
        'LogText
        '
        Me.LogText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LogText.HeaderText = "Melding"
        Me.LogText.Name = "LogText"
        '
        'LogLocatie
        '
        Me.LogLocatie.HeaderText = "Locatie"
        Me.LogLocatie.Name = "LogLocatie"
        '
        'LogUser
        '
        Me.LogUser.HeaderText = "Gebruiker"
        Me.LogUser.Name = "LogUser"
        '
        'CheckDays1
        '
        Me.CheckDays1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckDays1.AutoSize = True
        Me.CheckDays1.Location = New System.Drawing.Point(6, 456)
        Me.CheckDays1.Name = "CheckDays1"
        Me.CheckDays1.Size = New System.Drawing.Size(51, 17)
        Me.CheckDays1.TabIndex = 1
        Me.CheckDays1.Text = "1 dag"
        Me.CheckDays1.UseVisualStyleBackColor = True
        '
        'CheckDays8
        '
        Me.CheckDays8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckDays8.AutoSize = True
        Me.CheckDays8.Location = New System.Drawing.Point(70, 456)
        Me.CheckDays8.Name = "CheckDays8"
        Me.CheckDays8.Size = New System.Drawing.Size(64, 17)
        Me.CheckDays8.TabIndex = 2
        Me.CheckDays8.Text = "8 dagen"
        Me.CheckDays8.UseVisualStyleBackColor = True
        '
        'CheckDays30
        '
        Me.CheckDays30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckDays30.AutoSize = True
        Me.CheckDays30.Location = New System.Drawing.Point(145, 456)
        Me.CheckDays30.Name = "CheckDays30"
        Me.CheckDays30.Size = New System.Drawing.Size(70, 17)
        Me.CheckDays30.TabIndex = 3
        Me.CheckDays30.Text = "30 dagen"
        Me.CheckDays30.UseVisualStyleBackColor = True
        '
        'CheckDaysNolimit
        '
        Me.CheckDaysNolimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckDaysNolimit.AutoSize = True
        Me.CheckDaysNolimit.Checked = True
        Me.CheckDaysNolimit.Location = New System.Drawing.Point(225, 456)
        Me.CheckDaysNolimit.Name = "CheckDaysNolimit"
        Me.CheckDaysNolimit.Size = New System.Drawing.Size(48, 17)
        Me.CheckDaysNolimit.TabIndex = 4
        Me.CheckDaysNolimit.TabStop = True
        Me.CheckDaysNolimit.Text = "Alles"
        Me.CheckDaysNolimit.UseVisualStyleBackColor = True
        '
        'DeleteLog
        '
        Me.DeleteLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteLog.Location = New System.Drawing.Point(466, 452)
        Me.DeleteLog.Name = "DeleteLog"
        Me.DeleteLog.Size = New System.Drawing.Size(100, 23)
        Me.DeleteLog.TabIndex = 5
        Me.DeleteLog.Text = "Log wissen"
        Me.DeleteLog.UseVisualStyleBackColor = True
        '
        'SaveLog
        '
        Me.SaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveLog.Location = New System.Drawing.Point(576, 452)
        Me.SaveLog.Name = "SaveLog"
        Me.SaveLog.Size = New System.Drawing.Size(100, 23)
        Me.SaveLog.TabIndex = 6
        Me.SaveLog.Text = "Log opslaan"
        Me.SaveLog.UseVisualStyleBackColor = True
        '
        'PrintLog
        '
        Me.PrintLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintLog.Location = New System.Drawing.Point(686, 452)
        Me.PrintLog.Name = "PrintLog"
        Me.PrintLog.Size = New System.Drawing.Size(100, 23)
        Me.PrintLog.TabIndex = 7
        Me.PrintLog.Text = "Log afdrukken"
        Me.PrintLog.UseVisualStyleBackColor = True
        '
        'TabServer
        '
        Me.TabServer.Controls.Add(Me.Label6)
        Me.TabServer.Controls.Add(Me.DataServerPort)
        Me.TabServer.Controls.Add(Me.DataServerStart)
        Me.TabServer.Controls.Add(Me.DataServerAbort)
        Me.TabServer.Location = New System.Drawing.Point(4, 22)
        Me.TabServer.Name = "TabServer"
        Me.TabServer.Padding = New System.Windows.Forms.Padding(3)
        Me.TabServer.Size = New System.Drawing.Size(792, 485)
        Me.TabServer.TabIndex = 6
        Me.TabServer.Text = "Dataserver"
        Me.TabServer.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Poort"
        '
        'DataServerPort
        '
        Me.DataServerPort.Location = New System.Drawing.Point(60, 16)
        Me.DataServerPort.MaxLength = 5
        Me.DataServerPort.Name = "DataServerPort"
        Me.DataServerPort.Size = New System.Drawing.Size(60, 20)
        Me.DataServerPort.TabIndex = 1
        Me.DataServerPort.Text = "6000"
        '
        'DataServerStart
        '
        Me.DataServerStart.Location = New System.Drawing.Point(130, 14)
        Me.DataServerStart.Name = "DataServerStart"
        Me.DataServerStart.Size = New System.Drawing.Size(75, 23)
        Me.DataServerStart.TabIndex = 2
        Me.DataServerStart.Text = "Starten"
        Me.DataServerStart.UseVisualStyleBackColor = True
        '
        'DataServerAbort
        '
        Me.DataServerAbort.Location = New System.Drawing.Point(211, 14)
        Me.DataServerAbort.Name = "DataServerAbort"
        Me.DataServerAbort.Size = New System.Drawing.Size(75, 23)
        Me.DataServerAbort.TabIndex = 3
        Me.DataServerAbort.Text = "Stoppen"
        Me.DataServerAbort.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "WelnoZa"
        '
        'LogOffTimer
        '
        Me.LogOffTimer.Enabled = True
        Me.LogOffTimer.Interval = 1000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UserTxt)
        Me.Controls.Add(Me.Tabbladen)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WelnoZa"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Tabbladen.ResumeLayout(False)
        Me.TabLocaties.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabClients.ResumeLayout(False)
        CType(Me.PCConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabIO.ResumeLayout(False)
        CType(Me.IOGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputGroupBox.ResumeLayout(False)
        Me.InputGroupBox.PerformLayout()
        Me.OutputGroupBox.ResumeLayout(False)
        Me.OutputGroupBox.PerformLayout()
        Me.TabCamera.ResumeLayout(False)
        CType(Me.CamGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGebruikers.ResumeLayout(False)
        CType(Me.UserGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLog.ResumeLayout(False)
        Me.TabLog.PerformLayout()
        CType(Me.LogGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabServer.ResumeLayout(False)
        Me.TabServer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuStripLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenustripSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStripExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InfoStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LicenseStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UpgradeStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UserGroups As System.Windows.Forms.ToolStripButton
    Friend WithEvents DestinationDir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackupButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RestoreButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClientGroupButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UserTxt As System.Windows.Forms.Label
    Friend WithEvents Tabbladen As System.Windows.Forms.TabControl
    Friend WithEvents TabLocaties As System.Windows.Forms.TabPage
    Friend WithEvents DataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LocNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabClients As System.Windows.Forms.TabPage
    Friend WithEvents PCConfig As System.Windows.Forms.DataGridView
    Friend WithEvents PCDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCAudio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModeSelect As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TabIO As System.Windows.Forms.TabPage
    Friend WithEvents IOGrid As System.Windows.Forms.DataGridView
    Friend WithEvents IOActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IOID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IODescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IOAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InputGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents InputNr As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents InputAlarmText As System.Windows.Forms.TextBox
    Friend WithEvents AlarmPCButton As System.Windows.Forms.Button
    Friend WithEvents OutputGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OutputNr As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OutputName As System.Windows.Forms.TextBox
    Friend WithEvents ExplorerButton As System.Windows.Forms.Button
    Friend WithEvents TabCamera As System.Windows.Forms.TabPage
    Friend WithEvents CamGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CamName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CamAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabGebruikers As System.Windows.Forms.TabPage
    Friend WithEvents UserGrid As System.Windows.Forms.DataGridView
    Friend WithEvents UserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Password As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lic1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Lic2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Lic3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TabLog As System.Windows.Forms.TabPage
    Friend WithEvents LogGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LogDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LogText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LogLocatie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LogUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckDays1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckDays8 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckDays30 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckDaysNolimit As System.Windows.Forms.RadioButton
    Friend WithEvents DeleteLog As System.Windows.Forms.Button
    Friend WithEvents SaveLog As System.Windows.Forms.Button
    Friend WithEvents PrintLog As System.Windows.Forms.Button
    Friend WithEvents TabServer As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataServerPort As System.Windows.Forms.TextBox
    Friend WithEvents DataServerStart As System.Windows.Forms.Button
    Friend WithEvents DataServerAbort As System.Windows.Forms.Button
    Friend WithEvents Server1 As Dart.Sockets.Server
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents LogOffTimer As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
End Class
