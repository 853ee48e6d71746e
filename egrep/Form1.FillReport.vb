' Collects the match state shown on the main form into the session's game report, saves that
' report as a compressed, encrypted file, and resets or reads the form's grids and fields.
' FillGamereport is the central path: it refreshes goalkeeper records, commits pending edits, then
' copies text boxes, settings, goal and penalty grids, shootout rows and three-star rows into
' Session.Current.Data.Gamereport. MakeNewStyleXMLSave serializes a report to disk and then
' overwrites the same path with the encrypted form. The quick-save menu path recalculates, sets
' the upload flags and saves to the remembered file name. Grid reads go through getDGVvalue, which
' turns empty or failing cells into an empty string.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Security
Imports egrepLib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every cell of the five listed grids and replaces Nothing with an empty string, so
    ''' later code that reads cell values as text does not meet a null value.
    ''' </summary>
    Private Sub DeleteNothings()
        Dim _RowCnt As Integer
        Dim _ColCnt As Integer
        For Each _dgv As DataGridView In {dgvTeamA, dgvTeamB, dgvGoPeA, dgvGoPeB, dgvGWS2}
            For _RowCnt = 0 To _dgv.Rows.Count - 1
                For _ColCnt = 0 To _dgv.Columns.Count - 1
                    If _dgv.Item(_ColCnt, _RowCnt).Value = Nothing Then
                        _dgv.Item(_ColCnt, _RowCnt).Value = ""
                    End If
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each flag selects one area to reset. The goal/penalty grids share columns: 0 to 6 and 19 to
    ''' 20 belong to goals, and 7 to 18 to plus/minus. A grid's rows are removed only when its goal
    ''' and penalty flags are both set. Otherwise only the selected columns are blanked, so the
    ''' other part of each row survives.
    ''' </summary>
    Private Sub ClearAndSetup(ByVal _gamesummary As Boolean, ByVal _gamedata As Boolean, ByVal _gameofficials As Boolean, ByVal _Aplayers As Boolean, ByVal _Bplayers As Boolean, ByVal _Agoals As Boolean, ByVal _Bgoals As Boolean, ByVal _Aplusmin As Boolean, ByVal _Bplusmin As Boolean, ByVal _Apen As Boolean, ByVal _Bpen As Boolean, ByVal _GKrecords As Boolean, ByVal _GKchanges As Boolean, ByVal _sog As Boolean, ByVal _GKsaves As Boolean, ByVal _comments As Boolean, ByVal _teamColors As Boolean)
        Dim _RowCnt As Integer
        Dim _ColCnt As Integer
        If _Aplayers = True Then dgvTeamA.Rows.Clear()
        If _Bplayers = True Then dgvTeamB.Rows.Clear()
        If _Agoals = True And _Apen = True Then dgvGoPeA.Rows.Clear()
        If _Bgoals = True And _Bpen = True Then dgvGoPeB.Rows.Clear()
        If _Agoals = True And dgvGoPeA.Rows.Count > 0 Then
            For _RowCnt = 0 To dgvGoPeA.Rows.Count - 1
                For _ColCnt = 0 To 6 Step 1
                    dgvGoPeA.Item(_ColCnt, _RowCnt).Value = ""
                Next
                For _ColCnt = 19 To 20 Step 1
                    dgvGoPeA.Item(_ColCnt, _RowCnt).Value = ""
                Next
            Next
        End If
        If _Bgoals = True And dgvGoPeB.Rows.Count > 0 Then
            For _RowCnt = 0 To dgvGoPeB.Rows.Count - 1
                For _ColCnt = 0 To 6 Step 1
                    dgvGoPeB.Item(_ColCnt, _RowCnt).Value = ""
                Next
                For _ColCnt = 19 To 20 Step 1
                    dgvGoPeB.Item(_ColCnt, _RowCnt).Value = ""
                Next
            Next
        End If
        If _Aplusmin = True And dgvGoPeA.Rows.Count > 0 Then
            For _RowCnt = 0 To dgvGoPeA.Rows.Count - 1
                For _ColCnt = 7 To 18 Step 1
                    dgvGoPeA.Item(_ColCnt, _RowCnt).Value = ""
                Next
            Next
        End If
        If _Bplusmin = True And dgvGoPeB.Rows.Count > 0 Then
            For _RowCnt = 0 To dgvGoPeB.Rows.Count - 1
                For _ColCnt = 7 To 18 Step 1
                    dgvGoPeB.Item(_ColCnt, _RowCnt).Value = ""
                Next
            Next
        End If
        ' The game summary panel resets its own goalkeeper saves, records, changes and summary
        ' areas according to the four flags passed.
        gspGameSummary.SetupAndClear(_GKsaves, _GKrecords, _GKchanges, _gamesummary)
        If _gameofficials Then
            GameOfficialArea.ResetGameOfficials()
            GameOfficialArea.DrawInterface(False)
        End If
        If _gamedata Then
            txtGameDate.Text = ""
            txtGameStart.Text = ""
            txtGameSpectators.Text = ""
            txtGameNo.Text = ""
            txtComments.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the characters that match the pattern [0-9], in their original order. For
    ''' example, "12:34" gives "1234" and "ab" gives "". A Nothing input is treated as empty and
    ''' also gives "".
    ''' </summary>
    Public Function ReturnNumbersOnly(ByVal sString As String) As String
        If IsNothing(sString) Then sString = ""
        Dim sNewString As String = ""
        Dim i As Integer
        For i = 0 To sString.Length - 1
            If sString.Substring(i, 1) Like "[0-9]" Then
                sNewString = sNewString & sString.Substring(i, 1)
            End If
        Next i
        Return sNewString
    End Function
    ''' <summary>
    ''' Delegates to the summary panel. FillGamereport calls this first, so goalkeeper records are
    ''' recalculated before they are copied into the report.
    ''' </summary>
    Public Sub AutoGKrecords()
        gspGameSummary.CalculateAndSetGkRecords()
    End Sub
    ''' <summary>
    ''' Returns the trimmed text of cell (c, r). A Nothing cell is first written back as "", so this
    ''' read also changes the grid. Any exception, such as an index past the last row, is swallowed,
    ''' and the result is then "".
    ''' </summary>
    Public Function getDGVvalue(dgv As DataGridView, c As Integer, r As Integer) As String
        Dim trimmedText As String = ""
        Try
            If dgv(c, r).Value = Nothing Then dgv(c, r).Value = ""
            trimmedText = dgv(c, r).Value.ToString.Trim
        Catch
        Finally
            getDGVvalue = trimmedText
        End Try
    End Function
    ''' <summary>
    ''' The serializer writes plain XML to dateipfad and returns it as a string. That string is then
    ''' compressed and encrypted, and the same path is overwritten, so the plain XML on disk is
    ''' replaced by the encrypted file.
    ''' </summary>
    Public Sub MakeNewStyleXMLSave(cgr As Gamereport.CompleteGameReport, dateipfad As String)
        Dim serializer As Gamereport.GameReportXmlConverter = New Gamereport.GameReportXmlConverter(Session.Current.Settings.GetGameSettings(), "<default creator>")
        Dim sXML As String = serializer.WriteToFileAndReturnString(cgr, dateipfad)

        Dim enc As Encoding = New UTF8Encoding(False)

        Dim comp As New HDCryptTools.clsCompressedString(enc, "HD")
        comp.UnCompressed = sXML

        ' A plain XML copy is written next to the executable only when a DEBUGREPORT.TXT marker
        ' file is present there.
        If System.IO.File.Exists(Path.Combine(Application.StartupPath, "DEBUGREPORT.TXT")) Then
            System.IO.File.WriteAllText(Path.Combine(Application.StartupPath, "DEBUGREPORT.XML"), sXML)
        End If

        Dim encryptedXml As String = ""
        'finales verschlüsseln
        Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(Session.Current.Settings.MAGIC_COLOR.ToString)
        ' The key bytes are the UTF-8 encoding of the MAGIC_COLOR setting's text. Reading the file
        ' back needs the same key bytes, the "[HD]" prefix and the same compression.
        encryptedXml = HDCryptTools.HDCrypt.Encrypt(comp.Compressed, byteArray)
        Try
            My.Computer.FileSystem.WriteAllText(dateipfad, "[HD]" + encryptedXml, False)
        Catch ex As Exception
            ' A write failure is reported only by a message box and is not rethrown, so callers
            ' cannot tell that the save failed.
            MessageBox.Show("Could Not write file:" + dateipfad, "Save error")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the whole form state into the session's report object in place. ValidateChildren
    ''' commits any cell or text box still being edited, so the grids read below hold the values the
    ''' user last typed.
    ''' </summary>
    Private Sub FillGamereport()

        AutoGKrecords()
        ValidateChildren()

        Dim cgr As Gamereport.CompleteGameReport = Session.Current.Data.Gamereport

        ''General Section begin 
        cgr.gamedata.createdBy = "e-grep_v" & My.Application.Info.Version.ToString
        cgr.gamedata.gamename = txtGameNo.Text

        cgr.gamedata.gameid = Session.Current.Data.GAME_ID

        cgr.HomeTeam.teamName = theadTeamA.Teamname
        cgr.AwayTeam.teamName = theadTeamB.Teamname

        cgr.HomeTeam.teamShortName = lblTeamAShort.Text
        cgr.AwayTeam.teamShortName = lblTeamBShort.Text

        cgr.HomeTeam.teamid = Session.Current.Settings.SETT_TEAMA_TID
        cgr.AwayTeam.teamid = Session.Current.Settings.SETT_TEAMB_TID

        cgr.HomeTeam.teamSeasonId = Session.Current.Settings.SETT_TEAMA_THID
        cgr.AwayTeam.teamSeasonId = Session.Current.Settings.SETT_TEAMB_THID

        cgr.gamedata.eventName = txtEventName.Text
        cgr.gamedata.venueNameOnGR = txtVenueName.Text
        cgr.gamedata.promoter = txtVeranstalter.Text

        cgr.HomeTeam.colorFGred = Me.ColorHomeFG.R
        cgr.HomeTeam.colorFGgreen = Me.ColorHomeFG.G
        cgr.HomeTeam.colorFGblue = Me.ColorHomeFG.B

        cgr.HomeTeam.colorBGred = Me.ColorHomeBG.R
        cgr.HomeTeam.colorBGgreen = Me.ColorHomeBG.G
        cgr.HomeTeam.colorBGblue = Me.ColorHomeBG.B


        cgr.AwayTeam.colorFGred = Me.ColorAwayFG.R
        cgr.AwayTeam.colorFGgreen = Me.ColorAwayFG.G
        cgr.AwayTeam.colorFGblue = Me.ColorAwayFG.B

        cgr.AwayTeam.colorBGred = Me.ColorAwayBG.R
        cgr.AwayTeam.colorBGgreen = Me.ColorAwayBG.G
        cgr.AwayTeam.colorBGblue = Me.ColorAwayBG.B

        ' Attendance goes through CastInt, so non-numeric spectator text becomes whatever that
        ' helper returns instead of raising an error.
        cgr.gamedata.Attendance = CastInt(txtGameSpectators.Text)
        cgr.gamedata.comment = txtComments.Text
        cgr.gamedata.RealGameStart = txtGameHasStarted.Text
        cgr.gamedata.RealGameEnd = txtGameHasEnded.Text

        cgr.gamedata.RealStart1 = txtB1.Text
        cgr.gamedata.RealEnd1 = txtE1.Text

        cgr.gamedata.RealStart2 = txtB2.Text
        cgr.gamedata.RealEnd2 = txtE2.Text

        cgr.gamedata.RealStart3 = txtB3.Text
        cgr.gamedata.RealEnd3 = txtE3.Text

        cgr.gamedata.RealStartOT = txtBOT.Text
        cgr.gamedata.RealEndOT = txtEOT.Text
        cgr.gamedata.RealStartGWS = txtBGWS.Text
        cgr.gamedata.RealEndGWS = txtEGWS.Text


        cgr.gamedata.periodNum = Session.Current.Settings.PERIOD_NUM
        ' Period length is stored in seconds, including the extra seconds. For example, 20 minutes
        ' plus 0 seconds gives 1200.
        cgr.gamedata.periodLengthSec = Session.Current.Settings.PERIOD_LENGTH * 60 +
            Session.Current.Settings.PERIOD_LENGTH_ADDSEC
        cgr.gamedata.overtimeNum = Session.Current.Settings.OVT_NUM
        cgr.gamedata.overtimeLengthSec = Session.Current.Settings.OVT_LENGTH * 60

        cgr.gamedata.GwsShots = Session.Current.Settings.GWS_SHOTS

        cgr.gamedata.PLAYFIELD_LONGSIDE_METERS = Session.Current.Settings.PLAYFIELD_LONGSIDE_METERS
        cgr.gamedata.PLAYFIELD_SHORTSIDE_METERS = Session.Current.Settings.PLAYFIELD_SHORTSIDE_METERS

        ' At game end, the end time comes from the highest game time in the goal/penalty grids.
        ' Example with periodNum 3, periodLengthSec 1200, one 600 s overtime: a time of 3000 sets
        ' 3600 and period 3. A time of 3700 falls in 3600 to 4199, so it keeps 3700 and marks
        ' period 11. Exactly 4200 marks period 99. A time above 4200 matches none of the branches,
        ' and the previous values stay.
        If txtLiveTime.Text = "END-GAME" Then
            Dim tmpsec As Integer = getSecFromTimeAbs(getHighestGametimeValue())
            If tmpsec < cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec Then
                cgr.gamedata.gameEndTimeSeconds = cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec
                cgr.gamedata.gameEndPeriod = cgr.gamedata.periodNum
            End If
            If tmpsec >= cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec And
                     tmpsec < cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec +
                     cgr.gamedata.overtimeNum * cgr.gamedata.overtimeLengthSec Then
                cgr.gamedata.gameEndTimeSeconds = tmpsec
                cgr.gamedata.gameEndPeriod = 11
            End If
            If tmpsec = cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec +
                cgr.gamedata.overtimeNum * cgr.gamedata.overtimeLengthSec Then
                cgr.gamedata.gameEndTimeSeconds = tmpsec
                cgr.gamedata.gameEndPeriod = 99
            End If
        Else
            cgr.gamedata.gameEndTimeSeconds = -1
            cgr.gamedata.gameEndPeriod = -1
        End If

        ' A numeric live time is stored as it is. A phase label is turned into the elapsed time at
        ' which that phase begins or ends. For example, START-2 with 1200-second periods gives
        ' SecToMMSS(1200).
        If IsNumeric(Me.txtLiveTime.Text) Then
            cgr.gamedata.currentGameTime = Me.txtLiveTime.Text
        Else
            Select Case txtLiveTime.Text
                Case "PRE-GAME", "WARM-UP", "START-1"
                    cgr.gamedata.currentGameTime = "0000"
                Case "START-2" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 1, "")
                Case "START-3" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 2, "")
                Case "START-4" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 3, "")
                Case "START-OVT" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * cgr.gamedata.periodNum, "")
                Case "START-PS" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec + cgr.gamedata.overtimeLengthSec, "")
                Case "END-1" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 1, "")
                Case "END-2" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 2, "")
                Case "END-3" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 3, "")
                Case "END-4" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodLengthSec * 4, "")
                Case "END-OVT" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.periodNum * cgr.gamedata.periodLengthSec + cgr.gamedata.overtimeLengthSec, "")
                Case "END-GAME" : cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(cgr.gamedata.gameEndTimeSeconds, "")
                Case "BREAK"
                    ' During a break there is no clock value, so the latest time entered in the
                    ' goal/penalty grids stands in as the current time.
                    cgr.gamedata.currentGameTime = Gamereport.GameTime.SecToMMSS(getSecFromTimeAbs(getHighestGametimeValue()), "")
                Case Else
                    cgr.gamedata.currentGameTime = "0000"
            End Select
        End If

        ' A shootout exists whenever at least one game-winning shot per team is configured. This
        ' flag changes how GetPeriodFromMMSS assigns times beyond overtime.
        Dim hasShootout As Boolean
        If Session.Current.Settings.GWS_SHOTS > 0 Then
            hasShootout = True
        Else
            hasShootout = False
        End If

        ' The period length here is built from the PERIOD_LENGTH setting times 60. The goal loop
        ' below uses gamedata.periodLengthSec, which also includes PERIOD_LENGTH_ADDSEC.
        cgr.gamedata.currentPeriod = talveno.clsFormula.GetPeriodFromMMSS(txtLiveTime.Text, Session.Current.Settings.PERIOD_NUM, Session.Current.Settings.PERIOD_LENGTH * 60, Session.Current.Settings.OVT_NUM, Session.Current.Settings.OVT_LENGTH * 60, hasShootout)
        cgr.gamedata.currentGameTimeAsText = txtLiveTime.Text

        cgr.HomeTeam.CommercialPermit = GameOfficialArea.GetCommercialPermit(True)
        cgr.AwayTeam.CommercialPermit = GameOfficialArea.GetCommercialPermit(False)

        ' The officials list is copied into a new list, so later changes to the report do not
        ' alter the collection the officials area returned.
        cgr.gameOfficials = New List(Of Gamereport.clsGameOfficial)(GameOfficialArea.GetGameOfficials())

        ' Goals are rebuilt from scratch on every fill, home goals first and then away goals, so
        ' repeated saves do not duplicate entries.
        cgr.goals.Clear()
        cgr.goals.AddRange(dgvGoPeA.GetGoals(True))
        cgr.goals.AddRange(dgvGoPeB.GetGoals(False))

        ' Per-period goal counters are reset, then counted again from the rebuilt goal list. Each
        ' goal's seconds are formatted as MMSS so the same period lookup as the live time can be
        ' reused.
        cgr.HomeTeam.resetGoals()
        cgr.AwayTeam.resetGoals()

        For Each goal As Gamereport.clsGoal In cgr.goals
            If goal.scoredByHomeTeam Then
                cgr.HomeTeam.addGoal(talveno.clsFormula.GetPeriodFromMMSS(Gamereport.GameTime.SecToMMSS(goal.gametime, ""), cgr.gamedata.periodNum, cgr.gamedata.periodLengthSec, cgr.gamedata.overtimeNum, cgr.gamedata.overtimeLengthSec, hasShootout))
            Else
                cgr.AwayTeam.addGoal(talveno.clsFormula.GetPeriodFromMMSS(Gamereport.GameTime.SecToMMSS(goal.gametime, ""), cgr.gamedata.periodNum, cgr.gamedata.periodLengthSec, cgr.gamedata.overtimeNum, cgr.gamedata.overtimeLengthSec, hasShootout))
            End If
        Next

        ' Penalties are rebuilt in the same way as goals: the list is cleared, then home penalties
        ' are appended before away penalties.
        cgr.penalties.Clear()
        cgr.penalties.AddRange(dgvGoPeA.GetPenalties(True))
        cgr.penalties.AddRange(dgvGoPeB.GetPenalties(False))

        cgr.gkChanges = gspGameSummary.GetGKChanges()
        ' The summary panel writes shots on goal, timeouts and goalkeeper statistics directly into
        ' the team and player objects it is given.
        gspGameSummary.SaveShotsOnGoalAndTimeouts(cgr.HomeTeam, cgr.AwayTeam)
        gspGameSummary.SaveGkStats(cgr.playersHome, cgr.playersAway)

        cgr.gkRecords = gspGameSummary.GetGkRecords()
        cgr.gkSaves = gspGameSummary.GetGkSaves()

        cgr.gameWinningShots.Clear()
        ' Each row holds a home shooter (scored flag in col 0, player in col 1) and an away
        ' shooter (player in col 3, flag in col 4). Both share the goalie in col 2. A row yields
        ' one record per shooter. Shot order is the row index plus 1.
        For i As Integer = 0 To dgvGWS2.RowCount - 1
            ' A row is skipped only when both the home and the away player cells are empty.
            If Not String.IsNullOrEmpty(getDGVvalue(dgvGWS2, 1, i)) Or Not String.IsNullOrEmpty(getDGVvalue(dgvGWS2, 3, i)) Then
                Dim shot As New Gamereport.clsGameWinningShot
                If Not getDGVvalue(dgvGWS2, 1, i) = "" Then
                    shot.player = CastIntNeg(getDGVvalue(dgvGWS2, 1, i))
                    shot.goalie = CastIntNeg(getDGVvalue(dgvGWS2, 2, i))
                    If IsTicked(dgvGWS2, 0, i) Then
                        shot.hasScored = True
                    Else
                        shot.hasScored = False
                    End If
                    shot.isHomeTeam = True
                    shot.gwsShotOrder = i + 1
                    cgr.gameWinningShots.Add(shot)
                    ' A fresh object is created after the home record is added, so filling in the
                    ' away shooter does not overwrite the home record already in the list.
                    shot = New Gamereport.clsGameWinningShot
                End If
                If Not getDGVvalue(dgvGWS2, 3, i) = "" Then
                    shot.player = CastIntNeg(getDGVvalue(dgvGWS2, 3, i))
                    shot.goalie = CastIntNeg(getDGVvalue(dgvGWS2, 2, i))
                    If IsTicked(dgvGWS2, 4, i) Then
                        shot.hasScored = True
                    Else
                        shot.hasScored = False
                    End If
                    shot.isHomeTeam = False
                    shot.gwsShotOrder = i + 1
                    cgr.gameWinningShots.Add(shot)
                End If

            End If
        Next
        ' Row n holds star n+1: jersey in col 0, and col 1 equal to 1 (or True, as Mono's check box
        ' cell holds it) means home team, anything else away.
        cgr.ThreeStars.firstStarJerseyNr = CastIntNeg(getDGVvalue(dgvThreeStars, 0, 0))
        ' Column 1 counts as home if its value casts to 1 or the cell is ticked. The other two
        ' stars below use the same test on rows 1 and 2.
        If CastInt(dgvThreeStars(1, 0).Value) = 1 Or IsTicked(dgvThreeStars, 1, 0) Then
            cgr.ThreeStars.firstStarIsHomeTeam = True
        Else
            cgr.ThreeStars.firstStarIsHomeTeam = False
        End If
        cgr.ThreeStars.secondStarJerseyNr = CastIntNeg(getDGVvalue(dgvThreeStars, 0, 1))
        If CastInt(dgvThreeStars(1, 1).Value) = 1 Or IsTicked(dgvThreeStars, 1, 1) Then
            cgr.ThreeStars.secondStarIsHomeTeam = True
        Else
            cgr.ThreeStars.secondStarIsHomeTeam = False
        End If
        cgr.ThreeStars.thirdStarJerseyNr = CastIntNeg(getDGVvalue(dgvThreeStars, 0, 2))
        If CastInt(dgvThreeStars(1, 2).Value) = 1 Or IsTicked(dgvThreeStars, 1, 2) Then
            cgr.ThreeStars.thirdStarIsHomeTeam = True
        Else
            cgr.ThreeStars.thirdStarIsHomeTeam = False
        End If

        cgr.gamedata.lastActionGameTimeAsMMSS = Me.txtLiveTime.Text

        ' Reorders the report's player lists to match the row order of the roster grids, so the
        ' saved report lists players as they appear on screen.
        cgr.playersHome.SortLike(dgvTeamA.GetOrderedPlayers)
        cgr.playersAway.SortLike(dgvTeamB.GetOrderedPlayers)

        ' This step runs only when IS_DEB is set. It ticks the referee-notes box when extra guest
        ' players are found, and it never unticks a box that is already ticked.
        If Session.Current.Settings.IS_DEB Then
            If Not cbxRefereeNotes.Checked Then
                cbxRefereeNotes.Checked = SupplementaryReportAutoFill.AdditionalGuestPlayers()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the short text to the label in the upper right and the long text to the summary
    ''' panel's log, both using the same colors.
    ''' </summary>
    Public Sub DisplayLivescoreLogInformation(ByVal longText As String, ByVal shortText As String, ByVal foreColor As Color, ByVal backColor As Color)
        SetUpperRightLiveScoreLog(shortText, foreColor, backColor)
        gspGameSummary.SetLiveScoreLog(longText, foreColor, backColor)
    End Sub

    Public Sub SetUpperRightLiveScoreLog(ByVal text As String, ByVal foreColor As Color, ByVal backColor As Color)
        lblUploadInfo.Text = text
        lblUploadInfo.BackColor = backColor
        lblUploadInfo.ForeColor = foreColor
    End Sub

    ''' <summary>
    ''' Returns the first player in the session report whose jersey number equals the given text,
    ''' searching the home or the away list. It returns Nothing when no player matches.
    ''' </summary>
    Private Function getSinglePlayerFromJerseyNr(isHome As Boolean, jerseyNR As String) As Gamereport.clsSinglePlayer
        If isHome = True Then
            For Each p As Gamereport.clsSinglePlayer In Session.Current.Data.Gamereport.playersHome
                If p.playerJerseyNr = jerseyNR Then
                    Return p
                End If
            Next
        Else
            For Each p As Gamereport.clsSinglePlayer In Session.Current.Data.Gamereport.playersAway
                If p.playerJerseyNr = jerseyNR Then
                    Return p
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Splits on single spaces and returns part 1 to 4. A part beyond the available words, or any
    ''' other partNr, gives "". For example, "x y z" with part 2 gives "y" and with part 4 gives "".
    ''' Double spaces create empty parts.
    ''' </summary>
    Private Function splitName(s As String, partNr As Integer) As String
        Dim a() As String = s.Split(" "c)

        Select Case partNr
            Case 1
                If a.Length > 0 Then
                    Return a(0)
                End If
            Case 2
                If a.Length > 1 Then
                    Return a(1)
                End If
            Case 3
                If a.Length > 2 Then
                    Return a(2)
                End If
            Case 4
                If a.Length > 3 Then
                    Return a(3)
                End If
            Case Else
                Return ""
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Scans column 1 of both goal/penalty grids and keeps the cell text with the highest CastInt
    ''' value. It returns the text rather than the number, so callers can convert it with
    ''' getSecFromTimeAbs.
    ''' </summary>
    Public Function getHighestGametimeValue() As String
        Dim t As String = "-1"
        ' The loop runs to the larger row count inclusive. Indices past a grid's last row read as
        ' "" because getDGVvalue swallows the error. If no cell beats the starting "-1", then "-1"
        ' is returned, and an empty winning value becomes "0".
        For i As Integer = 0 To Math.Max(dgvGoPeA.RowCount, dgvGoPeB.RowCount)
            If CastInt(getDGVvalue(dgvGoPeA, 1, i)) > CastInt(t) Then
                t = getDGVvalue(dgvGoPeA, 1, i)
            End If
            If CastInt(getDGVvalue(dgvGoPeB, 1, i)) > CastInt(t) Then
                t = getDGVvalue(dgvGoPeB, 1, i)
            End If
        Next
        If String.IsNullOrEmpty(t) Then t = "0"
        Return t
    End Function

    ''' <summary>
    ''' Closes the quick-functions panel and commits pending edits before saving, so the saved data
    ''' matches what is on screen.
    ''' </summary>
    Private Sub ExportQuickGameReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportQuickGameReportToolStripMenuItem.Click
        egreplibUI.QuickFunctions.Close(Me)
        ValidateChildren()
        DoSaveAndLiveScore()
    End Sub

    ''' <summary>
    ''' Returns early when the menu item is disabled, so callers other than the menu cannot
    ''' quick-save either while quick save is unavailable.
    ''' </summary>
    Private Sub DoSaveAndLiveScore()
        If Not Me.ExportQuickGameReportToolStripMenuItem.Enabled Then Return

        ' Quick save needs the file name remembered from an earlier full save. Without one, only a
        ' hint is shown and nothing is written.
        If Session.Current.Settings.QUICKSAVE_FILENAME = "" Then
            MessageBox.Show("Please save game using STRG+F4 once before using Quicksave", "Quick save not possible", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            ' Recalculation runs before the upload flags are set and the report is saved, so the
            ' saved file holds recalculated values and is marked for live upload.
            ReCalcMenuItem_Click(Nothing, Nothing)

            Session.Current.Settings.SETT_DO_UPLOAD = True
            Session.Current.Settings.SETT_DO_UPLOAD_NOLIVE = False

            Me.SaveGameReport(Session.Current.Settings.QUICKSAVE_FILENAME, False)
            ' The window title shows the quick-save file and the time of day, which lets the user
            ' see when the last quick save happened.
            Me.Text = FORM_TITLE & " [" & Session.Current.Settings.QUICKSAVE_FILENAME & "," & TimeOfDay & "]"
        End If
    End Sub


End Class
