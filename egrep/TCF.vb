''' <summary>
''' Shows caller-supplied HTML in a browser control and lets the user preview it, print it or hide
''' the form. buildTCF writes the HTML to tcf.html beside the executable and points the browser at
''' that file. The print buttons act on whatever the browser currently holds, so buildTCF must run
''' first. Hover handlers swap each button between blue and silver icons.
''' </summary>
Public Class TCF

    Private Sub TCF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
 
    Public Sub buildTCF(ByVal htmlOut As String)
        'generate temp html file
        Dim xFile As String = Application.StartupPath & "\tcf.html"
        ' Passing False overwrites the file on each call, so only the latest HTML remains; a
        ' failed write throws before any navigation.
        My.Computer.FileSystem.WriteAllText(xFile, htmlOut.ToString, False)

        ' Loading a local file path means the page reflects what was just written.
        wwwTCF.Navigate(xFile)
        wwwTCF.Refresh()
        wwwTCF.Focus()
    End Sub

     
    Private Sub btnPrintPreview_Click(sender As Object, e As EventArgs) Handles btnPrintPreview.Click
        Me.wwwTCF.ShowPrintPreviewDialog()
    End Sub



#Region "BUTTONS"
    'PrintPreview

    Private Sub btnPrintPreview_MouseHover(sender As Object, e As EventArgs) Handles btnPrintPreview.MouseHover
        btnPrintPreview.Image = My.Resources.blue_lupe32 : btnPrintPreview.ForeColor = Color.Gray
    End Sub
    Private Sub btnPrintPreview_MouseLeave(sender As Object, e As EventArgs) Handles btnPrintPreview.MouseLeave
        btnPrintPreview.Image = My.Resources.silver_lupe32 : btnPrintPreview.ForeColor = Color.Black
    End Sub

    'print
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Me.wwwTCF.ShowPrintDialog()
    End Sub

    Private Sub btnPrint_MouseHover(sender As Object, e As EventArgs) Handles btnPrint.MouseHover
        btnPrint.Image = My.Resources.blue_printer32 : btnPrint.ForeColor = Color.Gray
    End Sub
    Private Sub btnPrint_MouseLeave(sender As Object, e As EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = My.Resources.silver_printer32 : btnPrint.ForeColor = Color.Black
    End Sub

    'close
    Private Sub btnTCFClose_Click(sender As Object, e As EventArgs) Handles btnTCFClose.Click
        ' Hiding rather than closing keeps this instance and its loaded page, so buildTCF can be
        ' called again.
        Me.Hide()
    End Sub
    Private Sub btnTCFClose_MouseHover(sender As Object, e As EventArgs) Handles btnTCFClose.MouseHover
        btnTCFClose.Image = My.Resources.blue_cancel32 : btnTCFClose.ForeColor = Color.Gray
    End Sub
    Private Sub btnTCFClose_MouseLeave(sender As Object, e As EventArgs) Handles btnTCFClose.MouseLeave
        btnTCFClose.Image = My.Resources.silver_cancel32 : btnTCFClose.ForeColor = Color.Black
    End Sub
#End Region

End Class
