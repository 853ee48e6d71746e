' Loads team rosters from XML, which may be packed behind an "<HD>" prefix, into the session game
' report and the two player grids. It runs the livestream socket login and stamps clock times on
' double-clicked boxes. It downloads a game report through the LOS6 dialog: team colours and the
' game and penalty rulesets go into Session.Current.Settings, and the stopwatch ruleset is set
' before the report is loaded. The report is then either loaded directly from a file or
' compressed, encrypted and written to the load/save directory before loading. A last-minute
' update adds dialog players whose IDs are not yet in either grid, and penalties are written into
' a goal/penalty grid with chained start times.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports e_grep.Gamereport
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.Timers
Imports egrep.GamereportDE
Imports egrep.Localization
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports IHDbLibrary
Imports System.Drawing.Printing
Imports egrep.easyPROTO
Imports e_grep.ui.Controls.Export
Imports HDCryptTools
Imports Winsock_Orcas

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Vars"

#End Region

#Region "scoreboard"
    ''' <summary>
    ''' Team headers whose Teamname values head the summary shown after a last-minute roster update.
    ''' </summary>
    Public WithEvents theadTeamA As ui.Controls.TeamHeader
    Public WithEvents theadTeamB As ui.Controls.TeamHeader
#End Region

#Region "Game Report Init"
    ''' <summary>
    ''' isHome picks the home list and dgvTeamA, otherwise the away list and dgvTeamB; apart from
    ''' that target, both branches run the same steps.
    ''' </summary>
    Public Sub SetRoster(ByVal isHome As Boolean, ByVal xmlstring As String)
        If isHome Then
            Dim utf8 As UTF8Encoding = New UTF8Encoding(False)
            Dim compressor As clsCompressedString = New clsCompressedString(utf8, "HD")
            ' Only text starting with "<HD>" is unpacked through clsCompressedString with a UTF-8
            ' encoding without BOM; plain XML passes through unchanged.
            If xmlstring.StartsWith("<HD>") Then
                compressor.Compressed = xmlstring
                xmlstring = compressor.UnCompressed
            End If

            ' Deserialize runs before Clear, so XML that fails to parse leaves the session list
            ' and the grid as they were.
            Dim reader As XmlSerializer = New XmlSerializer(GetType(List(Of clsSinglePlayer)))
            Dim xmlStringReader As StringReader = New StringReader(xmlstring)
            Dim players As List(Of clsSinglePlayer) = CType(reader.Deserialize(xmlStringReader), List(Of clsSinglePlayer))
            ' Clear followed by AddRange refills the existing list object instead of assigning a
            ' new one, so other references to playersHome see the new roster.
            Session.Current.Data.Gamereport.playersHome.Clear()
            Session.Current.Data.Gamereport.playersHome.AddRange(players)

            ' The grid is rebuilt from the session list, so grid rows follow the deserialized
            ' order, one row per player.
            dgvTeamA.Rows.Clear()
            For Each nextPlayer As clsSinglePlayer In Session.Current.Data.Gamereport.playersHome
                dgvTeamA.AddPlayer(nextPlayer)
            Next
            dgvTeamA.ResetBackgroundColor()
            ' Setting CurrentCell to Nothing leaves no cell selected after the reload.
            dgvTeamA.CurrentCell = Nothing
        Else
            ' Away branch: the same unpacking, parsing and grid rebuild, writing to playersAway
            ' and dgvTeamB.
            Dim utf8 As UTF8Encoding = New UTF8Encoding(False)
            Dim compressor As clsCompressedString = New clsCompressedString(utf8, "HD")
            If xmlstring.StartsWith("<HD>") Then
                compressor.Compressed = xmlstring
                xmlstring = compressor.UnCompressed
            End If

            Dim reader As XmlSerializer = New XmlSerializer(GetType(List(Of clsSinglePlayer)))
            Dim xmlStringReader As StringReader = New StringReader(xmlstring)
            Dim players As List(Of clsSinglePlayer) = CType(reader.Deserialize(xmlStringReader), List(Of clsSinglePlayer))
            Session.Current.Data.Gamereport.playersAway.Clear()
            Session.Current.Data.Gamereport.playersAway.AddRange(players)

            dgvTeamB.Rows.Clear()
            For Each nextPlayer As clsSinglePlayer In Session.Current.Data.Gamereport.playersAway
                dgvTeamB.AddPlayer(nextPlayer)
            Next
            dgvTeamB.ResetBackgroundColor()
            dgvTeamB.CurrentCell = Nothing
        End If
    End Sub
#End Region

#Region "Livestream"
    'Livestream
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        ' Acts as a toggle: a closed socket connects and an open one closes; any other state
        ' leaves the click without effect.
        If wskClient.State = WinsockStates.Closed Then
            ' The server name is trimmed. Convert.ToInt32 turns the Decimal value of the numeric
            ' box into the port.
            wskClient.Connect(txtServer.Text.Trim(), Convert.ToInt32(nudPort.Value))
        ElseIf wskClient.State = WinsockStates.Open Then
            wskClient.Close()
        End If
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        If wskClient.State <> WinsockStates.Open Then
            MessageBox.Show("You are currently Not connected to the timing beacon server.", "Receive error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Random.Next has an exclusive upper bound, so each number lies between 100000 and
            ' 999998.
            Dim RandomClass As New Random
            Dim randomNumber1 As String = RandomClass.Next(100000, 999999).ToString
            Dim randomNumber2 As String = RandomClass.Next(100000, 999999).ToString

            Dim textForServer As String
            textForServer = "/login " + randomNumber1 + " " + randomNumber2
            wskClient.Send(textForServer)
            ' Lets the form process pending messages between the login line and the name line.
            Application.DoEvents()

            ' The name is sent exactly as typed, without trimming.
            textForServer = "/cname " + txtMyName.Text

            wskClient.Send(textForServer)
            ' The yellow label marks that both lines were sent; no server reply is checked here.
            lblDBmmss.BackColor = Color.Yellow
        End If

    End Sub

#End Region

#Region "Table Buttons"
    ''' <summary>
    ''' Every call adds another subscription, so calling this twice makes each double-click run its
    ''' handler twice.
    ''' </summary>
    Public Sub SetHandlers()
        AddHandler lblPenHeim1.MouseDoubleClick, AddressOf Me.penaltyDblClick
        AddHandler lblPenHeim2.MouseDoubleClick, AddressOf Me.penaltyDblClick
        AddHandler lblPenGast1.MouseDoubleClick, AddressOf Me.penaltyDblClick
        AddHandler lblPenGast2.MouseDoubleClick, AddressOf Me.penaltyDblClick


        AddHandler txtGameHasStarted.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtGameHasEnded.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtB1.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtE1.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtB2.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtE2.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtB3.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtE3.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtBOT.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtEOT.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtBGWS.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
        AddHandler txtEGWS.MouseDoubleClick, AddressOf Me.realTimeDoubleClick
    End Sub

    ''' <summary>
    ''' Writes the current local time as four digits, for example 14:05 gives "1405". Senders that
    ''' are not a TextBox are ignored.
    ''' </summary>
    Private Sub realTimeDoubleClick(sender As Object, e As MouseEventArgs)
        If TypeOf sender Is TextBox Then
            Dim txt = CType(sender, TextBox)
            txt.text = Date.Now.ToString("HHmm")
        End If
    End Sub

#End Region

#Region "Gamereportdownload"
    ''' <summary>
    ''' Settings, colours and the stopwatch ruleset are all applied before the report loads, so
    ''' LoadGameReport runs against the downloaded rules.
    ''' </summary>
    Private Sub DoLos6Download()
        Dim dialog = New LOS6Connector.GameReportDownloadForm
        dialog.ShowDialog()
        ' A cancelled dialog returns before any colour, setting or file is touched.
        If Not dialog.IsOk Then Exit Sub
        ' Color.FromArgb with three components gives an opaque colour and throws if a component
        ' lies outside 0 to 255.
        ColorHomeFG = Color.FromArgb(Session.Current.Data.Gamereport.HomeTeam.colorFGred, Session.Current.Data.Gamereport.HomeTeam.colorFGgreen, Session.Current.Data.Gamereport.HomeTeam.colorFGblue)
        ColorHomeBG = Color.FromArgb(Session.Current.Data.Gamereport.HomeTeam.colorBGred, Session.Current.Data.Gamereport.HomeTeam.colorBGgreen, Session.Current.Data.Gamereport.HomeTeam.colorBGblue)
        ColorAwayFG = Color.FromArgb(Session.Current.Data.Gamereport.AwayTeam.colorFGred, Session.Current.Data.Gamereport.AwayTeam.colorFGgreen, Session.Current.Data.Gamereport.AwayTeam.colorFGblue)
        ColorAwayBG = Color.FromArgb(Session.Current.Data.Gamereport.AwayTeam.colorBGred, Session.Current.Data.Gamereport.AwayTeam.colorBGgreen, Session.Current.Data.Gamereport.AwayTeam.colorBGblue)

        ' The same foreground and background would make text unreadable, so fixed pairs replace
        ' them: black on light coral for home, black on light sky blue for away.
        If ColorHomeFG.ToArgb = ColorHomeBG.ToArgb Then
            ColorHomeFG = Color.Black
            ColorHomeBG = Color.LightCoral
        End If
        If ColorAwayFG.ToArgb = ColorAwayBG.ToArgb Then
            ColorAwayFG = Color.Black
            ColorAwayBG = Color.LightSkyBlue
        End If


        'Neu Nhl Like Regelwerk
        Session.Current.Settings.PERIOD_LENGTH = CInt(dialog.GetGameRuleset("PERIOD_LENGTH") / 60)
        Session.Current.Settings.PERIOD_NUM = dialog.GetGameRuleset("PERIOD_NUM")
        ' The extra seconds are forced to 0, so a period is always a whole number of minutes. CInt
        ' rounds half to even: 1200 s gives 20, and 1230 s (20.5) also gives 20.
        Session.Current.Settings.PERIOD_LENGTH_ADDSEC = 0
        ' Overtime goes through the same seconds-to-minutes rounding, for example 300 s becomes 5.
        Session.Current.Settings.OVT_LENGTH = CInt(dialog.GetGameRuleset("OVT_LENGTH") / 60)
        Session.Current.Settings.OVT_NUM = dialog.GetGameRuleset("OVT_NUM")

        Session.Current.Settings.GWS_SHOTS = dialog.GetGameRuleset("GWS_SHOTS")
        Session.Current.Settings.OUTPUT_FORMAT = dialog.GetGameRuleset("OUTPUT_FORMAT")

        If Session.Current.Settings.OUTPUT_FORMAT = 1 Then '1 bedeutet IIho (old style), 2 bedeutet IIHF (!board style)
            cbxIIHFRegulation.Checked = False
        Else
            cbxIIHFRegulation.Checked = True 'cbx.checked bedeutet IIHF Style
        End If

        ' Minor and major penalty lengths come from the penalty ruleset, not from the game
        ' ruleset.
        Session.Current.Settings.SETT_MINOR_MINUTES = dialog.GetPenaltyRuleset("MINOR")
        Session.Current.Settings.SETT_MAJOR_MINUTES = dialog.GetPenaltyRuleset("MAJOR")

        Session.Current.Settings.GAME_RULESET_ISINLINE = dialog.GetGameRuleset("GAME_RULESET_ISINLINE")

        ' Lengths go back to seconds: 20 minutes plus 0 seconds gives 1200 per period, and 5
        ' overtime minutes give 300.
        Dim ruleset As GametimeRuleset = New GametimeRuleset(Session.Current.Settings.PERIOD_NUM, Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC, Session.Current.Settings.OVT_NUM, Session.Current.Settings.OVT_LENGTH * 60)
        ' The menu check decides whether the clock counts up or down under the new ruleset.
        StopwatchTimingController1.SetTimingRuleset(ruleset, ClockIsUpcountToolStripMenuItem.Checked)

        If dialog.IsDirectLoad Then
            ' The file name is built from the game ID under the "xml" folder beside the
            ' executable.
            Dim gameReportPath = Application.StartupPath + String.Format("\\xml\\gamereport{0}.xml", dialog.GetGameId)
            LoadGameReport(gameReportPath, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, dialog.GetAdditionalData)
        Else
            Dim xmlDataAsString As String = dialog.GetGameReport()
            ' The XML declaration is changed to match the UTF-8 encoder used next; this plain text
            ' replace hits every occurrence in the report.
            xmlDataAsString = xmlDataAsString.Replace("utf-16", "utf-8")
            Try
                Dim utf8 As UTF8Encoding = New UTF8Encoding(False)
                Dim compressor As clsCompressedString = New clsCompressedString(utf8, "HD")
                ' Setting UnCompressed and then reading Compressed yields the packed form of the
                ' report text.
                compressor.UnCompressed = xmlDataAsString

                'here comes encrypting
                Dim key = System.Text.Encoding.UTF8.GetBytes(Session.Current.Settings.MAGIC_COLOR.ToString)
                Dim encrypted As String = HDCryptTools.HDCrypt.Encrypt(compressor.Compressed, key)
                Dim fileName = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY + String.Format("\gr{0}-egrep.xml", dialog.GetGameId)
                ' The file holds the "[HD]" marker followed by the encrypted text and overwrites
                ' any earlier file for the same game ID; LoadGameReport then reads this file.
                My.Computer.FileSystem.WriteAllText(fileName, "[HD]" + encrypted, False)

                'encrypting end
                Application.DoEvents()
                LoadGameReport(fileName, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, dialog.GetAdditionalData)
                ' Upload is enabled only when writing and loading both succeeded.
                GameReportUploadToolStripMenuItem.Enabled = True
            Catch ex As Exception
                ' Any failure while compressing, encrypting, writing or loading ends up here; the
                ' suspended-player check below still runs afterwards.
                MessageBox.Show("Error While downloading game report. Please check If you have entered a correct Game ID" + ex.Message, "Download game report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try
                ' Missing data in this block lands in the catch and shows "no data available"
                ' instead of stopping the load.
                Dim downloadedReport = dialog.GameReportForEgrep

                ' Each line shows the upper-cased last name, the first name and the team name in
                ' brackets, taken from the game report as it now stands.
                Dim sb As Text.StringBuilder = New StringBuilder
                If downloadedReport.SuspendedHomePlayers.Count > 0 Then
                    For Each player In downloadedReport.SuspendedHomePlayers
                        sb.AppendLine(String.Format("{0} {1} [{2}]", player.Lastname.ToUpper, player.Firstname, Session.Current.Data.Gamereport.HomeTeam.teamName))
                    Next
                End If
                If downloadedReport.SuspendedAwayPlayers.Count > 0 Then
                    For Each player In downloadedReport.SuspendedAwayPlayers
                        sb.AppendLine(String.Format("{0} {1} [{2}]", player.Lastname.ToUpper, player.Firstname, Session.Current.Data.Gamereport.AwayTeam.teamName))
                    Next
                End If

                ' The box appears only when at least one player is suspended on either side.
                If downloadedReport.SuspendedHomePlayers.Count + downloadedReport.SuspendedAwayPlayers.Count > 0 Then
                    MessageBox.Show(sb.ToString, "Gesperrte Spieler / Suspended Players", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show("no data available", "Gesperrte Spieler / Suspended Players", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If

    End Sub
#Region "lastMinuteRosterUpdate"
    ''' <summary>
    ''' IDs already in the grids are gathered before the dialog opens, and only dialog players whose
    ''' ID is missing from their own side's set are added.
    ''' </summary>
    Private Sub DoLastMinuteUpdate()
        Dim Dialog = New LOS6Connector.LastMinuteRosterUpdateForm
        Dialog.GameId = Session.Current.Data.GAME_ID

        Dim homePlayerIds = New HashSet(Of Integer)
        Dim awayPlayerIds = New HashSet(Of Integer)

        Dim currentPlayerId As Integer

        ' A cell whose ID is not numeric counts as a guest with ID -1; HashSet keeps each ID once
        ' however many guest rows exist.
        For i = 0 To dgvTeamA.RowCount - 1
            currentPlayerId = -1
            If IsNumeric(dgvTeamA.Item("ID", i).Value) Then
                currentPlayerId = CType(dgvTeamA.Item("ID", i).Value, Integer)
            Else
                currentPlayerId = -1 'guest
            End If
            If Not homePlayerIds.Contains(currentPlayerId) Then
                homePlayerIds.Add(currentPlayerId)
            End If
        Next

        For i = 0 To dgvTeamB.RowCount - 1
            currentPlayerId = -1
            If IsNumeric(dgvTeamB.Item("ID", i).Value) Then
                currentPlayerId = CType(dgvTeamB.Item("ID", i).Value, Integer)
            Else
                currentPlayerId = -1 'guest
            End If
            If Not awayPlayerIds.Contains(currentPlayerId) Then
                awayPlayerIds.Add(currentPlayerId)
            End If
        Next

        ' Four localized labels from langData and the current session are handed to the dialog
        ' before it is shown.
        Dialog.SetValues(langData("458"), langData("248"), langData("459"), langData("460"), Session.Current)
        Dialog.ShowDialog()
        If Not Dialog.IsOK Then Exit Sub

        ' The empty list is replaced at once by the dialog's list.
        Dim newPlayers = New List(Of clsSinglePlayer)
        newPlayers = Dialog.LastMinutePlayers

        Dim homeNewPlayers As Integer = 0
        Dim awayNewPlayers As Integer = 0

        For Each newPlayer As clsSinglePlayer In newPlayers
            ' Each player is copied field by field into a fresh object with shotsOnGoal set to 0,
            ' so statistics from the dialog's object are not carried over.
            Dim newPlayer1 = New clsSinglePlayer
            newPlayer1.playerid = newPlayer.playerid
            newPlayer1.lastName = newPlayer.lastName
            newPlayer1.firstName = newPlayer.firstName
            newPlayer1.captain = newPlayer.captain
            newPlayer1.positionAsString = newPlayer.positionAsString
            newPlayer1.LineupLine = newPlayer.LineupLine
            newPlayer1.shotsOnGoal = 0
            newPlayer1.dateOfBirth = newPlayer.dateOfBirth
            newPlayer1.gameLicenseID = newPlayer.gameLicenseID
            newPlayer1.playerJerseyNr = newPlayer.playerJerseyNr
            newPlayer1.isHomeTeam = newPlayer.isHomeTeam

            If newPlayer.isHomeTeam Then
                ' playerid must have a value, since .Value on an empty Nullable throws. The sets
                ' are not updated inside this loop, so the check only compares against players
                ' that were in the grid before the dialog opened.
                If Not homePlayerIds.Contains(newPlayer.playerid.Value) Then
                    Session.Current.Data.Gamereport.playersHome.Add(newPlayer1)
                    dgvTeamA.AddPlayer(newPlayer1)
                    homeNewPlayers += 1
                End If
            Else
                If Not awayPlayerIds.Contains(newPlayer.playerid.Value) Then
                    Session.Current.Data.Gamereport.playersAway.Add(newPlayer1)
                    dgvTeamB.AddPlayer(newPlayer1)
                    awayNewPlayers += 1
                End If
            End If

        Next

        Dim newPlayersCount As String
        ' Builds two lines of team name and count, for example "Home:  2" and "Away: 0".
        newPlayersCount = String.Format("{0}:  {1}" & vbNewLine & "{2}: {3}", theadTeamA.Teamname, homeNewPlayers, theadTeamB.Teamname, awayNewPlayers)
        MessageBox.Show(newPlayersCount, "Players added / Hinzugefügte Spieler")


    End Sub

    ''' <summary>
    ''' The menu entry only starts the last-minute update.
    ''' </summary>
    Private Sub LastMinuteRosterUpdateToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles LastMinuteRosterUpdateToolStripMenuItem1.Click
        DoLastMinuteUpdate()
    End Sub
