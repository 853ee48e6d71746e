Imports e_grep.Gamereport
Imports egreplibUI

''' <summary>
''' The online commands of the main window that had no handler: game report download (Ctrl+D),
''' game report upload (Ctrl+U, after the completeness check GRCheck) and the game access code
''' (Ctrl+G). The other online commands (F4, Ctrl+Shift+F4, Ctrl+L, Ctrl+F, roster to server) have
''' their handlers in the other parts.
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Online"
    Private Sub GameReportDownloadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GameReportDownloadToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        DoLos6Download()
    End Sub

    ''' <summary>
    ''' Ctrl+U: the report is recalculated and checked for completeness (GRCheck, whose Cancel ends
    ''' here); then the upload dialog shows the league server's pre-check of the game and uploads
    ''' the report as completed (status 3) when the user presses Upload.
    ''' </summary>
    Private Sub GameReportUploadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GameReportUploadToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        ValidateChildren()
        ReCalcMenuItem_Click(Nothing, Nothing)
        If Not GameReportCheckAccepted() Then Return

        FillGamereport()
        Dim cgr As CompleteGameReport = Session.Current.Data.Gamereport
        Dim xml As String = New GameReportXmlConverter(Session.Current.Settings.GetGameSettings(), "<default creator>").WriteToFileAndReturnString(cgr, "")
        Using uploader As New LOS6Connector.GameReportUploadForm()
            uploader.SetValues(cgr, xml, txtLiveTime.Text, txtMyName.Text, 3)
            If Not uploader.GameIsOk Then
                MessageBox.Show("The league server does not know this game (" & cgr.gamedata.gameid & ") or cannot be reached." & vbNewLine &
                                "Der Liga-Server kennt dieses Spiel nicht oder ist nicht erreichbar.", langData("59"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            uploader.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Shows GRCheck with what the report holds (game data and officials); True when the user
    ''' goes on (OK), False on Cancel or when the window is closed.
    ''' </summary>
    Private Function GameReportCheckAccepted() As Boolean
        Dim officials As List(Of clsGameOfficial) = GameOfficialArea.GetGameOfficials
        Dim has As Func(Of String, Boolean) = Function(f) officials IsNot Nothing AndAlso officials.Any(Function(o) o.functionName = f AndAlso Not String.IsNullOrWhiteSpace(o.personName))
        Using check As New GRCheck()
            check.isGameNameOk = txtGameNo.Text.Trim() <> ""
            check.isScheduledDateOk = txtGameDate.Text.Trim() <> ""
            check.isEventOk = txtEventName.Text.Trim() <> ""
            check.isLocationOk = txtVenueName.Text.Trim() <> ""
            check.isStartTimeOk = txtGameStart.Text.Trim() <> ""
            check.isAttendanceOk = CastInt(txtGameSpectators.Text) > 0
            check.isRefereeOk = has("REF1")
            check.isScorekeeperOK = has("SCOREKEEPER")
            check.isTimekeeperOk = has("TIMEKEEPER")
            check.isManagerAOk = has("TMANAGERHOME")
            check.isManagerBOk = has("TMANAGERAWAY")
            check.isHeadCoachAOk = has("HEADCOACHHOME")
            check.isHeadCoachBOk = has("HEADCOACHAWAY")
            check.isMedicOk = has("MEDICALSTAFF")
            check.ShowDialog(Me)
            Return check.continueResult
        End Using
    End Function

    ''' <summary>
    ''' Ctrl+G: the game access code of the loaded game from the league server, shown in the Game
    ''' Access Code box of the game info tab.
    ''' </summary>
    Private Sub ShowGameAccessCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowGameAccessCodeToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        Dim gameId As Integer = Session.Current.Data.GAME_ID
        Dim api As New LOS6Connector.LOS6WebApi(Session.Current)
        Dim code As String = Nothing
        ' Off the UI thread, so the awaits inside do not wait for the blocked UI thread.
        If gameId <> 0 Then code = Threading.Tasks.Task.Run(Function() api.GetGameAccessCode(gameId)).Result
        If String.IsNullOrEmpty(code) Then
            gboxGameAccessCode.Visible = False
            MessageBox.Show("No game access code available for this game / Kein Game Access Code für dieses Spiel (" & gameId & ")", langData("392"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        lblGameAccessCode.Text = code
        gboxGameAccessCode.Visible = True
        tabRight.SelectedTab = tabGameInfo
    End Sub
#End Region

End Class
