Imports e_grep
Imports e_grep.Gamereport
Imports TimelineParts = e_grep.ui.Controls.Timeline.TimelineParts

''' <summary>
''' The jobs the main window's handlers open, each run through Form1 as the program builds it
''' (menu items clicked, grid cells clicked, dialogs answered as a user answers them).
''' </summary>
Public Class HandlerTests
    <Fact>
    Public Sub A_live_time_marker_moves_the_live_time_and_the_timeline()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.MarkerMovesLiveTimeAndTimeline))
    End Sub

    <Fact>
    Public Sub The_time_wizard_writes_a_penalty_end_time_into_the_grid()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.TimeWizardWritesPenaltyEnd))
    End Sub

    <Fact>
    Public Sub Import_player_roster_reads_a_roster_file()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.ImportPlayerRosterFromFile))
    End Sub

    <Fact>
    Public Sub Clear_jersey_numbers_clears_both_rosters()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.ClearJerseyNumbersOfBothTeams))
    End Sub

    <Fact>
    Public Sub HEIM_and_GAST_swap_jersey_and_alternative_numbers()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.SwapJerseyNumbersWithAlternatives))
    End Sub

    <Fact>
    Public Sub Resort_puts_goals_and_penalties_in_time_order()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.ResortGoalsAndPenalties))
    End Sub

    <Fact>
    Public Sub Auto_save_writes_the_quick_save_file_on_the_timer()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.AutoSaveOnTheTimer))
    End Sub

    <Fact>
    Public Sub The_multi_team_penalty_wizard_adds_a_penalty_to_each_team()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.MultiTeamPenaltyWizardAddsTwoPenalties))
    End Sub

    <Fact>
    Public Sub The_deciding_shootout_goal_button_writes_the_goal()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.DecidingShootoutGoalIsWritten))
    End Sub

    <Fact>
    Public Sub Quick_lineup_clears_the_numbers_of_the_checked_team_outside_the_lineup()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.QuickLineupClearsNumbersOfTheCheckedTeam))
    End Sub

    <Fact>
    Public Sub Quick_lineup_refuses_a_number_given_twice_in_the_team_not_shown()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.QuickLineupRefusesADoubleNumberOfTheTeamNotShown))
    End Sub

    <Fact>
    Public Sub A_double_press_of_Ctrl_alone_starts_the_clock()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.CtrlDoublePressStartsTheClock))
    End Sub
End Class

