Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports e_grep

''' <summary>
''' The online jobs from Splash and the main window against the league web-service stand-in
''' (stubs/LosServer), started by each step in its own process on a free port of 127.0.0.1 over
''' a copy of the shipped data; losConnection.dat beside the program points at it. Dialogs are
''' answered by the test. The stand-in's own answers are not tested here.
''' </summary>
Public Class OnlineTests
    <Fact>
    Public Sub Search_for_settings_stores_the_leagues_settings_and_a_wrong_code_finds_none()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.OnlineSettingsSearch))
    End Sub

    <Fact>
    Public Sub A_downloaded_game_is_worked_online_and_its_uploads_are_stored_and_read_back()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.OnlineGameDownloadAndJobs), NameOf(Steps.OnlineLiveReportIsLoadedBack))
    End Sub
End Class

''' <summary>The stand-in in the step's process, and reads of what it stored.</summary>
Friend Module LosStandIn
    Friend Url As String

    ''' <summary>
    ''' Starts the stand-in on a free port over StartupPath\los-data (a copy of the shipped data,
    ''' made by the first step of a run and kept by the later ones) and writes losConnection.dat.
    ''' </summary>
    Friend Function Start() As LosServer.Server
        Dim data As String = Path.Combine(Application.StartupPath, "los-data")
        If Not Directory.Exists(data) Then CopyFolder(Path.Combine(Application.StartupPath, "LosServer-data"), data)
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As New LosServer.Server(New LosServer.DataStore(data), port)
        server.Start()
        Url = "http://127.0.0.1:" & port & "/api"
        File.WriteAllText(Path.Combine(Application.StartupPath, "losConnection.dat"), "{""ApiServerUrlPrefix"":""" & Url & """}")
        Return server
    End Function

    Private Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>The report XML the stand-in hands out for the status (GetGameReportForEgrep); "" when none.</summary>
    Friend Function StoredReport(gameId As Integer, status As Integer) As String
        Using wc As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Dim json As String = wc.DownloadString(String.Format("{0}/GetGameReportForEgrep?gameId={1}&password=&status={2}", Url, gameId, status))
            If String.IsNullOrEmpty(json) Then Return ""
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of EvsaRen.GameReportForEgrep)(json).XmlData
        End Using
    End Function
End Module

''' <summary>
''' Answers the dialogs that the program opens while an action runs: message boxes with OK (their
''' texts are kept in Seen), other forms by the responder given for their type name, which is
''' called on each tick until it returns True. Clicks are posted, so a dialog they open does not
''' block the timer. After a minute every open dialog is closed.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly responders As New Dictionary(Of String, Func(Of Form, Boolean))
    Private ReadOnly finished As New HashSet(Of Form)
    Private ReadOnly timer As New Timer With {.Interval = 150}
    Private ReadOnly deadline As Date = Date.Now.AddMinutes(1)
    Private busy As Boolean

    Public Sub New()
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Public Sub Answer(formTypeName As String, responder As Func(Of Form, Boolean))
        responders(formTypeName) = responder
    End Sub

    Public Function Boxes() As List(Of String)
        Return Seen.Where(Function(s) s.StartsWith("box: ")).ToList()
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        If busy Then Return
        busy = True
        Try
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If Not f.Visible OrElse finished.Contains(f) OrElse TypeOf f Is Form1 OrElse TypeOf f Is Splash Then Continue For
                Dim name As String = f.GetType().Name
                If Date.Now > deadline Then
                    Seen.Add("timeout: " & name)
                    finished.Add(f)
                    f.BeginInvoke(Sub() f.Close())
                ElseIf name.Contains("MessageBox") Then
                    Seen.Add("box: " & f.Text & ": " & BoxText(f))
                    finished.Add(f)
                    Dim ok = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                    f.BeginInvoke(Sub()
                                      If ok IsNot Nothing Then ok.PerformClick() Else f.DialogResult = DialogResult.OK
                                  End Sub)
                ElseIf responders.ContainsKey(name) AndAlso responders(name)(f) Then
                    Seen.Add(name)
                    finished.Add(f)
                End If
            Next
        Catch ex As Exception
            Seen.Add("error: " & ex.ToString())
        Finally
            busy = False
        End Try
    End Sub

    ''' <summary>The message of a box: its labels, or (Mono draws the text itself) its string fields.</summary>
    Private Shared Function BoxText(f As Form) As String
        Dim texts = AllControls(f).OfType(Of Label)().Select(Function(l) l.Text).ToList()
        Dim t As Type = f.GetType()
        While t IsNot Nothing AndAlso t IsNot GetType(Form)
            For Each fi In t.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                If fi.FieldType Is GetType(String) Then texts.Add(CStr(fi.GetValue(f)))
            Next
            t = t.BaseType
        End While
        Return String.Join(" ", texts.Where(Function(s) Not String.IsNullOrEmpty(s)))
    End Function

    Friend Shared Function AllControls(parent As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    Friend Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Posts a click on the named button of the form.</summary>
    Friend Shared Sub Click(f As Form, name As String)
        Dim b As Button = Find(Of Button)(f, name)
        f.BeginInvoke(Sub() b.PerformClick())
    End Sub

    ''' <summary>A dialog answered by a click on the named button.</summary>
    Friend Shared Function Clicking(name As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Click(f, name)
                   Return True
               End Function
    End Function

    ''' <summary>The password (or access code) dialog: types the text and presses OK.</summary>
    Friend Shared Function Typing(text As String) As Func(Of Form, Boolean)
        Return Function(f)
                   AllControls(f).OfType(Of TextBox)().First().Text = text
                   Click(f, "btnOK")
                   Return True
               End Function
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class

Partial Public Module Steps

    ''' <summary>
    ''' Splash, "search for settings": the access code STANDIN-2026 stores the league's settings file
    ''' and lists it; a wrong code shows "No settings found" and stores nothing; with the service
    ''' down the search says so.
    ''' </summary>
    Public Sub OnlineSettingsSearch()
        Dim server = LosStandIn.Start()
        Try
            Dim splash As New Splash()
            splash.Show()
            Assert.True(PumpUntil(Function() splash.btnLaunchEgrep.Enabled), "Splash lists no settings file.")
            Dim file As String = Path.Combine(Application.StartupPath, "settings", "STANDIN-settings.xml")
            Assert.False(IO.File.Exists(file))

            Using d As New DialogDriver()
                d.Answer("PasswordInputForm", DialogDriver.Typing("STANDIN-2026"))
                splash.btnSearchForSettings.PerformClick()
                Assert.Equal({"PasswordInputForm"}, d.Seen)
            End Using
            Assert.True(IO.File.Exists(file))
            Dim c As New HDCryptTools.clsCompressedString(Text.Encoding.UTF8, "HD") With {.Compressed = IO.File.ReadAllText(file)}
            Assert.Contains("<customername>STANDIN</customername>", c.UnCompressed)
            Assert.Contains("STANDIN-settings.xml", splash.lisSelectSettings.Items.Cast(Of String)())

            ' A search with the code that ends in exactly one message box, which holds the text.
            Dim searchShowsOneBox = Sub(code As String, message As String)
                                        Using d As New DialogDriver()
                                            d.Answer("PasswordInputForm", DialogDriver.Typing(code))
                                            splash.btnSearchForSettings.PerformClick()
                                            Dim boxes = d.Boxes()
                                            Assert.Equal(1, boxes.Count)
                                            Assert.Contains(message, boxes(0))
                                        End Using
                                    End Sub
            Dim before As Integer = splash.lisSelectSettings.Items.Count
            searchShowsOneBox("WRONG-CODE", "No settings found")
            Assert.Equal(before, splash.lisSelectSettings.Items.Count)

            server.Stop()
            searchShowsOneBox("STANDIN-2026", "Webservice not reachable")
            splash.Close()
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The game download dialog: the first league, its games after the league password, then the
    ''' game's button (Load Selected Game, or a direct load such as Load Live).
    ''' </summary>
    Private Function Downloading(gameId As Integer, buttonName As String) As Func(Of Form, Boolean)
        Dim stage As Integer = 0
        Return Function(f)
                   Dim leagues = DialogDriver.Find(Of ListBox)(f, "listBox1")
                   Dim games = DialogDriver.Find(Of ListBox)(f, "listBox2")
                   If stage = 0 Then
                       If leagues.Items.Count = 0 Then Return False
                       leagues.SelectedIndex = 0
                       stage = 1
                       DialogDriver.Click(f, "btnGetGames")
                   ElseIf stage = 1 AndAlso games.Items.Count > 0 Then
                       Dim index As Integer = games.Items.Cast(Of EvsaRen.ListItem)().ToList().FindIndex(Function(i) i.Id = gameId)
                       Assert.True(index >= 0, "Game " & gameId & " is not listed.")
                       games.SelectedIndex = index
                       stage = 2
                       DialogDriver.Click(f, buttonName)
                       Return True
                   End If
                   Return False
               End Function
    End Function

    Private Function Saves(main As Form1, home As Boolean) As Integer
        Dim total = main.gspGameSummary.GetGkSaves().First(Function(s) s.period = "TOTAL")
        Return If(home, total.primaryGkHomeSaves + total.secondaryGkHomeSaves + total.emergencyGkHomeSaves,
                        total.primaryGkAwaySaves + total.secondaryGkAwaySaves + total.emergencyGkAwaySaves)
    End Function

    ''' <summary>
    ''' Ctrl+D loads game 1001 with its rules, colours and rosters; Ctrl+G shows its access code;
    ''' Ctrl+F counts the crew's saves; Ctrl+L adds the late players; both rosters go to the
    ''' server; F4 and Ctrl+Shift+F4 upload live and pre-game through the save.
    ''' </summary>
    Public Sub OnlineGameDownloadAndJobs()
        Dim server = LosStandIn.Start()
        Try
            Dim main As Form1 = Launch("en")

            ' Ctrl+D
            Using d As New DialogDriver()
                d.Answer("PasswordInputForm", DialogDriver.Typing("puck"))
                d.Answer("GameReportDownloadForm", Downloading(1001, "btnLoadSelectedGame"))
                main.GameReportDownloadToolStripMenuItem.PerformClick()
                Pump()
                Assert.Equal({"PasswordInputForm", "GameReportDownloadForm"}, d.Seen)
            End Using
            Assert.Equal(1001, Session.Current.Data.GAME_ID)
            Assert.Equal("1001 Riverside Otters - Hillcrest Falcons", main.txtGameNo.Text)
            Assert.Equal("Riverside Otters", main.theadTeamA.Teamname)
            Assert.Equal("Hillcrest Falcons", main.theadTeamB.Teamname)
            Dim homePlayers As Integer = main.dgvTeamA.RowCount
            Dim awayPlayers As Integer = main.dgvTeamB.RowCount
            Assert.True(homePlayers > 0 AndAlso awayPlayers > 0)
            Assert.Equal(ColorTranslator.FromHtml("#B22222").ToArgb(), main.ColorHomeBG.ToArgb())
            Assert.Equal(ColorTranslator.FromHtml("#1E3A8A").ToArgb(), main.ColorAwayBG.ToArgb())
            Assert.Equal({20, 3, 5, 1, 5, 2, 5}, {Session.Current.Settings.PERIOD_LENGTH, Session.Current.Settings.PERIOD_NUM, Session.Current.Settings.OVT_LENGTH,
                                                  Session.Current.Settings.OVT_NUM, Session.Current.Settings.GWS_SHOTS, Session.Current.Settings.SETT_MINOR_MINUTES,
                                                  Session.Current.Settings.SETT_MAJOR_MINUTES})
            Dim reportFile As String = Session.Current.Settings.QUICKSAVE_FILENAME
            Assert.EndsWith("gr1001-egrep.xml", reportFile)
            Assert.StartsWith("[HD]", IO.File.ReadAllText(reportFile))

            ' Ctrl+G
            main.ShowGameAccessCodeToolStripMenuItem.PerformClick()
            Assert.Equal("K7QX", main.lblGameAccessCode.Text)
            Assert.True(main.gboxGameAccessCode.Visible)

            ' Ctrl+F: four saves of the crew (one deleted save is left out), two per side.
            Assert.Equal(0, Saves(main, True) + Saves(main, False))
            main.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.PerformClick()
            Assert.Equal(2, Saves(main, True))
            Assert.Equal(2, Saves(main, False))
            Assert.Equal("2:1", main.lblFaceoffsWLHome.Text)

            ' Ctrl+L: one late player per team.
            Using d As New DialogDriver()
                d.Answer("LastMinuteRosterUpdateForm", Function(f)
                                                            If Not DialogDriver.Find(Of Button)(f, "btnOK").Enabled Then Return False
                                                            DialogDriver.Click(f, "btnOK")
                                                            Return True
                                                        End Function)
                main.LastMinuteRosterUpdateToolStripMenuItem1.PerformClick()
                Pump()
                Assert.Equal("LastMinuteRosterUpdateForm", d.Seen(0))
                Assert.Equal(1, d.Boxes().Count)
                Assert.Contains("Riverside Otters:  1", d.Boxes()(0))
            End Using
            Assert.Equal(homePlayers + 1, main.dgvTeamA.RowCount)
            Assert.Equal(awayPlayers + 1, main.dgvTeamB.RowCount)
            Assert.Contains(Session.Current.Data.Gamereport.playersHome, Function(p) p.lastName = "Ritter")

            ' Export roster to server, both teams.
            Using d As New DialogDriver()
                main.mnuTeamAToServer.PerformClick()
                main.mnuTeamBToServer.PerformClick()
                Pump()
                Dim boxes = d.Boxes()
                Assert.Equal(2, boxes.Count)
                Assert.Contains(String.Format("OK: {0} players saved for the home team", homePlayers + 1), boxes(0))
                Assert.Contains(String.Format("OK: {0} players saved for the away team", awayPlayers + 1), boxes(1))
            End Using

            ' F4: quick save + live score upload.
            main.txtComments.Text = "live from the test"
            main.txtMyName.Text = "Test & Scorer"
            Using d As New DialogDriver()
                main.ExportQuickGameReportToolStripMenuItem.PerformClick()
                Pump()
                Assert.Empty(d.Seen)
            End Using
            Assert.Equal("LIVESCORE OK", main.lblUploadInfo.Text)
            Assert.Contains("live from the test", LosStandIn.StoredReport(1001, 1))
            Assert.Contains("Ritter", LosStandIn.StoredReport(1001, 1))
            Assert.Contains("<teamseasonid>1126</teamseasonid>", LosStandIn.StoredReport(1001, 1))
            Assert.Contains("<teamseasonid>1226</teamseasonid>", LosStandIn.StoredReport(1001, 1))
            Assert.Contains("""User"": ""Test & Scorer""", IO.File.ReadAllText(Path.Combine(Application.StartupPath, "los-data", "games", "1001", "uploads", "status1.json")))

            ' Ctrl+Shift+F4: quick save + pre-game upload.
            main.txtComments.Text = "pre-game from the test"
            main.QuickSavePreGameUploadToolStripMenuItem.PerformClick()
            Assert.Equal("LIVESCORE OK", main.lblUploadInfo.Text)
            Assert.Contains("pre-game from the test", LosStandIn.StoredReport(1001, 0))

        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' At the next start, Ctrl+D "Load Live" loads the live report that F4 uploaded (the direct
    ''' load through xml\gamereport1001.xml). Then Ctrl+U shows GRCheck (Cancel stops it) and then
    ''' the pre-check, whose Upload stores the completed report.
    ''' </summary>
    Public Sub OnlineLiveReportIsLoadedBack()
        Dim server = LosStandIn.Start()
        Try
            Dim main As Form1 = Launch("en")
            Assert.Equal("", main.txtComments.Text)
            Using d As New DialogDriver()
                d.Answer("PasswordInputForm", DialogDriver.Typing("puck"))
                d.Answer("GameReportDownloadForm", Downloading(1001, "btnLoadLive"))
                main.GameReportDownloadToolStripMenuItem.PerformClick()
                Pump()
                Assert.Equal({"PasswordInputForm", "GameReportDownloadForm"}, d.Seen)
            End Using
            Assert.True(IO.File.Exists(Path.Combine(Application.StartupPath, "xml", "gamereport1001.xml")))
            Assert.Equal(1001, Session.Current.Data.GAME_ID)
            Assert.Equal("live from the test", main.txtComments.Text)
            Assert.Equal("Riverside Otters", main.theadTeamA.Teamname)
            Assert.Contains(Session.Current.Data.Gamereport.playersHome, Function(p) p.lastName = "Ritter")

            ' Ctrl+U, GRCheck cancelled: no upload.
            main.txtComments.Text = "completed by the test"
            Using d As New DialogDriver()
                d.Answer("GRCheck", Function(f)
                                        Assert.True(CType(f, GRCheck).isGameNameOk)
                                        DialogDriver.Click(f, "btnCancel")
                                        Return True
                                    End Function)
                main.GameReportUploadToolStripMenuItem.PerformClick()
                Pump()
                Assert.Equal({"GRCheck"}, d.Seen)
            End Using
            Assert.Equal("", LosStandIn.StoredReport(1001, 3))

            ' Ctrl+U, GRCheck OK: the pre-check shows the live game; Upload stores it as completed.
            Dim precheck As String = Nothing
            Dim log As String = Nothing
            Using d As New DialogDriver()
                d.Answer("GRCheck", DialogDriver.Clicking("btnOK"))
                Dim uploadClicked As Boolean = False
                d.Answer("GameReportUploadForm", Function(f)
                                                     Dim info = DialogDriver.Find(Of ListBox)(f, "lisInfo")
                                                     If Not uploadClicked Then
                                                         precheck = DialogDriver.Find(Of Label)(f, "lblGameInfo2").Text
                                                         uploadClicked = True
                                                         DialogDriver.Click(f, "btnDoUpload")
                                                         Return False
                                                     End If
                                                     If info.Items.Count < 2 Then Return False
                                                     log = String.Join(" | ", info.Items.Cast(Of String)())
                                                     DialogDriver.Click(f, "btnClose")
                                                     Return True
                                                 End Function)
                main.GameReportUploadToolStripMenuItem.PerformClick()
                Pump()
                Assert.Equal({"GRCheck", "GameReportUploadForm"}, d.Seen)
            End Using
            Assert.Equal("Status: LIVE", precheck)
            Assert.Contains("Upload complete", log)
            Assert.Contains("completed by the test", LosStandIn.StoredReport(1001, 3))
        Finally
            server.Stop()
        End Try
    End Sub

End Module
