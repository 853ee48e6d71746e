Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.dgvThreeStars.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvThreeStars.Location = New System.Drawing.Point(2, 4)
        Me.dgvThreeStars.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvThreeStars.MultiSelect = False
        Me.dgvThreeStars.Name = "dgvThreeStars"
        Me.dgvThreeStars.RowHeadersVisible = False
        Me.dgvThreeStars.Size = New System.Drawing.Size(271, 90)
        Me.dgvThreeStars.TabIndex = 7
        Me.DataGridViewTextBoxColumn78.HeaderText = "Player"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewCheckBoxColumn1.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Home Team"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.TrueValue = "1"
        Me.Column1.HeaderText = "Star"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tabTimingBeacon.Controls.Add(Me.chkAutoInsertBeaconTime)
        Me.tabTimingBeacon.Controls.Add(Me.lisLog)
        Me.tabTimingBeacon.Controls.Add(Me.gboxWSstats)
        Me.tabTimingBeacon.Controls.Add(Me.lblStatus)
        Me.tabTimingBeacon.Controls.Add(Me.proMessage)
        Me.tabTimingBeacon.Controls.Add(Me.Label16)
        Me.tabTimingBeacon.Controls.Add(Me.txtMyName)
        Me.tabTimingBeacon.Controls.Add(Me.Label13)
        Me.tabTimingBeacon.Controls.Add(Me.lstUsers)
        Me.tabTimingBeacon.Controls.Add(Me.Label14)
        Me.tabTimingBeacon.Controls.Add(Me.Label15)
        Me.tabTimingBeacon.Controls.Add(Me.txtServer)
        Me.tabTimingBeacon.Controls.Add(Me.nudPort)
        Me.tabTimingBeacon.Controls.Add(Me.cmdSend)
        Me.tabTimingBeacon.Controls.Add(Me.cmdConnect)
        Me.tabTimingBeacon.ImageKey = "Rss 1.png"
        Me.tabTimingBeacon.Location = New System.Drawing.Point(4, 23)
        Me.tabTimingBeacon.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabTimingBeacon.Name = "tabTimingBeacon"
        Me.tabTimingBeacon.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabTimingBeacon.Size = New System.Drawing.Size(1860, 203)
        Me.tabTimingBeacon.TabIndex = 6
        Me.tabTimingBeacon.Text = "Timing Beacon"
        Me.tabTimingBeacon.UseVisualStyleBackColor = True
        '
        'chkAutoInsertBeaconTime
        '
        Me.chkAutoInsertBeaconTime.AutoSize = True
        Me.chkAutoInsertBeaconTime.Location = New System.Drawing.Point(686, 17)
        Me.chkAutoInsertBeaconTime.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkAutoInsertBeaconTime.Name = "chkAutoInsertBeaconTime"
        Me.chkAutoInsertBeaconTime.Size = New System.Drawing.Size(215, 17)
        Me.chkAutoInsertBeaconTime.TabIndex = 32
        Me.chkAutoInsertBeaconTime.Text = "Auto-Insert beacon time in empty fields"
        Me.chkAutoInsertBeaconTime.UseVisualStyleBackColor = True
        '
        'lisLog
        '
        Me.lisLog.FormattingEnabled = True
        Me.lisLog.Location = New System.Drawing.Point(349, 137)
        Me.lisLog.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lisLog.Name = "lisLog"
        Me.lisLog.Size = New System.Drawing.Size(758, 43)
        Me.lisLog.TabIndex = 31
        '
        'gboxWSstats
        '
        Me.gboxWSstats.Location = New System.Drawing.Point(678, 76)
        Me.gboxWSstats.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.gboxWSstats.Name = "gboxWSstats"
        Me.gboxWSstats.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.gboxWSstats.Size = New System.Drawing.Size(311, 58)
        Me.gboxWSstats.TabIndex = 30
        Me.gboxWSstats.TabStop = False
        Me.gboxWSstats.Text = "Player stats (Webservice)"
        Me.gboxWSstats.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(346, 17)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(316, 19)
        Me.lblStatus.TabIndex = 26
        '
        'proMessage
        '
        Me.proMessage.BackColor = System.Drawing.SystemColors.Control
        Me.proMessage.ForeColor = System.Drawing.Color.LightCoral
        Me.proMessage.Location = New System.Drawing.Point(8, 106)
        Me.proMessage.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.proMessage.Maximum = 50
        Me.proMessage.Name = "proMessage"
        Me.proMessage.Size = New System.Drawing.Size(290, 22)
        Me.proMessage.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.proMessage.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 76)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "my IP/Name:"
        '
        'txtMyName
        '
        Me.txtMyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMyName.Location = New System.Drawing.Point(161, 71)
        Me.txtMyName.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtMyName.Name = "txtMyName"
        Me.txtMyName.Size = New System.Drawing.Size(139, 21)
        Me.txtMyName.TabIndex = 22
        Me.txtMyName.Text = "localhost"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(343, 4)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(271, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Beacon network - Current status and connected users:"
        '
        'lstUsers
        '
        Me.lstUsers.BackColor = System.Drawing.Color.White
        Me.lstUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstUsers.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUsers.FormattingEnabled = True
        Me.lstUsers.ItemHeight = 14
        Me.lstUsers.Location = New System.Drawing.Point(346, 43)
        Me.lstUsers.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.ScrollAlwaysVisible = True
        Me.lstUsers.Size = New System.Drawing.Size(316, 86)
        Me.lstUsers.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 19)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Server IP/Name:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 46)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Server Port:"
        '
        'txtServer
        '
        Me.txtServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServer.Location = New System.Drawing.Point(161, 17)
        Me.txtServer.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(139, 21)
        Me.txtServer.TabIndex = 16
        Me.txtServer.Text = "localhost"
        '
        'nudPort
        '
        Me.nudPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudPort.Location = New System.Drawing.Point(161, 44)
        Me.nudPort.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.nudPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudPort.Name = "nudPort"
        Me.nudPort.Size = New System.Drawing.Size(82, 21)
        Me.nudPort.TabIndex = 17
        Me.nudPort.Value = New Decimal(New Integer() {25025, 0, 0, 0})
        '
        'cmdSend
        '
        Me.cmdSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSend.Image = CType(resources.GetObject("cmdSend.Image"), System.Drawing.Image)
        Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSend.Location = New System.Drawing.Point(166, 139)
        Me.cmdSend.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(134, 35)
        Me.cmdSend.TabIndex = 19
        Me.cmdSend.Text = "Receive timing signal"
        Me.cmdSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'cmdConnect
        '
        Me.cmdConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConnect.Image = CType(resources.GetObject("cmdConnect.Image"), System.Drawing.Image)
        Me.cmdConnect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConnect.Location = New System.Drawing.Point(11, 139)
        Me.cmdConnect.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(134, 35)
        Me.cmdConnect.TabIndex = 18
        Me.cmdConnect.Text = "Connect to beacon"
        Me.cmdConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'tabFarben
        '
        Me.tabFarben.Controls.Add(Me.TeamColorChooser1)
        Me.tabFarben.ImageKey = "Write.png"
        Me.tabFarben.Location = New System.Drawing.Point(4, 23)
        Me.tabFarben.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabFarben.Name = "tabFarben"
        Me.tabFarben.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabFarben.Size = New System.Drawing.Size(1860, 203)
        Me.tabFarben.TabIndex = 7
        Me.tabFarben.Text = "Color Settings"
        Me.tabFarben.UseVisualStyleBackColor = True
        '
        'TeamColorChooser1
        '
        Me.TeamColorChooser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeamColorChooser1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeamColorChooser1.Location = New System.Drawing.Point(2, 4)
        Me.TeamColorChooser1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.TeamColorChooser1.Name = "TeamColorChooser1"
        Me.TeamColorChooser1.Size = New System.Drawing.Size(1856, 195)
        Me.TeamColorChooser1.TabIndex = 0
        '
        'tabStats
        '
        Me.tabStats.Controls.Add(Me.btnReloadStats)
        Me.tabStats.Controls.Add(Me.dgvStats)
        Me.tabStats.ImageKey = "Stats.png"
        Me.tabStats.Location = New System.Drawing.Point(4, 23)
        Me.tabStats.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabStats.Name = "tabStats"
        Me.tabStats.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabStats.Size = New System.Drawing.Size(1860, 203)
        Me.tabStats.TabIndex = 8
        Me.tabStats.Text = "Stats"
        Me.tabStats.UseVisualStyleBackColor = True
        '
        'btnReloadStats
        '
        Me.btnReloadStats.Location = New System.Drawing.Point(10, 152)
        Me.btnReloadStats.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnReloadStats.Name = "btnReloadStats"
        Me.btnReloadStats.Size = New System.Drawing.Size(125, 31)
        Me.btnReloadStats.TabIndex = 1
        Me.btnReloadStats.Text = "Reload Stats"
        Me.btnReloadStats.UseVisualStyleBackColor = True
        '
        'dgvStats
        '
        Me.dgvStats.AllowUserToAddRows = False
        Me.dgvStats.AllowUserToDeleteRows = False
        Me.dgvStats.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvStats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStats.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.column4, Me.Column2, Me.Column3})
        Me.dgvStats.Location = New System.Drawing.Point(2, 4)
        Me.dgvStats.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvStats.Name = "dgvStats"
        Me.dgvStats.ReadOnly = True
        Me.dgvStats.RowHeadersVisible = False
        Me.dgvStats.Size = New System.Drawing.Size(331, 147)
        Me.dgvStats.TabIndex = 0
        '
        'column4
        '
        Me.column4.HeaderText = "Value"
        Me.column4.Name = "column4"
        Me.column4.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Home"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Away"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'tabErrorCheckLog
        '
        Me.tabErrorCheckLog.Controls.Add(Me.lisErrorCheckLog)
        Me.tabErrorCheckLog.ImageKey = "Ok2.png"
        Me.tabErrorCheckLog.Location = New System.Drawing.Point(4, 23)
        Me.tabErrorCheckLog.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabErrorCheckLog.Name = "tabErrorCheckLog"
        Me.tabErrorCheckLog.Size = New System.Drawing.Size(1860, 203)
        Me.tabErrorCheckLog.TabIndex = 10
        Me.tabErrorCheckLog.Text = "Error Check"
        Me.tabErrorCheckLog.UseVisualStyleBackColor = True
        '
        'lisErrorCheckLog
        '
        Me.lisErrorCheckLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lisErrorCheckLog.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lisErrorCheckLog.FormattingEnabled = True
        Me.lisErrorCheckLog.ItemHeight = 16
        Me.lisErrorCheckLog.Location = New System.Drawing.Point(0, 0)
        Me.lisErrorCheckLog.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lisErrorCheckLog.Name = "lisErrorCheckLog"
        Me.lisErrorCheckLog.Size = New System.Drawing.Size(1860, 203)
        Me.lisErrorCheckLog.TabIndex = 0
        '
        'lblErrorCheckText
        '
        Me.lblErrorCheckText.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorCheckText.Location = New System.Drawing.Point(25, 24)
        Me.lblErrorCheckText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrorCheckText.Name = "lblErrorCheckText"
        Me.lblErrorCheckText.Size = New System.Drawing.Size(176, 17)
        Me.lblErrorCheckText.TabIndex = 31
        Me.lblErrorCheckText.Text = "Press F2 for error-check"
        Me.lblErrorCheckText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblErrorCheckPicture
        '
        Me.lblErrorCheckPicture.ImageList = Me.ImageList1
        Me.lblErrorCheckPicture.Location = New System.Drawing.Point(2, 24)
        Me.lblErrorCheckPicture.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblErrorCheckPicture.Name = "lblErrorCheckPicture"
        Me.lblErrorCheckPicture.Size = New System.Drawing.Size(16, 17)
        Me.lblErrorCheckPicture.TabIndex = 30
        '
        'pIIHF
        '
        Me.pIIHF.BackColor = System.Drawing.SystemColors.Control
        Me.pIIHF.Controls.Add(Me.splcTeams)
        Me.pIIHF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pIIHF.Location = New System.Drawing.Point(0, 72)
        Me.pIIHF.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pIIHF.Name = "pIIHF"
        Me.pIIHF.Size = New System.Drawing.Size(1628, 668)
        Me.pIIHF.TabIndex = 26
        '
        'splcTeams
        '
        Me.splcTeams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splcTeams.Location = New System.Drawing.Point(0, 0)
        Me.splcTeams.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.splcTeams.Name = "splcTeams"
        Me.splcTeams.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splcTeams.Panel1
        '
        Me.splcTeams.Panel1.Controls.Add(Me.pnlTeamA)
        '
        'splcTeams.Panel2
        '
        Me.splcTeams.Panel2.Controls.Add(Me.pnlTeamB)
        Me.splcTeams.Size = New System.Drawing.Size(1628, 668)
        Me.splcTeams.SplitterDistance = 334
        Me.splcTeams.TabIndex = 34
        '
        'pnlTeamA
        '
        Me.pnlTeamA.Controls.Add(Me.SplitContainer1)
        Me.pnlTeamA.Controls.Add(Me.pnlTeamAHeader)
        Me.pnlTeamA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTeamA.Location = New System.Drawing.Point(0, 0)
        Me.pnlTeamA.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pnlTeamA.Name = "pnlTeamA"
        Me.pnlTeamA.Size = New System.Drawing.Size(1628, 334)
        Me.pnlTeamA.TabIndex = 33
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 17)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvTeamA)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvGoPeA)
        Me.SplitContainer1.Size = New System.Drawing.Size(1628, 317)
        Me.SplitContainer1.SplitterDistance = 538
        Me.SplitContainer1.TabIndex = 30
        '
        'dgvTeamA
        '
        Me.dgvTeamA.AllowUserToAddRows = False
        Me.dgvTeamA.AllowUserToDeleteRows = False
        Me.dgvTeamA.AllowUserToResizeRows = False
        Me.dgvTeamA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTeamA.BackgroundColor = System.Drawing.Color.White
        Me.dgvTeamA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTeamA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTeamA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTeamA.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTeamA.Location = New System.Drawing.Point(0, 0)
        Me.dgvTeamA.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvTeamA.MultiSelect = False
        Me.dgvTeamA.Name = "dgvTeamA"
        Me.dgvTeamA.RowHeadersVisible = False
        Me.dgvTeamA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvTeamA.Size = New System.Drawing.Size(536, 315)
        Me.dgvTeamA.TabIndex = 20
        '
        'pnlTeamAHeader
        '
        Me.pnlTeamAHeader.Controls.Add(Me.theadTeamA)
        Me.pnlTeamAHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTeamAHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlTeamAHeader.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pnlTeamAHeader.Name = "pnlTeamAHeader"
        Me.pnlTeamAHeader.Size = New System.Drawing.Size(1628, 17)
        Me.pnlTeamAHeader.TabIndex = 0
        '
        'theadTeamA
        '
        Me.theadTeamA.BackColor = System.Drawing.Color.LightCoral
        Me.theadTeamA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.theadTeamA.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.theadTeamA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.theadTeamA.Location = New System.Drawing.Point(0, 0)
        Me.theadTeamA.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.theadTeamA.Name = "theadTeamA"
        Me.theadTeamA.Size = New System.Drawing.Size(1628, 17)
        Me.theadTeamA.TabIndex = 13
        Me.theadTeamA.TeamBackColor = System.Drawing.Color.LightCoral
        Me.theadTeamA.TeamForeColor = System.Drawing.SystemColors.ControlText
        Me.theadTeamA.Teamname = ""
        Me.theadTeamA.TeamShortcode = "TEAM A:"
        '
        'pnlTeamB
        '
        Me.pnlTeamB.Controls.Add(Me.SplitContainer2)
        Me.pnlTeamB.Controls.Add(Me.pnlTeamBHeader)
        Me.pnlTeamB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTeamB.Location = New System.Drawing.Point(0, 0)
        Me.pnlTeamB.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pnlTeamB.Name = "pnlTeamB"
        Me.pnlTeamB.Size = New System.Drawing.Size(1628, 330)
        Me.pnlTeamB.TabIndex = 32
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 17)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.dgvTeamB)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgvGoPeB)
        Me.SplitContainer2.Size = New System.Drawing.Size(1628, 313)
        Me.SplitContainer2.SplitterDistance = 538
        Me.SplitContainer2.TabIndex = 31
        '
        'dgvTeamB
        '
        Me.dgvTeamB.AllowUserToAddRows = False
        Me.dgvTeamB.AllowUserToDeleteRows = False
        Me.dgvTeamB.AllowUserToResizeRows = False
        Me.dgvTeamB.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTeamB.BackgroundColor = System.Drawing.Color.White
        Me.dgvTeamB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTeamB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTeamB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.cmbOffenceB, Me.DataGridViewTextBoxColumn29, Me.Column38, Me.DataGridViewTextBoxColumn30})
        Me.dgvTeamB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTeamB.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTeamB.Location = New System.Drawing.Point(0, 0)
        Me.dgvTeamB.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvTeamB.MultiSelect = False
        Me.dgvTeamB.Name = "dgvTeamB"
        Me.dgvTeamB.RowHeadersVisible = False
        Me.dgvTeamB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvTeamB.Size = New System.Drawing.Size(536, 311)
        Me.dgvTeamB.TabIndex = 7
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "No"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 26
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 40
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "C/A"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 31
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Pos"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 30
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "L"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 18
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "SoG"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 32
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "#"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 21
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 35
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "G"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 20
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "A1"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn10.Width = 45
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "A2"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn11.Width = 45
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "GS"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 45
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "P1"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 44
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "P2"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 44
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "P3"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 44
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "P4"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 44
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "P5"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 44
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "P6"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 44
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "N1"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 45
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "N2"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 45
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "N3"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 45
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "N4"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 45
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "N5"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 45
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "N6"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 45
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 54
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "No"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 45
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "Min"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 48
        '
        'cmbOffenceB
        '
        Me.cmbOffenceB.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.cmbOffenceB.HeaderText = "Offence"
        Me.cmbOffenceB.Name = "cmbOffenceB"
        Me.cmbOffenceB.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cmbOffenceB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmbOffenceB.Width = 71
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "Start"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 56
        '
        'Column38
        '
        Me.Column38.HeaderText = "End"
        Me.Column38.Name = "Column38"
        Me.Column38.Width = 50
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.Width = 43
        '
        'pnlTeamBHeader
        '
        Me.pnlTeamBHeader.Controls.Add(Me.theadTeamB)
        Me.pnlTeamBHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTeamBHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlTeamBHeader.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pnlTeamBHeader.Name = "pnlTeamBHeader"
        Me.pnlTeamBHeader.Size = New System.Drawing.Size(1628, 17)
        Me.pnlTeamBHeader.TabIndex = 16
        '
        'theadTeamB
        '
        Me.theadTeamB.BackColor = System.Drawing.Color.LightSkyBlue
        Me.theadTeamB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.theadTeamB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.theadTeamB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.theadTeamB.Location = New System.Drawing.Point(0, 0)
        Me.theadTeamB.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.theadTeamB.Name = "theadTeamB"
        Me.theadTeamB.Size = New System.Drawing.Size(1628, 17)
        Me.theadTeamB.TabIndex = 14
        Me.theadTeamB.TeamBackColor = System.Drawing.Color.LightSkyBlue
        Me.theadTeamB.TeamForeColor = System.Drawing.SystemColors.ControlText
        Me.theadTeamB.Teamname = ""
        Me.theadTeamB.TeamShortcode = "TEAM B:"
        '
        'pBottomDock
        '
        Me.pBottomDock.BackColor = System.Drawing.SystemColors.Control
        Me.pBottomDock.Controls.Add(Me.tabBottom)
        Me.pBottomDock.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pBottomDock.Location = New System.Drawing.Point(0, 740)
        Me.pBottomDock.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pBottomDock.Name = "pBottomDock"
        Me.pBottomDock.Size = New System.Drawing.Size(1868, 230)
        Me.pBottomDock.TabIndex = 27
        '
        'btnSaveGGRS
        '
        Me.btnSaveGGRS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveGGRS.Location = New System.Drawing.Point(492, 217)
        Me.btnSaveGGRS.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnSaveGGRS.Name = "btnSaveGGRS"
        Me.btnSaveGGRS.Size = New System.Drawing.Size(72, 30)
        Me.btnSaveGGRS.TabIndex = 9
        Me.btnSaveGGRS.Text = "Save"
        Me.btnSaveGGRS.UseVisualStyleBackColor = True
        '
        'btnCancelGGRS
        '
        Me.btnCancelGGRS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelGGRS.Location = New System.Drawing.Point(6, 219)
        Me.btnCancelGGRS.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnCancelGGRS.Name = "btnCancelGGRS"
        Me.btnCancelGGRS.Size = New System.Drawing.Size(73, 30)
        Me.btnCancelGGRS.TabIndex = 10
        Me.btnCancelGGRS.Text = "Cancel"
        Me.btnCancelGGRS.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(38, 152)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(117, 13)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "minimum lines per team"
        '
        'txtGRmin
        '
        Me.txtGRmin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGRmin.Location = New System.Drawing.Point(6, 150)
        Me.txtGRmin.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtGRmin.Name = "txtGRmin"
        Me.txtGRmin.Size = New System.Drawing.Size(27, 21)
        Me.txtGRmin.TabIndex = 13
        Me.txtGRmin.Text = "25"
        '
        'chkShowBlank
        '
        Me.chkShowBlank.AutoSize = True
        Me.chkShowBlank.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowBlank.Location = New System.Drawing.Point(6, 176)
        Me.chkShowBlank.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkShowBlank.Name = "chkShowBlank"
        Me.chkShowBlank.Size = New System.Drawing.Size(190, 17)
        Me.chkShowBlank.TabIndex = 14
        Me.chkShowBlank.Text = "     Show participating players only"
        Me.chkShowBlank.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Silver
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(-1, 69)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(236, 13)
        Me.Label29.TabIndex = 15
        Me.Label29.Text = "HTML game report settings"
        '
        'lisGRformat
        '
        Me.lisGRformat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lisGRformat.FormattingEnabled = True
        Me.lisGRformat.Items.AddRange(New Object() {"IIHF", "Futsal"})
        Me.lisGRformat.Location = New System.Drawing.Point(6, 87)
        Me.lisGRformat.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lisGRformat.Name = "lisGRformat"
        Me.lisGRformat.ScrollAlwaysVisible = True
        Me.lisGRformat.Size = New System.Drawing.Size(170, 54)
        Me.lisGRformat.TabIndex = 20
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 202)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(480, 9)
        Me.Label33.TabIndex = 21
        '
        'panGameSettings
        '
        Me.panGameSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panGameSettings.Controls.Add(Me.Label33)
        Me.panGameSettings.Controls.Add(Me.lisGRformat)
        Me.panGameSettings.Controls.Add(Me.Label29)
        Me.panGameSettings.Controls.Add(Me.chkShowBlank)
        Me.panGameSettings.Controls.Add(Me.txtGRmin)
        Me.panGameSettings.Controls.Add(Me.Label30)
        Me.panGameSettings.Controls.Add(Me.btnCancelGGRS)
        Me.panGameSettings.Controls.Add(Me.btnSaveGGRS)
        Me.panGameSettings.Location = New System.Drawing.Point(7, 399)
        Me.panGameSettings.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.panGameSettings.Name = "panGameSettings"
        Me.panGameSettings.Size = New System.Drawing.Size(172, 45)
        Me.panGameSettings.TabIndex = 22
        Me.panGameSettings.Visible = False
        '
        'tabRight
        '
        Me.tabRight.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tabRight.Controls.Add(Me.tabGameInfo)
        Me.tabRight.Controls.Add(Me.tabTiming)
        Me.tabRight.Controls.Add(Me.tabDataBoard)
        Me.tabRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.tabRight.ImageList = Me.ImageList1
        Me.tabRight.Location = New System.Drawing.Point(1628, 72)
        Me.tabRight.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabRight.Multiline = True
        Me.tabRight.Name = "tabRight"
        Me.tabRight.SelectedIndex = 0
        Me.tabRight.Size = New System.Drawing.Size(240, 668)
        Me.tabRight.TabIndex = 28
        '
        'tabGameInfo
        '
        Me.tabGameInfo.Controls.Add(Me.mcalGameDate)
        Me.tabGameInfo.Controls.Add(Me.txtVeranstalter)
        Me.tabGameInfo.Controls.Add(Me.lblVeranstalter)
        Me.tabGameInfo.Controls.Add(Me.txtAlterklasse)
        Me.tabGameInfo.Controls.Add(Me.lblAlterklasse)
        Me.tabGameInfo.Controls.Add(Me.gboxGameAccessCode)
        Me.tabGameInfo.Controls.Add(Me.Button1)
        Me.tabGameInfo.Controls.Add(Me.lblTeamBShort)
        Me.tabGameInfo.Controls.Add(Me.lblTeamAShort)
        Me.tabGameInfo.Controls.Add(Me.chkDirectImport)
        Me.tabGameInfo.Controls.Add(Me.numPeriod)
        Me.tabGameInfo.Controls.Add(Me.txtClock)
        Me.tabGameInfo.Controls.Add(Me.Label6)
        Me.tabGameInfo.Controls.Add(Me.txtGameSpectators)
        Me.tabGameInfo.Controls.Add(Me.Label3)
        Me.tabGameInfo.Controls.Add(Me.Label5)
        Me.tabGameInfo.Controls.Add(Me.txtGameDate)
        Me.tabGameInfo.Controls.Add(Me.txtGameStart)
        Me.tabGameInfo.Controls.Add(Me.txtGameNo)
        Me.tabGameInfo.Controls.Add(Me.Label4)
        Me.tabGameInfo.Controls.Add(Me.txtEventName)
        Me.tabGameInfo.Controls.Add(Me.Label1)
        Me.tabGameInfo.Controls.Add(Me.txtVenueName)
        Me.tabGameInfo.Controls.Add(Me.Label2)
        Me.tabGameInfo.ImageKey = "Flag.png"
        Me.tabGameInfo.Location = New System.Drawing.Point(4, 4)
        Me.tabGameInfo.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabGameInfo.Name = "tabGameInfo"
        Me.tabGameInfo.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabGameInfo.Size = New System.Drawing.Size(212, 660)
        Me.tabGameInfo.TabIndex = 1
        Me.tabGameInfo.Text = "Game Info"
        Me.tabGameInfo.UseVisualStyleBackColor = True
        '
        'mcalGameDate
        '
        Me.mcalGameDate.Location = New System.Drawing.Point(6, 181)
        Me.mcalGameDate.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.mcalGameDate.Name = "mcalGameDate"
        Me.mcalGameDate.TabIndex = 18
        Me.mcalGameDate.Visible = False
        '
        'txtVeranstalter
        '
        Me.txtVeranstalter.Location = New System.Drawing.Point(9, 231)
        Me.txtVeranstalter.Name = "txtVeranstalter"
        Me.txtVeranstalter.Size = New System.Drawing.Size(172, 21)
        Me.txtVeranstalter.TabIndex = 36
        '
        'lblVeranstalter
        '
        Me.lblVeranstalter.AutoSize = True
        Me.lblVeranstalter.Location = New System.Drawing.Point(8, 214)
        Me.lblVeranstalter.Name = "lblVeranstalter"
        Me.lblVeranstalter.Size = New System.Drawing.Size(66, 13)
        Me.lblVeranstalter.TabIndex = 35
        Me.lblVeranstalter.Text = "Veranstalter"
        '
        'txtAlterklasse
        '
        Me.txtAlterklasse.Location = New System.Drawing.Point(8, 186)
        Me.txtAlterklasse.Name = "txtAlterklasse"
        Me.txtAlterklasse.Size = New System.Drawing.Size(174, 21)
        Me.txtAlterklasse.TabIndex = 34
        '
        'lblAlterklasse
        '
        Me.lblAlterklasse.AutoSize = True
        Me.lblAlterklasse.Location = New System.Drawing.Point(9, 170)
        Me.lblAlterklasse.Name = "lblAlterklasse"
        Me.lblAlterklasse.Size = New System.Drawing.Size(64, 13)
        Me.lblAlterklasse.TabIndex = 33
        Me.lblAlterklasse.Text = "Altersklasse"
        '
        'gboxGameAccessCode
        '
        Me.gboxGameAccessCode.Controls.Add(Me.lblGameAccessCode)
        Me.gboxGameAccessCode.Location = New System.Drawing.Point(7, 388)
        Me.gboxGameAccessCode.Name = "gboxGameAccessCode"
        Me.gboxGameAccessCode.Size = New System.Drawing.Size(200, 43)
        Me.gboxGameAccessCode.TabIndex = 32
        Me.gboxGameAccessCode.TabStop = False
        Me.gboxGameAccessCode.Text = "Game Access Code (GAC)"
        Me.gboxGameAccessCode.Visible = False
        '
        'lblGameAccessCode
        '
        Me.lblGameAccessCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGameAccessCode.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGameAccessCode.Location = New System.Drawing.Point(3, 17)
        Me.lblGameAccessCode.Name = "lblGameAccessCode"
        Me.lblGameAccessCode.Size = New System.Drawing.Size(194, 23)
        Me.lblGameAccessCode.TabIndex = 31
        Me.lblGameAccessCode.Text = "ABCD"
        Me.lblGameAccessCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 9)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(175, 22)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Easy Access (F10)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblTeamBShort
        '
        Me.lblTeamBShort.Location = New System.Drawing.Point(68, 35)
        Me.lblTeamBShort.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTeamBShort.Name = "lblTeamBShort"
        Me.lblTeamBShort.Size = New System.Drawing.Size(52, 13)
        Me.lblTeamBShort.TabIndex = 29
        Me.lblTeamBShort.Text = "AWAY"
        Me.lblTeamBShort.Visible = False
        '
        'lblTeamAShort
        '
        Me.lblTeamAShort.Location = New System.Drawing.Point(11, 35)
        Me.lblTeamAShort.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTeamAShort.Name = "lblTeamAShort"
        Me.lblTeamAShort.Size = New System.Drawing.Size(52, 13)
        Me.lblTeamAShort.TabIndex = 28
        Me.lblTeamAShort.Text = "HOME"
        Me.lblTeamAShort.Visible = False
        '
        'chkDirectImport
        '
        Me.chkDirectImport.AutoSize = True
        Me.chkDirectImport.Location = New System.Drawing.Point(6, 437)
        Me.chkDirectImport.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.chkDirectImport.Name = "chkDirectImport"
        Me.chkDirectImport.Size = New System.Drawing.Size(85, 17)
        Me.chkDirectImport.TabIndex = 27
        Me.chkDirectImport.Text = "directImport"
        Me.chkDirectImport.UseVisualStyleBackColor = True
        Me.chkDirectImport.Visible = False
        '
        'numPeriod
        '
        Me.numPeriod.Location = New System.Drawing.Point(95, 440)
        Me.numPeriod.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.numPeriod.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.numPeriod.Name = "numPeriod"
        Me.numPeriod.Size = New System.Drawing.Size(38, 21)
        Me.numPeriod.TabIndex = 26
        Me.numPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numPeriod.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtClock
        '
        Me.txtClock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClock.ContextMenuStrip = Me.ContextMenuStrip2
        Me.txtClock.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClock.Location = New System.Drawing.Point(139, 438)
        Me.txtClock.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtClock.Name = "txtClock"
        Me.txtClock.Size = New System.Drawing.Size(42, 23)
        Me.txtClock.TabIndex = 24
        Me.txtClock.Text = "00:00"
        Me.txtClock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGKrecordsAuto})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(192, 26)
        '
        'tsmGKrecordsAuto
        '
        Me.tsmGKrecordsAuto.Image = CType(resources.GetObject("tsmGKrecordsAuto.Image"), System.Drawing.Image)
        Me.tsmGKrecordsAuto.Name = "tsmGKrecordsAuto"
        Me.tsmGKrecordsAuto.Size = New System.Drawing.Size(191, 22)
        Me.tsmGKrecordsAuto.Text = "Auto-write GK records"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 48)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "GameNo:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGameSpectators
        '
        Me.txtGameSpectators.BackColor = System.Drawing.Color.White
        Me.txtGameSpectators.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGameSpectators.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGameSpectators.Location = New System.Drawing.Point(121, 359)
        Me.txtGameSpectators.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtGameSpectators.Name = "txtGameSpectators"
        Me.txtGameSpectators.Size = New System.Drawing.Size(64, 21)
        Me.txtGameSpectators.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 267)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Date:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(121, 345)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Spectators:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGameDate
        '
        Me.txtGameDate.BackColor = System.Drawing.Color.White
        Me.txtGameDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGameDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGameDate.Location = New System.Drawing.Point(7, 284)
        Me.txtGameDate.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtGameDate.Name = "txtGameDate"
        Me.txtGameDate.ReadOnly = True
        Me.txtGameDate.Size = New System.Drawing.Size(69, 21)
        Me.txtGameDate.TabIndex = 17
        '
        'txtGameStart
        '
        Me.txtGameStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGameStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGameStart.Location = New System.Drawing.Point(7, 359)
        Me.txtGameStart.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtGameStart.Name = "txtGameStart"
        Me.txtGameStart.Size = New System.Drawing.Size(58, 21)
        Me.txtGameStart.TabIndex = 19
        '
        'txtGameNo
        '
        Me.txtGameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGameNo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGameNo.Location = New System.Drawing.Point(8, 61)
        Me.txtGameNo.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtGameNo.Name = "txtGameNo"
        Me.txtGameNo.Size = New System.Drawing.Size(175, 22)
        Me.txtGameNo.TabIndex = 23
        Me.txtGameNo.Text = "EF25"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 345)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Start:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEventName
        '
        Me.txtEventName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEventName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEventName.Location = New System.Drawing.Point(8, 99)
        Me.txtEventName.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtEventName.Name = "txtEventName"
        Me.txtEventName.Size = New System.Drawing.Size(175, 21)
        Me.txtEventName.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Event:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVenueName
        '
        Me.txtVenueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVenueName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVenueName.Location = New System.Drawing.Point(8, 141)
        Me.txtVenueName.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtVenueName.Name = "txtVenueName"
        Me.txtVenueName.Size = New System.Drawing.Size(175, 21)
        Me.txtVenueName.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 124)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Venue:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabTiming
        '
        Me.tabTiming.Controls.Add(Me.lblDoubleClickInfo)
        Me.tabTiming.Controls.Add(Me.lblManualTimingHeader)
        Me.tabTiming.Controls.Add(Me.StopwatchTimingController1)
        Me.tabTiming.ImageKey = "Clock.png"
        Me.tabTiming.Location = New System.Drawing.Point(4, 4)
        Me.tabTiming.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabTiming.Name = "tabTiming"
        Me.tabTiming.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabTiming.Size = New System.Drawing.Size(212, 660)
        Me.tabTiming.TabIndex = 3
        Me.tabTiming.Text = "Manual Timing"
        Me.tabTiming.UseVisualStyleBackColor = True
        '
        'lblDoubleClickInfo
        '
        Me.lblDoubleClickInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDoubleClickInfo.Location = New System.Drawing.Point(2, 354)
        Me.lblDoubleClickInfo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDoubleClickInfo.Name = "lblDoubleClickInfo"
        Me.lblDoubleClickInfo.Size = New System.Drawing.Size(209, 13)
        Me.lblDoubleClickInfo.TabIndex = 3
        Me.lblDoubleClickInfo.Text = "QUICK TIMING / CTRL-DOUBLECLICK"
        '
        'lblManualTimingHeader
        '
        Me.lblManualTimingHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblManualTimingHeader.Location = New System.Drawing.Point(2, 341)
        Me.lblManualTimingHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblManualTimingHeader.Name = "lblManualTimingHeader"
        Me.lblManualTimingHeader.Size = New System.Drawing.Size(209, 13)
        Me.lblManualTimingHeader.TabIndex = 2
        Me.lblManualTimingHeader.Text = "QUICK TIMING / CTRL-DOUBLECLICK"
        '
        'StopwatchTimingController1
        '
        Me.StopwatchTimingController1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StopwatchTimingController1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopwatchTimingController1.Location = New System.Drawing.Point(2, 4)
        Me.StopwatchTimingController1.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.StopwatchTimingController1.Name = "StopwatchTimingController1"
        Me.StopwatchTimingController1.Provider = Nothing
        Me.StopwatchTimingController1.Size = New System.Drawing.Size(209, 337)
        Me.StopwatchTimingController1.TabIndex = 1
        '
        'tabDataBoard
        '
        Me.tabDataBoard.Controls.Add(Me.gboxBeaconConnection)
        Me.tabDataBoard.Controls.Add(Me.GroupBox9)
        Me.tabDataBoard.ImageKey = "Fullscreen.png"
        Me.tabDataBoard.Location = New System.Drawing.Point(4, 4)
        Me.tabDataBoard.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tabDataBoard.Name = "tabDataBoard"
        Me.tabDataBoard.Size = New System.Drawing.Size(212, 660)
        Me.tabDataBoard.TabIndex = 2
        Me.tabDataBoard.Text = "data:board"
        Me.tabDataBoard.UseVisualStyleBackColor = True
        '
        'gboxBeaconConnection
        '
        Me.gboxBeaconConnection.Controls.Add(Me.pTopTimeOnIce)
    End Sub

End Class