''' <summary>Helpers of the handler steps: dialogs answered, cells clicked, controls found.</summary>
Friend Module HandlerUi

    Friend Function GridCell(dgv As DataGridView, c As Integer, r As Integer) As String
        If r >= dgv.RowCount Then Return ""
        Return Convert.ToString(dgv(c, r).Value).Trim()
    End Function

    ''' <summary>
    ''' Runs action; while it runs, the first visible form that matches is answered once by answer
    ''' (a short moment after it came up). Fails when no such form came up.
    ''' </summary>
    Friend Sub AnsweringDialog(matches As Func(Of Form, Boolean), answer As Action(Of Form), action As Action)
        Dim answered As Boolean = False
        Dim failure As Exception = Nothing
        Dim seenTicks As Integer = 0
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   If answered Then Return
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso matches(f))
                                   If dialog Is Nothing Then Return
                                   seenTicks += 1
                                   If seenTicks < 3 Then Return
                                   answered = True
                                   Try
                                       answer(dialog)
                                   Catch ex As Exception
                                       failure = ex
                                       dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("Answering the dialog failed: " & failure.Message, failure)
        Assert.True(answered, "The dialog did not come up.")
    End Sub

    ''' <summary>Answers the program's open-file dialog with file.</summary>
    Friend Sub AnsweringOpenFile(dialog As FileDialog, file As String, action As Action)
        AnsweringDialog(Function(f) f.GetType().Name = "DialogForm",
                        Sub(f)
                            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                            Dim nameBox = CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox)
                            Dim openButton = CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button)
                            nameBox.Text = file
                            openButton.PerformClick()
                        End Sub, action)
    End Sub

    ''' <summary>A left click on a cell of a grid, as the mouse gives it.</summary>
    Friend Sub ClickCell(dgv As DataGridView, c As Integer, r As Integer)
        dgv.FirstDisplayedScrollingColumnIndex = c
        Pump(100)
        Dim rect As Rectangle = dgv.GetCellDisplayRectangle(c, r, False)
        Assert.False(rect.IsEmpty, "The cell is not shown.")
        Dim onMouseClick = GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        onMouseClick.Invoke(dgv, {New MouseEventArgs(MouseButtons.Left, 1, rect.X + rect.Width \ 2, rect.Y + rect.Height \ 2, 0)})
    End Sub

    Friend Sub InvokePrivate(target As Object, name As String, ParamArray args As Object())
        Dim method = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        method.Invoke(target, args)
    End Sub

    Friend Function FindControl(Of T As Control)(parent As Control, name As String) As T
        For Each c As Control In parent.Controls
            If c.Name = name AndAlso TypeOf c Is T Then Return CType(c, T)
            Dim found = FindControl(Of T)(c, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Module

Partial Public Module Steps

    ''' <summary>
    ''' "Beginn 2." and "Ende 2." of the live-time menu write their markers: the live time shows
    ''' them, the timeline stands on the second period and its end, the real start is stamped.
    ''' A break puts the timeline on the highest goal time.
    ''' </summary>
    Public Sub MarkerMovesLiveTimeAndTimeline()
        Dim main As Form1 = Launch("en")
        Assert.Equal("WARM-UP", main.txtLiveTime.Text)
        Assert.Equal(TimelineParts.WarmUp, main.TimelineBar.ActivePart)

        ' A right-click on a time box opens the designer's strip, not the box's own menu (under
        ' Mono that menu would hold the step until it is closed).
        For Each box As TextBox In {main.txtLiveTime, main.txtBeaconTime, main.txtBeaconPeriod, main.txtAbsoluteTime, main.txtClock}
            Dim corner As Point = box.PointToScreen(New Point(5, 5))
            HandlerUi.InvokePrivate(box, "WndProc", Message.Create(box.Handle, &H7B, box.Handle, New IntPtr(corner.X Or (corner.Y << 16))))
            Assert.True(PumpUntil(Function() box.ContextMenuStrip.Visible, 5), "No menu strip opened on " & box.Name)
            box.ContextMenuStrip.Close()
        Next

        main.Beginn2HälfteDrittelViertelToolStripMenuItem.PerformClick()
        Assert.Equal("START-2", main.txtLiveTime.Text)
        Assert.Equal(TimelineParts.Period, main.TimelineBar.ActivePart)
        Assert.Equal(1, main.TimelineBar.ActivePartNumber)
        Assert.NotEqual("", main.txtB2.Text)
        Assert.Equal(Session.Current.Settings.PERIOD_LENGTH * 60, Session.Current.Settings.SETT_LAST_LIVETIME_SEK)

        main.Ende2HälfteDrittelViertelToolStripMenuItem.PerformClick()
        Assert.Equal("END-2", main.txtLiveTime.Text)
        Assert.Equal(TimelineParts.PeriodEnd, main.TimelineBar.ActivePart)
        Assert.Equal(1, main.TimelineBar.ActivePartNumber)
        Assert.NotEqual("", main.txtE2.Text)

        ' A break keeps the bar at the highest goal time: 27:12 is 432 seconds into the second period.
        main.dgvGoPeA(1, 0).Value = "2712"
        main.AusserordentlicheUnterbrechungToolStripMenuItem.PerformClick()
        Assert.Equal("BREAK", main.txtLiveTime.Text)
        Assert.Equal(TimelineParts.Period, main.TimelineBar.ActivePart)
        Assert.Equal(1, main.TimelineBar.ActivePartNumber)
        Assert.Equal(432, main.TimelineBar.SecondsInCurrentPart)

        ' An away goal at 28:50, in a row past the home team's rows, is the highest time; the report
        ' stores it as the current game time of the break.
        While main.dgvGoPeB.RowCount < main.dgvGoPeA.RowCount + 3
            main.dgvGoPeB.Rows.Add()
        End While
        main.dgvGoPeB(1, main.dgvGoPeB.RowCount - 2).Value = "2850"
        HandlerUi.InvokePrivate(main, "FillGamereport")
        Assert.Equal("2850", Session.Current.Data.Gamereport.gamedata.currentGameTime)
    End Sub

    ''' <summary>
    ''' A click on the end time of the away team's penalty opens the time wizard; 12:03 of the
    ''' first period, counted up, lands in the cell.
    ''' </summary>
    Public Sub TimeWizardWritesPenaltyEnd()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Assert.True(main.ZeitAssistentenVerwendenToolStripMenuItem.Checked)
        HandlerUi.AnsweringDialog(Function(f) TypeOf f Is frmTimeInput,
                        Sub(f)
                            Dim wizard = CType(f, frmTimeInput)
                            wizard.radUp.Checked = True
                            wizard.txtTimeUp.Text = "1203"
                            wizard.lisPeriod.SelectedIndex = 1
                            wizard.lisPeriod.SelectedIndex = 0
                            Assert.Equal("1203", wizard.txtAbsUp.Text)
                            wizard.btnOK.PerformClick()
                        End Sub,
                        Sub()
                            HandlerUi.ClickCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyEnd, 0)
                            Pump()
                        End Sub)
        Assert.False(Application.OpenForms.OfType(Of frmTimeInput)().Any(Function(f) f.Visible))
        Assert.True(main.Enabled, "The main window stays disabled after the time wizard.")
        Assert.Equal("1203", HandlerUi.GridCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyEnd, 0))
        Assert.Equal("1003", HandlerUi.GridCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyTime, 0))
        Assert.Equal(723, main.dgvGoPeB.GetPenalties(False).Single().endTime)
    End Sub

    ''' <summary>Teams, Import Player Roster, Team B: the file chosen becomes the away roster.</summary>
    Public Sub ImportPlayerRosterFromFile()
        Dim main As Form1 = Launch("en")
        Dim file As String = Path.Combine(Application.StartupPath, "xml", "away-roster.xml")
        IO.File.WriteAllText(file, PlayersXml(Player(301, "31", "Netminder", "Nina", "G", 1), Player(302, "8", "Forward", "Fred", "F", 2)))
        HandlerUi.AnsweringOpenFile(main.dlgOpen, file, Sub() main.TeamBToolStripMenuItem.PerformClick())
        Pump()
        Assert.Equal({"Netminder", "Forward"}, main.dgvTeamB.GetOrderedPlayers().Select(Function(p) p.lastName).ToArray())
        Assert.Equal({"31", "8"}, Session.Current.Data.Gamereport.playersAway.Select(Function(p) p.playerJerseyNr).ToArray())
        Assert.Equal("8", HandlerUi.GridCell(main.dgvTeamB, 0, 1))
        Assert.Equal(0, main.dgvTeamA.RowCount)
    End Sub

    ''' <summary>Clear jersey numbers (Ctrl+N), answered Yes: no player of either team keeps a number.</summary>
    Public Sub ClearJerseyNumbersOfBothTeams()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim boxes = Answering("No", Sub() main.ClearJerseyNumbersToolStripMenuItem.PerformClick())
        Assert.Equal(1, boxes.Count)
        Assert.Equal("10", HandlerUi.GridCell(main.dgvTeamA, 0, 1))

        boxes = Answering("Yes", Sub() main.ClearJerseyNumbersToolStripMenuItem.PerformClick())
        Assert.Equal(1, boxes.Count)
        For Each grid In {main.dgvTeamA, main.dgvTeamB}
            Assert.All(grid.GetOrderedPlayers(), Sub(p) Assert.Equal("", p.playerJerseyNr))
            Assert.All(Enumerable.Range(0, grid.RowCount), Sub(r) Assert.Equal("", HandlerUi.GridCell(grid, 0, r)))
        Next
        Assert.All(Session.Current.Data.Gamereport.playersHome.Concat(Session.Current.Data.Gamereport.playersAway), Sub(p) Assert.False(p.IsParticipating))
    End Sub

    ''' <summary>
    ''' The second numbers come in by "Import 2nd jersey numbers" (home) or are there already
    ''' (away); HEIM and GAST swap them with the jersey numbers, GAST twice gives them back.
    ''' </summary>
    Public Sub SwapJerseyNumbersWithAlternatives()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        ' Home: the second numbers from a file, matched by player id.
        Dim file As String = Path.Combine(Application.StartupPath, "xml", "home-second-numbers.xml")
        IO.File.WriteAllText(file, PlayersXml(Player(101, "35", "Keeper", "Karl", "G", 1), Player(102, "91", "Scorer", "Sam", "F", 1), Player(103, "71", "Assist", "Al", "F", 1)))
        main.ImportAlternativeJerseysToolStripMenuItem.PerformClick()
        Assert.True(main.ImportAlternativeJerseysToolStripMenuItem.Checked)
        HandlerUi.AnsweringOpenFile(main.dlgOpen, file, Sub() main.TeamAToolStripMenuItem.PerformClick())
        Assert.Equal({"1", "10", "17"}, main.dgvTeamA.GetOrderedPlayers().Select(Function(p) p.playerJerseyNr).ToArray())
        Assert.Equal({"35", "91", "71"}, main.dgvTeamA.GetOrderedPlayers().Select(Function(p) p.playerAlternativeJerseyNr).ToArray())

        main.HEIMToolStripMenuItem.PerformClick()
        Assert.Equal({"35", "91", "71"}, main.dgvTeamA.GetOrderedPlayers().Select(Function(p) p.playerJerseyNr).ToArray())
        Assert.Equal({"1", "10", "17"}, main.dgvTeamA.GetOrderedPlayers().Select(Function(p) p.playerAlternativeJerseyNr).ToArray())
        Assert.Equal({"35", "91", "71"}, Enumerable.Range(0, 3).Select(Function(r) HandlerUi.GridCell(main.dgvTeamA, 0, r)).ToArray())

        ' Away: second numbers already with the players.
        Dim away = main.dgvTeamB.GetOrderedPlayers()
        away(0).playerAlternativeJerseyNr = "1"
        away(1).playerAlternativeJerseyNr = "44"
        main.GASTToolStripMenuItem.PerformClick()
        Assert.Equal({"1", "44", ""}, Enumerable.Range(0, 3).Select(Function(r) HandlerUi.GridCell(main.dgvTeamB, 0, r)).ToArray())
        Assert.Equal({"30", "4", "9"}, away.Select(Function(p) p.playerAlternativeJerseyNr).ToArray())
        main.GASTToolStripMenuItem.PerformClick()
        Assert.Equal({"30", "4", "9"}, Session.Current.Data.Gamereport.playersAway.Select(Function(p) p.playerJerseyNr).ToArray())
    End Sub

    ''' <summary>
    ''' Re-sort goals and penalties (F8), run from the Easy Access overlay (F10): goals and
    ''' penalties entered out of order stand in time order, each with all its cells; the goals
    ''' are numbered again.
    ''' </summary>
    Public Sub ResortGoalsAndPenalties()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        ' Home: a later goal (0512, row 0) above an earlier one; a penalty only in row 1.
        main.dgvGoPeA(1, 1).Value = "0301"
        main.dgvGoPeA(2, 1).Value = "7"
        main.dgvGoPeA(20, 1).Value = "rebound"
        main.dgvGoPeA(21, 1).Value = "0200"
        main.dgvGoPeA(22, 1).Value = "10"
        main.dgvGoPeA(23, 1).Value = "2"
        main.dgvGoPeA(24, 1).Value = "TRIP"
        ' Away: a penalty at 0415 below the one at 1003, with a served-by.
        main.dgvGoPeB(21, 1).Value = "0415"
        main.dgvGoPeB(22, 1).Value = "9"
        main.dgvGoPeB(23, 1).Value = "2"
        main.dgvGoPeB(24, 1).Value = "SLASH"
        main.dgvGoPeB(27, 1).Value = "4"
        Pump()

        ' Through the Easy Access overlay (F10), whose buttons run the menu's commands.
        main.EasAccessFormToolStripMenuItem.PerformClick()
        Dim overlay = main.Controls.OfType(Of egreplibUI.QuickFunctions)().Single()
        Dim resort = HandlerUi.FindControl(Of Button)(overlay, main.ResortgoalsAndPenaltiesToolStripMenuItem.Name)
        Assert.Equal(main.ResortgoalsAndPenaltiesToolStripMenuItem.Text.Replace("&", ""), resort.Text)
        resort.PerformClick()
        Pump()
        Assert.Empty(main.Controls.OfType(Of egreplibUI.QuickFunctions)())
        Assert.Equal({"1", "0301", "7", "rebound"}, {HandlerUi.GridCell(main.dgvGoPeA, 0, 0), HandlerUi.GridCell(main.dgvGoPeA, 1, 0), HandlerUi.GridCell(main.dgvGoPeA, 2, 0), HandlerUi.GridCell(main.dgvGoPeA, 20, 0)})
        Assert.Equal({"2", "0512", "10", "17", ""}, {HandlerUi.GridCell(main.dgvGoPeA, 0, 1), HandlerUi.GridCell(main.dgvGoPeA, 1, 1), HandlerUi.GridCell(main.dgvGoPeA, 2, 1), HandlerUi.GridCell(main.dgvGoPeA, 3, 1), HandlerUi.GridCell(main.dgvGoPeA, 20, 1)})
        ' The only home penalty goes to the top line.
        Assert.Equal({"0200", "10", "TRIP"}, {HandlerUi.GridCell(main.dgvGoPeA, 21, 0), HandlerUi.GridCell(main.dgvGoPeA, 22, 0), HandlerUi.GridCell(main.dgvGoPeA, 24, 0)})
        Assert.Equal("", HandlerUi.GridCell(main.dgvGoPeA, 21, 1))
        Assert.Equal({"0415", "9", "SLASH", "4"}, {HandlerUi.GridCell(main.dgvGoPeB, 21, 0), HandlerUi.GridCell(main.dgvGoPeB, 22, 0), HandlerUi.GridCell(main.dgvGoPeB, 24, 0), HandlerUi.GridCell(main.dgvGoPeB, 27, 0)})
        Assert.Equal({"1003", "4", "HOOK", ""}, {HandlerUi.GridCell(main.dgvGoPeB, 21, 1), HandlerUi.GridCell(main.dgvGoPeB, 22, 1), HandlerUi.GridCell(main.dgvGoPeB, 24, 1), HandlerUi.GridCell(main.dgvGoPeB, 27, 1)})
    End Sub

    ''' <summary>With "Auto save" on, the timer writes the game to the quick-save file.</summary>
    Public Sub AutoSaveOnTheTimer()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim file As String = Path.Combine(Application.StartupPath, "xml", "quick-save.xml")
        Session.Current.Settings.QUICKSAVE_FILENAME = file
        main.AutoSaveEach60SecondsToolStripMenuItem.Checked = False
        main.timTimer.Interval = 200
        Pump(1000)
        Assert.False(IO.File.Exists(file))

        main.AutoSaveEach60SecondsToolStripMenuItem.Checked = True
        Assert.True(PumpUntil(Function() IO.File.Exists(file)), "The timer saved nothing.")
        main.timTimer.Stop()
        Pump()
        Assert.StartsWith("[HD]", IO.File.ReadAllText(file))
        main.LoadGameReport(file, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, Nothing)
        Assert.Equal("4711", main.txtGameNo.Text)
        Assert.Equal("0512", HandlerUi.GridCell(main.dgvGoPeA, 1, 0))
    End Sub

    ''' <summary>
    ''' With "Multi-team input", a click on the penalty part of a free line opens the penalty
    ''' wizard at the live time; a penalty for each team, accepted, lands in each team's grid.
    ''' </summary>
    Public Sub MultiTeamPenaltyWizardAddsTwoPenalties()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        main.MultiteamInputToolStripMenuItem.PerformClick()
        Assert.True(main.MultiteamInputToolStripMenuItem.Checked)
        Assert.False(main.ClassicInputoneTeamOnlyToolStripMenuItem.Checked)
        main.txtLiveTime.Text = "1500"
        Assert.Equal(900, Session.Current.Settings.SETT_LAST_LIVETIME_SEK)

        HandlerUi.AnsweringDialog(Function(f) f.Controls.OfType(Of ui.PenaltyInputWizard)().Any(),
                        Sub(f)
                            Dim wizard = f.Controls.OfType(Of ui.PenaltyInputWizard)().Single()
                            Dim offences = HandlerUi.FindControl(Of ListBox)(wizard, "lisPenaltyTypes")
                            Assert.True(offences.Items.Count > 0, "The wizard lists no offences.")
                            Dim home = Session.Current.Data.Gamereport.playersHome.First(Function(p) p.lastName = "Scorer")
                            Dim away = Session.Current.Data.Gamereport.playersAway.First(Function(p) p.lastName = "Defender")
                            wizard.SetSelectedOffendingPlayer(home)
                            offences.SelectedIndex = 0
                            HandlerUi.InvokePrivate(wizard, "AddPenaltyToList", 0)
                            wizard.SetSelectedOffendingPlayer(away)
                            offences.SelectedIndex = 0
                            HandlerUi.InvokePrivate(wizard, "AddPenaltyToList", 0)
                            Assert.Equal(2, wizard.GetPenalties.Count)
                            HandlerUi.FindControl(Of Button)(wizard, "btnOK").PerformClick()
                        End Sub,
                        Sub()
                            HandlerUi.ClickCell(main.dgvGoPeA, GoalPenaltyDatagridView.ColPenaltyJersey, 0)
                            Pump()
                        End Sub)

        Dim homePenalties = main.dgvGoPeA.GetPenalties(True)
        Dim awayPenalties = main.dgvGoPeB.GetPenalties(False)
        Assert.Equal(1, homePenalties.Count)
        Assert.Equal("10|900|120", homePenalties(0).playerJerseyNr & "|" & homePenalties(0).gametime & "|" & homePenalties(0).penaltyLengthSeconds)
        ' The away grid's first line holds the penalty at 1003; the new one follows.
        Assert.Equal(2, awayPenalties.Count)
        Assert.Equal("1500", HandlerUi.GridCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyTime, 1))
        Assert.Equal("4", HandlerUi.GridCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyJersey, 1))
        Assert.Equal("1003", HandlerUi.GridCell(main.dgvGoPeB, GoalPenaltyDatagridView.ColPenaltyTime, 0))
    End Sub

    ''' <summary>
    ''' Home scored the only shootout goal: the button writes the deciding goal (shootout time,
    ''' shooter, "PS") into the home grid's first free goal line; the shots dialog that follows is
    ''' answered.
    ''' </summary>
    Public Sub DecidingShootoutGoalIsWritten()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim s = Session.Current.Settings
        Dim expected As String = GameTime.FromSeconds(s.PERIOD_NUM * (s.PERIOD_LENGTH * 60 + s.PERIOD_LENGTH_ADDSEC) + s.OVT_LENGTH * 60).MMSS
        main.tabBottom.SelectedTab = main.tabGameWinningShots
        Pump()
        HandlerUi.AnsweringDialog(Function(f) f.GetType().Name = "ShotsOnGoalToSavesForm",
                        Sub(f) f.Close(),
                        Sub() main.btnAutoWriteDeceisiveGwsShot.PerformClick())
        Pump()
        Assert.Equal({"0512", "10"}, {HandlerUi.GridCell(main.dgvGoPeA, 1, 0), HandlerUi.GridCell(main.dgvGoPeA, 2, 0)})
        Assert.Equal({"2", expected, "10", "EQ", "PS"}, {HandlerUi.GridCell(main.dgvGoPeA, 0, 1), HandlerUi.GridCell(main.dgvGoPeA, 1, 1), HandlerUi.GridCell(main.dgvGoPeA, 2, 1), HandlerUi.GridCell(main.dgvGoPeA, 5, 1), HandlerUi.GridCell(main.dgvGoPeA, 6, 1)})
        Assert.Equal("", HandlerUi.GridCell(main.dgvGoPeB, 1, 0))
        Assert.Same(main.tabSummary, main.tabBottom.SelectedTab)
    End Sub

    ''' <summary>
    ''' Quick lineup (F11), saved at once: the confirmation asks for which teams the numbers of the
    ''' players outside the line-up are cleared; the home box ticked clears them for home only.
    ''' </summary>
    Public Sub QuickLineupClearsNumbersOfTheCheckedTeam()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim question As String = Nothing
        Using d As New DialogDriver()
            d.Answer("frmLineup", DialogDriver.Clicking("btnSave"))
            d.Answer("frmLineupConfirmation", Function(f)
                                                  question = DialogDriver.Find(Of Label)(f, "lblQuestion").Text
                                                  DialogDriver.Find(Of CheckBox)(f, "cbxHome").Checked = True
                                                  DialogDriver.Click(f, "btnSave")
                                                  Return True
                                              End Function)
            main.QuickLineupToolStripMenuItem.PerformClick()
            Pump()
            Assert.Equal({"frmLineup", "frmLineupConfirmation"}, d.Seen)
        End Using
        Assert.Equal(Lang("292"), question)
        Assert.Contains("jersey numbers", question)
        ' All home players stand in no line (all were in line 1, which the wizard resets), so they lose their numbers.
        Assert.All(main.dgvTeamA.GetOrderedPlayers(), Sub(p) Assert.Equal("", p.playerJerseyNr))
        Assert.Equal({"30", "4", "9"}, main.dgvTeamB.GetOrderedPlayers().Select(Function(p) p.playerJerseyNr).ToArray())
    End Sub

    ''' <summary>
    ''' Quick lineup saved while only the home team was shown: the away goalkeepers share #30, so
    ''' the save is refused with a message and the wizard stays open.
    ''' </summary>
    Public Sub QuickLineupRefusesADoubleNumberOfTheTeamNotShown()
        Dim main As Form1 = Launch("en")
        main.SetRoster(False, PlayersXml(Player(201, "30", "Goalie", "Gus", "G", 1), Player(204, "30", "Backup", "Bob", "G", 2)))
        Dim saveClicked As Boolean = False
        Using d As New DialogDriver()
            d.Answer("frmLineup", Function(f)
                                      If Not saveClicked Then
                                          saveClicked = True
                                          DialogDriver.Click(f, "btnSave")
                                          Return False
                                      End If
                                      If d.Boxes().Count = 0 Then Return False
                                      DialogDriver.Click(f, "btnCancel")
                                      Return True
                                  End Function)
            d.Answer("frmLineupConfirmation", DialogDriver.Clicking("btnSave"))
            main.QuickLineupToolStripMenuItem.PerformClick()
            Pump()
            Assert.Equal({"frmLineup"}, d.Seen.Where(Function(s) Not s.StartsWith("box: ")))
            Assert.Contains("Invalid multiple assignment for JerseyNo. #30", Assert.Single(d.Boxes()))
        End Using
    End Sub

    ''' <summary>
    ''' With "Manual timing with CTRL doubleclick" (on by default), Ctrl+A in two boxes leaves the
    ''' clock alone; Ctrl pressed twice by itself starts it.
    ''' </summary>
    Public Sub CtrlDoublePressStartsTheClock()
        Dim main As Form1 = Launch("en")
        Assert.True(main.ManualTimingWithCTRLDoubleclickToolStripMenuItem.Checked)
        Dim press = Sub(pressed As Keys())
                        For Each key In pressed
                            HandlerUi.InvokePrivate(main, "OnKeyDown", New KeyEventArgs(key Or Keys.Control))
                        Next
                        HandlerUi.InvokePrivate(main, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
                    End Sub
        press({Keys.ControlKey, Keys.A})
        press({Keys.ControlKey, Keys.A})
        Assert.False(Session.Current.IsRunning, "Ctrl+A twice started the clock.")
        press({Keys.ControlKey})
        press({Keys.ControlKey})
        Assert.True(Session.Current.IsRunning, "Ctrl pressed twice did not start the clock.")
    End Sub

End Module