#End Region

#End Region

#Region "TimerInfosFromKS"
    ''' <summary>
    ''' Acts as a one-shot: the first tick clears the livescore log display and stops the timer
    ''' until it is started again.
    ''' </summary>
    Private Sub timerInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerInfo.Tick
        DisplayLivescoreLogInformation(String.Empty, String.Empty, Color.Black, Color.Transparent)
        timerInfo.Stop()
    End Sub
#End Region

#Region "Toolbarfunctions / Reset Score... "
#Region "Playershower"
    ''' <summary>
    ''' status True means show every player, so it is inverted into each grid's Hide flag.
    ''' </summary>
    Private Sub ShowHidePartcipatingPlayers(ByVal status As Boolean)
        dgvTeamA.HideNonParticipatingPlayers = Not status
        dgvTeamB.HideNonParticipatingPlayers = Not status
    End Sub

    ''' <summary>
    ''' A checked menu item passes False here, which sets HideNonParticipatingPlayers to True on
    ''' both grids.
    ''' </summary>
    Private Sub mnuHideNonParticipatingPlayers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles mnuHideNonParticipatingPlayers.CheckedChanged
        ShowHidePartcipatingPlayers(Not mnuHideNonParticipatingPlayers.Checked)
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Returns the index of the first row whose P01 cell is empty, or -1 when all rows are filled.
    ''' With no As clause the result is returned as Object.
    ''' </summary>
    Private Function GetFirstFreeGridLineForPenalties(ByVal dgv As DataGridView)
        For i = 0 To dgv.RowCount - 1
            If String.IsNullOrEmpty(CStr(dgv.Item("P01", i).Value)) Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes the penalties into consecutive rows from firstRowIndex on, adding rows when the grid
    ''' runs out. Start times are chained so each penalty after the first starts when the one before
    ''' it ends.
    ''' </summary>
    Private Sub AddPenaltiesToGrid(ByVal dgv As DataGridView, ByVal penalties As List(Of Wizards.NewPenaltyEntry), ByVal startOfFirstPenalty As GameTime, ByVal firstRowIndex As Integer, ByVal maximumGoalGametime As GameTime)
        Dim i = -1 'current index to iterate through rows to seek for TN ending place ;-)
        Dim aftermath As GameTime = startOfFirstPenalty 'all next penalties begin after the first penalty (absolutized time)
        For Each nextPenalty In penalties
            i += 1
            ' Rows are added one at a time as the index passes the end, so firstRowIndex must be
            ' between 0 and RowCount; -1 from GetFirstFreeGridLineForPenalties would address a row
            ' that does not exist.
            If firstRowIndex + i > dgv.Rows.Count - 1 Then dgv.Rows.Add()
            dgv(GoalPenaltyDatagridView.ColPenaltyJersey, firstRowIndex + i).Value = nextPenalty.OffenderJerseyNumber
            ' Seconds become fractional minutes, for example 120 gives 2 and 90 gives 1.5.
            dgv(GoalPenaltyDatagridView.ColPenaltyMinutes, firstRowIndex + i).Value = nextPenalty.PenaltyLengthInSeconds / 60.0
            dgv(GoalPenaltyDatagridView.ColOffence, firstRowIndex + i).Value = nextPenalty.Offence
            ' Empty reason and served-by values are written as "" so values left on a reused row
            ' are cleared.
            If Not String.IsNullOrEmpty(nextPenalty.OffenceReason) Then
                dgv("P08", firstRowIndex + i).Value = nextPenalty.OffenceReason
            Else
                dgv("P08", firstRowIndex + i).Value = ""
            End If
            If Not String.IsNullOrEmpty(nextPenalty.ServedByJerseyNumber) Then
                dgv("P07", firstRowIndex + i).Value = nextPenalty.ServedByJerseyNumber
            Else
                dgv("P07", firstRowIndex + i).Value = ""
            End If

            ' A GAMI or GA-MI entry sits at the batch start and leaves the chain base unchanged,
            ' so the penalties after it are not delayed. If it comes first, the base stays at the
            ' batch start.
            If nextPenalty.PenaltyType.ToUpper = "GAMI" Or nextPenalty.PenaltyType.ToUpper = "GA-MI" Then ' Freischuss
                dgv(GoalPenaltyDatagridView.ColPenaltyTime, firstRowIndex + i).Value = startOfFirstPenalty.MMSS
                dgv(GoalPenaltyDatagridView.ColPenaltyStart, firstRowIndex + i).Value = startOfFirstPenalty.MMSS
            ElseIf i = 0 Then ' inclusive elapsed power play... offence ends probably before even starting the power play? So don't add aftermath because this results into non-positive game times.
                dgv(GoalPenaltyDatagridView.ColPenaltyTime, firstRowIndex + i).Value = startOfFirstPenalty.MMSS
                dgv(GoalPenaltyDatagridView.ColPenaltyStart, firstRowIndex + i).Value = startOfFirstPenalty.MMSS
                aftermath = GameTime.FromSeconds(startOfFirstPenalty.Seconds + nextPenalty.PenaltyLengthInSeconds) 'add end of power play as starting base for successive penalties
            Else
                ' The penalty-time column holds the same start time on every row of this batch.
                dgv(GoalPenaltyDatagridView.ColPenaltyTime, firstRowIndex + i).Value = startOfFirstPenalty.MMSS
                ' The start is taken from the chain. With a batch start of 600 s and two 120 s
                ' penalties, the first sets the base to 720, so the second starts at 720 and moves
                ' the base on to 840.
                dgv(GoalPenaltyDatagridView.ColPenaltyStart, firstRowIndex + i).Value = aftermath.MMSS '1206-1205 --> 1206-1204 --> 1108 - 1204
                aftermath = GameTime.FromSeconds(aftermath.Seconds + nextPenalty.PenaltyLengthInSeconds)
            End If

            ' The base is capped at the maximum goal time after the current row is written, so the
            ' cap affects the next rows and the zero-length end column, never this row's
            ' penalty-start column.
            If aftermath > maximumGoalGametime Then aftermath = maximumGoalGametime
            ' A zero-length penalty shows "0" minutes and ends at the current base. For the first
            ' row that base is the batch start; for later rows it may be the capped value.
            If nextPenalty.PenaltyLengthInSeconds = 0 Then
                dgv(GoalPenaltyDatagridView.ColPenaltyMinutes, firstRowIndex + i).Value = "0"
                dgv(GoalPenaltyDatagridView.ColPenaltyEnd, firstRowIndex + i).Value = aftermath.MMSS
            End If

        Next
    End Sub

End Class
