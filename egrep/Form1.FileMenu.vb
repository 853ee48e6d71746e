' Handles the main form's File menu and game-date controls: saving the game report, starting a new
' empty report, picking the game date and running the error check. The quick-save path in the
' shared session settings links the save commands. The first save through the dialog stores it,
' quick save and the export command reuse it, and a new report clears it. The upload flags in the
' same settings are set by quick save and cleared by a dialog save, in each case before
' SaveGameReport runs. Clicking the date box shows the calendar, and picking a date hides it again
' and rebuilds the scheduled start time.
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Media
Imports System.Xml
Imports System.Xml.Serialization
Imports eGrep_DB_Utils
Imports egreplib
Imports egreplib.Helper
Imports egreplib.Logger
Imports egreplibUI
Imports LOS_Webservice
Imports Winsock_Orcas.SocketPermission
Imports System.Data.SqlClient
Imports e_grep.ui.extensions
Imports Kjs.AppLife.Update.Controller

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '#####################################################################################
    '#
    '#####################################################################################

   Private Sub QuickSavePreGameUploadToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles QuickSavePreGameUploadToolStripMenuItem.Click

        ' pre game menu pic change only - defense
        If Not ExportQuickGameReportToolStripMenuItem.Enabled Then
            Exit Sub
        End If

        ' Quick save needs a stored path. Only a save through the dialog in
        ' ExportGameReportToolStripMenuItem_Click stores one, and starting a new report clears it.
        If (Session.Current.Settings.QUICKSAVE_FILENAME = "") Then
            MessageBox.Show("Please save game using STRG+F4 once before using Quicksave", "Quick save not possible", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Runs the recalculation menu handler directly, so a quick save writes values recalculated
        ' the same way as that menu command.
        ReCalcMenuItem_Click(Nothing, Nothing)

        ' Quick save turns both upload flags on, and they stay on in the settings until a later
        ' dialog save turns them off.
        Session.Current.Settings.SETT_DO_UPLOAD = True
        Session.Current.Settings.SETT_DO_UPLOAD_NOLIVE = True
        SaveGameReport(Session.Current.Settings.QUICKSAVE_FILENAME, False)
        Me.Text = FORM_TITLE & " [" & Session.Current.Settings.QUICKSAVE_FILENAME & "," & TimeOfDay & "]"

    End Sub

    Private Sub ExportGameReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportGameReportToolStripMenuItem.Click
        ' Runs validation on the child controls before anything is saved.
        ValidateChildren()
        Dim savepath As String = ""

        ' The dialog is shown unless reuse is checked and a path is stored. With an empty path it
        ' is shown even when reuse is checked.
        If Not UseQuickSaveOnCTRLF4ToolStripMenuItem.Checked Or Session.Current.Settings.QUICKSAVE_FILENAME = "" Then
            dlgSave.InitialDirectory = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY
            dlgSave.Filter = "e-grep game report (*.xml)|*.xml"
            dlgSave.FilterIndex = 1
            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            savepath = dlgSave.FileName.ToString
            Session.Current.Settings.QUICKSAVE_FILENAME = savepath
            Me.Text = FORM_TITLE & " [" & Session.Current.Settings.QUICKSAVE_FILENAME & "," & TimeOfDay & "]"
            ' A save to a newly chosen file turns both upload flags off, unlike the quick save.
            Session.Current.Settings.SETT_DO_UPLOAD = False
            Session.Current.Settings.SETT_DO_UPLOAD_NOLIVE = False
        Else
            savepath = Session.Current.Settings.QUICKSAVE_FILENAME
        End If

        SaveGameReport(savepath, False)
    End Sub

    Private Sub txtGameDate_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtGameDate.MouseClick
        'set selected game date to today to avoid slight delay into PAST
        Dim today As DateTime = New DateTime(Date.Today.Year, Date.Today.Month, Date.Today.Day)
        ' The calendar opens on today's date every time, not on the date already in the box.
        mcalGameDate.SetDate(today)

        mcalGameDate.BringToFront()
        mcalGameDate.Visible = True
    End Sub
    Private Sub mcalGameDate_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mcalGameDate.DateSelected
        txtGameDate.Text = e.Start.ToShortDateString
        If Session.Current.Data.Gamereport IsNot Nothing Then
            Dim gameStartDate As DateTime
            Dim hours As Integer = 0
            Dim minutes As Integer = 0

            Try
                ' Reads the start time as hours[:minutes]. "19:30" gives 19 and 30, and "19" gives
                ' 19 and 0 because one part leaves minutes at zero. On a parse error the values
                ' reached so far are kept, so "abc" gives 0:00 and "19:xx" gives 19:00.
                Dim tbSplit As List(Of String) = txtGameStart.Text.Trim().Split(":"c).ToList()
                hours = Convert.ToInt32(tbSplit.First().Trim())
                minutes = If(tbSplit.Count > 1, Convert.ToInt32(tbSplit.Last().Trim()), 0)
            Catch ex As Exception
            End Try

            ' The picked date plus the parsed hours and minutes becomes the report's scheduled
            ' start.
            gameStartDate = e.Start
            gameStartDate = gameStartDate.AddHours(hours)
            Session.Current.Data.Gamereport.gamedata.ScheduledGameStart = gameStartDate.AddMinutes(minutes)
        End If

        mcalGameDate.Visible = False
    End Sub

    Private Sub ImportAlternativeJerseysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportAlternativeJerseysToolStripMenuItem.Click
        ' Each click flips the check state.
        Select Case ImportAlternativeJerseysToolStripMenuItem.Checked
            Case True
                ImportAlternativeJerseysToolStripMenuItem.Checked = False
            Case False
                ImportAlternativeJerseysToolStripMenuItem.Checked = True
        End Select
    End Sub
    Private Sub NewGameReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewGameReportToolStripMenuItem.Click

        ' Button2 (No) is the default, so pressing Enter keeps the current report; only Yes clears
        ' (Esc and the close box give Cancel under Mono).
        If MessageBox.Show(langData("191") & vbNewLine &
                           langData("192"), langData("47"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                            MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' Drawing is suspended during the reset and resumed in Finally, so the form draws again
        ' even if the reset throws.
        Try
            Me.SuspendDrawing()
            ' Passes True for every option ClearAndSetup takes.
            ClearAndSetup(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)
            ' As after the start: an empty report, no game or teams, no quick-save file (the file
            ' saved before is not written again).
            Session.Current.Data.Gamereport = New Gamereport.CompleteGameReport()
            ' Zeroing the game and team ids and clearing the quick-save path means the next export
            ' shows the save dialog again.
            Session.Current.Data.GAME_ID = 0
            With Session.Current.Settings
                .SETT_TEAMA_TID = 0 : .SETT_TEAMB_TID = 0 : .SETT_TEAMA_THID = 0 : .SETT_TEAMB_THID = 0
                .QUICKSAVE_FILENAME = ""
            End With
            theadTeamA.Teamname = ""
            theadTeamB.Teamname = ""
            Me.Text = FORM_TITLE
        Finally
            Me.ResumeDrawing(True)
        End Try
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        About.ShowDialog()

    End Sub
    Private Sub CheckForErrorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForErrorsToolStripMenuItem.Click
        ' Calls QuickFunctions.Close with this form before the check runs.
        QuickFunctions.Close(Me)
        DoTheErrorCheck()
    End Sub

    ''' <summary>
    ''' Recalculates shots and faceoffs per player first, so the check sees current totals. It then
    ''' shows one of two image and text pairs, and a yellow background marks that errors were found.
    ''' </summary>
    Private Sub DoTheErrorCheck()
        'Prüfung ob fehler vorhanden sind
        RecalcIndividualSoGAndFaceoffs()
        If Check4Errors() Then
            lblErrorCheckPicture.Image = ImageList1.Images(8)
            lblErrorCheckText.Text = langData("276")
            lblErrorCheckText.BackColor = Color.Yellow
        Else
            lblErrorCheckPicture.Image = ImageList1.Images(9)
            lblErrorCheckText.Text = langData("277")
            lblErrorCheckText.BackColor = Color.Transparent
        End If
    End Sub

End Class
