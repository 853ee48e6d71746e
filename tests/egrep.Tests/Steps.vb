Imports e_grep
Imports e_grep.Gamereport

''' <summary>
''' The steps the child run performs, each on a fresh start of the program (see ProgramRun).
''' </summary>
Public Module Steps

    ''' <summary>
    ''' The program's own start (My.MyApplication with Splash as main form): Launch opens the main
    ''' window with the English captions; the run ends when the program exits.
    ''' </summary>
    Public Sub LaunchShowsMainWindow()
        Dim main As Form1 = Nothing
        RunTheProgram(Function(splash)
                          splash.radLangEN.Checked = True
                          splash.btnLaunchEgrep.PerformClick()
                          Assert.True(PumpUntil(Function()
                                                    main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault(Function(f) f.Visible)
                                                    Return main IsNot Nothing
                                                End Function), "Launch opened no main window.")
                          Assert.False(splash.Visible)
                          CheckCaptions(main)
                          Return True
                      End Function)
        Assert.NotNull(main)
    End Sub

    ''' <summary>Esc on Splash ends the program.</summary>
    Public Sub EscapeOnSplashEndsTheProgram()
        RunTheProgram(Function(splash)
                          Dim onKeyUp = GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                          onKeyUp.Invoke(splash, {New KeyEventArgs(Keys.Escape)})
                          Return False
                      End Function)
    End Sub

    ''' <summary>
    ''' Runs the program's My application; once Splash is up, script runs on the UI thread. When
    ''' script returns True the program is then ended (Application.Exit); with False it must end by
    ''' itself. Fails on an error, or when the program does not end within a minute.
    ''' </summary>
    Private Sub RunTheProgram(script As Func(Of Splash, Boolean))
        Dim failure As Exception = Nothing
        Dim started As Boolean = False
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Try
                                       If Date.Now > deadline Then Throw New TimeoutException("The program did not end.")
                                       If started Then Return
                                       Dim splash = Application.OpenForms.OfType(Of Splash)().FirstOrDefault(Function(f) f.Visible)
                                       If splash Is Nothing OrElse Not splash.btnLaunchEgrep.Enabled Then Return
                                       started = True
                                       If script(splash) Then Application.Exit()
                                   Catch ex As Exception
                                       failure = ex
                                       timer.Stop()
                                       Application.Exit()
                                   End Try
                               End Sub
        timer.Start()
        Dim app As New e_grep.My.MyApplication()
        app.Run(New String() {})
        timer.Stop()
        If failure IsNot Nothing Then Throw New Exception("The program run failed: " & failure.ToString(), failure)
        Assert.True(started, "Splash did not come up with a settings file.")
    End Sub

    Private Sub CheckCaptions(main As Form1)
        ' English captions from egrep2.lcf.xml.
        Assert.Equal(Lang("47"), main.NewGameReportToolStripMenuItem.Text)
        Assert.Equal("Clear game report", main.NewGameReportToolStripMenuItem.Text)
        Assert.Equal(Lang("64"), main.tabGameInfo.Text)
        Assert.Equal(Lang("41"), main.CheckForErrorsToolStripMenuItem.Text)
        Assert.True(main.dgvTeamA.Columns.Count > 0 AndAlso main.dgvGoPeA.Columns.Count > 20)
        main.Refresh()
        ' For a look at the window (e.g. Xvfb's frame buffer): keep it open for that many seconds.
        Dim keepOpen As String = Environment.GetEnvironmentVariable("EGREP_TESTS_KEEP_OPEN")
        If Not String.IsNullOrEmpty(keepOpen) Then Pump(CInt(keepOpen) * 1000)
    End Sub

    Friend Function PlayersXml(ParamArray players As clsSinglePlayer()) As String
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(List(Of clsSinglePlayer)))
        Using w As New StringWriter()
            serializer.Serialize(w, players.ToList())
            Return w.ToString()
        End Using
    End Function

    Friend Function Player(id As Integer, jersey As String, last As String, first As String, position As String, line As Integer) As clsSinglePlayer
        Return New clsSinglePlayer With {.playerid = id, .playerJerseyNr = jersey, .lastName = last, .firstName = first, .positionAsString = position, .LineupLine = line}
    End Function

    Private ReadOnly ReportFile As String = Path.Combine("xml", "test-game.xml")

    ''' <summary>
    ''' Enters a game as a user does: game data, both rosters (imported, one jersey changed in the
    ''' grid), a goal, a penalty, the starting goalkeepers, a referee, two shootout shots and the three stars.
    ''' </summary>
    Friend Sub EnterGame(main As Form1)
        main.txtGameNo.Text = "4711"
        main.txtEventName.Text = "Test Cup"
        main.txtVenueName.Text = "Test Arena"
        main.txtGameSpectators.Text = "1234"
        main.txtComments.Text = "played on ice"
        main.theadTeamA.Teamname = "Home Hawks"
        main.theadTeamB.Teamname = "Away Bears"
        main.SetRoster(True, PlayersXml(Player(101, "1", "Keeper", "Karl", "G", 1), Player(102, "10", "Scorer", "Sam", "F", 1), Player(103, "7", "Assist", "Al", "F", 1)))
        main.SetRoster(False, PlayersXml(Player(201, "30", "Goalie", "Gus", "G", 1), Player(202, "4", "Defender", "Dan", "D", 1), Player(203, "9", "Winger", "Wim", "F", 2)))
        ' The user changes a jersey in the roster grid: Al now wears 17.
        main.dgvTeamA(e_grep.ui.Controls.Roster.TeamRosterDatagridView.ColJersey, 2).Value = "17"

        main.dgvGoPeA(1, 0).Value = "0512"
        main.dgvGoPeA(2, 0).Value = "10"
        main.dgvGoPeA(3, 0).Value = "17"
        main.dgvGoPeB(21, 0).Value = "1003"
        main.dgvGoPeB(22, 0).Value = "4"
        main.dgvGoPeB(23, 0).Value = "2"
        main.dgvGoPeB(24, 0).Value = "HOOK"

        ' The starting goalkeepers, as the lineup wizard sets them.
        main.SetStartingGoalkeepers("1", "30")

        main.GameOfficialArea.AddGameOfficial(New clsGameOfficial With {.functionName = "REF1", .personName = "Whistle", .personFirstName = "Wanda"})
        main.GameOfficialArea.DrawInterface(False)

        While main.dgvGWS2.Rows.Count < 2
            main.dgvGWS2.Rows.Add()
        End While
        ' The check box cells hold Booleans, as Mono's cells hold them after a click.
        main.dgvGWS2(0, 0).Value = True
        main.dgvGWS2(1, 0).Value = "10"
        main.dgvGWS2(2, 0).Value = "30"
        main.dgvGWS2(3, 0).Value = "12"
        main.dgvGWS2(4, 0).Value = False
        main.dgvGWS2(2, 1).Value = "1"
        main.dgvGWS2(3, 1).Value = "9"
        main.dgvGWS2(4, 1).Value = False

        main.dgvThreeStars(0, 0).Value = "10"
        main.dgvThreeStars(1, 0).Value = True
        main.dgvThreeStars(0, 1).Value = "30"
        main.dgvThreeStars(1, 1).Value = False
        main.dgvThreeStars(0, 2).Value = "17"
        main.dgvThreeStars(1, 2).Value = True
        ' What the user typed is what the open editors show.
        For Each dgv As DataGridView In {main.dgvTeamA, main.dgvTeamB, main.dgvGoPeA, main.dgvGoPeB, main.dgvGWS2, main.dgvThreeStars}
            If dgv.IsCurrentCellInEditMode Then dgv.RefreshEdit()
        Next
        Pump()
    End Sub

    Private Function Cell(dgv As DataGridView, c As Integer, r As Integer) As String
        If r >= dgv.RowCount Then Return ""
        Return Convert.ToString(dgv(c, r).Value).Trim()
    End Function

    ''' <summary>Checks that the main window shows the game that EnterGame entered.</summary>
    Private Sub CheckGame(main As Form1)
        Assert.Equal("4711", main.txtGameNo.Text)
        Assert.Equal("Test Cup", main.txtEventName.Text)
        Assert.Equal("Test Arena", main.txtVenueName.Text)
        Assert.Equal("1234", main.txtGameSpectators.Text)
        Assert.Equal("played on ice", main.txtComments.Text)
        Assert.Equal("Home Hawks", main.theadTeamA.Teamname)
        Assert.Equal("Away Bears", main.theadTeamB.Teamname)

        Dim home = main.dgvTeamA.GetOrderedPlayers()
        Assert.Equal({"Keeper", "Scorer", "Assist"}, home.Select(Function(p) p.lastName).ToArray())
        Assert.Equal({"1", "10", "17"}, home.Select(Function(p) p.playerJerseyNr).ToArray())
        Assert.Equal("ASSIST Al", Cell(main.dgvTeamA, main.dgvTeamA.Columns(e_grep.ui.Controls.Roster.TeamRosterDatagridView.ColName).Index, 2))
        Assert.Equal({"Goalie", "Defender", "Winger"}, main.dgvTeamB.GetOrderedPlayers().Select(Function(p) p.lastName).ToArray())

        Assert.Equal("0512", Cell(main.dgvGoPeA, 1, 0))
        Assert.Equal("10", Cell(main.dgvGoPeA, 2, 0))
        Assert.Equal("17", Cell(main.dgvGoPeA, 3, 0))
        Assert.Equal("1003", Cell(main.dgvGoPeB, 21, 0))
        Assert.Equal("4", Cell(main.dgvGoPeB, 22, 0))
        Assert.Equal("2", Cell(main.dgvGoPeB, 23, 0))
        Assert.Equal("HOOK", Cell(main.dgvGoPeB, 24, 0))
        Assert.Equal("", Cell(main.dgvGoPeA, 21, 0))
        Assert.Equal("", Cell(main.dgvGoPeB, 1, 0))

        Dim start = main.gspGameSummary.GetGKChanges().First()
        Assert.Equal("0000|1|30", start.gametime.MMSS & "|" & start.jerseyNrHome & "|" & start.jerseyNrAway)

        Assert.Equal("WHISTLE Wanda", main.GameOfficialArea.GetSpecificGameOfficialName("REF1"))

        Assert.Equal({"1", "10", "30", "12", "0"}, Enumerable.Range(0, 5).Select(Function(c) Cell(main.dgvGWS2, c, 0)).ToArray())
        Assert.Equal({"", "1", "9", "0"}, Enumerable.Range(1, 4).Select(Function(c) Cell(main.dgvGWS2, c, 1)).ToArray())

        Assert.Equal({"10", "30", "17"}, Enumerable.Range(0, 3).Select(Function(r) Cell(main.dgvThreeStars, 0, r)).ToArray())
        Assert.Equal({"1", "0", "1"}, Enumerable.Range(0, 3).Select(Function(r) Cell(main.dgvThreeStars, 1, r)).ToArray())
    End Sub

    ''' <summary>
    ''' Enters a game, saves it, clears it (New game report, answered Yes) and loads it back.
    ''' </summary>
    Public Sub GameIsSavedClearedAndLoaded()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim file As String = Path.Combine(Application.StartupPath, ReportFile)
        main.SaveGameReport(file, False)
        Assert.StartsWith("[HD]", IO.File.ReadAllText(file))
        Session.Current.Settings.QUICKSAVE_FILENAME = file

        ' Esc or the close box (Cancel) keeps the game; only Yes clears it.
        Assert.Equal(1, Answering("Cancel", Sub() main.NewGameReportToolStripMenuItem.PerformClick()).Count)
        Assert.Equal("4711", main.txtGameNo.Text)
        Dim boxes = Answering("Yes", Sub() main.NewGameReportToolStripMenuItem.PerformClick())
        Assert.Equal(1, boxes.Count)
        Assert.Equal("", main.txtGameNo.Text)
        ' As after the start: an empty report, no teams and no quick-save file.
        Assert.Empty(Session.Current.Data.Gamereport.playersHome)
        Assert.Equal("", main.theadTeamA.Teamname)
        Assert.Equal("", Session.Current.Settings.QUICKSAVE_FILENAME)
        Assert.Equal(0, main.dgvTeamA.RowCount)
        Assert.Equal("", Cell(main.dgvGoPeA, 1, 0))
        Assert.Equal("", Cell(main.dgvGoPeB, 21, 0))
        Assert.Empty(main.GameOfficialArea.GetGameOfficials)

        main.LoadGameReport(file, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, Nothing)
        Pump()
        CheckGame(main)
    End Sub

    ''' <summary>At a later start, the saved file gives back the whole game.</summary>
    Public Sub SavedGameIsLoadedAtTheNextStart()
        Dim main As Form1 = Launch("en")
        Dim file As String = Path.Combine(Application.StartupPath, ReportFile)
        Assert.True(IO.File.Exists(file))
        Assert.Equal("", main.txtGameNo.Text)
        main.LoadGameReport(file, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, "", False, Nothing)
        Pump()
        CheckGame(main)
        Assert.Equal(file, Session.Current.Settings.QUICKSAVE_FILENAME)
    End Sub

    ''' <summary>
    ''' The error check (F2) passes the complete game and finds a goal whose scorer is missing.
    ''' </summary>
    Public Sub ErrorCheckFindsMissingScorer()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Assert.False(main.Check4Errors(), String.Join(vbLf, main.lisErrorCheckLog.Items.Cast(Of Object)()))
        Assert.Equal(0, main.lisErrorCheckLog.Items.Count)

        main.dgvGoPeA(2, 0).Value = ""
        main.CheckForErrorsToolStripMenuItem.PerformClick()
        Assert.Equal(Lang("276"), main.lblErrorCheckText.Text)
        Assert.Equal(Color.Yellow, main.lblErrorCheckText.BackColor)
        Assert.Contains(main.lisErrorCheckLog.Items.Cast(Of String)(), Function(l) l.Contains("goal line 1") AndAlso l.Contains("scorer missing"))
        Assert.True(main.Check4Errors())

        main.dgvGoPeA(2, 0).Value = "10"
        main.CheckForErrorsToolStripMenuItem.PerformClick()
        Assert.Equal(Lang("277"), main.lblErrorCheckText.Text)
        Assert.Equal(0, main.lisErrorCheckLog.Items.Count)
    End Sub

    ''' <summary>
    ''' A team's roster written to a file (Teams, Export player roster, save locally) comes back
    ''' through SetRoster, here into the other team.
    ''' </summary>
    Public Sub RosterExportAndImportRoundTrip()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim file As String = Path.Combine(Application.StartupPath, "xml", "home-roster.xml")
        main.ExportTeamRoster(file, "A")
        Dim xml As String = IO.File.ReadAllText(file)
        Assert.Contains("ArrayOfClsSinglePlayer", xml)

        main.SetRoster(False, xml)
        Dim exported = main.dgvTeamA.GetOrderedPlayers()
        Dim imported = main.dgvTeamB.GetOrderedPlayers()
        Assert.Equal(exported.Select(Function(p) p.playerid & "/" & p.playerJerseyNr & "/" & p.lastName & "/" & p.firstName & "/" & p.positionAsString & "/" & p.LineupLine),
                     imported.Select(Function(p) p.playerid & "/" & p.playerJerseyNr & "/" & p.lastName & "/" & p.firstName & "/" & p.positionAsString & "/" & p.LineupLine))
        Assert.Equal(3, main.dgvTeamB.RowCount)
        Assert.Equal("17", Cell(main.dgvTeamB, 0, 2))
        Assert.Equal(imported.Count, Session.Current.Data.Gamereport.playersAway.Count)

        ' Text that is not a roster is refused and leaves the team's players as they were.
        Assert.ThrowsAny(Of InvalidOperationException)(Sub() main.SetRoster(False, "<ArrayOfClsSinglePlayer>"))
        Assert.Equal(imported.Count, Session.Current.Data.Gamereport.playersAway.Count)
    End Sub

    ''' <summary>The quick settings chosen are written when the program closes.</summary>
    Public Sub UserOptionsAreWrittenOnClose()
        Dim main As Form1 = Launch("en")
        Dim file As String = Path.Combine(Application.StartupPath, "userOptions.dat")
        Assert.False(IO.File.Exists(file))
        main.MultiteamInputToolStripMenuItem.Checked = True
        main.NoPenaltyWizardToolStripMenuItem.Checked = False
        main.ClassicInputoneTeamOnlyToolStripMenuItem.Checked = False
        main.mnuShowPlusMinus.Checked = False
        main.UseQuickSaveOnCTRLF4ToolStripMenuItem.Checked = True
        main.ShowShortPenaltyColumnsToolStripMenuItem.Checked = True
        Application.Exit()
        Pump()
        Dim options = Newtonsoft.Json.JsonConvert.DeserializeObject(Of EgrepUserOptions)(IO.File.ReadAllText(file))
        Assert.Equal(EgrepUserOptions.PenaltyWizardOptionValues.MultiteamOptions, options.PenaltyWizardOptions)
        Assert.False(options.ShowPlusMinusColumns)
        Assert.True(options.QuickSaveOnControlF4)
        Assert.True(options.ShowShortPenaltyNames)
    End Sub

    ''' <summary>At the next start the main window shows the options written at the close.</summary>
    Public Sub UserOptionsAreReadAtTheNextStart()
        Dim main As Form1 = Launch("en")
        Assert.True(main.MultiteamInputToolStripMenuItem.Checked)
        Assert.False(main.NoPenaltyWizardToolStripMenuItem.Checked)
        Assert.False(main.ClassicInputoneTeamOnlyToolStripMenuItem.Checked)
        Assert.False(main.mnuShowPlusMinus.Checked)
        Assert.True(main.UseQuickSaveOnCTRLF4ToolStripMenuItem.Checked)
        Assert.True(main.ShowShortPenaltyColumnsToolStripMenuItem.Checked)
        Assert.False(main.dgvGoPeA.Columns(7).Visible)
    End Sub

End Module
