<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLineupConfirmation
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
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.cbxHome = New System.Windows.Forms.CheckBox()
        Me.cbxAway = New System.Windows.Forms.CheckBox()
        Me.lblHome = New System.Windows.Forms.Label()
        Me.lblAway = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQuestion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblQuestion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.Location = New System.Drawing.Point(0, 28)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(598, 48)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "Label1"
        Me.lblQuestion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxHome
        '
        Me.cbxHome.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxHome.Location = New System.Drawing.Point(3, 67)
        Me.cbxHome.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxHome.Name = "cbxHome"
        Me.cbxHome.Size = New System.Drawing.Size(291, 48)
        Me.cbxHome.TabIndex = 1
        Me.cbxHome.Text = "Home Team"
        Me.cbxHome.UseVisualStyleBackColor = True
        '
        'cbxAway
        '
        Me.cbxAway.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxAway.Location = New System.Drawing.Point(300, 67)
        Me.cbxAway.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxAway.Name = "cbxAway"
        Me.cbxAway.Size = New System.Drawing.Size(291, 48)
        Me.cbxAway.TabIndex = 2
        Me.cbxAway.Text = "Away Team"
        Me.cbxAway.UseVisualStyleBackColor = True
        '
        'lblHome
        '
        Me.lblHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHome.Location = New System.Drawing.Point(0, 119)
        Me.lblHome.Name = "lblHome"
        Me.lblHome.Size = New System.Drawing.Size(291, 20)
        Me.lblHome.TabIndex = 3
        Me.lblHome.Text = "?/? on roster"
        '
        'lblAway
        '
        Me.lblAway.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAway.Location = New System.Drawing.Point(297, 119)
        Me.lblAway.Name = "lblAway"
        Me.lblAway.Size = New System.Drawing.Size(294, 20)
        Me.lblAway.TabIndex = 4
        Me.lblAway.Text = "?/? on roster"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = Global.e_grep.My.Resources.Icons.Ok2
        Me.btnSave.Location = New System.Drawing.Point(432, 154)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(159, 34)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "OK"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Silver
        Me.lblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(598, 28)
        Me.lblHeader.TabIndex = 6
        Me.lblHeader.Text = "Aufstellung bestätigen / Confirm lineup"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmLineupConfirmation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 190)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblAway)
        Me.Controls.Add(Me.lblHome)
        Me.Controls.Add(Me.cbxAway)
        Me.Controls.Add(Me.cbxHome)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.lblHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmLineupConfirmation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Aufstellung bestätigen / Confirm lineup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents cbxHome As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAway As System.Windows.Forms.CheckBox
    Friend WithEvents lblHome As System.Windows.Forms.Label
    Friend WithEvents lblAway As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents lblHeader As System.Windows.Forms.Label
End Class
