Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports e_grep.Gamereport
Imports e_grep.ui.Controls.Summary
Imports complement.sync
Imports Newtonsoft.Json

''' <summary>
''' The members of Form1 that the other parts call and that no part declared: team colours,
''' conversions, save, load, error check, roster export, the handlers of the store, the summary
''' panel and the colour chooser, and the calls the start makes.
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Team colours"
    ''' <summary>
    ''' Each colour is kept and shown at once on the team header, the summary panel and the grid
    ''' headers of that team; saving reads it back.
    ''' </summary>
    Public Property ColorHomeFG As Color
        Get
            Return _ColorHomeFG
        End Get
        Set(value As Color)
            _ColorHomeFG = value
            theadTeamA.TeamForeColor = value
            gspGameSummary.ColorHomeFG = value
            SetGridHeaderColors(dgvTeamA, dgvGoPeA, _ColorHomeFG, _ColorHomeBG)
        End Set
    End Property

    Public Property ColorHomeBG As Color
        Get
            Return _ColorHomeBG
        End Get
        Set(value As Color)
            _ColorHomeBG = value
            theadTeamA.TeamBackColor = value
            gspGameSummary.ColorHomeBG = value
            SetGridHeaderColors(dgvTeamA, dgvGoPeA, _ColorHomeFG, _ColorHomeBG)
        End Set
    End Property

    Public Property ColorAwayFG As Color
        Get
            Return _ColorAwayFG
        End Get
        Set(value As Color)
            _ColorAwayFG = value
            theadTeamB.TeamForeColor = value
            gspGameSummary.ColorAwayFG = value
            SetGridHeaderColors(dgvTeamB, dgvGoPeB, _ColorAwayFG, _ColorAwayBG)
        End Set
    End Property

    Public Property ColorAwayBG As Color
        Get
            Return _ColorAwayBG
        End Get
        Set(value As Color)
            _ColorAwayBG = value
            theadTeamB.TeamBackColor = value
            gspGameSummary.ColorAwayBG = value
            SetGridHeaderColors(dgvTeamB, dgvGoPeB, _ColorAwayFG, _ColorAwayBG)
        End Set
    End Property

    Private Sub SetGridHeaderColors(roster As DataGridView, gope As DataGridView, fg As Color, bg As Color)
        For Each dgv As DataGridView In {roster, gope}
            If Not fg.IsEmpty Then dgv.ColumnHeadersDefaultCellStyle.ForeColor = fg
            If Not bg.IsEmpty Then dgv.ColumnHeadersDefaultCellStyle.BackColor = bg
        Next
    End Sub

    ''' <summary>
    ''' A colour chosen on the colour tab becomes the team's colour, so saving keeps it.
    ''' </summary>
    Private Sub TeamColorChooser1_HomeTeamColorChanged(sender As Object, e As egreplibUI.TeamColorChooserEventArgs) Handles TeamColorChooser1.HomeTeamColorChanged
        ColorHomeFG = e.ForeColor
        ColorHomeBG = e.BackColor
    End Sub

    Private Sub TeamColorChooser1_AwayTeamColorChanged(sender As Object, e As egreplibUI.TeamColorChooserEventArgs) Handles TeamColorChooser1.AwayTeamColorChanged
        ColorAwayFG = e.ForeColor
        ColorAwayBG = e.BackColor
    End Sub
#End Region

#Region "Conversions"
    ''' <summary>
    ''' A check box cell is ticked when it holds its TrueValue "1" (as .NET keeps it) or True (as
    ''' Mono keeps it after a click).
    ''' </summary>
    Private Function IsTicked(dgv As DataGridView, c As Integer, r As Integer) As Boolean
        Dim value As String = getDGVvalue(dgv, c, r)
        Return value = "1" OrElse value.ToUpper = "TRUE"
    End Function

    ''' <summary>
    ''' Numeric text (negatives included) gives its value; empty, Nothing or other text gives 0.
    ''' </summary>
    Public Function CastInt(ByVal value As Object) As Integer
        Return CastIntOr(value, 0)
    End Function

    ''' <summary>
    ''' Like CastInt, but empty or non-numeric text gives -1 ("no jersey / no goalie").
    ''' </summary>
    Public Function CastIntNeg(ByVal value As String) As Integer
        Return CastIntOr(value, -1)
    End Function

    Private Function CastIntOr(ByVal value As Object, ByVal defaultValue As Integer) As Integer
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Dim s As String = value.ToString.Trim
        Dim i As Integer
        If Integer.TryParse(s, i) Then Return i
        Dim d As Double
        If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return CInt(Math.Truncate(d))
        Return defaultValue
    End Function

    ''' <summary>
    ''' Absolute game time text ("mmss" digits or "mm:ss") in seconds; "1234" and "12:34" give 754.
    ''' </summary>
    Public Function getSecFromTimeAbs(ByVal time As String) As Integer
        Return talveno.clsFormula.anytime2sec(time)
    End Function
