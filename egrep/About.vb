''' <summary>
''' Handles two link clicks on the about form by passing a web address or a mail address to the
''' shell, which opens it in the default browser or mail client.
''' </summary>
Public NotInheritable Class About

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Any exception from starting the shell handler is caught and ignored, so the click does
        ' nothing instead of raising an error.
        Try
            System.Diagnostics.Process.Start("http://www.samplecompany.example")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            ' The mailto scheme makes the shell start a new message in the default mail client.
            System.Diagnostics.Process.Start("mailto:office@samplecompany.example")
        Catch ex As Exception
        End Try
    End Sub
End Class
