<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TCF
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
        Me.wwwTCF = New System.Windows.Forms.WebBrowser()
        Me.btnTCFClose = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPrintPreview = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'wwwTCF
        '
        Me.wwwTCF.Location = New System.Drawing.Point(2, 41)
        Me.wwwTCF.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wwwTCF.Name = "wwwTCF"
        Me.wwwTCF.Size = New System.Drawing.Size(882, 537)
        Me.wwwTCF.TabIndex = 0
        '
        'btnTCFClose
        '
        Me.btnTCFClose.AutoSize = True
        Me.btnTCFClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnTCFClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTCFClose.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnTCFClose.FlatAppearance.BorderSize = 0
        Me.btnTCFClose.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnTCFClose.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnTCFClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTCFClose.Image = Global.e_grep.My.Resources.Resources.silver_cancel32
        Me.btnTCFClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTCFClose.Location = New System.Drawing.Point(744, 0)
        Me.btnTCFClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTCFClose.Name = "btnTCFClose"
        Me.btnTCFClose.Size = New System.Drawing.Size(140, 38)
        Me.btnTCFClose.TabIndex = 7
        Me.btnTCFClose.Text = "Close window "
        Me.btnTCFClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTCFClose.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnTCFClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.AutoSize = True
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrint.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatAppearance.BorderSize = 0
        Me.btnPrint.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Image = Global.e_grep.My.Resources.Resources.silver_printer32
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(142, 0)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(140, 38)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = " Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.AutoSize = True
        Me.btnPrintPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrintPreview.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnPrintPreview.FlatAppearance.BorderSize = 0
        Me.btnPrintPreview.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnPrintPreview.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnPrintPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintPreview.Image = Global.e_grep.My.Resources.Resources.silver_lupe32
        Me.btnPrintPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintPreview.Location = New System.Drawing.Point(2, 0)
        Me.btnPrintPreview.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(140, 38)
        Me.btnPrintPreview.TabIndex = 5
        Me.btnPrintPreview.Text = " Print preview"
        Me.btnPrintPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrintPreview.UseVisualStyleBackColor = False
        '
        'TCF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 590)
        Me.Controls.Add(Me.btnTCFClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPrintPreview)
        Me.Controls.Add(Me.wwwTCF)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TCF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Team composition form (preview)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wwwTCF As System.Windows.Forms.WebBrowser
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnTCFClose As System.Windows.Forms.Button
End Class