#End Region

#Region "Save and load"
    ''' <summary>
    ''' Builds the report from the form, writes the encrypted file, publishes the roster to the
    ''' sync store and, with SETT_DO_UPLOAD set, uploads it for the live score (pre-game with
    ''' SETT_DO_UPLOAD_NOLIVE). A silent save (autosave) shows no message boxes.
    ''' </summary>
    Public Sub SaveGameReport(ByVal path As String, ByVal silent As Boolean)
        FillGamereport()
        Dim cgr As CompleteGameReport = Session.Current.Data.Gamereport
        MakeNewStyleXMLSave(cgr, path)
        lastSavePath = path

        If StoreProvider IsNot Nothing Then
            Try
                SyncRosterList()
            Catch ex As Exception
            End Try
        End If

        If Session.Current.Settings.SETT_DO_UPLOAD Then
            UploadForLiveScore(cgr, silent)
        End If
    End Sub

    Private Sub UploadForLiveScore(ByVal cgr As CompleteGameReport, ByVal silent As Boolean)
        Dim xml As String = New GameReportXmlConverter(Session.Current.Settings.GetGameSettings(), "<default creator>").WriteToFileAndReturnString(cgr, "")
        ' 0 is a pre-game upload (game not started), 1 a live upload.
        Dim status As Integer = If(Session.Current.Settings.SETT_DO_UPLOAD_NOLIVE, 0, 1)
        Dim result As String
        Using uploader As New LOS6Connector.GameReportUploadForm()
            result = uploader.DoLiveScoring(cgr, xml, txtLiveTime.Text, txtMyName.Text, status)
        End Using

        If result = "1" Or result = "3" Or result = "4" Then
            DisplayLivescoreLogInformation(String.Format("{0}: live score upload OK ({1})", TimeOfDay, txtLiveTime.Text), "LIVESCORE OK", Color.White, Color.Green)
        Else
            DisplayLivescoreLogInformation(String.Format("{0}: live score upload failed ({1})", TimeOfDay, result), "LIVESCORE ERROR", Color.White, Color.Red)
            If Not silent Then MessageBox.Show("Live score upload failed / Live-Score-Upload fehlgeschlagen (" & result & ")", "Live score", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        timerInfo.Stop()
        timerInfo.Start()
    End Sub

    ''' <summary>
    ''' Reads the report file (plain or "[HD]"-encrypted XML) into the session and shows it: each
    ''' flag picks a part to load, in ClearAndSetup's order plus the shootout and three stars.
    ''' A non-empty titleInfo is shown in the window title; keepQuickSaveFile keeps the quick-save
    ''' target instead of switching it to the loaded file. The additional data (from the league
    ''' server) overrides the team colours and commercial permits where it holds them.
    ''' </summary>
    Public Sub LoadGameReport(ByVal path As String, ByVal _gamesummary As Boolean, ByVal _gamedata As Boolean, ByVal _gameofficials As Boolean, ByVal _Aplayers As Boolean, ByVal _Bplayers As Boolean, ByVal _Agoals As Boolean, ByVal _Bgoals As Boolean, ByVal _Aplusmin As Boolean, ByVal _Bplusmin As Boolean, ByVal _Apen As Boolean, ByVal _Bpen As Boolean, ByVal _GKrecords As Boolean, ByVal _GKchanges As Boolean, ByVal _sog As Boolean, ByVal _GKsaves As Boolean, ByVal _comments As Boolean, ByVal _teamColors As Boolean, ByVal _gwsAndStars As Boolean, ByVal titleInfo As String, ByVal keepQuickSaveFile As Boolean, ByVal additional As EgrepAdditionalData)
        Dim quickSaveFile As String = Session.Current.Settings.QUICKSAVE_FILENAME
        Session.Current.LoadFromFile(path)
        If keepQuickSaveFile Then Session.Current.Settings.QUICKSAVE_FILENAME = quickSaveFile
        Dim cgr As CompleteGameReport = Session.Current.Data.Gamereport

        IsLoading = True
        Try
            ClearAndSetup(_gamesummary, _gamedata, _gameofficials, _Aplayers, _Bplayers, _Agoals, _Bgoals, _Aplusmin, _Bplusmin, _Apen, _Bpen, _GKrecords, _GKchanges, _sog, _GKsaves, _comments, _teamColors)

            If _gamedata Then
                txtGameNo.Text = cgr.gamedata.gamename
                txtEventName.Text = cgr.gamedata.eventName
                txtVenueName.Text = cgr.gamedata.venueNameOnGR
                txtVeranstalter.Text = cgr.gamedata.promoter
                txtGameSpectators.Text = If(cgr.gamedata.Attendance > 0, cgr.gamedata.Attendance.ToString, "")
                If cgr.gamedata.ScheduledGameStart <> Date.MinValue Then
                    txtGameDate.Text = cgr.gamedata.ScheduledGameStart.ToShortDateString
                    txtGameStart.Text = cgr.gamedata.ScheduledGameStart.ToString("HH:mm")
                End If
                txtGameHasStarted.Text = cgr.gamedata.RealGameStart
                txtGameHasEnded.Text = cgr.gamedata.RealGameEnd
                txtB1.Text = cgr.gamedata.RealStart1
                txtE1.Text = cgr.gamedata.RealEnd1
                txtB2.Text = cgr.gamedata.RealStart2
                txtE2.Text = cgr.gamedata.RealEnd2
                txtB3.Text = cgr.gamedata.RealStart3
                txtE3.Text = cgr.gamedata.RealEnd3
                txtBOT.Text = cgr.gamedata.RealStartOT
                txtEOT.Text = cgr.gamedata.RealEndOT
                txtBGWS.Text = cgr.gamedata.RealStartGWS
                txtEGWS.Text = cgr.gamedata.RealEndGWS
                theadTeamA.Teamname = cgr.HomeTeam.teamName
                theadTeamB.Teamname = cgr.AwayTeam.teamName
                theadTeamA.TeamShortcode = cgr.HomeTeam.teamShortName
                theadTeamB.TeamShortcode = cgr.AwayTeam.teamShortName
                lblTeamAShort.Text = cgr.HomeTeam.teamShortName
                lblTeamBShort.Text = cgr.AwayTeam.teamShortName
            End If
            If _comments Then txtComments.Text = cgr.gamedata.comment

            If _Aplayers Then
                dgvTeamA.Rows.Clear()
                For Each p As clsSinglePlayer In cgr.playersHome
                    dgvTeamA.AddPlayer(p)
                Next
                dgvTeamA.ResetBackgroundColor()
            End If
            If _Bplayers Then
                dgvTeamB.Rows.Clear()
                For Each p As clsSinglePlayer In cgr.playersAway
                    dgvTeamB.AddPlayer(p)
                Next
                dgvTeamB.ResetBackgroundColor()
            End If

            If _Agoals Then dgvGoPeA.SetGoals(cgr.goals.Where(Function(g) g.scoredByHomeTeam))
            If _Bgoals Then dgvGoPeB.SetGoals(cgr.goals.Where(Function(g) Not g.scoredByHomeTeam))
            If _Apen Then dgvGoPeA.SetPenalties(cgr.penalties.Where(Function(p) p.isHomeTeam))
            If _Bpen Then dgvGoPeB.SetPenalties(cgr.penalties.Where(Function(p) Not p.isHomeTeam))

            If _gameofficials Then
                GameOfficialArea.ResetGameOfficials()
                For Each gameOfficial As clsGameOfficial In cgr.gameOfficials
                    GameOfficialArea.AddGameOfficial(gameOfficial)
                Next
                GameOfficialArea.SetCommercialPermit(cgr.HomeTeam.CommercialPermit, True)
                GameOfficialArea.SetCommercialPermit(cgr.AwayTeam.CommercialPermit, False)
                If additional IsNot Nothing Then
                    If Not String.IsNullOrEmpty(additional.HomeTeamCommercialPermit) Then GameOfficialArea.SetCommercialPermit(additional.HomeTeamCommercialPermit, True)
                    If Not String.IsNullOrEmpty(additional.AwayTeamCommercialPermit) Then GameOfficialArea.SetCommercialPermit(additional.AwayTeamCommercialPermit, False)
                End If
                GameOfficialArea.DrawInterface(False)
            End If

            If _gamesummary Or _GKrecords Or _GKchanges Or _sog Or _GKsaves Then gspGameSummary.SetGameReport(cgr)

            If _gwsAndStars Then
                dgvGWS2.Rows.Clear()
                For Each shot As clsGameWinningShot In cgr.gameWinningShots.OrderBy(Function(s) s.gwsShotOrder)
                    Dim row As Integer = Math.Max(shot.gwsShotOrder, 1) - 1
                    While dgvGWS2.Rows.Count <= row
                        dgvGWS2.Rows.Add()
                    End While
                    Dim playerCol As Integer = If(shot.isHomeTeam, 1, 3)
                    Dim scoredCol As Integer = If(shot.isHomeTeam, 0, 4)
                    dgvGWS2(playerCol, row).Value = If(shot.player >= 0, shot.player.ToString, "")
                    dgvGWS2(2, row).Value = If(shot.goalie >= 0, shot.goalie.ToString, "")
                    dgvGWS2(scoredCol, row).Value = If(shot.hasScored, "1", "0")
                Next
                Dim stars = {New Object() {cgr.ThreeStars.firstStarJerseyNr, cgr.ThreeStars.firstStarIsHomeTeam},
                             New Object() {cgr.ThreeStars.secondStarJerseyNr, cgr.ThreeStars.secondStarIsHomeTeam},
                             New Object() {cgr.ThreeStars.thirdStarJerseyNr, cgr.ThreeStars.thirdStarIsHomeTeam}}
                For i As Integer = 0 To 2
                    dgvThreeStars(0, i).Value = If(CInt(stars(i)(0)) >= 0, stars(i)(0).ToString, "")
                    dgvThreeStars(1, i).Value = If(CBool(stars(i)(1)), "1", "0")
                Next
                ' An editor open on a cell (EditOnEnter) shows the loaded value, not its old text.
                For Each dgv As DataGridView In {dgvGWS2, dgvThreeStars}
                    If dgv.IsCurrentCellInEditMode Then dgv.RefreshEdit()
                Next
            End If
        Finally
            IsLoading = False
        End Try

        If _teamColors Then
            ColorHomeFG = Color.FromArgb(cgr.HomeTeam.colorFGred, cgr.HomeTeam.colorFGgreen, cgr.HomeTeam.colorFGblue)
            ColorHomeBG = Color.FromArgb(cgr.HomeTeam.colorBGred, cgr.HomeTeam.colorBGgreen, cgr.HomeTeam.colorBGblue)
            ColorAwayFG = Color.FromArgb(cgr.AwayTeam.colorFGred, cgr.AwayTeam.colorFGgreen, cgr.AwayTeam.colorFGblue)
            ColorAwayBG = Color.FromArgb(cgr.AwayTeam.colorBGred, cgr.AwayTeam.colorBGgreen, cgr.AwayTeam.colorBGblue)
            If additional IsNot Nothing Then
                Try
                    If Not String.IsNullOrEmpty(additional.HomeTeamPrimaryColor) Then ColorHomeBG = ColorTranslator.FromHtml(additional.HomeTeamPrimaryColor)
                    If Not String.IsNullOrEmpty(additional.AwayTeamPrimaryColor) Then ColorAwayBG = ColorTranslator.FromHtml(additional.AwayTeamPrimaryColor)
                Catch ex As Exception
                End Try
            End If
            ' Same fall-back as the download: equal text and background colours are unreadable.
            If ColorHomeFG.ToArgb = ColorHomeBG.ToArgb Then
                ColorHomeFG = Color.Black
                ColorHomeBG = Color.LightCoral
            End If
            If ColorAwayFG.ToArgb = ColorAwayBG.ToArgb Then
                ColorAwayFG = Color.Black
                ColorAwayBG = Color.LightSkyBlue
            End If
        End If

        If _gamedata Then
            ' The live time goes through the usual path, so the timeline and the stored value follow.
            ALLOW_LIVETIME_REDUCTION = True
            txtLiveTime.Text = cgr.gamedata.currentGameTimeAsText
            ALLOW_LIVETIME_REDUCTION = False
        End If

        InitializeTimeLineBar()
        Me.Text = FORM_TITLE & " [" & path & If(String.IsNullOrEmpty(titleInfo), "", ", " & titleInfo) & "]"
    End Sub

    ''' <summary>
    ''' F1 "Re-calculate data": the game summary and the goalkeeper records from the grids.
    ''' </summary>
    Private Sub ReCalcMenuItem_Click(sender As Object, e As EventArgs) Handles ReCalcMenuItem.Click
        gspGameSummary.Recalculate()
        AutoGKrecords()
    End Sub
#End Region

#Region "Error check"
    ''' <summary>
    ''' Runs the report checks (goals, penalties with IcehockeyHelper's line check, goalkeeper
    ''' numbers), lists the findings in lisErrorCheckLog and returns whether there are any.
    ''' </summary>
    Function Check4Errors() As Boolean
        lisErrorCheckLog.Items.Clear()
        DeleteNothings()

        CheckGoalsAndPenalties(dgvGoPeA, Session.Current.Data.Gamereport.playersHome, theadTeamA.Teamname, "HOME")
        CheckGoalsAndPenalties(dgvGoPeB, Session.Current.Data.Gamereport.playersAway, theadTeamB.Teamname, "AWAY")

        Dim homeGks = Session.Current.Data.Gamereport.playersHome.Where(Function(p) p.positionAsString = "G" AndAlso p.IsParticipating).Select(Function(p) p.playerJerseyNr.Trim).ToList
        Dim awayGks = Session.Current.Data.Gamereport.playersAway.Where(Function(p) p.positionAsString = "G" AndAlso p.IsParticipating).Select(Function(p) p.playerJerseyNr.Trim).ToList
        For Each finding As String In gspGameSummary.CheckForCorrectGkNumbers(homeGks, awayGks, langData)
            lisErrorCheckLog.Items.Add(finding)
        Next

        If lisErrorCheckLog.Items.Count > 0 Then tabBottom.SelectedTab = tabErrorCheckLog
        Return lisErrorCheckLog.Items.Count > 0
    End Function

    Private Sub CheckGoalsAndPenalties(ByVal dgv As DataGridView, ByVal players As TeamRoster, ByVal teamname As String, ByVal side As String)
        Dim team As New ArrayList
        For Each p As clsSinglePlayer In players
            If p.IsParticipating Then team.Add(CastInt(p.playerJerseyNr).ToString)
        Next
        Dim who As String = If(String.IsNullOrEmpty(teamname), side, teamname)

        For r As Integer = 0 To dgv.RowCount - 1
            Dim time As String = getDGVvalue(dgv, 1, r)
            Dim scorer As String = getDGVvalue(dgv, 2, r)
            Dim assist1 As String = getDGVvalue(dgv, 3, r)
            Dim assist2 As String = getDGVvalue(dgv, 4, r)
            Dim where As String = String.Format("{0}, goal line {1} ({2})", who, r + 1, time)
            If time <> "" Then
                If scorer = "" Then
                    AddFinding(where, "scorer missing / Torschütze fehlt")
                ElseIf IcehockeyHelper.JerseyNrErrorCheck(scorer, False, team) <> 0 Then
                    AddFinding(where, "scorer #" & scorer & " not on the roster / nicht im Kader")
                End If
                For Each assist As String In {assist1, assist2}
                    If assist <> "" AndAlso IcehockeyHelper.JerseyNrErrorCheck(assist, False, team) <> 0 Then AddFinding(where, "assist #" & assist & " not on the roster / nicht im Kader")
                Next
            ElseIf scorer <> "" Or assist1 <> "" Or assist2 <> "" Then
                AddFinding(where, "goal time missing / Torzeit fehlt")
            End If

            Dim felder As New Dictionary(Of String, String)
            For c As Integer = 1 To 8
                felder.Add("P0" & c, getDGVvalue(dgv, GoalPenaltyDatagridView.ColPenaltyTime + c - 1, r))
            Next
            If felder.Values.Any(Function(v) v <> "") Then
                For Each code In IcehockeyHelper.ErrorCheckLine(felder, team)
                    If code.Value <> 0 Then AddFinding(String.Format("{0}, penalty line {1} ({2})", who, r + 1, felder("P01")), PenaltyCheckText(code.Key, code.Value))
                Next
            End If
        Next
    End Sub

    Private Sub AddFinding(ByVal where As String, ByVal what As String)
        lisErrorCheckLog.Items.Add(where & ": " & what)
    End Sub

    Private Function PenaltyCheckText(ByVal column As String, ByVal code As Integer) As String
        Select Case code
            Case 415 : Return "bench penalty without served-by / Bankstrafe ohne Absitzenden"
            Case 416 : Return "minutes missing / Strafminuten fehlen"
            Case 417, 418 : Return "minutes invalid / Strafminuten ungültig"
            Case 419 : Return "offence missing / Vergehen fehlt"
            Case 420, 421 : Return "served-by invalid / Absitzender ungültig"
            Case 422 : Return "jersey number over 99 / Trikotnummer über 99"
            Case 423 : Return "player not on the roster / Spieler nicht im Kader"
            Case 424 : Return "jersey number invalid / Trikotnummer ungültig"
            Case 425 : Return "penalty time missing / Strafzeit fehlt"
            Case Else : Return String.Format("{0}: error {1}", column, code)
        End Select
    End Function

    Private gameAddOnActions As List(Of EvsaRen.GameAction)

    ''' <summary>
    ''' Compares the players' shots on goal with the summary's totals and shows the faceoffs won
    ''' and lost per team from the last read of the crew's actions.
    ''' </summary>
    Sub RecalcIndividualSoGAndFaceoffs()
        Dim sogHome As Integer = Session.Current.Data.Gamereport.playersHome.Sum(Function(p) p.shotsOnGoal)
        Dim sogAway As Integer = Session.Current.Data.Gamereport.playersAway.Sum(Function(p) p.shotsOnGoal)
        Dim individual As String = sogHome & ":" & sogAway
        Dim summary As String = gspGameSummary.TotalShotsOnGoal
        lblSoGIndividual.Text = individual
        lblSoGSummary.Text = summary
        lblSoGOK.ImageIndex = If(individual = summary, 9, 8)

        Dim faceoffs = If(gameAddOnActions, New List(Of EvsaRen.GameAction)).OfType(Of EvsaRen.FaceoffAction)().ToList
        Dim wonHome As Integer = faceoffs.Where(Function(f) f.Team = EvsaRen.TeamSide.HOME).Count
        Dim wonAway As Integer = faceoffs.Count - wonHome
        lblFaceoffsWLHome.Text = wonHome & ":" & wonAway
        lblFaceoffsWLAway.Text = wonAway & ":" & wonHome
        lblFaceoffsOK.ImageIndex = If(faceoffs.Count > 0, 9, 8)
    End Sub

    ''' <summary>
    ''' Reads the crew's shots on goal and faceoffs of this game from the league web service into
    ''' the saves of the summary panel.
    ''' </summary>
    Sub DoReadShotsOnGoalAndFaceoffs()
        Dim gameId As Integer = Session.Current.Data.GAME_ID
        Dim api As New LOS6Connector.LOS6WebApi(Session.Current)
        ' Run off the UI thread, so the awaits inside do not wait for the blocked UI thread.
        Dim actions As List(Of EvsaRen.GameAction) = Nothing
        Try
            actions = Threading.Tasks.Task.Run(Function() api.DownloadGameAddOnActions(gameId)).Result
        Catch ex As Exception
        End Try
        If actions Is Nothing Then
            MessageBox.Show("No shots on goal or faceoffs available for this game / Keine Daten für dieses Spiel (" & gameId & ")", "Read SoG and faceoffs", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        gameAddOnActions = actions
        gspGameSummary.ForceWriteGameActionsToGkSaves(actions)
        RecalcIndividualSoGAndFaceoffs()
    End Sub
#End Region

#Region "Roster"
    Sub HandleRosterChanged(sender As Object, e As EventArgs)
        If StoreProvider Is Nothing Then Return
        Try
            SyncRosterList()
        Catch ex As Exception
        End Try
    End Sub

    Private Function RosterXml(ByVal team As String) As String
        Dim grid As ui.Controls.Roster.TeamRosterDatagridView = If(team = "A", dgvTeamA, dgvTeamB)
        Dim serializer As New XmlSerializer(GetType(List(Of clsSinglePlayer)))
        Using writer As New StringWriter()
            serializer.Serialize(writer, grid.GetOrderedPlayers())
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Writes team "A" (home) or "B" (away) in grid order as the XML that SetRoster reads.
    ''' </summary>
    Sub ExportTeamRoster(ByVal fileName As String, ByVal team As String)
        File.WriteAllText(fileName, RosterXml(team), New UTF8Encoding(False))
    End Sub

    Sub ExportTeamRosterToServer(ByVal team As String)
        Using uploader As New LOS6Connector.GameReportUploadForm()
            Dim answer As String = uploader.SavePlayerRosterForGame(RosterXml(team), team = "A", Session.Current.Data.GAME_ID)
            MessageBox.Show(answer, langData("344"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using
    End Sub

    ''' <summary>
    ''' Called by the lineup wizard: the chosen goalkeepers start the game (the first goalkeeper
    ''' change at 0000). An empty number keeps what is there.
    ''' </summary>
    Public Sub SetStartingGoalkeepers(ByVal homeJersey As String, ByVal awayJersey As String)
        Dim changes As List(Of clsGKchange) = gspGameSummary.GetGKChanges()
        Dim start As clsGKchange = changes.FirstOrDefault(Function(c) c.gametime.Seconds = 0)
        If start Is Nothing Then
            start = New clsGKchange With {.gametime = GameTime.FromSeconds(0)}
            changes.Insert(0, start)
        End If
        If Not String.IsNullOrEmpty(homeJersey) Then start.jerseyNrHome = homeJersey
        If Not String.IsNullOrEmpty(awayJersey) Then start.jerseyNrAway = awayJersey
        gspGameSummary.SetGkChanges(changes)
    End Sub

    ''' <summary>
    ''' With False, applies the stored "show additional player info" setting (My.Settings) to the
    ''' menu item and both roster grids; with True, toggles it and stores it.
    ''' </summary>
    Sub HandleShowAdditialPlayerInfoSetting(ByVal toggle As Boolean)
        Dim show As Boolean
        Try
            show = My.Settings.ShowAdditionalPlayerInfo
        Catch ex As Exception
        End Try
        If toggle Then
            show = Not show
            Try
                My.Settings.ShowAdditionalPlayerInfo = show
                My.Settings.Save()
            Catch ex As Exception
            End Try
        End If
        ShowAdditionalPlayerInfoToolStripMenuItem.Checked = show
        For Each grid As ui.Controls.Roster.TeamRosterDatagridView In {dgvTeamA, dgvTeamB}
            Dim players = grid.GetOrderedPlayers()
            grid.InitGrid(Session.Current, show)
            For Each p As clsSinglePlayer In players
                grid.AddPlayer(p)
            Next
        Next
    End Sub
#End Region

#Region "Store, panels, overlays"
    Private chatLinesShown As Integer = 0

    ''' <summary>
    ''' Shows the chat lines of the sync store's "CHAT" list that are not shown yet.
    ''' </summary>
    Sub DoReceiveChatData(sender As Object, e As StoreEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf ShowChatLines))
        Else
            ShowChatLines()
        End If
    End Sub

    Private Sub ShowChatLines()
        If StoreProvider Is Nothing OrElse StoreProvider.Store Is Nothing Then Return
        Dim chat = StoreProvider.Store.GetList(Of String)("CHAT")
        If chat Is Nothing Then Return
        Dim lines = chat.AsList()
        If lines.Count < chatLinesShown Then chatLinesShown = 0
        For i As Integer = chatLinesShown To lines.Count - 1
            lisLog.Items.Add(lines(i))
        Next
        chatLinesShown = lines.Count
        If lisLog.Items.Count > 0 Then lisLog.TopIndex = lisLog.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Checks exactly the menu entry of the penalty wizard option.
    ''' </summary>
    Sub HandlePenaltyWizardCheckMarks(ByVal value As EgrepUserOptions.PenaltyWizardOptionValues)
        NoPenaltyWizardToolStripMenuItem.Checked = (value = EgrepUserOptions.PenaltyWizardOptionValues.NoPenaltyWizard)
        ClassicInputoneTeamOnlyToolStripMenuItem.Checked = (value = EgrepUserOptions.PenaltyWizardOptionValues.ClassicPenaltyInput)
        MultiteamInputToolStripMenuItem.Checked = (value = EgrepUserOptions.PenaltyWizardOptionValues.MultiteamOptions)
    End Sub

    ''' <summary>
    ''' A double-click on a data:board penalty removes that penalty from the board.
    ''' </summary>
    Sub penaltyDblClick(sender As Object, e As MouseEventArgs)
        If TypeOf sender Is Label Then CType(sender, Label).Text = ""
    End Sub

    ''' <summary>
    ''' The full-screen officials overlay was closed: its officials and permits go back to the
    ''' normal officials area, and the overlay can open again.
    ''' </summary>
    Sub GameOfficialsFullscreenGotClosed(sender As Object, e As EventArgs)
        Dim overlay As ui.GameOfficialTable = If(TryCast(sender, ui.GameOfficialTable), officialsOverlay)
        If overlay IsNot Nothing Then
            Dim officials = overlay.GetGameOfficials.ToList
            GameOfficialArea.ResetGameOfficials()
            For Each gameOfficial In officials
                GameOfficialArea.AddGameOfficial(gameOfficial)
            Next
            GameOfficialArea.SetCommercialPermit(overlay.GetCommercialPermit(True), True)
            GameOfficialArea.SetCommercialPermit(overlay.GetCommercialPermit(False), False)
            GameOfficialArea.DrawInterface(False)
        End If
        officialsOverlay = Nothing
    End Sub

    ''' <summary>
    ''' Renders the named print template (filled from the report, or empty) and shows it in TCF.
    ''' </summary>
    Sub ShowRazorPreGameForm(ByVal formName As String, ByVal empty As Boolean)
        Try
            If Not empty Then FillGamereport()
            Dim options As e_grep.Print.PrintOptions = PrintOptionsFor(empty)
            Dim html As String = Session.Current.PrintManager.GetReport(formName, Session.Current.Data.Gamereport, options)
            TCF.buildTCF(html)
            TCF.Show()
            TCF.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, formName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub gspGameSummary_FetchRosters(sender As Object, e As FetchRostersEventArgs) Handles gspGameSummary.FetchRosters
        e.HomePlayers.AddRange(Session.Current.Data.Gamereport.playersHome)
        e.AwayPlayers.AddRange(Session.Current.Data.Gamereport.playersAway)
    End Sub

    Private Sub gspGameSummary_FetchGoalsAndPenalties(sender As Object, e As FetchGoalsAndPenaltiesEventArgs) Handles gspGameSummary.FetchGoalsAndPenalties
        e.Goals.AddRange(dgvGoPeA.GetGoals(True))
        e.Goals.AddRange(dgvGoPeB.GetGoals(False))
        e.Penalties.AddRange(dgvGoPeA.GetPenalties(True))
        e.Penalties.AddRange(dgvGoPeB.GetPenalties(False))
    End Sub

    Private Sub gspGameSummary_ChangeLivetime(sender As Object, e As ChangeLivetimeEventArgs) Handles gspGameSummary.ChangeLivetime
        txtLiveTime.Text = e.Gametime.MMSS
    End Sub

    Private Sub gspGameSummary_ImportSavesFromEga(sender As Object, e As ImportSavesFromEgaEventArgs) Handles gspGameSummary.ImportSavesFromEga
        If e.Log Is Nothing Then Return
        lisErrorCheckLog.Items.Clear()
        lisErrorCheckLog.Items.AddRange(e.Log.ToArray())
    End Sub

    Private Sub gspGameSummary_TimeoutChanged(sender As Object, e As EventArgs) Handles gspGameSummary.TimeoutHomeChanged, gspGameSummary.TimeoutAwayChanged
        ' The report's teams follow the timeout boxes at once, as the next save would do.
        Session.Current.Data.Gamereport.HomeTeam.arrayOfTimeouts = gspGameSummary.TimeoutsToSeconds(New List(Of String) From {gspGameSummary.TimeoutHome})
        Session.Current.Data.Gamereport.AwayTeam.arrayOfTimeouts = gspGameSummary.TimeoutsToSeconds(New List(Of String) From {gspGameSummary.TimeoutAway})
    End Sub
#End Region

#Region "Start"
    ''' <summary>
    ''' Asks the update controller whether a newer version is offered and says so.
    ''' </summary>
    Public Sub CheckForUpdates()
        Try
            If UpdateController1.CheckForUpdate() Then
                MessageBox.Show("A new version is available / Eine neue Version ist verfügbar: " & UpdateController1.CurrentUpdate.ToString, LanguageTextOrDefault("198", "Check for updates"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The supplementary reports (IS_DEB) need their templates file beside the program; without
    ''' it the menu entry is disabled.
    ''' </summary>
    Public Sub CheckForSupplementaryFile()
        Dim templatesFile As String = Path.Combine(Application.StartupPath, "supplementaryreports.json")
        SupplementaryReportsToolStripMenuItem.Enabled = File.Exists(templatesFile)
    End Sub

    Private Function LanguageTextOrDefault(ByVal code As String, ByVal fallback As String) As String
        Try
            Return Language.Current(code)
        Catch ex As Exception
            Return fallback
        End Try
    End Function
#End Region

End Class
