Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports e_grep.Gamereport
Imports egreplibUI

''' <summary>
''' The handlers of the main window's own commands: the live-time markers, the time and penalty
''' wizards on the grids, the Teams menu (roster import, jersey numbers, lineup, officials), the
''' quick settings, the data:board, the Easy Access overlay (F10), auto save and the keyboard.
''' The online, print and device commands have their handlers elsewhere.
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Start"
    ''' <summary>
    ''' The window opens once per run (Splash shows it after PrepareForm): the double-click stamps
    ''' of the real times and the data:board are joined, and the stopwatch runs the game's periods.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetHandlers()
        ApplyTimingRuleset()
    End Sub

    ''' <summary>
    ''' The timeline starts on the warm-up; an empty live-time box says so too, so the box and the
    ''' bar agree from the first marker on.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If String.IsNullOrEmpty(txtLiveTime.Text) Then SetLiveTimeMarker("WARM-UP")
        Me.Activate()
    End Sub

    ''' <summary>
    ''' The stopwatch (timing tab, data:board, CTRL double-click) runs the periods and overtimes of
    ''' the settings, counting as "Clock is upcount" says.
    ''' </summary>
    Private Sub ApplyTimingRuleset()
        Dim s = Session.Current.Settings
        Dim ruleset As New GametimeRuleset(s.PERIOD_NUM, s.PERIOD_LENGTH * 60 + s.PERIOD_LENGTH_ADDSEC, s.OVT_NUM, s.OVT_LENGTH * 60)
        StopwatchTimingController1.SetTimingRuleset(ruleset, ClockIsUpcountToolStripMenuItem.Checked)
    End Sub
#End Region

#Region "Live time: markers, wizard, +1'"
    ''' <summary>
    ''' The marker each item of the live-time menu stands for; txtLiveTime_TextChanged turns it
    ''' into game seconds, stamps the real time and moves the timeline.
    ''' </summary>
    Private Function MarkerOf(item As Object) As String
        If item Is AufwärmphasevorDemSpielToolStripMenuItem Then Return "WARM-UP"
        If item Is KurzVorSpielbeginnToolStripMenuItem Then Return "PRE-GAME"
        If item Is Beginn1HälfteDrittelViertelToolStripMenuItem Then Return "START-1"
        If item Is Beginn2HälfteDrittelViertelToolStripMenuItem Then Return "START-2"
        If item Is Beginn3DrittelViertelToolStripMenuItem Then Return "START-3"
        If item Is Beginn4ViertelToolStripMenuItem Then Return "START-4"
        If item Is BeginnOvertimeToolStripMenuItem Then Return "START-OVT"
        If item Is BeginnPenaltyschießenToolStripMenuItem Then Return "START-PS"
        If item Is Ende1HälfteDrittelViertelToolStripMenuItem Then Return "END-1"
        If item Is Ende2HälfteDrittelViertelToolStripMenuItem Then Return "END-2"
        If item Is Ende3DrittelViertelToolStripMenuItem Then Return "END-3"
        If item Is Ende4ViertelToolStripMenuItem Then Return "END-4"
        If item Is EndeOvertimeToolStripMenuItem Then Return "END-OVT"
        If item Is EndeDesSpielsToolStripMenuItem Then Return "END-GAME"
        If item Is AusserordentlicheUnterbrechungToolStripMenuItem Then Return "BREAK"
        Return ""
    End Function

    Private Sub TimeMarkerMenuItem_Click(sender As Object, e As EventArgs) Handles AufwärmphasevorDemSpielToolStripMenuItem.Click, KurzVorSpielbeginnToolStripMenuItem.Click,
            Beginn1HälfteDrittelViertelToolStripMenuItem.Click, Beginn2HälfteDrittelViertelToolStripMenuItem.Click, Beginn3DrittelViertelToolStripMenuItem.Click,
            Beginn4ViertelToolStripMenuItem.Click, BeginnOvertimeToolStripMenuItem.Click, BeginnPenaltyschießenToolStripMenuItem.Click,
            Ende1HälfteDrittelViertelToolStripMenuItem.Click, Ende2HälfteDrittelViertelToolStripMenuItem.Click, Ende3DrittelViertelToolStripMenuItem.Click,
            Ende4ViertelToolStripMenuItem.Click, EndeOvertimeToolStripMenuItem.Click, EndeDesSpielsToolStripMenuItem.Click,
            AusserordentlicheUnterbrechungToolStripMenuItem.Click
        Dim marker As String = MarkerOf(sender)
        If marker <> "" Then SetLiveTimeMarker(marker)
    End Sub

    ''' <summary>
    ''' A marker is the user's explicit choice, so it is taken even where it lies before the last
    ''' live time (BREAK, a period end entered late), as the clock's own writes are.
    ''' </summary>
    Private Sub SetLiveTimeMarker(ByVal marker As String)
        ALLOW_LIVETIME_REDUCTION = True
        Try
            txtLiveTime.Text = marker
        Finally
            ALLOW_LIVETIME_REDUCTION = False
        End Try
    End Sub

    ''' <summary>
    ''' "Timing Beacon": the live time becomes the clock system's time, its period time (counting
    ''' as "Clock is upcount" says) and period turned into game time.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim gametime As String = BeaconTimeAsGameTime()
        If gametime = "" Then
            MessageBox.Show("Keine Zeit von der Zeitnehmung / No time from the clock system", "Timing Beacon", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        txtLiveTime.Text = gametime
    End Sub

    Private Function BeaconTimeAsGameTime() As String
        Dim relative As String = txtBeaconTime.Text.Replace(":", "").Trim()
        Dim period As Integer = CInt(Val(txtBeaconPeriod.Text))
        If relative = "" OrElse Not IsNumeric(relative) OrElse period <= 0 Then Return ""
        Dim s = Session.Current.Settings
        Dim periodLength As Integer = s.PERIOD_LENGTH * 60 + s.PERIOD_LENGTH_ADDSEC
        Dim start, length As Integer
        If period <= s.PERIOD_NUM AndAlso period < 10 Then
            start = (period - 1) * periodLength
            length = periodLength
        ElseIf period >= 11 AndAlso period <= 98 Then
            start = s.PERIOD_NUM * periodLength + (period - 11) * s.OVT_LENGTH * 60
            length = s.OVT_LENGTH * 60
        Else
            Return ""
        End If
        Dim seconds As Integer = getSecFromTimeAbs(relative)
        Return GameTime.SecToMMSS(If(s.SETT_TIME_UPCOUNT, start + seconds, start + length - seconds), "")
    End Function

    ''' <summary>"+1'": one minute more on the live time.</summary>
    Private Sub btnLiveTimePlusOne_Click(sender As Object, e As EventArgs) Handles btnLiveTimePlusOne.Click
        Dim seconds As Integer = If(IsNumeric(txtLiveTime.Text), getSecFromTimeAbs(txtLiveTime.Text), Session.Current.Settings.SETT_LAST_LIVETIME_SEK)
        txtLiveTime.Text = GameTime.SecToMMSS(seconds + 60, "")
    End Sub

    ''' <summary>With "Use time wizard", a click on the live time opens the time wizard for it.</summary>
    Private Sub txtLiveTime_MouseClick(sender As Object, e As MouseEventArgs) Handles txtLiveTime.MouseClick
        If e.Button <> MouseButtons.Left OrElse Not ZeitAssistentenVerwendenToolStripMenuItem.Checked Then Return
        Dim value As String = ""
        If IsNumeric(txtLiveTime.Text) Then
            value = txtLiveTime.Text
        ElseIf Session.Current.Settings.SETT_LAST_LIVETIME_SEK > 0 Then
            value = GameTime.SecToMMSS(Session.Current.Settings.SETT_LAST_LIVETIME_SEK, "")
        End If
        ShowTimeWizard("liveTime", 0, 0, value)
    End Sub

    ''' <summary>
    ''' Opens frmTimeInput for a cell of a goals/penalties grid ("dgvGoPeA", "dgvGoPeB") or for the
    ''' live time ("liveTime"); it reads what it edits from these settings and writes back itself.
    ''' The suggestion button is offered for the penalty end (column 26), which it fills.
    ''' </summary>
    Private Sub ShowTimeWizard(ByVal source As String, ByVal x As Integer, ByVal y As Integer, ByVal value As String)
        With Session.Current.Settings
            .VAR_SOURCE_GRID = source
            .VAR_CURRENT_CELL_X = x
            .VAR_CURRENT_CELL_Y = y
            .VAR_CURRENT_CELLVALUE = If(value, "")
        End With
        If frmTimeInput.Visible Then frmTimeInput.Hide()
        frmTimeInput.SetupMultiLanguage()
        frmTimeInput.btnAutoFill.Visible = (source <> "liveTime" AndAlso x = GoalPenaltyDatagridView.ColPenaltyEnd)
        frmTimeInput.ShowDialog(Me)
    End Sub
#End Region

#Region "Goals and penalties grids"
    Private Shared ReadOnly GridTimeColumns As Integer() = {GoalPenaltyDatagridView.ColGoalTime, GoalPenaltyDatagridView.ColPenaltyTime, GoalPenaltyDatagridView.ColPenaltyStart, GoalPenaltyDatagridView.ColPenaltyEnd}

    Private Shared Function CellText(dgv As DataGridView, c As Integer, r As Integer) As String
        If r < 0 OrElse r >= dgv.RowCount OrElse c < 0 OrElse c >= dgv.ColumnCount Then Return ""
        Return If(Convert.ToString(dgv(c, r).Value), "").Trim()
    End Function

    ''' <summary>
    ''' A click on the penalty part of a row without a penalty opens the penalty wizard when
    ''' "Multi-team input" is chosen; a click on a time cell otherwise opens the time wizard when
    ''' "Use time wizard" is on.
    ''' </summary>
    Private Sub dgvGoPe_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvGoPeA.MouseClick, dgvGoPeB.MouseClick
        If e.Button <> MouseButtons.Left Then Return
        Dim dgv = CType(sender, GoalPenaltyDatagridView)
        Dim hit = dgv.HitTest(e.X, e.Y)
        If hit.Type <> DataGridViewHitTestType.Cell OrElse hit.RowIndex < 0 OrElse hit.ColumnIndex < 0 Then Return
        Dim col As Integer = hit.ColumnIndex
        Dim row As Integer = hit.RowIndex

        Dim inPenaltyPart As Boolean = col >= GoalPenaltyDatagridView.ColPenaltyTime AndAlso col <= GoalPenaltyDatagridView.ColReason
        Dim rowHasPenalty As Boolean = CellText(dgv, GoalPenaltyDatagridView.ColPenaltyTime, row) <> "" OrElse
                                       CellText(dgv, GoalPenaltyDatagridView.ColPenaltyJersey, row) <> "" OrElse
                                       CellText(dgv, GoalPenaltyDatagridView.ColOffence, row) <> ""
        If inPenaltyPart AndAlso Not rowHasPenalty AndAlso MultiteamInputToolStripMenuItem.Checked Then
            dgv.EndEdit()
            ShowPenaltyWizard()
            Return
        End If

        If GridTimeColumns.Contains(col) AndAlso ZeitAssistentenVerwendenToolStripMenuItem.Checked Then
            dgv.EndEdit()
            ShowTimeWizard(If(dgv Is dgvGoPeA, "dgvGoPeA", "dgvGoPeB"), col, row, CellText(dgv, col, row))
        End If
    End Sub

    ''' <summary>
    ''' Jersey numbers of a goal (scorer, assists, players on ice) are written plainly when the
    ''' cell is left: "07" becomes "7", text that is no number is dropped.
    ''' </summary>
    Private Sub dgvGoPe_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGoPeA.CellLeave, dgvGoPeB.CellLeave
        Dim dgv = CType(sender, DataGridView)
        If e.RowIndex < 0 Then Return
        Dim col As Integer = e.ColumnIndex
        Dim isJersey As Boolean = (col >= GoalPenaltyDatagridView.ColScorer AndAlso col <= GoalPenaltyDatagridView.ColAssist2) OrElse
                                  (col >= GoalPenaltyDatagridView.ColFirstOnIce AndAlso col <= GoalPenaltyDatagridView.ColLastOnIce)
        If Not isJersey Then Return
        If dgv.IsCurrentCellInEditMode Then dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim text As String = CellText(dgv, col, e.RowIndex)
        Dim jersey As String = IcehockeyHelper.JerseyNrZeros(text)
        If jersey <> text Then
            dgv(col, e.RowIndex).Value = jersey
            If dgv.IsCurrentCellInEditMode Then dgv.RefreshEdit()
        End If
    End Sub

    ''' <summary>
    ''' F8: the goals and, independently, the penalties of each team in game-time order; rows
    ''' without a time keep their order after the timed ones. Every cell of a goal or penalty
    ''' moves with it.
    ''' </summary>
    Private Sub ResortgoalsAndPenaltiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResortgoalsAndPenaltiesToolStripMenuItem.Click
        For Each dgv As DataGridView In {dgvGoPeA, dgvGoPeB}
            dgv.EndEdit()
            SortRowParts(dgv, GoalPenaltyDatagridView.ColGoalTime, GoalPenaltyDatagridView.ColGoalTime, GoalPenaltyDatagridView.ColRemark)
            SortRowParts(dgv, GoalPenaltyDatagridView.ColPenaltyTime, GoalPenaltyDatagridView.ColPenaltyTime, GoalPenaltyDatagridView.ColReason)
            If dgv.IsCurrentCellInEditMode Then dgv.RefreshEdit()
        Next
    End Sub

    Private Sub SortRowParts(dgv As DataGridView, keyCol As Integer, firstCol As Integer, lastCol As Integer)
        If dgv.ColumnCount <= lastCol Then Return
        Dim parts As New List(Of Object())
        For r As Integer = 0 To dgv.RowCount - 1
            Dim values(lastCol - firstCol) As Object
            Dim used As Boolean = False
            For c As Integer = firstCol To lastCol
                values(c - firstCol) = dgv(c, r).Value
                If CellText(dgv, c, r) <> "" Then used = True
            Next
            If used Then parts.Add(values)
        Next
        Dim keyIndex As Integer = keyCol - firstCol
        Dim sorted = parts.OrderBy(Function(p) If(Convert.ToString(p(keyIndex)).Trim() = "", 1, 0)) _
                          .ThenBy(Function(p) GameTime.MMSSToSec(Convert.ToString(p(keyIndex)).Trim())).ToList()
        For r As Integer = 0 To dgv.RowCount - 1
            For c As Integer = firstCol To lastCol
                Dim value As Object = If(r < sorted.Count, sorted(r)(c - firstCol), "")
                If Not Equals(Convert.ToString(dgv(c, r).Value), Convert.ToString(value)) Then dgv(c, r).Value = value
            Next
        Next
    End Sub
#End Region

#Region "Penalty wizard"
    ''' <summary>
    ''' Shows the multi-team PenaltyInputWizard at the live time; the penalties it accepts go into
    ''' the grids of their teams from the first free penalty line on (AddPenaltiesToGrid).
    ''' </summary>
    Private Sub ShowPenaltyWizard()
        Dim cgr As CompleteGameReport = Session.Current.Data.Gamereport
        Dim s = Session.Current.Settings
        cgr.HomeTeam.teamName = theadTeamA.Teamname
        cgr.AwayTeam.teamName = theadTeamB.Teamname
        ' The wizard tells the teams apart by the players' flag, which a roster file need not hold.
        For Each p As clsSinglePlayer In cgr.playersHome
            p.isHomeTeam = True
        Next
        For Each p As clsSinglePlayer In cgr.playersAway
            p.isHomeTeam = False
        Next

        Dim minorSeconds As Integer = If(s.SETT_MINOR_MINUTES > 0, s.SETT_MINOR_MINUTES * 60, 120)
        Dim majorSeconds As Integer = If(s.SETT_MAJOR_MINUTES > 0, s.SETT_MAJOR_MINUTES * 60, 300)
        Dim wizard As New ui.PenaltyInputWizard With {.Dock = DockStyle.Fill}
        wizard.SetRuleset(GameTime.FromSeconds(s.SETT_LAST_LIVETIME_SEK), minorSeconds, majorSeconds, ColorHomeBG, ColorAwayBG, theadTeamA.Teamname, theadTeamB.Teamname)

        Using host As New Form()
            host.Text = LanguageTextOrDefault("410", "Penalty wizard")
            host.StartPosition = FormStartPosition.CenterParent
            host.ShowInTaskbar = False
            host.MinimizeBox = False
            host.ClientSize = wizard.Size
            host.Controls.Add(wizard)
            AddHandler wizard.PenaltiesAccepted, Sub(o, a) host.DialogResult = DialogResult.OK
            AddHandler wizard.PenaltiesCanceled, Sub(o, a) host.DialogResult = DialogResult.Cancel
            wizard.Session = Session.Current
            If host.ShowDialog(Me) <> DialogResult.OK Then Return
            AddWizardPenalties(wizard.GetPenalties)
        End Using
    End Sub

    Private Sub AddWizardPenalties(ByVal penalties As List(Of Wizards.NewPenaltyEntry))
        If penalties Is Nothing OrElse penalties.Count = 0 Then Return
        Dim s = Session.Current.Settings
        Dim gameEnd As GameTime = GameTime.FromSeconds(s.PERIOD_NUM * (s.PERIOD_LENGTH * 60 + s.PERIOD_LENGTH_ADDSEC) + s.OVT_NUM * s.OVT_LENGTH * 60)
        For Each isHome As Boolean In {True, False}
            Dim team As Boolean = isHome
            Dim teamPenalties = penalties.Where(Function(p) p.AgainstHomeTeam = team).ToList()
            If teamPenalties.Count = 0 Then Continue For
            Dim dgv As DataGridView = If(isHome, dgvGoPeA, dgvGoPeB)
            dgv.EndEdit()
            Dim firstRow As Integer = CInt(GetFirstFreeGridLineForPenalties(dgv))
            If firstRow < 0 Then firstRow = dgv.RowCount
            AddPenaltiesToGrid(dgv, teamPenalties, teamPenalties(0).Gametime, firstRow, gameEnd)
            If dgv.IsCurrentCellInEditMode Then dgv.RefreshEdit()
        Next
    End Sub
#End Region

#Region "Teams menu"
    Private Sub TeamAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeamAToolStripMenuItem.Click
        ImportPlayerRoster(True)
    End Sub

    Private Sub TeamBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeamBToolStripMenuItem.Click
        ImportPlayerRoster(False)
    End Sub

    ''' <summary>
    ''' Import Player Roster: a roster file (as the roster export writes it) becomes the team's
    ''' roster; with "Import 2nd jersey numbers" checked, its numbers become the players'
    ''' alternative numbers instead.
    ''' </summary>
    Private Sub ImportPlayerRoster(ByVal isHome As Boolean)
        dlgOpen.InitialDirectory = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY
        dlgOpen.Filter = "LOS team roster (*.xml)|*.xml|All files (*.*)|*.*"
        dlgOpen.FilterIndex = 1
        dlgOpen.FileName = ""
        If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then Return
        Try
            ImportPlayerRosterFile(isHome, dlgOpen.FileName)
        Catch ex As Exception
            MessageBox.Show("Roster could not be read / Kader konnte nicht gelesen werden:" & vbNewLine & ex.Message, LanguageTextOrDefault("51", "Import Player Roster"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ImportPlayerRosterFile(ByVal isHome As Boolean, ByVal fileName As String)
        Dim xml As String = File.ReadAllText(fileName)
        Dim players As List(Of clsSinglePlayer) = ReadRosterXml(xml) ' throws before anything is replaced
        If ImportAlternativeJerseysToolStripMenuItem.Checked Then
            Dim grid = If(isHome, dgvTeamA, dgvTeamB)
            Dim current = grid.GetOrderedPlayers()
            For Each imported As clsSinglePlayer In players
                Dim match = current.FirstOrDefault(Function(p) imported.playerid.HasValue AndAlso p.playerid.HasValue AndAlso p.playerid.Value = imported.playerid.Value)
                If match Is Nothing Then match = current.FirstOrDefault(Function(p) String.Equals(p.lastName, imported.lastName, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(p.firstName, imported.firstName, StringComparison.OrdinalIgnoreCase))
                If match IsNot Nothing Then match.playerAlternativeJerseyNr = imported.playerJerseyNr
            Next
            grid.ReloadData()
        Else
            SetRoster(isHome, xml)
        End If
        HandleRosterChanged(Me, EventArgs.Empty)
    End Sub

    Private Shared Function ReadRosterXml(ByVal xml As String) As List(Of clsSinglePlayer)
        If xml.StartsWith("<HD>") Then
            Dim compressed As New HDCryptTools.clsCompressedString(New UTF8Encoding(False), "HD")
            compressed.Compressed = xml
            xml = compressed.UnCompressed
        End If
        Using reader As New StringReader(xml)
            Return CType(New XmlSerializer(GetType(List(Of clsSinglePlayer))).Deserialize(reader), List(Of clsSinglePlayer))
        End Using
    End Function

    ''' <summary>
    ''' Ctrl+N: after a Yes, no player of either team has a jersey number any more (team officials
    ''' keep their "TO").
    ''' </summary>
    Private Sub ClearJerseyNumbersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearJerseyNumbersToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        If MessageBox.Show("Alle Trikotnummern beider Teams löschen?" & vbNewLine & "Clear the jersey numbers of both teams?", LanguageTextOrDefault("50", "Clear jersey numbers"),
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        For Each grid In {dgvTeamA, dgvTeamB}
            grid.EndEdit()
            For Each p As clsSinglePlayer In grid.GetOrderedPlayers()
                If Not String.Equals(p.playerJerseyNr, "TO", StringComparison.OrdinalIgnoreCase) Then p.playerJerseyNr = ""
            Next
            grid.ReloadData()
        Next
        HandleRosterChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>"Tausche Trikotnummern": each player of the team swaps jersey and alternative number.</summary>
    Private Sub HEIMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HEIMToolStripMenuItem.Click
        SwapJerseyNumbers(dgvTeamA)
    End Sub

    Private Sub GASTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GASTToolStripMenuItem.Click
        SwapJerseyNumbers(dgvTeamB)
    End Sub

    Private Sub SwapJerseyNumbers(grid As ui.Controls.Roster.TeamRosterDatagridView)
        grid.EndEdit()
        For Each p As clsSinglePlayer In grid.GetOrderedPlayers()
            Dim jersey As String = p.playerJerseyNr
            p.playerJerseyNr = If(p.playerAlternativeJerseyNr, "")
            p.playerAlternativeJerseyNr = If(jersey, "")
        Next
        grid.ReloadData()
        HandleRosterChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A right click on a player writes his jersey number into the current player cell (scorer,
    ''' assist, on ice for the scoring team, penalised, served by) of the same team's goals and
    ''' penalties grid.
    ''' </summary>
    Private Sub dgvTeam_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvTeamA.MouseClick, dgvTeamB.MouseClick
        If e.Button <> MouseButtons.Right Then Return
        Dim grid = CType(sender, ui.Controls.Roster.TeamRosterDatagridView)
        Dim hit = grid.HitTest(e.X, e.Y)
        If hit.RowIndex < 0 Then Return
        Dim player = TryCast(grid.Rows(hit.RowIndex).Tag, clsSinglePlayer)
        If player Is Nothing OrElse Not player.IsParticipating Then Return
        Dim gope As DataGridView = If(grid Is dgvTeamA, dgvGoPeA, dgvGoPeB)
        If gope.CurrentCell Is Nothing Then Return
        Dim col As Integer = gope.CurrentCell.ColumnIndex
        Dim playerColumn As Boolean = (col >= GoalPenaltyDatagridView.ColScorer AndAlso col <= GoalPenaltyDatagridView.ColAssist2) OrElse
                                      (col >= GoalPenaltyDatagridView.ColFirstOnIce AndAlso col < GoalPenaltyDatagridView.ColFirstOnIce + 6) OrElse
                                      col = GoalPenaltyDatagridView.ColPenaltyJersey OrElse col = GoalPenaltyDatagridView.ColServedBy
        If Not playerColumn Then Return
        gope.EndEdit()
        gope.CurrentCell.Value = player.playerJerseyNr
        If gope.IsCurrentCellInEditMode Then gope.RefreshEdit()
    End Sub

    ''' <summary>F11: the lineup wizard; it writes lines and starting players back itself.</summary>
    Private Sub QuickLineupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuickLineupToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        For Each grid In {dgvTeamA, dgvTeamB}
            grid.EndEdit()
        Next
        If frmLineup.Visible Then
            frmLineup.BringToFront()
            Return
        End If
        frmLineup.SetupMultiLanguage()
        frmLineup.ShowDialog(Me)
    End Sub

    ''' <summary>Ctrl+F11: the game officials tab (which opens the officials overlay while no referee is named).</summary>
    Private Sub SpielOffizielleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpielOffizielleToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        tabBottom.SelectedTab = tabGameOfficials
        GameOfficialArea.Focus()
    End Sub
#End Region

#Region "Program menu"
    ''' <summary>F5 "Load": a saved game report replaces the one shown.</summary>
    Private Sub ImportGameReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportGameReportToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        dlgOpen.InitialDirectory = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY
        dlgOpen.Filter = "Game report (*.xml)|*.xml"
        dlgOpen.FilterIndex = 1
        dlgOpen.FileName = ""
        If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then Return
        Try
            LoadGameReport(dlgOpen.FileName, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, Nothing)
        Catch ex As Exception
            MessageBox.Show("Game report could not be loaded / Spielbericht konnte nicht geladen werden:" & vbNewLine & ex.Message, LanguageTextOrDefault("43", "Load"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>"Re-calculate game summary" (summary context menu): as F1.</summary>
    Private Sub RecalculateDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecalculateDataToolStripMenuItem.Click
        ReCalcMenuItem_Click(sender, e)
    End Sub

    ''' <summary>"Calculate GK saves" (saves context menu): the goalkeeper records from the saves.</summary>
    Private Sub CalculateTotalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CalculateTotalToolStripMenuItem.Click
        AutoGKrecords()
    End Sub

    ''' <summary>"Auto-write GK records" (clock context menu).</summary>
    Private Sub tsmGKrecordsAuto_Click(sender As Object, e As EventArgs) Handles tsmGKrecordsAuto.Click
        AutoGKrecords()
    End Sub

    ''' <summary>"Add new line" (shootout grid context menu).</summary>
    Private Sub tsmAddline_Click(sender As Object, e As EventArgs) Handles tsmAddline.Click
        dgvGWS2.Rows.Add()
    End Sub

    ''' <summary>
    ''' The hidden "Test" entry: a check of the report as it stands (re-calculation and error
    ''' check), its findings shown on the error log tab.
    ''' </summary>
    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestToolStripMenuItem.Click
        ReCalcMenuItem_Click(sender, e)
        DoTheErrorCheck()
        tabBottom.SelectedTab = tabErrorCheckLog
    End Sub

    ''' <summary>
    ''' The hidden "Settings" entry shows the HTML game report settings panel.
    ''' </summary>
    Private Sub GameSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GameSettingsToolStripMenuItem.Click
        txtGRmin.Text = HTML_MIN_PLAYERS.ToString
        chkShowBlank.Checked = SHOW_PRESENT_ONLY > 0
        panGameSettings.Visible = True
        panGameSettings.BringToFront()
    End Sub

    Private Sub btnSaveGGRS_Click(sender As Object, e As EventArgs) Handles btnSaveGGRS.Click
        HTML_MIN_PLAYERS = CastInt(txtGRmin.Text)
        SHOW_PRESENT_ONLY = If(chkShowBlank.Checked, 1, 0)
        Session.Current.Settings.SETT_MIN_PLAYERS = HTML_MIN_PLAYERS
        Session.Current.Settings.SHOW_PRESENT_ONLY = SHOW_PRESENT_ONLY
        txtGRmin.Text = HTML_MIN_PLAYERS.ToString
        panGameSettings.Visible = False
    End Sub

    Private Sub btnCancelGGRS_Click(sender As Object, e As EventArgs) Handles btnCancelGGRS.Click
        txtGRmin.Text = HTML_MIN_PLAYERS.ToString
        chkShowBlank.Checked = SHOW_PRESENT_ONLY > 0
        panGameSettings.Visible = False
    End Sub

    ''' <summary>
    ''' "Settings-Datei wechseln": another settings file is chosen on the start window, so after a
    ''' Yes the program starts again (unsaved entries are lost).
    ''' </summary>
    Private Sub SettingsDateiÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsDateiÄndernToolStripMenuItem.Click
        If MessageBox.Show("Das Programm wird neu gestartet, um eine andere Settings-Datei zu wählen. Nicht gespeicherte Eingaben gehen verloren." & vbNewLine &
                           "The program restarts to choose another settings file. Unsaved entries are lost.", LanguageTextOrDefault("284", "Settings"),
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        Application.Restart()
    End Sub
#End Region

#Region "Easy Access (F10)"
    Private Sub EasAccessFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EasAccessFormToolStripMenuItem.Click
        ShowEasyAccess()
    End Sub

    Private Sub Button1_EasyAccess_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ShowEasyAccess()
    End Sub

    ''' <summary>
    ''' The Easy Access overlay: one large button per main command that is offered right now; a
    ''' button runs its menu item.
    ''' </summary>
    Private Sub ShowEasyAccess()
        Dim items As ToolStripMenuItem() = {ExportQuickGameReportToolStripMenuItem, QuickSavePreGameUploadToolStripMenuItem, ExportGameReportToolStripMenuItem,
            ImportGameReportToolStripMenuItem, ReCalcMenuItem, CheckForErrorsToolStripMenuItem, ResortgoalsAndPenaltiesToolStripMenuItem,
            PrintGameReportToolStripMenuItem, QuickLineupToolStripMenuItem, SpielOffizielleToolStripMenuItem, PreGameTCFToolStripMenuItem,
            InGameTCFGamesheetToolStripMenuItem, GameReportDownloadToolStripMenuItem, GameReportUploadToolStripMenuItem,
            ReadSoGAndFaceoffsFromEGAToolStripMenuItem, LastMinuteRosterUpdateToolStripMenuItem1, ShowGameAccessCodeToolStripMenuItem,
            ConnectToClockSystemToolStripMenuItem}
        Dim buttons = items.Where(Function(i) i IsNot Nothing AndAlso i.Available AndAlso i.Enabled AndAlso (i.OwnerItem Is Nothing OrElse i.OwnerItem.Available)) _
                           .Select(Function(i) New KeyValuePair(Of String, String)(i.Name, i.Text.Replace("&", ""))).ToList()
        Dim overlay As QuickFunctions = QuickFunctions.Show(Me, buttons)
        AddHandler overlay.QuickFunctionClicked, AddressOf EasyAccessCommand
    End Sub

    Private Sub EasyAccessCommand(sender As Object, e As QuickFunctionEventArgs)
        Dim item As ToolStripMenuItem = FindMenuItem(mnuMainMenu.Items, e.ButtonName)
        If item IsNot Nothing AndAlso item.Enabled Then item.PerformClick()
    End Sub

    Private Function FindMenuItem(items As ToolStripItemCollection, name As String) As ToolStripMenuItem
        For Each item As ToolStripItem In items
            Dim menuItem = TryCast(item, ToolStripMenuItem)
            If menuItem Is Nothing Then Continue For
            If menuItem.Name = name Then Return menuItem
            Dim found = FindMenuItem(menuItem.DropDownItems, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
#End Region

#Region "Quick settings"
    Private Sub PenaltyWizardOption_Click(sender As Object, e As EventArgs) Handles ClassicInputoneTeamOnlyToolStripMenuItem.Click, MultiteamInputToolStripMenuItem.Click, NoPenaltyWizardToolStripMenuItem.Click
        If sender Is MultiteamInputToolStripMenuItem Then
            HandlePenaltyWizardCheckMarks(EgrepUserOptions.PenaltyWizardOptionValues.MultiteamOptions)
        ElseIf sender Is ClassicInputoneTeamOnlyToolStripMenuItem Then
            HandlePenaltyWizardCheckMarks(EgrepUserOptions.PenaltyWizardOptionValues.ClassicPenaltyInput)
        Else
            HandlePenaltyWizardCheckMarks(EgrepUserOptions.PenaltyWizardOptionValues.NoPenaltyWizard)
        End If
    End Sub

    Private Sub ZeitAssistentenVerwendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZeitAssistentenVerwendenToolStripMenuItem.Click
        Session.Current.Settings.SETT_TIME_WIZARD = ZeitAssistentenVerwendenToolStripMenuItem.Checked
    End Sub

    Private Sub ClockIsUpcountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClockIsUpcountToolStripMenuItem.Click
        Session.Current.Settings.SETT_TIME_UPCOUNT = ClockIsUpcountToolStripMenuItem.Checked
        ApplyTimingRuleset()
    End Sub

    Private Sub mnuShowPlusMinus_Click(sender As Object, e As EventArgs) Handles mnuShowPlusMinus.Click
        showPlusMinus = mnuShowPlusMinus.Checked
        dgvGoPeA.ShowPlusMinus = showPlusMinus
        dgvGoPeB.ShowPlusMinus = showPlusMinus
    End Sub

    Private Sub ShowShortPenaltyColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowShortPenaltyColumnsToolStripMenuItem.Click
        showShortPenaltyColumns = ShowShortPenaltyColumnsToolStripMenuItem.Checked
        dgvGoPeA.ShowShortPenalties = showShortPenaltyColumns
        dgvGoPeB.ShowShortPenalties = showShortPenaltyColumns
    End Sub

    ''' <summary>Ctrl+I: shows or hides birth date, licence and second number in the rosters, and keeps the choice.</summary>
    Private Sub ShowAdditionalPlayerInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowAdditionalPlayerInfoToolStripMenuItem.Click
        HandleShowAdditialPlayerInfoSetting(True)
    End Sub
#End Region

#Region "data:board"
    ''' <summary>The length buttons put the length of the next penalty (MMSS) into its box.</summary>
    Private Sub DataBoardPenaltyLength_Click(sender As Object, e As EventArgs) Handles Button11.Click, Button14.Click, Button12.Click, Button13.Click, Button9.Click
        If sender Is Button11 Then txtNewPen.Text = "0000"
        If sender Is Button14 Then txtNewPen.Text = "0200"
        If sender Is Button12 Then txtNewPen.Text = "0500"
        If sender Is Button13 Then txtNewPen.Text = "0400"
        If sender Is Button9 Then txtNewPen.Text = "1000"
    End Sub

    ''' <summary>The penalty length box holds MMSS digits only.</summary>
    Private Sub txtNewPen_TextChanged(sender As Object, e As EventArgs) Handles txtNewPen.TextChanged
        Dim digits As String = ReturnNumbersOnly(txtNewPen.Text)
        If digits.Length > 4 Then digits = digits.Substring(0, 4)
        If digits <> txtNewPen.Text Then
            txtNewPen.Text = digits
            txtNewPen.SelectionStart = digits.Length
        End If
    End Sub

    ''' <summary>Starts or stops the program's game clock; green while it runs.</summary>
    Private Sub btnStartStop_Click(sender As Object, e As EventArgs) Handles btnStartStop.Click
        StopwatchTimingController1.StartStop()
        ShowClockRunning()
    End Sub

    Private Sub ShowClockRunning()
        Dim running As Boolean = Session.Current.GametimeProvider IsNot Nothing AndAlso Session.Current.GametimeProvider.IsRunning
        btnStartStop.BackColor = If(running, Color.Green, Color.Red)
    End Sub
#End Region

#Region "Tabs, lists, game data"
    ''' <summary>A double-click on the bottom tabs makes them tall (y_big) or gives back their height.</summary>
    Private bottomDockHeight As Integer = 0

    Private Sub tabBottom_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tabBottom.MouseDoubleClick
        If bottomDockHeight = 0 Then bottomDockHeight = pBottomDock.Height
        pBottomDock.Height = If(pBottomDock.Height < Math.Max(y_big, bottomDockHeight + 1), Math.Max(y_big, bottomDockHeight + 1), bottomDockHeight)
    End Sub

    ''' <summary>A double-click on the right tabs folds them to their tab strip or opens them again.</summary>
    Private rightTabsWidth As Integer = 0

    Private Sub tabRight_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tabRight.MouseDoubleClick
        If rightTabsWidth = 0 Then rightTabsWidth = tabRight.Width
        Dim folded As Integer = Math.Max(30, rightTabsWidth - tabRight.DisplayRectangle.Width)
        tabRight.Width = If(tabRight.Width > folded, folded, rightTabsWidth)
    End Sub

    ''' <summary>A double-click clears the chat log; new chat lines still arrive.</summary>
    Private Sub lisLog_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lisLog.MouseDoubleClick
        lisLog.Items.Clear()
    End Sub

    ''' <summary>On the comments tab the caret stands after the last comment.</summary>
    Private Sub tabComments_Enter(sender As Object, e As EventArgs) Handles tabComments.Enter
        txtComments.SelectionStart = txtComments.TextLength
        txtComments.ScrollToCaret()
    End Sub

    ''' <summary>The shootout grid offers a line per shot of the settings.</summary>
    Private Sub tabGameWinningShots_Enter(sender As Object, e As EventArgs) Handles tabGameWinningShots.Enter
        While dgvGWS2.Rows.Count < Session.Current.Settings.GWS_SHOTS
            dgvGWS2.Rows.Add()
        End While
    End Sub

    ''' <summary>The game number typed is the report's game name at once.</summary>
    Private Sub txtGameNo_TextChanged(sender As Object, e As EventArgs) Handles txtGameNo.TextChanged
        If IsLoading OrElse Session.Current Is Nothing OrElse Session.Current.Data Is Nothing OrElse Session.Current.Data.Gamereport Is Nothing Then Return
        Session.Current.Data.Gamereport.gamedata.gamename = txtGameNo.Text
    End Sub

    ''' <summary>"Reload Stats": goals, power-play and short-handed goals, penalty minutes and shots per team.</summary>
    Private Sub btnReloadStats_Click(sender As Object, e As EventArgs) Handles btnReloadStats.Click
        dgvGoPeA.EndEdit()
        dgvGoPeB.EndEdit()
        Dim goalsHome = dgvGoPeA.GetGoals(True)
        Dim goalsAway = dgvGoPeB.GetGoals(False)
        Dim pimHome = dgvGoPeA.GetPenalties(True).Sum(Function(p) p.penaltyLengthSeconds) / 60.0
        Dim pimAway = dgvGoPeB.GetPenalties(False).Sum(Function(p) p.penaltyLengthSeconds) / 60.0
        Dim sog As String() = gspGameSummary.TotalShotsOnGoal.Split(":"c)
        dgvStats.Rows.Clear()
        dgvStats.Rows.Add("Goals", goalsHome.Count.ToString, goalsAway.Count.ToString)
        dgvStats.Rows.Add("Power-play goals", goalsHome.Where(Function(g) g.gameStrength > 0).Count.ToString, goalsAway.Where(Function(g) g.gameStrength > 0).Count.ToString)
        dgvStats.Rows.Add("Short-handed goals", goalsHome.Where(Function(g) g.gameStrength < 0).Count.ToString, goalsAway.Where(Function(g) g.gameStrength < 0).Count.ToString)
        dgvStats.Rows.Add("Penalty minutes", pimHome.ToString(Globalization.CultureInfo.InvariantCulture), pimAway.ToString(Globalization.CultureInfo.InvariantCulture))
        dgvStats.Rows.Add("Shots on goal", If(sog.Length > 0, sog(0), "0"), If(sog.Length > 1, sog(1), "0"))
    End Sub
#End Region

#Region "Auto save, keyboard"
    ''' <summary>
    ''' Every minute with "Auto save" on: a silent save to the quick-save file, or to
    ''' autosave\autosave.xml while no file has been saved yet.
    ''' </summary>
    Private Sub timTimer_Tick(sender As Object, e As EventArgs) Handles timTimer.Tick
        If Not AutoSaveEach60SecondsToolStripMenuItem.Checked OrElse IsLoading Then Return
        If Session.Current Is Nothing OrElse Session.Current.Data Is Nothing OrElse Session.Current.Data.Gamereport Is Nothing Then Return
        Dim target As String = Session.Current.Settings.QUICKSAVE_FILENAME
        If String.IsNullOrEmpty(target) Then target = Path.Combine(Application.StartupPath, "autosave", "autosave.xml")
        Try
            SaveGameReport(target, True)
        Catch ex As Exception
            DisplayLivescoreLogInformation(String.Format("{0}: auto save failed ({1})", TimeOfDay, ex.Message), "AUTOSAVE ERROR", Color.White, Color.Red)
        End Try
    End Sub

    Private controlKeyIsDown As Boolean = False

    ''' <summary>
    ''' Esc closes the Easy Access overlay. With "Manual timing with CTRL doubleclick", pressing
    ''' CTRL twice within half a second starts or stops the game clock.
    ''' </summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape AndAlso Controls.OfType(Of QuickFunctions)().Any() Then
            QuickFunctions.Close(Me)
            e.Handled = True
            Return
        End If
        ' A key pressed with Ctrl (Ctrl+A, Ctrl+S ...) makes that Ctrl press no part of a double press.
        If e.Control AndAlso e.KeyCode <> Keys.ControlKey Then lastTimeControlWasPressed = DateTime.MinValue
        If e.KeyCode = Keys.ControlKey AndAlso Not controlKeyIsDown Then
            controlKeyIsDown = True
            If ManualTimingWithCTRLDoubleclickToolStripMenuItem.Checked AndAlso (DateTime.Now - lastTimeControlWasPressed).TotalMilliseconds <= 500 Then
                lastTimeControlWasPressed = DateTime.MinValue
                StopwatchTimingController1.StartStop()
                ShowClockRunning()
            Else
                lastTimeControlWasPressed = DateTime.Now
            End If
        End If
    End Sub

    Private Sub Form1_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.ControlKey Then controlKeyIsDown = False
    End Sub
#End Region

End Class
