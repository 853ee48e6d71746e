<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLineup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLineup))
        Me.pLeft = New System.Windows.Forms.Panel()
        Me.lisHome = New System.Windows.Forms.ListBox()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.pRight = New System.Windows.Forms.Panel()
        Me.lisAway = New System.Windows.Forms.ListBox()
        Me.btnAway = New System.Windows.Forms.Button()
        Me.pCenter = New System.Windows.Forms.Panel()
        Me.RosterLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblSelectedTeamname = New System.Windows.Forms.Label()
        Me.pCenterInfo = New System.Windows.Forms.Panel()
        Me.txtLastname = New System.Windows.Forms.TextBox()
        Me.numJerseyNr = New System.Windows.Forms.NumericUpDown()
        Me.lblId = New System.Windows.Forms.Label()
        Me.lblAssign = New System.Windows.Forms.Label()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.pBottom = New System.Windows.Forms.Panel()
        Me.cbxDeleteJNRGast = New System.Windows.Forms.CheckBox()
        Me.cbxDeleteJNRHeim = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnNoDing = New System.Windows.Forms.Button()
        Me.pLeft.SuspendLayout()
        Me.pRight.SuspendLayout()
        Me.pCenter.SuspendLayout()
        Me.RosterLayout.SuspendLayout()
        Me.pCenterInfo.SuspendLayout()
        CType(Me.numJerseyNr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        Me.pBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pLeft
        '
        Me.pLeft.Controls.Add(Me.lisHome)
        Me.pLeft.Controls.Add(Me.btnHome)
        Me.pLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pLeft.Location = New System.Drawing.Point(3, 31)
        Me.pLeft.Name = "pLeft"
        Me.pLeft.Size = New System.Drawing.Size(280, 571)
        Me.pLeft.TabIndex = 0
        '
        'lisHome
        '
        Me.lisHome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lisHome.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lisHome.FormattingEnabled = True
        Me.lisHome.ItemHeight = 17
        Me.lisHome.Location = New System.Drawing.Point(0, 34)
        Me.lisHome.Name = "lisHome"
        Me.lisHome.Size = New System.Drawing.Size(280, 537)
        Me.lisHome.TabIndex = 1
        '
        'btnHome
        '
        Me.btnHome.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnHome.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHome.Location = New System.Drawing.Point(0, 0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(280, 34)
        Me.btnHome.TabIndex = 0
        Me.btnHome.Text = "HEIM"
        Me.btnHome.UseVisualStyleBackColor = True
        '
        'pRight
        '
        Me.pRight.Controls.Add(Me.lisAway)
        Me.pRight.Controls.Add(Me.btnAway)
        Me.pRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pRight.Location = New System.Drawing.Point(1073, 31)
        Me.pRight.Name = "pRight"
        Me.pRight.Size = New System.Drawing.Size(274, 571)
        Me.pRight.TabIndex = 1
        '
        'lisAway
        '
        Me.lisAway.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lisAway.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lisAway.FormattingEnabled = True
        Me.lisAway.ItemHeight = 17
        Me.lisAway.Location = New System.Drawing.Point(0, 34)
        Me.lisAway.Name = "lisAway"
        Me.lisAway.Size = New System.Drawing.Size(274, 537)
        Me.lisAway.TabIndex = 2
        '
        'btnAway
        '
        Me.btnAway.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAway.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAway.Location = New System.Drawing.Point(0, 0)
        Me.btnAway.Name = "btnAway"
        Me.btnAway.Size = New System.Drawing.Size(274, 34)
        Me.btnAway.TabIndex = 1
        Me.btnAway.Text = "GAST"
        Me.btnAway.UseVisualStyleBackColor = True
        '
        'pCenter
        '
        Me.pCenter.Controls.Add(Me.RosterLayout)
        Me.pCenter.Controls.Add(Me.pCenterInfo)
        Me.pCenter.Controls.Add(Me.grpSearch)
        Me.pCenter.Controls.Add(Me.pBottom)
        Me.pCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pCenter.Location = New System.Drawing.Point(283, 31)
        Me.pCenter.Name = "pCenter"
        Me.pCenter.Size = New System.Drawing.Size(790, 571)
        Me.pCenter.TabIndex = 2
        '
        'RosterLayout
        '
        Me.RosterLayout.ColumnCount = 4
        Me.RosterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.RosterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.RosterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.RosterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.RosterLayout.Controls.Add(Me.Label5, 3, 2)
        Me.RosterLayout.Controls.Add(Me.Label4, 1, 2)
        Me.RosterLayout.Controls.Add(Me.Label28, 0, 9)
        Me.RosterLayout.Controls.Add(Me.Label3, 3, 1)
        Me.RosterLayout.Controls.Add(Me.Label27, 0, 7)
        Me.RosterLayout.Controls.Add(Me.Label21, 3, 9)
        Me.RosterLayout.Controls.Add(Me.Label2, 2, 1)
        Me.RosterLayout.Controls.Add(Me.Label22, 1, 9)
        Me.RosterLayout.Controls.Add(Me.Label26, 0, 5)
        Me.RosterLayout.Controls.Add(Me.Label16, 3, 8)
        Me.RosterLayout.Controls.Add(Me.Label1, 1, 1)
        Me.RosterLayout.Controls.Add(Me.Label17, 1, 8)
        Me.RosterLayout.Controls.Add(Me.Label24, 0, 1)
        Me.RosterLayout.Controls.Add(Me.Label18, 3, 7)
        Me.RosterLayout.Controls.Add(Me.Label25, 0, 3)
        Me.RosterLayout.Controls.Add(Me.Label19, 2, 7)
        Me.RosterLayout.Controls.Add(Me.Label10, 1, 3)
        Me.RosterLayout.Controls.Add(Me.Label20, 1, 7)
        Me.RosterLayout.Controls.Add(Me.Label9, 2, 3)
        Me.RosterLayout.Controls.Add(Me.Label11, 3, 6)
        Me.RosterLayout.Controls.Add(Me.Label8, 3, 3)
        Me.RosterLayout.Controls.Add(Me.Label12, 1, 6)
        Me.RosterLayout.Controls.Add(Me.Label7, 1, 4)
        Me.RosterLayout.Controls.Add(Me.Label13, 3, 5)
        Me.RosterLayout.Controls.Add(Me.Label6, 3, 4)
        Me.RosterLayout.Controls.Add(Me.Label14, 2, 5)
        Me.RosterLayout.Controls.Add(Me.Label15, 1, 5)
        Me.RosterLayout.Controls.Add(Me.lblSelectedTeamname, 1, 0)
        Me.RosterLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RosterLayout.Location = New System.Drawing.Point(0, 115)
        Me.RosterLayout.Name = "RosterLayout"
        Me.RosterLayout.RowCount = 11
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999999!))
        Me.RosterLayout.Size = New System.Drawing.Size(790, 371)
        Me.RosterLayout.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(563, 71)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 27)
        Me.Label5.TabIndex = 7
        Me.Label5.Tag = "1RD"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(103, 71)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 27)
        Me.Label4.TabIndex = 6
        Me.Label4.Tag = "1LD"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Gray
        Me.Label28.Location = New System.Drawing.Point(3, 299)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(94, 33)
        Me.Label28.TabIndex = 31
        Me.Label28.Text = "GK"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(563, 38)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 27)
        Me.Label3.TabIndex = 5
        Me.Label3.Tag = "1RF"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Location = New System.Drawing.Point(3, 233)
        Me.Label27.Name = "Label27"
        Me.RosterLayout.SetRowSpan(Me.Label27, 2)
        Me.Label27.Size = New System.Drawing.Size(94, 66)
        Me.Label27.TabIndex = 30
        Me.Label27.Text = "4"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(563, 302)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(224, 27)
        Me.Label21.TabIndex = 24
        Me.Label21.Tag = "2G"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(333, 38)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 27)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "1C"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(103, 302)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(224, 27)
        Me.Label22.TabIndex = 23
        Me.Label22.Tag = "1G"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Gray
        Me.Label26.Location = New System.Drawing.Point(3, 167)
        Me.Label26.Name = "Label26"
        Me.RosterLayout.SetRowSpan(Me.Label26, 2)
        Me.Label26.Size = New System.Drawing.Size(94, 66)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "3"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(563, 269)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(224, 27)
        Me.Label16.TabIndex = 22
        Me.Label16.Tag = "4RD"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(103, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 27)
        Me.Label1.TabIndex = 3
        Me.Label1.Tag = "1LF"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(103, 269)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(224, 27)
        Me.Label17.TabIndex = 21
        Me.Label17.Tag = "4LD"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Location = New System.Drawing.Point(3, 35)
        Me.Label24.Name = "Label24"
        Me.RosterLayout.SetRowSpan(Me.Label24, 2)
        Me.Label24.Size = New System.Drawing.Size(94, 66)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "1"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(563, 236)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(224, 27)
        Me.Label18.TabIndex = 20
        Me.Label18.Tag = "4RF"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.Location = New System.Drawing.Point(3, 101)
        Me.Label25.Name = "Label25"
        Me.RosterLayout.SetRowSpan(Me.Label25, 2)
        Me.Label25.Size = New System.Drawing.Size(94, 66)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "2"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(333, 236)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 27)
        Me.Label19.TabIndex = 19
        Me.Label19.Tag = "4C"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(103, 104)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 27)
        Me.Label10.TabIndex = 8
        Me.Label10.Tag = "2LF"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(103, 236)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(224, 27)
        Me.Label20.TabIndex = 18
        Me.Label20.Tag = "4LF"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(333, 104)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 27)
        Me.Label9.TabIndex = 9
        Me.Label9.Tag = "2C"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(563, 203)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 27)
        Me.Label11.TabIndex = 17
        Me.Label11.Tag = "3RD"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(563, 104)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 27)
        Me.Label8.TabIndex = 10
        Me.Label8.Tag = "2RF"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(103, 203)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 27)
        Me.Label12.TabIndex = 16
        Me.Label12.Tag = "3LD"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(103, 137)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 27)
        Me.Label7.TabIndex = 11
        Me.Label7.Tag = "2LD"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(563, 170)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 27)
        Me.Label13.TabIndex = 15
        Me.Label13.Tag = "3RF"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(563, 137)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(224, 27)
        Me.Label6.TabIndex = 12
        Me.Label6.Tag = "2RD"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(333, 170)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(224, 27)
        Me.Label14.TabIndex = 14
        Me.Label14.Tag = "3C"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(103, 170)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(224, 27)
        Me.Label15.TabIndex = 13
        Me.Label15.Tag = "3LF"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSelectedTeamname
        '
        Me.RosterLayout.SetColumnSpan(Me.lblSelectedTeamname, 3)
        Me.lblSelectedTeamname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectedTeamname.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedTeamname.Location = New System.Drawing.Point(103, 0)
        Me.lblSelectedTeamname.Name = "lblSelectedTeamname"
        Me.lblSelectedTeamname.Size = New System.Drawing.Size(684, 35)
        Me.lblSelectedTeamname.TabIndex = 27
        Me.lblSelectedTeamname.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pCenterInfo
        '
        Me.pCenterInfo.Controls.Add(Me.txtLastname)
        Me.pCenterInfo.Controls.Add(Me.numJerseyNr)
        Me.pCenterInfo.Controls.Add(Me.lblId)
        Me.pCenterInfo.Controls.Add(Me.lblAssign)
        Me.pCenterInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pCenterInfo.Location = New System.Drawing.Point(0, 59)
        Me.pCenterInfo.Name = "pCenterInfo"
        Me.pCenterInfo.Size = New System.Drawing.Size(790, 56)
        Me.pCenterInfo.TabIndex = 37
        '
        'txtLastname
        '
        Me.txtLastname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastname.Enabled = False
        Me.txtLastname.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastname.Location = New System.Drawing.Point(110, 6)
        Me.txtLastname.Name = "txtLastname"
        Me.txtLastname.Size = New System.Drawing.Size(674, 27)
        Me.txtLastname.TabIndex = 1
        '
        'numJerseyNr
        '
        Me.numJerseyNr.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numJerseyNr.Location = New System.Drawing.Point(6, 6)
        Me.numJerseyNr.Name = "numJerseyNr"
        Me.numJerseyNr.Size = New System.Drawing.Size(98, 40)
        Me.numJerseyNr.TabIndex = 0
        Me.numJerseyNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Location = New System.Drawing.Point(110, 33)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(18, 13)
        Me.lblId.TabIndex = 25
        Me.lblId.Tag = "ID"
        Me.lblId.Text = "ID"
        Me.lblId.Visible = False
        '
        'lblAssign
        '
        Me.lblAssign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAssign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssign.Location = New System.Drawing.Point(110, 34)
        Me.lblAssign.Name = "lblAssign"
        Me.lblAssign.Size = New System.Drawing.Size(674, 16)
        Me.lblAssign.TabIndex = 26
        Me.lblAssign.Text = "Position mit Doppelklick zuteilen / Set position with double-click"
        Me.lblAssign.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grpSearch
        '
        Me.grpSearch.Controls.Add(Me.txtSearch)
        Me.grpSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSearch.Location = New System.Drawing.Point(0, 0)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(790, 59)
        Me.grpSearch.TabIndex = 33
        Me.grpSearch.TabStop = False
        Me.grpSearch.Text = "Schnellsuche / Quick Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(6, 20)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(778, 27)
        Me.txtSearch.TabIndex = 32
        '
        'pBottom
        '
        Me.pBottom.Controls.Add(Me.btnNoDing)
        Me.pBottom.Controls.Add(Me.cbxDeleteJNRGast)
        Me.pBottom.Controls.Add(Me.cbxDeleteJNRHeim)
        Me.pBottom.Controls.Add(Me.btnCancel)
        Me.pBottom.Controls.Add(Me.btnSave)
        Me.pBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pBottom.Location = New System.Drawing.Point(0, 486)
        Me.pBottom.Name = "pBottom"
        Me.pBottom.Size = New System.Drawing.Size(790, 85)
        Me.pBottom.TabIndex = 3
        '
        'cbxDeleteJNRGast
        '
        Me.cbxDeleteJNRGast.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cbxDeleteJNRGast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDeleteJNRGast.Location = New System.Drawing.Point(224, 38)
        Me.cbxDeleteJNRGast.Name = "cbxDeleteJNRGast"
        Me.cbxDeleteJNRGast.Size = New System.Drawing.Size(227, 41)
        Me.cbxDeleteJNRGast.TabIndex = 3
        Me.cbxDeleteJNRGast.Text = "Spielernummern von nicht aufgestellten Spielern löschen (GAST)"
        Me.cbxDeleteJNRGast.UseVisualStyleBackColor = True
        Me.cbxDeleteJNRGast.Visible = False
        '
        'cbxDeleteJNRHeim
        '
        Me.cbxDeleteJNRHeim.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cbxDeleteJNRHeim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDeleteJNRHeim.Location = New System.Drawing.Point(224, 6)
        Me.cbxDeleteJNRHeim.Name = "cbxDeleteJNRHeim"
        Me.cbxDeleteJNRHeim.Size = New System.Drawing.Size(227, 33)
        Me.cbxDeleteJNRHeim.TabIndex = 2
        Me.cbxDeleteJNRHeim.Text = "Spielernummern von nicht aufgestellten Spielern löschen (HEIM)"
        Me.cbxDeleteJNRHeim.UseVisualStyleBackColor = True
        Me.cbxDeleteJNRHeim.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = My.Resources.Icons.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(6, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 73)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Abbruch"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Icons.Ok2
        Me.btnSave.Location = New System.Drawing.Point(665, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(119, 73)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Speichern und Schließen"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Silver
        Me.lblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(1344, 28)
        Me.lblHeader.TabIndex = 33
        Me.lblHeader.Text = "Aufstellungs Assistent / Quick Lineup"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNoDing
        '
        Me.btnNoDing.Location = New System.Drawing.Point(586, 7)
        Me.btnNoDing.Name = "btnNoDing"
        Me.btnNoDing.Size = New System.Drawing.Size(75, 52)
        Me.btnNoDing.TabIndex = 4
        Me.btnNoDing.Text = "NO DING"
        Me.btnNoDing.UseVisualStyleBackColor = True
        Me.btnNoDing.Visible = False
        '
        'frmLineup
        '
        Me.AcceptButton = Me.btnNoDing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 605)
        Me.Controls.Add(Me.pCenter)
        Me.Controls.Add(Me.pRight)
        Me.Controls.Add(Me.pLeft)
        Me.Controls.Add(Me.lblHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLineup"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aufstellungs Assistent / Quick Lineup"
        Me.pLeft.ResumeLayout(False)
        Me.pRight.ResumeLayout(False)
        Me.pCenter.ResumeLayout(False)
        Me.RosterLayout.ResumeLayout(False)
        Me.RosterLayout.PerformLayout()
        Me.pCenterInfo.ResumeLayout(False)
        Me.pCenterInfo.PerformLayout()
        CType(Me.numJerseyNr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.pBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pLeft As System.Windows.Forms.Panel
    Friend WithEvents lisHome As System.Windows.Forms.ListBox
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents pRight As System.Windows.Forms.Panel
    Friend WithEvents lisAway As System.Windows.Forms.ListBox
    Friend WithEvents btnAway As System.Windows.Forms.Button
    Friend WithEvents pCenter As System.Windows.Forms.Panel
    Friend WithEvents txtLastname As System.Windows.Forms.TextBox
    Friend WithEvents numJerseyNr As System.Windows.Forms.NumericUpDown
    Friend WithEvents pBottom As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblAssign As System.Windows.Forms.Label
    Friend WithEvents cbxDeleteJNRHeim As CheckBox
    Friend WithEvents grpSearch As GroupBox
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cbxDeleteJNRGast As CheckBox
    Friend WithEvents pCenterInfo As Panel
    Friend WithEvents RosterLayout As TableLayoutPanel
    Friend WithEvents lblSelectedTeamname As Label
    Private WithEvents lblHeader As Label
    Friend WithEvents btnNoDing As System.Windows.Forms.Button
End Class
