' Sets up the main form at startup and keeps the timeline bar and the live-time text in step with
' each other. PrepareForm first binds a synchronization master and registers store change
' handlers. It then loads language, settings, grids, the shared gametime provider, the
' official-function map, user options and format-specific UI, and configures the timeline bar
' last. PutCurrentLiveTimeOnTimeline turns live-time text (a phase name, clock text or BREAK) into
' a timeline part, zero-based part number and seconds. A bar click goes through
' PerformTimelineBarClickLogic, which allows only certain phase moves and writes the result back
' to txtLiveTime and SETT_LAST_LIVETIME_SEK.
Option Strict Off
Option Explicit On

Imports e_grep.Gamereport
Imports LOS6Connector
Imports egreplibUI
Imports e_grep.My.Resources

Imports Newtonsoft.Json


Imports complement
Imports e_grep.Timing
Imports complement.sync

Imports System.Runtime.Serialization.Formatters.Binary
Imports egreplib
Imports e_grep.ui

Partial Public Class Form1
	Inherits System.Windows.Forms.Form


    Dim activeTeam As Integer = 1
    Dim forceShutdown As Boolean = False

	Dim lastSavePath As String
	Dim y_top As Integer = 27 'Y achse des anfangs
	Dim y_big As Integer = 360 'höhe der großen Tabs
	Dim y_small As Integer = 70 'höhe der kleinen Kommandofenster
	Dim y_titel As Integer = 13 'titelhöhe der forms
    ''' <summary>
    ''' Any value greater than zero makes PrepareForm check chkShowBlank, so with 1 the box starts
    ''' checked.
    ''' </summary>
    Dim SHOW_PRESENT_ONLY As Integer = 1

	''' <summary>
	''' Assigned to the window caption in PrepareForm.
	''' </summary>
	Dim FORM_TITLE As String = "e-grep    electronic game reporter (C) talveno"



	''' <summary>
	''' Declared WithEvents so that methods of the form can attach to the connector's events with
	''' Handles clauses.
	''' </summary>
	Public WithEvents BeaconConnector As New LOS6Connector.ZeromqBeaconConnector
	Friend UseBeaconValueAsDefault As Boolean = False
    Dim CurrentlyOnIceHomeJerseys As New List(Of Integer)
    Dim CurrentlyOnIceAwayJerseys As New List(Of Integer)
    ''' <summary>
    ''' The on-ice history maps are keyed by an integer and, being sorted dictionaries, enumerate
    ''' their entries in ascending key order.
    ''' </summary>
    Dim PlayersOnIceHomeHistory As New System.Collections.Generic.SortedDictionary(Of Integer, List(Of Integer))
    Dim PlayersOnIceAwayHistory As New System.Collections.Generic.SortedDictionary(Of Integer, List(Of Integer))
    Dim locker As Object = New Object()



#Region "configuration variables"
    Dim showShortPenaltyColumns As Boolean = False

#End Region

	'bleibt sicherheitshalber erstmal drin
#Disable Warning CC0022 ' Should dispose object
    Dim lastTimeControlWasPressed As DateTime = DateTime.Now.AddSeconds(-1)
#Enable Warning CC0022 ' Should dispose object

    ''' <summary>
    ''' Typed As Object, so the Add calls in PrepareForm are late-bound, which Option Strict Off
    ''' allows. Dictionary.Add throws on a duplicate key, so running PrepareForm twice on the same
    ''' form would fail at the first Add.
    ''' </summary>
    Dim goffFunctionDict As Object = New Dictionary(Of String, String)

    Public Sub New()
        InitializeComponent()
        ' Under Mono a text box's own ContextMenu wins over its ContextMenuStrip; without it a
        ' right-click opens the designer's strip (markers, clock).
        For Each box As TextBox In {txtLiveTime, txtBeaconTime, txtBeaconPeriod, txtAbsoluteTime, txtClock}
            box.ContextMenu = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Runs the full startup sequence in a fixed order. Language data is initialized before
    ''' SetupMultiLanguage, settings are read before ClearAndSetup and the timeline setup, and the
    ''' gametime provider is attached before the clock and period handlers are added.
    ''' </summary>
    Public Sub PrepareForm()

		mnuMainMenu.CausesValidation = True

#Region "synchrony.net"

		' this is a lot like the PairMaster example in PairTest
		Dim master As ISynchronizerMaster = complement.sync.SynchronizerFactory.CreateMaster()

        ' If Bind or any store call throws, for example because the port is already taken, the
        ' rest of this block is skipped. The store handlers are then not registered, but the form
        ' setup after the Try block still runs.
        Try
            master.Bind("tcp://*:25125")

            StoreProvider = master
            ' The store is used immediately after this call, so the wait has to come before the
            ' Create and AddChangeHandler calls.
            master.WaitForStore(-1)

            StoreProvider.Store.Create("ROSTER")
            StoreProvider.Store.Create("BEACON")
            StoreProvider.Store.Create("GAMEDATA")

            ' create variables
            StoreProvider.Store.Create("CHAT")

            ' attach to store events

            StoreProvider.Store.AddChangeHandler("TOIHOME", AddressOf DoReceiveToiData)
            ' Both time-on-ice keys go to the same handler, so DoReceiveToiData has to tell home
            ' and away apart by itself.
            StoreProvider.Store.AddChangeHandler("TOIAWAY", AddressOf DoReceiveToiData)

            StoreProvider.Store.AddChangeHandler("CHAT", AddressOf DoReceiveChatData)
        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Eine andere Instanz von e-grep läuft bereits auf diesem Computer. Wenn Sie e-grep mehrfach starten, können Sie NICHT erweiterte Funktionen wie Time-On-Ice nutzen." + Environment.NewLine + Environment.NewLine + "Another instance of e-grep is already running on this computer. If you launch multiple e-grep on one computer, you cannot use advanced features like time-on-ice.", "Systemhinweis / system message")
            ' WriteAllText replaces the file, so it holds only the message from the latest failed
            ' start.
            System.IO.File.WriteAllText(System.IO.Path.Combine(Application.StartupPath, "egrep-server-debug.txt"), ex.Message + Environment.NewLine)
        End Try

#End Region

		' Both GGRS buttons are reset to the plain system control color.
		With btnCancelGGRS
            .BackColor = System.Drawing.SystemColors.Control
		End With
		With btnSaveGGRS
            .BackColor = System.Drawing.SystemColors.Control
		End With

		Me.Text = FORM_TITLE

        ' The shared language object is stored and initialized from the configured language here,
        ' before SetupMultiLanguage uses the form's language data further down.
        langData = Language.Current
		langData.InitLanguage(Session.Current.Settings.EGREP_LANGUAGE, Application.StartupPath)

        TeamColorChooser1.FillColorBoxes()

		' CreateDirectory does nothing when the folder already exists, so these calls are harmless
		' on every start.
		System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Application.StartupPath, "xml"))
		System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Application.StartupPath, "autosave"))


        ShowTCFToolStripMenuItem.Visible = Session.Current.Settings.SETT_SHOW_TCF

		txtEventName.Text = Session.Current.Settings.SETT_DEFAULT_EVENT
		txtVenueName.Text = Session.Current.Settings.SETT_DEFAULT_VENUE

		HTML_MIN_PLAYERS = Session.Current.Settings.SETT_MIN_PLAYERS

        ClockIsUpcountToolStripMenuItem.Checked = Session.Current.Settings.SETT_TIME_UPCOUNT
        ZeitAssistentenVerwendenToolStripMenuItem.Checked = Session.Current.Settings.SETT_TIME_WIZARD


        ' The local display name is the machine name with an "[e-grep]" suffix.
        txtMyName.Text = System.Windows.Forms.SystemInformation.ComputerName & "[e-grep]"
        'allow wstb
        If Session.Current.Settings.SETT_ALLOW_WSTB = False Then
            'tab entfernen
            Me.tabBottom.TabPages.Remove(tabTimingBeacon)
            txtClock.Visible = False
            numPeriod.Visible = False
        End If

		' einstellungen laden
		Try
			' The file is optional. If it is missing or unreadable, the exception is swallowed and
			' SETT_LOADSAVE_DIRECTORY keeps its previous value.
			Dim load_path As String = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\loadsave.dat")
			Session.Current.Settings.SETT_LOADSAVE_DIRECTORY = load_path
		Catch ex As Exception

		End Try
		SetupDataGrids()
		SetupMultiLanguage()

		' Every flag is passed as True, so all areas are cleared and set up at once.
		ClearAndSetup(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True)

		' Shows the minimum player count that was copied from the settings above.
		txtGRmin.Text = HTML_MIN_PLAYERS.ToString


		If SHOW_PRESENT_ONLY > 0 Then
			chkShowBlank.Checked = True
		Else
			chkShowBlank.Checked = False
		End If

		' One provider instance is shared by the stopwatch controller and the session, so clock
		' changes made in the controller become the session's game time, which is reported through
		' SessionGametimeChanged.
		Dim provider As New StopwatchGametimeProvider
		StopwatchTimingController1.Provider = provider
		Session.Current.GametimeProvider = provider
        AddHandler Session.Current.GameTimeChanged, AddressOf SessionGametimeChanged

        ' The supplementary reports menu stays visible and enabled only when IS_DEB is set.
        If Not Session.Current.Settings.IS_DEB Then
			Me.SupplementaryReportsToolStripMenuItem.Visible = False
			Me.SupplementaryReportsToolStripMenuItem.Enabled = False
        End If

		' Roster changes from both team grids go to a single handler.
		AddHandler dgvTeamA.RosterChanged, AddressOf HandleRosterChanged
        AddHandler dgvTeamB.RosterChanged, AddressOf HandleRosterChanged


		' Maps the lower-case official function keys to the upper-case field names; each team's
		' staff keys end in A for home and B for away.
		goffFunctionDict.Add("referee1", "REF1")
		goffFunctionDict.Add("referee2", "REF2")
		goffFunctionDict.Add("linesman1", "LINESMAN1")
		goffFunctionDict.Add("linesman2", "LINESMAN2")
        goffFunctionDict.Add("goaljudge1", "GOALJUDGE1")
        goffFunctionDict.Add("goaljudge2", "GOALJUDGE2")
        goffFunctionDict.Add("videogoaljudge", "VIDEOGOALJUDGE")
        goffFunctionDict.Add("scorekeeper", "SCOREKEEPER")
        goffFunctionDict.Add("timekeeper", "TIMEKEEPER")
        goffFunctionDict.Add("gamesupervisor", "GAMESUPERVISOR")
        goffFunctionDict.Add("gamesupervisoraides", "GAMESUPERVISORAIDES")

        goffFunctionDict.Add("tmanagerA", "TMANAGERHOME")
        goffFunctionDict.Add("hcoachA", "HEADCOACHHOME")
        goffFunctionDict.Add("acoachA", "ASSCOACHHOME")

        goffFunctionDict.Add("tmanagerB", "TMANAGERAWAY")
        goffFunctionDict.Add("hcoachB", "HEADCOACHAWAY")
        goffFunctionDict.Add("acoachB", "ASSCOACHAWAY")

        goffFunctionDict.Add("medicalstaff", "MEDICALSTAFF")

        ' The commercial permit option follows the same IS_DEB flag, and it must be set before
        ' DrawInterface builds the area.
        GameOfficialArea.showCommercialPermit = Session.Current.Settings.IS_DEB
		GameOfficialArea.DrawInterface(False)


		' read user selectable options, like colors
		Dim userOptionFile As String = System.IO.Path.Combine(Application.StartupPath, "userOptions.dat")
		' Options are read only when the JSON file exists. A malformed file makes
		' DeserializeObject throw, and nothing here catches that, so the exception leaves
		' PrepareForm.
		If System.IO.File.Exists(userOptionFile) Then
			Dim json As String = System.IO.File.ReadAllText(userOptionFile)
			Dim userSelectableOptions As EgrepUserOptions = JsonConvert.DeserializeObject(Of EgrepUserOptions)(json)
			LoadUserSelectableOptions(userSelectableOptions)
		End If

        ' farben sind egrep intern festgelegt
		ColorHomeFG = Color.Black
        ColorHomeBG = Color.LightCoral
        ColorAwayFG = Color.Black
        ColorAwayBG = Color.LightSkyBlue

        ' INPUT_FORMAT is compared as text. "5" shows short timeouts; any other value shows long
        ' timeouts.
        If Session.Current.Settings.INPUT_FORMAT = "5" Then
            gspGameSummary.SetTimeoutVisibility(egreplibUI.GameSummaryTeamPanel.ShowTimeoutsMode.ShowShort)
        Else
            gspGameSummary.SetTimeoutVisibility(egreplibUI.GameSummaryTeamPanel.ShowTimeoutsMode.ShowLong)
        End If

        If Session.Current.Settings.INPUT_FORMAT = "5" Then
            QuickLineupToolStripMenuItem.Visible = False
            QuickLineupToolStripMenuItem.Enabled = False

            txtAlterklasse.Visible = True
            lblAlterklasse.Visible = True
            txtAlterklasse.ReadOnly = True

            txtVeranstalter.Visible = True
            lblVeranstalter.Visible = True

            ' In format 5 the classic one-team input is hidden and unchecked. If it was checked,
            ' the no-penalty-wizard option is checked in its place.
            If ClassicInputoneTeamOnlyToolStripMenuItem.Checked Then Me.NoPenaltyWizardToolStripMenuItem.Checked = True
            ClassicInputoneTeamOnlyToolStripMenuItem.Visible = False
            ClassicInputoneTeamOnlyToolStripMenuItem.Checked = False
        Else
            txtAlterklasse.Visible = False
            lblAlterklasse.Visible = False

            txtVeranstalter.Visible = False
            lblVeranstalter.Visible = False

            ClassicInputoneTeamOnlyToolStripMenuItem.Visible = True
        End If


        ' Clock changes and period starts from the stopwatch controller are routed to this form.
        AddHandler Me.StopwatchTimingController1.ClockTimeHasChanged, AddressOf HandleClockTimeHasChanged
        AddHandler Me.StopwatchTimingController1.PeriodHasStarted, AddressOf HandlePeriodHasStarted

        ' The bar is built from the settings loaded above and always starts on the warm-up part.
        InitializeTimeLineBar()
        Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.WarmUp
        HandleShowAdditialPlayerInfoSetting(False) 'load this setting from localeSettigs

	End Sub

    ''' <summary>
    ''' Copies period and overtime layout from the settings into the bar. Example: PERIOD_LENGTH 20
    ''' and PERIOD_LENGTH_ADDSEC 0 give 20*60+0 = 1200 seconds per period.
    ''' </summary>
    Private Sub InitializeTimeLineBar()
        Dim gamedata As clsGamedata = Session.Current.Data.Gamereport.gamedata

        Me.TimelineBar.PeriodCount = Session.Current.Settings.PERIOD_NUM
        Me.TimelineBar.PeriodDurationSeconds = Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC


        ' for now allow only one OT
        If Session.Current.Settings.OVT_NUM > 1 Then
            Me.TimelineBar.OvertimeCount = 1
        ElseIf Session.Current.Settings.OVT_NUM < 1 Then
            Me.TimelineBar.OvertimeCount = Session.Current.Settings.OVT_NUM
        Else
            Me.TimelineBar.OvertimeCount = 1
        End If

        ' Example: OVT_LENGTH 5 gives 300 seconds of overtime.
        Me.TimelineBar.OvertimeDurationSeconds = Session.Current.Settings.OVT_LENGTH * 60

        ' A shootout part exists exactly when GWS_SHOTS is positive.
        If Session.Current.Settings.GWS_SHOTS > 0 Then
            Me.TimelineBar.HasShootout = True
        Else
            Me.TimelineBar.HasShootout = False
        End If

    End Sub

    ''' <summary>
    ''' reacts to live time changes and moves the timeline bar accordingly
    ''' </summary>
    ''' <param name="livetimeStr"></param>
    ''' <remarks></remarks>
    Private Sub PutCurrentLiveTimeOnTimeline(ByVal livetimeStr As String)
        Dim parsedGametime As GameTime
        Dim settings = Session.Current.Settings
        ' Named phases such as START-2 take the first branch. Numeric clock text and BREAK take
        ' the second.
        If livetimeStr <> "BREAK" And IsNumeric(livetimeStr) = False Then
            parsedGametime = IcehockeyHelper.ConvertMMSS_String_ToGameTime(livetimeStr, Session.Current.Data.Gamereport.gamedata, getHighestGametimeValue())
            ' Named phases start at zero seconds into their part. Only END-OT/END-OVT overrides
            ' this below.
            Me.TimelineBar.SecondsInCurrentPart = 0
            Select Case livetimeStr
                Case "WARM-UP"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.WarmUp
                    Me.TimelineBar.ActivePartNumber = 0
                Case "PRE-GAME"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PreGame
                    Me.TimelineBar.ActivePartNumber = 0

                Case "START-1"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.Period
                    Me.TimelineBar.ActivePartNumber = 0
                Case "START-2"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.Period
                    ' Part numbers are zero-based, so START-2 selects the period at index 1.
                    Me.TimelineBar.ActivePartNumber = 1
                Case "START-3"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.Period
                    Me.TimelineBar.ActivePartNumber = 2
                Case "START-4"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.Period
                    Me.TimelineBar.ActivePartNumber = 3
                Case "START-OT", "START-OVT"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.OverTime
                    Me.TimelineBar.ActivePartNumber = 0
                Case "START-PS", "START-GWS"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.ShootOut
                    Me.TimelineBar.ActivePartNumber = 0

                Case "END-1"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PeriodEnd
                    Me.TimelineBar.ActivePartNumber = 0
                Case "END-2"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PeriodEnd
                    Me.TimelineBar.ActivePartNumber = 1
                Case "END-3"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PeriodEnd
                    Me.TimelineBar.ActivePartNumber = 2
                Case "END-4"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PeriodEnd
                    Me.TimelineBar.ActivePartNumber = 3
                Case "END-OT", "END-OVT"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.OverTime
                    Me.TimelineBar.ActivePartNumber = 0
                    ' An overtime end is shown as a full overtime part instead of a PeriodEnd
                    ' part. Example: OVT_LENGTH 5 fills it to 300 seconds.
                    Me.TimelineBar.SecondsInCurrentPart = settings.OVT_LENGTH * 60
                Case "END-GAME"
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.GameEnd
                    Me.TimelineBar.ActivePartNumber = 0
                ' Any unrecognized phase text falls back to the warm-up part.
                Case Else
                    Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.WarmUp
                    Me.TimelineBar.ActivePartNumber = 0

            End Select
        Else
            If livetimeStr = "BREAK" Then
                ' BREAK has no clock value of its own, so it uses the highest game time recorded
                ' so far.
                parsedGametime = GameTime.FromMMSS(getHighestGametimeValue())
            Else
                parsedGametime = GameTime.FromMMSS(livetimeStr)
            End If
            Dim period As Int32 = settings.GetPeriodFromGametime(parsedGametime)

            ' Regular periods are numbered from 1 up to PERIOD_NUM, and the bar index is one
            ' lower. The seconds within the part are total seconds modulo the period length.
            ' Example: 2700 s with 1200 s periods gives 2700 mod 1200 = 300.
            If period <= Session.Current.Settings.PERIOD_NUM Then

                Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.Period
                Me.TimelineBar.ActivePartNumber = period - 1

                Me.TimelineBar.SecondsInCurrentPart = parsedGametime.Seconds Mod (settings.PERIOD_LENGTH * 60 + settings.PERIOD_LENGTH_ADDSEC)
            End If

            ' Period numbers 10 through 98 count as overtime. Example: OVT_LENGTH 5 and 3720 s
            ' give 3720 mod 300 = 120 seconds into overtime. A period number between PERIOD_NUM+1
            ' and 9 matches none of these checks and leaves the bar unchanged.
            Const OT_STARTOFFSET = 10
            If period >= OT_STARTOFFSET And period <= (OT_STARTOFFSET + 88) Then

                Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.OverTime
                Me.TimelineBar.ActivePartNumber = 0

                Me.TimelineBar.SecondsInCurrentPart = parsedGametime.Seconds Mod (settings.OVT_LENGTH * 60)
            End If

            ' Period number 99 (10+88+1) is the shootout, which is always shown at zero seconds.
            Const PS_STARTOFFSET As Int32 = (OT_STARTOFFSET + 88 + 1)
            If period = PS_STARTOFFSET Then
                Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.ShootOut
                Me.TimelineBar.ActivePartNumber = 0

                Me.TimelineBar.SecondsInCurrentPart = 0
            End If
        End If


    End Sub

    Private Sub TimelineBar_TimelineClicked(sender As Object, e As ui.Controls.Timeline.TimelineClickEventArgs) Handles TimelineBar.TimelineClicked
        ' Passes the current live text and the bar's current part, so the click rules are judged
        ' against the state before the click.
        PerformTimelineBarClickLogic(e, txtLiveTime.Text, Me.TimelineBar.ActivePart, Me.TimelineBar.ActivePartNumber)

    End Sub

	''' <summary>
	''' Sets livetime according to the clicked timeline part
	''' </summary>
	''' <remarks></remarks>
    Private Sub PerformTimelineBarClickLogic(ByVal e As ui.Controls.Timeline.TimelineClickEventArgs, ByVal livetimeStr As String, ByVal activePart As e_grep.ui.Controls.Timeline.TimelineParts, ByVal activePartNumber As Int32)
		' validate if gametime should be switched at all


        Dim current_gametimeTime = IcehockeyHelper.ConvertMMSS_String_ToGameTime(txtLiveTime.Text, Session.Current.Data.Gamereport.gamedata, getHighestGametimeValue)
        Dim old_livetime = txtLiveTime.Text
        Dim new_liveTime = txtLiveTime.Text
        Dim parsedGametime As GameTime

        Dim settings = Session.Current.Settings

        ' Warm-up can be chosen only while the bar is in Init or WarmUp, so a click cannot go back
        ' to it from a later phase.
        If e.PartType = ui.Controls.Timeline.TimelineParts.WarmUp And (activePart = ui.Controls.Timeline.TimelineParts.Init Or activePart = ui.Controls.Timeline.TimelineParts.WarmUp) Then
            Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.WarmUp
            Me.TimelineBar.ActivePartNumber = 0
            new_liveTime = "WARM-UP"
        End If

        ' Pre-game can be reached from Init, WarmUp or PreGame.
        If e.PartType = ui.Controls.Timeline.TimelineParts.PreGame And (activePart = ui.Controls.Timeline.TimelineParts.Init Or activePart = ui.Controls.Timeline.TimelineParts.PreGame Or activePart = ui.Controls.Timeline.TimelineParts.WarmUp) Then
            Me.TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PreGame
            Me.TimelineBar.ActivePartNumber = 0
            new_liveTime = "PRE-GAME"
        End If
        If e.PartType = ui.Controls.Timeline.TimelineParts.Period Then
            ' START-1 follows pre-game. Each later start needs the previous END text plus a click
            ' on the next part; for example, END-1 and a click on part 1 give START-2.
            If TimelineBar.ActivePart = ui.Controls.Timeline.TimelineParts.PreGame Then new_liveTime = "START-1"
            If new_liveTime = "END-1" And e.PartNumber = 1 Then new_liveTime = "START-2"
            If new_liveTime = "END-2" And e.PartNumber = 2 Then new_liveTime = "START-3"
            If new_liveTime = "END-3" And e.PartNumber = 3 Then new_liveTime = "START-4"
        End If

        If e.PartType = ui.Controls.Timeline.TimelineParts.OverTime Then
            ' Overtime starts only from a text beginning with END, and only while the bar is not
            ' already in overtime or at game end.
            If activePart <> ui.Controls.Timeline.TimelineParts.GameEnd AndAlso activePart <> ui.Controls.Timeline.TimelineParts.OverTime And txtLiveTime.Text.StartsWith("END") Then new_liveTime = "START-OVT"
        End If

        If e.PartType = ui.Controls.Timeline.TimelineParts.ShootOut Then
            ' The shootout is refused at game end, in pre-game, and in any period before the last
            ' one. Example: with PERIOD_NUM 3, part indexes 0 and 1 block it and index 2 allows
            ' it.
            If activePart <> ui.Controls.Timeline.TimelineParts.GameEnd AndAlso Not (activePart = ui.Controls.Timeline.TimelineParts.Period And activePartNumber < settings.PERIOD_NUM - 1) AndAlso Not activePart = ui.Controls.Timeline.TimelineParts.PreGame Then new_liveTime = "START-PS"

        End If

        If e.PartType = ui.Controls.Timeline.TimelineParts.PeriodEnd Then

            ' With numeric clock text, only the period that the clock is in can be ended. The
            ' click index is zero-based and the period is one-based, so part 0 matches period 1.
            If IsNumeric(txtLiveTime.Text) Then
                parsedGametime = GameTime.FromMMSS(livetimeStr)
                Dim period As Int32 = settings.GetPeriodFromGametime(parsedGametime)

                If e.PartNumber = 0 And period = 1 Then new_liveTime = "END-1"
                If e.PartNumber = 1 And period = 2 Then new_liveTime = "END-2"
                If e.PartNumber = 2 And period = 3 Then new_liveTime = "END-3"
                If e.PartNumber = 3 And period = 4 Then new_liveTime = "END-4"
            End If

            ' With named text, a period can be ended only from its own START phase; for example,
            ' START-2 and a click on part 1 give END-2.
            If IsNumeric(txtLiveTime.Text) = False Then
                If e.PartNumber = 0 And txtLiveTime.Text = "START-1" Then new_liveTime = "END-1"
                If e.PartNumber = 1 And txtLiveTime.Text = "START-2" Then new_liveTime = "END-2"
                If e.PartNumber = 2 And txtLiveTime.Text = "START-3" Then new_liveTime = "END-3"
                If e.PartNumber = 3 And txtLiveTime.Text = "START-4" Then new_liveTime = "END-4"
            End If
        End If


        If e.PartType = ui.Controls.Timeline.TimelineParts.GameEnd Then
            ' ask for confirmation
            If txtLiveTime.Text <> "END-GAME" Then
                Dim result As DialogResult = MessageBox.Show("Spiel wirklich beenden?" & Environment.NewLine & "Please confirm end of game", "END-GAME?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                ' Any answer other than Yes leaves without changing the live time or the stored
                ' seconds.
                If result <> DialogResult.Yes Then
                    Return
                Else
                    new_liveTime = "END-GAME"
                End If
            End If
        End If


        ' The new text is converted to seconds so that a change is detected even when the text
        ' stays the same. The stored seconds are written before the text, so they already hold the
        ' new value when txtLiveTime changes.
        Dim newGameTimeTime = IcehockeyHelper.ConvertMMSS_String_ToGameTime(new_liveTime, Session.Current.Data.Gamereport.gamedata, getHighestGametimeValue)

        If new_liveTime <> old_livetime Or current_gametimeTime.Seconds <> newGameTimeTime.Seconds Then
            Session.Current.Settings.SETT_LAST_LIVETIME_SEK = newGameTimeTime.Seconds
            txtLiveTime.Text = new_liveTime
        End If
    End Sub

    Private Sub HandlePeriodHasStarted(sender As Object, e As ui.StopwatchTimingController.PeriodHasStartedArgs)
        ' A period start reported by the stopwatch controller sets the real time from the game
        ' time carried in the event.
        SetRealTime(e.Gametime)
    End Sub


	Private showPlusMinus As Boolean = True
	Dim ALLOW_LIVETIME_REDUCTION As Boolean = False


End Class
