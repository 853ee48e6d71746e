<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTPUpload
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
        Me.pbarUpload = New System.Windows.Forms.ProgressBar()
        Me.lblUpload = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.wwwUpload = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'pbarUpload
        '
        Me.pbarUpload.Location = New System.Drawing.Point(5, 9)
        Me.pbarUpload.Name = "pbarUpload"
        Me.pbarUpload.Size = New System.Drawing.Size(341, 20)
        Me.pbarUpload.TabIndex = 0
        '
        'lblUpload
        '
        Me.lblUpload.Location = New System.Drawing.Point(352, 9)
        Me.lblUpload.Name = "lblUpload"
        Me.lblUpload.Size = New System.Drawing.Size(53, 20)
        Me.lblUpload.TabIndex = 1
        Me.lblUpload.Text = "0%"
        Me.lblUpload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Location = New System.Drawing.Point(5, 43)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(614, 48)
        Me.lblMsg.TabIndex = 2
        Me.lblMsg.Text = "Waiting for connection request..."
        '
        'wwwUpload
        '
        Me.wwwUpload.Location = New System.Drawing.Point(5, 94)
        Me.wwwUpload.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wwwUpload.Name = "wwwUpload"
        Me.wwwUpload.Size = New System.Drawing.Size(632, 243)
        Me.wwwUpload.TabIndex = 3
        Me.wwwUpload.Url = New System.Uri("about:blank", System.UriKind.Absolute)
        '
        'FTPUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(638, 440)
        Me.Controls.Add(Me.wwwUpload)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblUpload)
        Me.Controls.Add(Me.pbarUpload)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FTPUpload"
        Me.Text = "Livescore Upload"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbarUpload As System.Windows.Forms.ProgressBar
    Friend WithEvents lblUpload As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents wwwUpload As System.Windows.Forms.WebBrowser
End Class
