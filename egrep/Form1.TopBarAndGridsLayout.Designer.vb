Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.gboxBeaconConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gboxBeaconConnection.Location = New System.Drawing.Point(0, 253)
        Me.gboxBeaconConnection.Name = "gboxBeaconConnection"
        Me.gboxBeaconConnection.Size = New System.Drawing.Size(213, 407)
        Me.gboxBeaconConnection.TabIndex = 7
        Me.gboxBeaconConnection.TabStop = False
        Me.gboxBeaconConnection.Text = "Beacon"
        '
        'pTopTimeOnIce
        '
        Me.pTopTimeOnIce.Controls.Add(Me.lblToiHomeHeader)
        Me.pTopTimeOnIce.Controls.Add(Me.txtBeaconTime)
        Me.pTopTimeOnIce.Controls.Add(Me.Label44)
        Me.pTopTimeOnIce.Controls.Add(Me.lblToiAwayHeader)
        Me.pTopTimeOnIce.Controls.Add(Me.txtBeaconPeriod)
        Me.pTopTimeOnIce.Controls.Add(Me.txtAbsoluteTime)
        Me.pTopTimeOnIce.Controls.Add(Me.lblToiAway)
        Me.pTopTimeOnIce.Controls.Add(Me.Label45)
        Me.pTopTimeOnIce.Controls.Add(Me.lblToiHome)
        Me.pTopTimeOnIce.Controls.Add(Me.Label46)
        Me.pTopTimeOnIce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pTopTimeOnIce.Location = New System.Drawing.Point(3, 17)
        Me.pTopTimeOnIce.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pTopTimeOnIce.Name = "pTopTimeOnIce"
        Me.pTopTimeOnIce.Size = New System.Drawing.Size(207, 387)
        Me.pTopTimeOnIce.TabIndex = 45
        '
        'lblToiHomeHeader
        '
        Me.lblToiHomeHeader.AutoSize = True
        Me.lblToiHomeHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToiHomeHeader.Location = New System.Drawing.Point(2, 6)
        Me.lblToiHomeHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblToiHomeHeader.Name = "lblToiHomeHeader"
        Me.lblToiHomeHeader.Size = New System.Drawing.Size(105, 13)
        Me.lblToiHomeHeader.TabIndex = 39
        Me.lblToiHomeHeader.Text = "HOME Players on ice"
        Me.lblToiHomeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBeaconTime
        '
        Me.txtBeaconTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBeaconTime.ContextMenuStrip = Me.ContextMenuStrip5
        Me.txtBeaconTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeaconTime.ForeColor = System.Drawing.Color.Black
        Me.txtBeaconTime.Location = New System.Drawing.Point(6, 116)
        Me.txtBeaconTime.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtBeaconTime.Name = "txtBeaconTime"
        Me.txtBeaconTime.Size = New System.Drawing.Size(82, 27)
        Me.txtBeaconTime.TabIndex = 31
        Me.txtBeaconTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(6, 103)
        Me.Label44.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(42, 13)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "Beacon"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblToiAwayHeader
        '
        Me.lblToiAwayHeader.AutoSize = True
        Me.lblToiAwayHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToiAwayHeader.Location = New System.Drawing.Point(6, 57)
        Me.lblToiAwayHeader.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblToiAwayHeader.Name = "lblToiAwayHeader"
        Me.lblToiAwayHeader.Size = New System.Drawing.Size(106, 13)
        Me.lblToiAwayHeader.TabIndex = 40
        Me.lblToiAwayHeader.Text = "AWAY Players on ice"
        Me.lblToiAwayHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBeaconPeriod
        '
        Me.txtBeaconPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBeaconPeriod.ContextMenuStrip = Me.ContextMenuStrip5
        Me.txtBeaconPeriod.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeaconPeriod.ForeColor = System.Drawing.Color.Black
        Me.txtBeaconPeriod.Location = New System.Drawing.Point(95, 116)
        Me.txtBeaconPeriod.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtBeaconPeriod.Name = "txtBeaconPeriod"
        Me.txtBeaconPeriod.Size = New System.Drawing.Size(61, 27)
        Me.txtBeaconPeriod.TabIndex = 33
        Me.txtBeaconPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAbsoluteTime
        '
        Me.txtAbsoluteTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAbsoluteTime.ContextMenuStrip = Me.ContextMenuStrip5
        Me.txtAbsoluteTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbsoluteTime.ForeColor = System.Drawing.Color.Black
        Me.txtAbsoluteTime.Location = New System.Drawing.Point(9, 160)
        Me.txtAbsoluteTime.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtAbsoluteTime.Name = "txtAbsoluteTime"
        Me.txtAbsoluteTime.Size = New System.Drawing.Size(82, 27)
        Me.txtAbsoluteTime.TabIndex = 34
        Me.txtAbsoluteTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblToiAway
        '
        Me.lblToiAway.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblToiAway.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToiAway.Location = New System.Drawing.Point(6, 70)
        Me.lblToiAway.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblToiAway.Name = "lblToiAway"
        Me.lblToiAway.Size = New System.Drawing.Size(196, 30)
        Me.lblToiAway.TabIndex = 38
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(95, 103)
        Me.Label45.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 13)
        Me.Label45.TabIndex = 35
        Me.Label45.Text = "Period"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblToiHome
        '
        Me.lblToiHome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblToiHome.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToiHome.Location = New System.Drawing.Point(6, 19)
        Me.lblToiHome.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblToiHome.Name = "lblToiHome"
        Me.lblToiHome.Size = New System.Drawing.Size(196, 30)
        Me.lblToiHome.TabIndex = 37
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(6, 147)
        Me.Label46.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(74, 13)
        Me.Label46.TabIndex = 36
        Me.Label46.Text = "Absolute Time"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.tsslPPC)
        Me.GroupBox9.Controls.Add(Me.lblDBgast)
        Me.GroupBox9.Controls.Add(Me.lblDBHeim)
        Me.GroupBox9.Controls.Add(Me.lblPenGast2)
        Me.GroupBox9.Controls.Add(Me.lblPenGast1)
        Me.GroupBox9.Controls.Add(Me.lblPenHeim2)
        Me.GroupBox9.Controls.Add(Me.lblPenHeim1)
        Me.GroupBox9.Controls.Add(Me.Button9)
        Me.GroupBox9.Controls.Add(Me.Button11)
        Me.GroupBox9.Controls.Add(Me.Button12)
        Me.GroupBox9.Controls.Add(Me.Button13)
        Me.GroupBox9.Controls.Add(Me.Button14)
        Me.GroupBox9.Controls.Add(Me.txtNewPen)
        Me.GroupBox9.Controls.Add(Me.lblDBperiod)
        Me.GroupBox9.Controls.Add(Me.lblDBmmss)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Controls.Add(Me.btnStartStop)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.GroupBox9.Size = New System.Drawing.Size(213, 253)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Spieluhr-Steuerung"
        '
        'tsslPPC
        '
        Me.tsslPPC.BackColor = System.Drawing.Color.Silver
        Me.tsslPPC.Font = New System.Drawing.Font("Tahoma", 7.75!)
        Me.tsslPPC.Location = New System.Drawing.Point(6, 106)
        Me.tsslPPC.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.tsslPPC.Name = "tsslPPC"
        Me.tsslPPC.Size = New System.Drawing.Size(184, 35)
        Me.tsslPPC.TabIndex = 128
        Me.tsslPPC.Text = "5 vs 5"
        Me.tsslPPC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDBgast
        '
        Me.lblDBgast.Location = New System.Drawing.Point(97, 20)
        Me.lblDBgast.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblDBgast.Name = "lblDBgast"
        Me.lblDBgast.Size = New System.Drawing.Size(87, 21)
        Me.lblDBgast.TabIndex = 127
        Me.lblDBgast.Text = "GAST"
        '
        'lblDBHeim
        '
        Me.lblDBHeim.Location = New System.Drawing.Point(6, 20)
        Me.lblDBHeim.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.lblDBHeim.Name = "lblDBHeim"
        Me.lblDBHeim.Size = New System.Drawing.Size(87, 21)
        Me.lblDBHeim.TabIndex = 126
        Me.lblDBHeim.Text = "HEIM"
        '
        'lblPenGast2
        '
        Me.lblPenGast2.BackColor = System.Drawing.Color.LightGray
        Me.lblPenGast2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPenGast2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPenGast2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPenGast2.Location = New System.Drawing.Point(54, 175)
        Me.lblPenGast2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPenGast2.Name = "lblPenGast2"
        Me.lblPenGast2.Size = New System.Drawing.Size(42, 23)
        Me.lblPenGast2.TabIndex = 124
        Me.lblPenGast2.Tag = "G2"
        Me.lblPenGast2.Text = "0:00"
        Me.lblPenGast2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPenGast1
        '
        Me.lblPenGast1.BackColor = System.Drawing.Color.LightGray
        Me.lblPenGast1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPenGast1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPenGast1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPenGast1.Location = New System.Drawing.Point(54, 147)
        Me.lblPenGast1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPenGast1.Name = "lblPenGast1"
        Me.lblPenGast1.Size = New System.Drawing.Size(42, 23)
        Me.lblPenGast1.TabIndex = 123
        Me.lblPenGast1.Tag = "G1"
        Me.lblPenGast1.Text = "0:00"
        Me.lblPenGast1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPenHeim2
        '
        Me.lblPenHeim2.BackColor = System.Drawing.Color.LightGray
        Me.lblPenHeim2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPenHeim2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPenHeim2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPenHeim2.Location = New System.Drawing.Point(6, 175)
        Me.lblPenHeim2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPenHeim2.Name = "lblPenHeim2"
        Me.lblPenHeim2.Size = New System.Drawing.Size(42, 23)
        Me.lblPenHeim2.TabIndex = 122
        Me.lblPenHeim2.Tag = "H2"
        Me.lblPenHeim2.Text = "0:00"
        Me.lblPenHeim2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPenHeim1
        '
        Me.lblPenHeim1.BackColor = System.Drawing.Color.LightGray
        Me.lblPenHeim1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPenHeim1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPenHeim1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPenHeim1.Location = New System.Drawing.Point(6, 147)
        Me.lblPenHeim1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPenHeim1.Name = "lblPenHeim1"
        Me.lblPenHeim1.Size = New System.Drawing.Size(42, 23)
        Me.lblPenHeim1.TabIndex = 121
        Me.lblPenHeim1.Tag = "H1"
        Me.lblPenHeim1.Text = "0:00"
        Me.lblPenHeim1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(148, 201)
        Me.Button9.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(38, 22)
        Me.Button9.TabIndex = 120
        Me.Button9.Text = "10"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(6, 201)
        Me.Button11.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(26, 22)
        Me.Button11.TabIndex = 119
        Me.Button11.Text = "0"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(76, 201)
        Me.Button12.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(20, 22)
        Me.Button12.TabIndex = 118
        Me.Button12.Text = "5"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(102, 201)
        Me.Button13.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(41, 22)
        Me.Button13.TabIndex = 117
        Me.Button13.Text = "2+2"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(37, 201)
        Me.Button14.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(26, 22)
        Me.Button14.TabIndex = 116
        Me.Button14.Text = "2"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'txtNewPen
        '
        Me.txtNewPen.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPen.Location = New System.Drawing.Point(102, 173)
        Me.txtNewPen.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtNewPen.Name = "txtNewPen"
        Me.txtNewPen.Size = New System.Drawing.Size(84, 27)
        Me.txtNewPen.TabIndex = 115
        Me.txtNewPen.Text = "0200"
        Me.txtNewPen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDBperiod
        '
        Me.lblDBperiod.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBperiod.Location = New System.Drawing.Point(98, 74)
        Me.lblDBperiod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDBperiod.Name = "lblDBperiod"
        Me.lblDBperiod.Size = New System.Drawing.Size(83, 24)
        Me.lblDBperiod.TabIndex = 114
        Me.lblDBperiod.Text = "-"
        Me.lblDBperiod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDBmmss
        '
        Me.lblDBmmss.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBmmss.Location = New System.Drawing.Point(98, 50)
        Me.lblDBmmss.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDBmmss.Name = "lblDBmmss"
        Me.lblDBmmss.Size = New System.Drawing.Size(83, 24)
        Me.lblDBmmss.TabIndex = 113
        Me.lblDBmmss.Text = "----"
        Me.lblDBmmss.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(143, 147)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 23)
        Me.Label27.TabIndex = 112
        Me.Label27.Text = "FORW"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(102, 147)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 23)
        Me.Label26.TabIndex = 111
        Me.Label26.Text = "BACK"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStartStop
        '
        Me.btnStartStop.BackColor = System.Drawing.Color.Red
        Me.btnStartStop.ForeColor = System.Drawing.Color.White
        Me.btnStartStop.Location = New System.Drawing.Point(2, 44)
        Me.btnStartStop.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(90, 59)
        Me.btnStartStop.TabIndex = 110
        Me.btnStartStop.Text = "Start/Stop"
        Me.btnStartStop.UseVisualStyleBackColor = False
        '
        'lblLastUpdate
        '
        Me.lblLastUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.lblLastUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastUpdate.Location = New System.Drawing.Point(54, 31)
        Me.lblLastUpdate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLastUpdate.Name = "lblLastUpdate"
        Me.lblLastUpdate.Size = New System.Drawing.Size(98, 14)
        Me.lblLastUpdate.TabIndex = 30
        Me.lblLastUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLiveTime
        '
        Me.txtLiveTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLiveTime.ContextMenuStrip = Me.ContextMenuStrip5
        Me.txtLiveTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLiveTime.ForeColor = System.Drawing.Color.Black
        Me.txtLiveTime.Location = New System.Drawing.Point(2, 3)
        Me.txtLiveTime.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtLiveTime.Name = "txtLiveTime"
        Me.txtLiveTime.Size = New System.Drawing.Size(104, 27)
        Me.txtLiveTime.TabIndex = 24
        Me.txtLiveTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLiveTime
        '
        Me.lblLiveTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiveTime.Location = New System.Drawing.Point(2, 32)
        Me.lblLiveTime.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLiveTime.Name = "lblLiveTime"
        Me.lblLiveTime.Size = New System.Drawing.Size(56, 13)
        Me.lblLiveTime.TabIndex = 25
        Me.lblLiveTime.Text = "Live-Time:"
        Me.lblLiveTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpdateController1
        '
        Me.UpdateController1.ApplicationId = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.UpdateController1.BypassProxyOnLocal = True
        Me.UpdateController1.CurrentUpdate = Nothing
        Me.UpdateController1.CustomHttpHeaderValue = ""
        Me.UpdateController1.PublicKeyToken = resources.GetString("UpdateController1.PublicKeyToken")
        Me.UpdateController1.UpdateLocation = "ftp://203.0.113.10/e-grep-update"
        Me.UpdateController1.UseHostAssemblyVersion = True
        '
        'timTimer
        '
        Me.timTimer.Enabled = True
        Me.timTimer.Interval = 60000
        '
        'timerInfo
        '
        Me.timerInfo.Interval = 3000
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.pTopTimebar)
        Me.panTop.Controls.Add(Me.pTopOnline)
        Me.panTop.Controls.Add(Me.pScore)
        Me.panTop.Controls.Add(Me.pTopLivetime)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 24)
        Me.panTop.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1868, 48)
        Me.panTop.TabIndex = 29
        '
        'pTopTimebar
        '
        Me.pTopTimebar.Controls.Add(Me.TimelineBar)
        Me.pTopTimebar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pTopTimebar.Location = New System.Drawing.Point(204, 0)
        Me.pTopTimebar.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pTopTimebar.Name = "pTopTimebar"
        Me.pTopTimebar.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.pTopTimebar.Size = New System.Drawing.Size(1345, 48)
        Me.pTopTimebar.TabIndex = 46
        '
        'TimelineBar
        '
        Me.TimelineBar.ActivePastPeriodColor = System.Drawing.Color.Red
        Me.TimelineBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TimelineBar.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimelineBar.InactiveBreakColor = System.Drawing.Color.Silver
        Me.TimelineBar.InactiveFuturePeriodColor = System.Drawing.Color.LightGray
        Me.TimelineBar.InactiveLabelColor = System.Drawing.Color.DimGray
        Me.TimelineBar.InactivePastPeriodColor = System.Drawing.Color.DimGray
        Me.TimelineBar.Location = New System.Drawing.Point(10, 0)
        Me.TimelineBar.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.TimelineBar.Name = "TimelineBar"
        Me.TimelineBar.OvertimeCount = 1
        Me.TimelineBar.PeriodCount = 3
        Me.TimelineBar.ShootoutWidth = 40
        Me.TimelineBar.Size = New System.Drawing.Size(1325, 48)
        Me.TimelineBar.StartEndWidth = 40
        Me.TimelineBar.TabIndex = 0
        Me.TimelineBar.Text = "Timeline1"
        '
        'pTopOnline
        '
        Me.pTopOnline.Controls.Add(Me.StatusIndicator1)
        Me.pTopOnline.Controls.Add(Me.lblErrorCheckPicture)
        Me.pTopOnline.Controls.Add(Me.lblErrorCheckText)
        Me.pTopOnline.Dock = System.Windows.Forms.DockStyle.Left
        Me.pTopOnline.Location = New System.Drawing.Point(0, 0)
        Me.pTopOnline.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pTopOnline.Name = "pTopOnline"
        Me.pTopOnline.Size = New System.Drawing.Size(204, 48)
        Me.pTopOnline.TabIndex = 44
        '
        'StatusIndicator1
        '
        Me.StatusIndicator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusIndicator1.Location = New System.Drawing.Point(0, 0)
        Me.StatusIndicator1.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusIndicator1.Name = "StatusIndicator1"
        Me.StatusIndicator1.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.StatusIndicator1.Size = New System.Drawing.Size(204, 19)
        Me.StatusIndicator1.TabIndex = 41
        '
        'pScore
        '
        Me.pScore.Controls.Add(Me.lblCurrentScore)
        Me.pScore.Controls.Add(Me.lblScoreText)
        Me.pScore.Dock = System.Windows.Forms.DockStyle.Right
        Me.pScore.Location = New System.Drawing.Point(1549, 0)
        Me.pScore.Name = "pScore"
        Me.pScore.Size = New System.Drawing.Size(84, 48)
        Me.pScore.TabIndex = 1
        '
        'lblCurrentScore
        '
        Me.lblCurrentScore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrentScore.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentScore.Location = New System.Drawing.Point(0, 0)
        Me.lblCurrentScore.Name = "lblCurrentScore"
        Me.lblCurrentScore.Size = New System.Drawing.Size(84, 35)
        Me.lblCurrentScore.TabIndex = 42
        Me.lblCurrentScore.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblScoreText
        '
        Me.lblScoreText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblScoreText.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScoreText.ForeColor = System.Drawing.Color.Gray
        Me.lblScoreText.Location = New System.Drawing.Point(0, 35)
        Me.lblScoreText.Name = "lblScoreText"
        Me.lblScoreText.Size = New System.Drawing.Size(84, 13)
        Me.lblScoreText.TabIndex = 43
        Me.lblScoreText.Text = "Score"
        Me.lblScoreText.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pTopLivetime
        '
        Me.pTopLivetime.Controls.Add(Me.lblLastUpdate)
        Me.pTopLivetime.Controls.Add(Me.lblUploadInfo)
        Me.pTopLivetime.Controls.Add(Me.lblLiveTime)
        Me.pTopLivetime.Controls.Add(Me.btnLiveTimePlusOne)
        Me.pTopLivetime.Controls.Add(Me.txtLiveTime)
        Me.pTopLivetime.Dock = System.Windows.Forms.DockStyle.Right
        Me.pTopLivetime.Location = New System.Drawing.Point(1633, 0)
        Me.pTopLivetime.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.pTopLivetime.Name = "pTopLivetime"
        Me.pTopLivetime.Size = New System.Drawing.Size(235, 48)
        Me.pTopLivetime.TabIndex = 43
        '
        'lblUploadInfo
        '
        Me.lblUploadInfo.Location = New System.Drawing.Point(154, 4)
        Me.lblUploadInfo.Name = "lblUploadInfo"
        Me.lblUploadInfo.Size = New System.Drawing.Size(78, 40)
        Me.lblUploadInfo.TabIndex = 43
        '
        'btnLiveTimePlusOne
        '
        Me.btnLiveTimePlusOne.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLiveTimePlusOne.Location = New System.Drawing.Point(107, 2)
        Me.btnLiveTimePlusOne.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.btnLiveTimePlusOne.Name = "btnLiveTimePlusOne"
        Me.btnLiveTimePlusOne.Size = New System.Drawing.Size(42, 29)
        Me.btnLiveTimePlusOne.TabIndex = 42
        Me.btnLiveTimePlusOne.Text = "+1'"
        Me.btnLiveTimePlusOne.UseVisualStyleBackColor = True
        '
        'wskClient
        '
        Me.wskClient.BufferSize = 8192
        Me.wskClient.LegacySupport = False
        Me.wskClient.LocalPort = 25026
        Me.wskClient.MaxPendingConnections = 1
        Me.wskClient.Protocol = Winsock_Orcas.WinsockProtocol.Tcp
        Me.wskClient.RemoteHost = "localhost"
        Me.wskClient.RemotePort = 25025
        '
        'dgvGoPeA
        '
        Me.dgvGoPeA.AllowUserToAddRows = False
        Me.dgvGoPeA.AllowUserToDeleteRows = False
        Me.dgvGoPeA.AllowUserToResizeRows = False
        Me.dgvGoPeA.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvGoPeA.BackgroundColor = System.Drawing.Color.White
        Me.dgvGoPeA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGoPeA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGoPeA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGoPeA.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvGoPeA.Location = New System.Drawing.Point(0, 0)
        Me.dgvGoPeA.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvGoPeA.MultiSelect = False
        Me.dgvGoPeA.Name = "dgvGoPeA"
        Me.dgvGoPeA.RowHeadersVisible = False
        Me.dgvGoPeA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGoPeA.ShowShortPenalties = False
        Me.dgvGoPeA.Size = New System.Drawing.Size(1084, 315)
        Me.dgvGoPeA.TabIndex = 29
        '
        'dgvGoPeB
        '
        Me.dgvGoPeB.AllowUserToAddRows = False
        Me.dgvGoPeB.AllowUserToDeleteRows = False
        Me.dgvGoPeB.AllowUserToResizeRows = False
        Me.dgvGoPeB.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvGoPeB.BackgroundColor = System.Drawing.Color.White
        Me.dgvGoPeB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGoPeB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGoPeB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewComboBoxColumn1, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74})
        Me.dgvGoPeB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGoPeB.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvGoPeB.Location = New System.Drawing.Point(0, 0)
        Me.dgvGoPeB.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvGoPeB.MultiSelect = False
        Me.dgvGoPeB.Name = "dgvGoPeB"
        Me.dgvGoPeB.RowHeadersVisible = False
        Me.dgvGoPeB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGoPeB.ShowShortPenalties = False
        Me.dgvGoPeB.Size = New System.Drawing.Size(1084, 311)
        Me.dgvGoPeB.TabIndex = 28
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "No"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.Width = 26
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn45.Width = 40
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.HeaderText = "C/A"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn47.Width = 31
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.HeaderText = "Pos"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn48.Width = 30
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.HeaderText = "L"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn49.Width = 18
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.HeaderText = "SoG"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn50.Width = 32
        '
        'DataGridViewTextBoxColumn51
        '
        Me.DataGridViewTextBoxColumn51.HeaderText = "#"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn51.Width = 21
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn52.Width = 35
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.HeaderText = "G"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn53.Width = 20
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.HeaderText = "A1"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn54.Width = 45
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.HeaderText = "A2"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn55.Width = 45
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.HeaderText = "GS"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.Width = 45
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.HeaderText = "P1"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.Width = 44
        '
        'DataGridViewTextBoxColumn58
        '
        Me.DataGridViewTextBoxColumn58.HeaderText = "P2"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.Width = 44
        '
        'DataGridViewTextBoxColumn59
        '
        Me.DataGridViewTextBoxColumn59.HeaderText = "P3"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.Width = 44
        '
        'DataGridViewTextBoxColumn60
        '
        Me.DataGridViewTextBoxColumn60.HeaderText = "P4"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.Width = 44
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.HeaderText = "P5"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.Width = 44
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.HeaderText = "P6"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.Width = 44
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.HeaderText = "N1"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Width = 45
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.HeaderText = "N2"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.Width = 45
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.HeaderText = "N3"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.Width = 45
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.HeaderText = "N4"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.Width = 45
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.HeaderText = "N5"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.Width = 45
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.HeaderText = "N6"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.Width = 45
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        Me.DataGridViewTextBoxColumn69.Width = 54
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.HeaderText = "No"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.Width = 45
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.HeaderText = "Min"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.Width = 48
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn1.HeaderText = "Offence"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewComboBoxColumn1.Width = 71
        '
        'DataGridViewTextBoxColumn72
        '
        Me.DataGridViewTextBoxColumn72.HeaderText = "Start"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.Width = 56
        '
        'DataGridViewTextBoxColumn73
        '
        Me.DataGridViewTextBoxColumn73.HeaderText = "End"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.Width = 50
        '
        'DataGridViewTextBoxColumn74
        '
        Me.DataGridViewTextBoxColumn74.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        Me.DataGridViewTextBoxColumn74.Width = 43
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1868, 970)
        Me.Controls.Add(Me.pIIHF)
        Me.Controls.Add(Me.tabRight)
        Me.Controls.Add(Me.pBottomDock)
        Me.Controls.Add(Me.panGameSettings)
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.mnuMainMenu)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMainMenu
        Me.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.MinimumSize = New System.Drawing.Size(1024, 580)
        Me.Name = "Form1"
        Me.Text = "e-grep - electronic game reporting (c) talveno"
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.mnuMainMenu.ResumeLayout(False)
        Me.mnuMainMenu.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.tabBottom.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        Me.tabGameOfficials.ResumeLayout(False)
        Me.tabComments.ResumeLayout(False)
        Me.tabComments.PerformLayout()
        Me.pRealTimes.ResumeLayout(False)
        Me.pRealTimes.PerformLayout()
        Me.tabGameWinningShots.ResumeLayout(False)
        CType(Me.dgvGWS2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage3Stars.ResumeLayout(False)
        CType(Me.dgvThreeStars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTimingBeacon.ResumeLayout(False)
        Me.tabTimingBeacon.PerformLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFarben.ResumeLayout(False)
        Me.tabStats.ResumeLayout(False)
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabErrorCheckLog.ResumeLayout(False)
        Me.pIIHF.ResumeLayout(False)
        Me.splcTeams.Panel1.ResumeLayout(False)
        Me.splcTeams.Panel2.ResumeLayout(False)
        CType(Me.splcTeams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splcTeams.ResumeLayout(False)
        Me.pnlTeamA.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvTeamA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTeamAHeader.ResumeLayout(False)
        Me.pnlTeamB.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.dgvTeamB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTeamBHeader.ResumeLayout(False)
        Me.pBottomDock.ResumeLayout(False)
        Me.panGameSettings.ResumeLayout(False)
        Me.panGameSettings.PerformLayout()
        Me.tabRight.ResumeLayout(False)
        Me.tabGameInfo.ResumeLayout(False)
        Me.tabGameInfo.PerformLayout()
        Me.gboxGameAccessCode.ResumeLayout(False)
        CType(Me.numPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.tabTiming.ResumeLayout(False)
        Me.tabDataBoard.ResumeLayout(False)
        Me.gboxBeaconConnection.ResumeLayout(False)
        Me.pTopTimeOnIce.ResumeLayout(False)
        Me.pTopTimeOnIce.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.panTop.ResumeLayout(False)
        Me.pTopTimebar.ResumeLayout(False)
        Me.pTopOnline.ResumeLayout(False)
        Me.pScore.ResumeLayout(False)
        Me.pTopLivetime.ResumeLayout(False)
        Me.pTopLivetime.PerformLayout()
        CType(Me.dgvGoPeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGoPeB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
