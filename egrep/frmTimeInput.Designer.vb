<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeInput
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtTimeUp = New System.Windows.Forms.TextBox()
        Me.txtTimeDown = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lisPeriod = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtAbsUp = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.radUp = New System.Windows.Forms.RadioButton()
        Me.radDown = New System.Windows.Forms.RadioButton()
        Me.lblPerNum = New System.Windows.Forms.Label()
        Me.lblPerLen = New System.Windows.Forms.Label()
        Me.lblOvtLen = New System.Windows.Forms.Label()
        Me.lblOVTNum = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnAutoFill = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOVTLen = New System.Windows.Forms.TextBox()
        Me.txtOVTNum = New System.Windows.Forms.TextBox()
        Me.txtPerLen = New System.Windows.Forms.TextBox()
        Me.txtPerNum = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseCurrentBeaconTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoFillTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoFillLiveTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTimeUp
        '
        Me.txtTimeUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTimeUp.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeUp.Location = New System.Drawing.Point(7, 23)
        Me.txtTimeUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTimeUp.Name = "txtTimeUp"
        Me.txtTimeUp.Size = New System.Drawing.Size(100, 39)
        Me.txtTimeUp.TabIndex = 0
        Me.txtTimeUp.Text = "0000"
        Me.txtTimeUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTimeDown
        '
        Me.txtTimeDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTimeDown.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeDown.Location = New System.Drawing.Point(7, 128)
        Me.txtTimeDown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTimeDown.Name = "txtTimeDown"
        Me.txtTimeDown.Size = New System.Drawing.Size(100, 39)
        Me.txtTimeDown.TabIndex = 1
        Me.txtTimeDown.Text = "0000"
        Me.txtTimeDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(29, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "aufwärts"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(29, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "abwärts"
        '
        'lisPeriod
        '
        Me.lisPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lisPeriod.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lisPeriod.FormattingEnabled = True
        Me.lisPeriod.ItemHeight = 24
        Me.lisPeriod.Items.AddRange(New Object() {"1", "2", "3", "4", "OT-1", "OT-2", "OT-3"})
        Me.lisPeriod.Location = New System.Drawing.Point(3, 20)
        Me.lisPeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lisPeriod.Name = "lisPeriod"
        Me.lisPeriod.Size = New System.Drawing.Size(113, 205)
        Me.lisPeriod.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTimeUp)
        Me.GroupBox1.Controls.Add(Me.txtTimeDown)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(121, 229)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "relative Zeit"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lisPeriod)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(124, 4)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(119, 229)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Spielabschnitt"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtAbsUp)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(243, 4)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(118, 229)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "absolute Zeit"
        '
        'txtAbsUp
        '
        Me.txtAbsUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAbsUp.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbsUp.Location = New System.Drawing.Point(6, 23)
        Me.txtAbsUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAbsUp.Name = "txtAbsUp"
        Me.txtAbsUp.Size = New System.Drawing.Size(100, 39)
        Me.txtAbsUp.TabIndex = 2
        Me.txtAbsUp.Text = "0000"
        Me.txtAbsUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(30, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "aufwärts"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(337, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Eingabe-Standard:"
        Me.Label5.Visible = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Green
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(395, 27)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 39)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(396, 173)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(118, 36)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Abbruch"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'radUp
        '
        Me.radUp.AutoSize = True
        Me.radUp.Location = New System.Drawing.Point(343, 32)
        Me.radUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.radUp.Name = "radUp"
        Me.radUp.Size = New System.Drawing.Size(68, 17)
        Me.radUp.TabIndex = 12
        Me.radUp.Text = "aufwärts"
        Me.radUp.UseVisualStyleBackColor = True
        Me.radUp.Visible = False
        '
        'radDown
        '
        Me.radDown.AutoSize = True
        Me.radDown.Checked = True
        Me.radDown.Location = New System.Drawing.Point(343, 60)
        Me.radDown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.radDown.Name = "radDown"
        Me.radDown.Size = New System.Drawing.Size(64, 17)
        Me.radDown.TabIndex = 13
        Me.radDown.TabStop = True
        Me.radDown.Text = "abwärts"
        Me.radDown.UseVisualStyleBackColor = True
        Me.radDown.Visible = False
        '
        'lblPerNum
        '
        Me.lblPerNum.AutoSize = True
        Me.lblPerNum.Location = New System.Drawing.Point(7, 12)
        Me.lblPerNum.Name = "lblPerNum"
        Me.lblPerNum.Size = New System.Drawing.Size(133, 13)
        Me.lblPerNum.TabIndex = 0
        Me.lblPerNum.Text = "Anzahl der Spielabschnitte"
        '
        'lblPerLen
        '
        Me.lblPerLen.AutoSize = True
        Me.lblPerLen.Location = New System.Drawing.Point(7, 46)
        Me.lblPerLen.Name = "lblPerLen"
        Me.lblPerLen.Size = New System.Drawing.Size(144, 13)
        Me.lblPerLen.TabIndex = 1
        Me.lblPerLen.Text = "Länge eines Spielabschnittes"
        '
        'lblOvtLen
        '
        Me.lblOvtLen.AutoSize = True
        Me.lblOvtLen.Location = New System.Drawing.Point(7, 107)
        Me.lblOvtLen.Name = "lblOvtLen"
        Me.lblOvtLen.Size = New System.Drawing.Size(106, 13)
        Me.lblOvtLen.TabIndex = 2
        Me.lblOvtLen.Text = "Länge einer Überzeit"
        '
        'lblOVTNum
        '
        Me.lblOVTNum.AutoSize = True
        Me.lblOVTNum.Location = New System.Drawing.Point(7, 75)
        Me.lblOVTNum.Name = "lblOVTNum"
        Me.lblOVTNum.Size = New System.Drawing.Size(156, 13)
        Me.lblOVTNum.TabIndex = 3
        Me.lblOVTNum.Text = "Anzahl der Überzeit-Abschnitte"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(538, 290)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.btnAutoFill)
        Me.TabPage1.Controls.Add(Me.btnCancel)
        Me.TabPage1.Controls.Add(Me.btnOK)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(530, 264)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zeiteingabe"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightCoral
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(396, 116)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 49)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Auto Fill Live Time [F8]"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnAutoFill
        '
        Me.btnAutoFill.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnAutoFill.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoFill.ForeColor = System.Drawing.Color.White
        Me.btnAutoFill.Location = New System.Drawing.Point(396, 74)
        Me.btnAutoFill.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAutoFill.Name = "btnAutoFill"
        Me.btnAutoFill.Size = New System.Drawing.Size(118, 39)
        Me.btnAutoFill.TabIndex = 24
        Me.btnAutoFill.Text = "Auto Fill [F9]"
        Me.btnAutoFill.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAutoFill.UseVisualStyleBackColor = False
        Me.btnAutoFill.Visible = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(524, 27)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Zeit im GELBEN Feld eingeben  |  ENTER/ESC = OK "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.txtOVTLen)
        Me.TabPage2.Controls.Add(Me.txtOVTNum)
        Me.TabPage2.Controls.Add(Me.txtPerLen)
        Me.TabPage2.Controls.Add(Me.txtPerNum)
        Me.TabPage2.Controls.Add(Me.lblOVTNum)
        Me.TabPage2.Controls.Add(Me.lblPerNum)
        Me.TabPage2.Controls.Add(Me.radDown)
        Me.TabPage2.Controls.Add(Me.lblOvtLen)
        Me.TabPage2.Controls.Add(Me.radUp)
        Me.TabPage2.Controls.Add(Me.lblPerLen)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(530, 264)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Info"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(262, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "min."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(262, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "min."
        '
        'txtOVTLen
        '
        Me.txtOVTLen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOVTLen.Enabled = False
        Me.txtOVTLen.Location = New System.Drawing.Point(209, 98)
        Me.txtOVTLen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOVTLen.Name = "txtOVTLen"
        Me.txtOVTLen.Size = New System.Drawing.Size(46, 21)
        Me.txtOVTLen.TabIndex = 17
        '
        'txtOVTNum
        '
        Me.txtOVTNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOVTNum.Enabled = False
        Me.txtOVTNum.Location = New System.Drawing.Point(209, 66)
        Me.txtOVTNum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOVTNum.Name = "txtOVTNum"
        Me.txtOVTNum.Size = New System.Drawing.Size(46, 21)
        Me.txtOVTNum.TabIndex = 16
        '
        'txtPerLen
        '
        Me.txtPerLen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerLen.Enabled = False
        Me.txtPerLen.Location = New System.Drawing.Point(209, 37)
        Me.txtPerLen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerLen.Name = "txtPerLen"
        Me.txtPerLen.Size = New System.Drawing.Size(46, 21)
        Me.txtPerLen.TabIndex = 15
        '
        'txtPerNum
        '
        Me.txtPerNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerNum.Enabled = False
        Me.txtPerNum.Location = New System.Drawing.Point(209, 9)
        Me.txtPerNum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerNum.Name = "txtPerNum"
        Me.txtPerNum.Size = New System.Drawing.Size(46, 21)
        Me.txtPerNum.TabIndex = 14
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(538, 24)
        Me.MenuStrip1.TabIndex = 16
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UseCurrentBeaconTimeToolStripMenuItem, Me.AutoFillTimeToolStripMenuItem, Me.AutoFillLiveTimeToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'UseCurrentBeaconTimeToolStripMenuItem
        '
        Me.UseCurrentBeaconTimeToolStripMenuItem.Name = "UseCurrentBeaconTimeToolStripMenuItem"
        Me.UseCurrentBeaconTimeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.UseCurrentBeaconTimeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.UseCurrentBeaconTimeToolStripMenuItem.Text = "Use current beacon time"
        '
        'AutoFillTimeToolStripMenuItem
        '
        Me.AutoFillTimeToolStripMenuItem.Name = "AutoFillTimeToolStripMenuItem"
        Me.AutoFillTimeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.AutoFillTimeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.AutoFillTimeToolStripMenuItem.Text = "Auto fill time"
        '
        'AutoFillLiveTimeToolStripMenuItem
        '
        Me.AutoFillLiveTimeToolStripMenuItem.Name = "AutoFillLiveTimeToolStripMenuItem"
        Me.AutoFillLiveTimeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.AutoFillLiveTimeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.AutoFillLiveTimeToolStripMenuItem.Text = "Auto fill live time"
        '
        'frmTimeInput
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 314)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmTimeInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "e-grep Zeiteingabe-Assistent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTimeUp As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeDown As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lisPeriod As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAbsUp As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents radUp As System.Windows.Forms.RadioButton
    Friend WithEvents radDown As System.Windows.Forms.RadioButton
    Friend WithEvents lblPerNum As System.Windows.Forms.Label
    Friend WithEvents lblPerLen As System.Windows.Forms.Label
    Friend WithEvents lblOvtLen As System.Windows.Forms.Label
    Friend WithEvents lblOVTNum As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtOVTLen As System.Windows.Forms.TextBox
    Friend WithEvents txtOVTNum As System.Windows.Forms.TextBox
    Friend WithEvents txtPerLen As System.Windows.Forms.TextBox
    Friend WithEvents txtPerNum As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseCurrentBeaconTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnAutoFill As System.Windows.Forms.Button
    Friend WithEvents AutoFillTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents AutoFillLiveTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
