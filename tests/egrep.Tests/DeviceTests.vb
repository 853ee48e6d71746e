Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading.Tasks
Imports complement.sync
Imports e_grep
Imports EvsaRen

''' <summary>
''' The devices of the main window against their stand-ins on 127.0.0.1: the clock system
''' (stubs/ClockBeacon), the time-on-ice lists of the sync store, the online status and the
''' update check. Each runs its step in a fresh start of the program (see ProgramRun).
''' </summary>
Public Class DeviceTests
    <Fact>
    Public Sub The_clock_systems_time_and_period_reach_the_beacon_boxes()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.ClockTimeReachesTheBeaconBoxes))
    End Sub

    <Fact>
    Public Sub A_time_on_ice_list_written_through_the_stores_port_shows_the_on_ice_jerseys()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.TimeOnIceListShowsTheOnIceJerseys))
    End Sub

    <Fact>
    Public Sub The_status_indicator_goes_offline_when_the_checked_host_stops_answering()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.StatusIndicatorFollowsTheCheckedHost))
    End Sub

    <Fact>
    Public Sub The_update_check_sees_a_newer_version_in_its_folder_and_none_otherwise()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.UpdateCheckSeesOnlyANewerVersion))
    End Sub
End Class

Partial Public Module Steps

    ''' <summary>
    ''' Ctrl+T asks for address and port and connects to the clock stand-in: its time and period
    ''' reach txtBeaconTime / txtBeaconPeriod; "use as default" sets UseBeaconValueAsDefault;
    ''' disconnect stops the values; a second connect works again.
    ''' </summary>
    Public Sub ClockTimeReachesTheBeaconBoxes()
        Using clock As New ClockBeacon.ClockBeaconServer(0, False) With {.StartSeconds = 750, .Period = 2}
            clock.Start()
            Dim main As Form1 = Launch("en")

            Dim dialogs = AnsweringDialogs(Sub() main.ConnectToClockSystemToolStripMenuItem.PerformClick(), "127.0.0.1", clock.Port.ToString)
            Assert.Equal(2, dialogs.Count)
            Assert.Contains("Address", dialogs(0))
            Assert.Contains("Port", dialogs(1))
            Assert.Equal("127.0.0.1", Session.Current.Data.SYNC_CLOCK_ADDRESS)
            Assert.Equal(clock.Port.ToString, Session.Current.Data.SYNC_CLOCK_PORT)
            Assert.True(PumpUntil(Function() ClockShown(main), 15), "No clock time shown: '" & main.txtBeaconTime.Text & "' / '" & main.txtBeaconPeriod.Text & "'")

            Assert.False(main.UseBeaconValueAsDefault)
            main.UseClockSystemAsDefaultToolStripMenuItem.PerformClick()
            Assert.True(main.UseBeaconValueAsDefault)
            Assert.True(main.UseClockSystemAsDefaultToolStripMenuItem.Checked)
            ' The time wizard then starts from the clock: period 2 is chosen.
            Session.Current.Settings.VAR_SOURCE_GRID = "liveTime"
            Session.Current.Settings.VAR_CURRENT_CELLVALUE = ""
            Dim wizard = e_grep.My.MyProject.Forms.frmTimeInput
            wizard.Show(main)
            Assert.True(PumpUntil(Function() wizard.lisPeriod.SelectedIndex = 1, 5), "Time wizard period: " & wizard.lisPeriod.SelectedIndex)
            ' ... and the clock's time is taken as a time of period 2 (12:30 of period 2 is 32:30 counted up).
            Dim periodLength As Integer = Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC
            Dim absolute As Integer = Gamereport.GameTime.MMSSToSec(wizard.txtAbsUp.Text)
            Assert.True(absolute >= periodLength AndAlso absolute < 2 * periodLength, "Time wizard absolute time: " & wizard.txtAbsUp.Text)
            wizard.Hide()

            main.DisconnectFromClockSystemToolStripMenuItem.PerformClick()
            Assert.Equal(Color.DarkGray, main.txtBeaconTime.BackColor)
            main.txtBeaconTime.Text = ""
            Pump(1500)
            Assert.Equal("", main.txtBeaconTime.Text)

            ' A second connect (same answers as defaults) shows the clock again.
            dialogs = AnsweringDialogs(Sub() main.ConnectToClockSystemToolStripMenuItem.PerformClick(), Nothing, Nothing)
            Assert.Equal(2, dialogs.Count)
            Assert.True(PumpUntil(Function() ClockShown(main), 15), "No clock time after reconnecting.")
            main.DisconnectFromClockSystemToolStripMenuItem.PerformClick()
        End Using
    End Sub

    ''' <summary>The clock started at 12:30 of period 2 and counts up: "1230", "1231", ...</summary>
    Private Function ClockShown(main As Form1) As Boolean
        Dim text As String = main.txtBeaconTime.Text
        If text.Length <> 4 OrElse Not text.All(AddressOf Char.IsDigit) Then Return False
        Dim seconds As Integer = CInt(text.Substring(0, 2)) * 60 + CInt(text.Substring(2, 2))
        Return seconds >= 750 AndAlso seconds < 750 + 120 AndAlso main.txtBeaconPeriod.Text = "2"
    End Function

    ''' <summary>
    ''' A roster edit publishes ROSTER, BEACON and GAMEDATA to the store; a time-on-ice client
    ''' setting TOIHOME / TOIAWAY through the store's port makes the on-ice skaters (no goalies)
    ''' appear in lblToiHome / lblToiAway.
    ''' </summary>
    Public Sub TimeOnIceListShowsTheOnIceJerseys()
        Dim main As Form1 = Launch("en")
        Dim master = TryCast(GetType(Form1).GetField("StoreProvider", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), ISynchronizerMaster)
        Assert.NotNull(master)
        Dim endpoint As String = master.BoundEndpoint.Substring("tcp://".Length)
        Assert.StartsWith("127.0.0.1:", endpoint)

        main.SetRoster(True, PlayersXml(Player(101, "1", "Keeper", "Karl", "G", 1), Player(102, "10", "Scorer", "Sam", "F", 1)))
        main.dgvTeamA(e_grep.ui.Controls.Roster.TeamRosterDatagridView.ColJersey, 1).Value = "12"
        Using client As New StoreClient(endpoint)
            Dim roster As String = client.GetJson("ROSTER")
            Assert.Contains("""Scorer""", roster)
            Assert.Contains("""JerseyNr"":12", roster)
            Assert.Equal(4, client.GetList(Of String)("BEACON").Count)
            Assert.Equal(11, client.GetList(Of String)("GAMEDATA").Count)
        End Using

        Dim home As New List(Of TimeOnIceTeamSnapshot) From {New TimeOnIceTeamSnapshot With {
            .GameTimeMMSS = "0512", .Period = 1,
            .PlayersHome = {OnIce(1, True, True), OnIce(7, True, False), OnIce(12, True, False), OnIce(19, False, False)}.ToList(),
            .PlayersAway = New List(Of SinglePlayerSnapshot)}}
        Dim away As New List(Of TimeOnIceTeamSnapshot) From {New TimeOnIceTeamSnapshot With {
            .GameTimeMMSS = "0512", .Period = 1,
            .PlayersHome = New List(Of SinglePlayerSnapshot),
            .PlayersAway = {OnIce(30, True, True), OnIce(4, True, False), OnIce(9, True, False), OnIce(22, False, False)}.ToList()}}
        ' The program reads the lists on its UI thread while the store answers the client, so the
        ' client runs beside the message loop.
        Dim write = Task.Run(Sub()
                                 Using client As New StoreClient(endpoint)
                                     client.SetAll("TOIHOME", home)
                                     client.SetAll("TOIAWAY", away)
                                 End Using
                             End Sub)
        Assert.True(PumpUntil(Function() write.IsCompleted AndAlso main.lblToiHome.Text = "7,12" AndAlso main.lblToiAway.Text = "4,9", 15),
                    "On ice: '" & main.lblToiHome.Text & "' / '" & main.lblToiAway.Text & "' " & If(write.Exception IsNot Nothing, write.Exception.ToString, ""))
        Assert.Contains("0512", main.lblToiHomeHeader.Text)
    End Sub

    Private Function OnIce(jersey As Integer, isOn As Boolean, goalkeeper As Boolean) As SinglePlayerSnapshot
        Return New SinglePlayerSnapshot With {.JerseyNr = jersey, .PlayerId = jersey + 100, .IsOnIce = If(isOn, 1, 0), .IsGoalkeeper = goalkeeper}
    End Function

    ''' <summary>
    ''' The indicator checks the host named by COMPLEMENT_SYNC_PING_TARGET: ONLINE while a
    ''' listener answers there, OFFLINE once it is stopped.
    ''' </summary>
    Public Sub StatusIndicatorFollowsTheCheckedHost()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Environment.SetEnvironmentVariable("COMPLEMENT_SYNC_PING_TARGET", "127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
            Dim main As Form1 = Launch("en")
            Dim label As Control = main.StatusIndicator1.Controls.Find("lblStatus", True).Single()
            Assert.True(PumpUntil(Function() label.Text = "ONLINE", 20), "Status: " & label.Text)
            listener.Stop()
            Assert.True(PumpUntil(Function() label.Text = "OFFLINE", 30), "Status: " & label.Text)
        Finally
            listener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The update folder (APPLIFE_UPDATE_FOLDER) offers a version above the program's: the check
    ''' at start and the Info menu's check name it. Offering the program's own version: the menu
    ''' says there is no update.
    ''' </summary>
    Public Sub UpdateCheckSeesOnlyANewerVersion()
        Dim own As Version = GetType(Form1).Assembly.GetName().Version
        Dim newer As New Version(own.Major, own.Minor + 1, 0, 0)
        Dim folder As String = Path.Combine(Application.StartupPath, "updates")
        Directory.CreateDirectory(folder)
        Dim versionFile As String = Path.Combine(folder, "version.txt")
        File.WriteAllText(versionFile, newer.ToString & vbLf & "Test update")
        Environment.SetEnvironmentVariable("APPLIFE_UPDATE_FOLDER", folder)

        Dim main As Form1 = Nothing
        Dim atStart = AnsweringDialogs(Sub() main = Launch("en"))
        Assert.Equal(1, atStart.Count)
        Assert.Contains(newer.ToString, atStart(0))

        Dim fromMenu = AnsweringDialogs(Sub() main.CheckForUpdatesToolStripMenuItem.PerformClick())
        Assert.Equal(1, fromMenu.Count)
        Assert.Contains(newer.ToString, fromMenu(0))
        Assert.Contains("Test update", fromMenu(0))

        File.WriteAllText(versionFile, own.ToString)
        fromMenu = AnsweringDialogs(Sub() main.CheckForUpdatesToolStripMenuItem.PerformClick())
        Assert.Equal(1, fromMenu.Count)
        Assert.Contains("No update available", fromMenu(0))
        Assert.DoesNotContain(newer.ToString, fromMenu(0))
    End Sub

    ''' <summary>
    ''' Runs action; each message box it shows is answered OK, each input box (a plain form with a
    ''' text box) gets the next of inputs (Nothing keeps the default text) and OK. Returns, per
    ''' dialog, its title and text.
    ''' </summary>
    Private Function AnsweringDialogs(action As Action, ParamArray inputs As String()) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of String)(If(inputs, New String() {}))
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not box.Visible OrElse handled.Contains(box) Then Continue For
                                       If box.GetType().Name = "MessageBoxForm" Then
                                           Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           seen.Add(box.Text & ": " & If(text IsNot Nothing, CStr(text.GetValue(box)), ""))
                                           handled.Add(box)
                                           box.DialogResult = DialogResult.OK
                                       ElseIf box.GetType() Is GetType(Form) Then
                                           Dim input = box.Controls.OfType(Of TextBox)().FirstOrDefault()
                                           Dim ok = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK)
                                           If input Is Nothing OrElse ok Is Nothing Then Continue For
                                           seen.Add(box.Text & ": " & String.Join(" ", box.Controls.OfType(Of Label)().Select(Function(l) l.Text)))
                                           handled.Add(box)
                                           Dim answer As String = If(pending.Count > 0, pending.Dequeue(), Nothing)
                                           If answer IsNot Nothing Then input.Text = answer
                                           ok.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

End Module
