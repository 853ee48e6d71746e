<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Splash))
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lisSelectSettings = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblComplement = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.radLangITA = New System.Windows.Forms.RadioButton()
        Me.btnLaunchEgrep = New System.Windows.Forms.Button()
        Me.radLangEN = New System.Windows.Forms.RadioButton()
        Me.radLangDE = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblSelectSettings = New System.Windows.Forms.Label()
        Me.btnSearchForSettings = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(9, 50)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(29, 13)
        Me.lblVersion.TabIndex = 30
        Me.lblVersion.Text = "V1.0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "(c) 2008,09 by talveno"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Electronic game reporting"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "e-grep"
        '
        'lisSelectSettings
        '
        Me.lisSelectSettings.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lisSelectSettings.FormattingEnabled = True
        Me.lisSelectSettings.ItemHeight = 16
        Me.lisSelectSettings.Location = New System.Drawing.Point(3, 191)
        Me.lisSelectSettings.Name = "lisSelectSettings"
        Me.lisSelectSettings.Size = New System.Drawing.Size(351, 164)
        Me.lisSelectSettings.TabIndex = 34
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.lblComplement)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lblVersion)
        Me.Panel1.Location = New System.Drawing.Point(362, 152)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(266, 114)
        Me.Panel1.TabIndex = 39
        '
        'lblComplement
        '
        Me.lblComplement.BackColor = System.Drawing.Color.Transparent
        Me.lblComplement.Image = CType(resources.GetObject("lblComplement.Image"), System.Drawing.Image)
        Me.lblComplement.Location = New System.Drawing.Point(153, 67)
        Me.lblComplement.Name = "lblComplement"
        Me.lblComplement.Size = New System.Drawing.Size(110, 29)
        Me.lblComplement.TabIndex = 43
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(9, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "powered by techpartner.example"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(9, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "www.talveno.net"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 18)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Electronic game reporting"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.radLangITA)
        Me.Panel2.Controls.Add(Me.btnLaunchEgrep)
        Me.Panel2.Controls.Add(Me.radLangEN)
        Me.Panel2.Controls.Add(Me.radLangDE)
        Me.Panel2.Location = New System.Drawing.Point(362, 272)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(266, 83)
        Me.Panel2.TabIndex = 41
        '
        'Label6
        '
        Me.Label6.Image = CType(resources.GetObject("Label6.Image"), System.Drawing.Image)
        Me.Label6.Location = New System.Drawing.Point(86, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 46
        '
        'Label5
        '
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.Location = New System.Drawing.Point(86, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 15)
        Me.Label5.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(117, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 15)
        Me.Label4.TabIndex = 44
        '
        'Label2
        '
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.Location = New System.Drawing.Point(86, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 15)
        Me.Label2.TabIndex = 43
        '
        'radLangITA
        '
        Me.radLangITA.AutoSize = True
        Me.radLangITA.BackColor = System.Drawing.Color.Transparent
        Me.radLangITA.Location = New System.Drawing.Point(16, 55)
        Me.radLangITA.Name = "radLangITA"
        Me.radLangITA.Size = New System.Drawing.Size(59, 17)
        Me.radLangITA.TabIndex = 42
        Me.radLangITA.Text = "italiano"
        Me.radLangITA.UseVisualStyleBackColor = False
        '
        'btnLaunchEgrep
        '
        Me.btnLaunchEgrep.BackColor = System.Drawing.SystemColors.Control
        Me.btnLaunchEgrep.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLaunchEgrep.Enabled = False
        Me.btnLaunchEgrep.Location = New System.Drawing.Point(166, 8)
        Me.btnLaunchEgrep.Name = "btnLaunchEgrep"
        Me.btnLaunchEgrep.Size = New System.Drawing.Size(92, 65)
        Me.btnLaunchEgrep.TabIndex = 41
        Me.btnLaunchEgrep.Text = "Start e-grep"
        Me.btnLaunchEgrep.UseVisualStyleBackColor = False
        '
        'radLangEN
        '
        Me.radLangEN.AutoSize = True
        Me.radLangEN.BackColor = System.Drawing.Color.Transparent
        Me.radLangEN.Location = New System.Drawing.Point(16, 32)
        Me.radLangEN.Name = "radLangEN"
        Me.radLangEN.Size = New System.Drawing.Size(58, 17)
        Me.radLangEN.TabIndex = 40
        Me.radLangEN.Text = "english"
        Me.radLangEN.UseVisualStyleBackColor = False
        '
        'radLangDE
        '
        Me.radLangDE.AutoSize = True
        Me.radLangDE.BackColor = System.Drawing.Color.Transparent
        Me.radLangDE.Checked = True
        Me.radLangDE.Location = New System.Drawing.Point(16, 9)
        Me.radLangDE.Name = "radLangDE"
        Me.radLangDE.Size = New System.Drawing.Size(63, 17)
        Me.radLangDE.TabIndex = 39
        Me.radLangDE.TabStop = True
        Me.radLangDE.Text = "deutsch"
        Me.radLangDE.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.Controls.Add(Me.lblSelectSettings)
        Me.Panel3.Location = New System.Drawing.Point(3, 152)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(217, 33)
        Me.Panel3.TabIndex = 42
        '
        'lblSelectSettings
        '
        Me.lblSelectSettings.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectSettings.Location = New System.Drawing.Point(0, 0)
        Me.lblSelectSettings.Name = "lblSelectSettings"
        Me.lblSelectSettings.Size = New System.Drawing.Size(217, 33)
        Me.lblSelectSettings.TabIndex = 37
        Me.lblSelectSettings.Text = "Select configuration file Konfigurations-Datei auswählen"
        Me.lblSelectSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSearchForSettings
        '
        Me.btnSearchForSettings.Image = CType(resources.GetObject("btnSearchForSettings.Image"), System.Drawing.Image)
        Me.btnSearchForSettings.Location = New System.Drawing.Point(243, 152)
        Me.btnSearchForSettings.Name = "btnSearchForSettings"
        Me.btnSearchForSettings.Size = New System.Drawing.Size(111, 36)
        Me.btnSearchForSettings.TabIndex = 43
        Me.btnSearchForSettings.Text = "Update settings"
        Me.btnSearchForSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchForSettings.UseVisualStyleBackColor = True
        '
        'Splash
        '
        Me.AcceptButton = Me.btnLaunchEgrep
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(640, 363)
        Me.Controls.Add(Me.btnSearchForSettings)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lisSelectSettings)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.Opacity = 0.9R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "e-grep"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lisSelectSettings As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnLaunchEgrep As System.Windows.Forms.Button
    Friend WithEvents radLangEN As System.Windows.Forms.RadioButton
    Friend WithEvents radLangDE As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblSelectSettings As System.Windows.Forms.Label
    Friend WithEvents radLangITA As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblComplement As System.Windows.Forms.Label
    Friend WithEvents btnSearchForSettings As System.Windows.Forms.Button

End Class
