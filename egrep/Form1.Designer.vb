Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RecalculateDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddline = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CalculateTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReCalcMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForErrorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResortgoalsAndPenaltiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintGameReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowEmptyHTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportGameReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportQuickGameReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickSavePreGameUploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportGameReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewGameReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EasAccessFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.GameSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickLineupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTCFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreGameTCFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InGameTCFGamesheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHideNonParticipatingPlayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplementaryReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShootoutFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShootoutFilledoutFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShootoutEmptyFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportPlayerRosterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPlayerRosterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeamAToServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeamAToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeamBToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeamBToServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeamBToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportAlternativeJerseysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearJerseyNumbersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TauscheTrikonummernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HEIMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GASTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpielOffizielleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameReportDownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameReportUploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.LastMinuteRosterUpdateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrossLeaguePlayerRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.NoServerSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowGameAccessCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToClockSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectFromClockSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseClockSystemAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToClockSystemToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenaltyWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassicInputoneTeamOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiteamInputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoPenaltyWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitAssistentenVerwendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoAddGoalkeepersInPlusminusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowPlusMinus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClockIsUpcountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintEmptyGameSummaryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowShortPenaltyColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowAgeOnOfficialLineupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseQuickSaveOnCTRLF4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualTimingWithCTRLDoubleclickToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAdditionalPlayerInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoSaveEach60SecondsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsDateiÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AufwärmphasevorDemSpielToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KurzVorSpielbeginnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Beginn1HälfteDrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beginn2HälfteDrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beginn3DrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beginn4ViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeginnOvertimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeginnPenaltyschießenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Ende1HälfteDrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ende2HälfteDrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ende3DrittelViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ende4ViertelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeOvertimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeDesSpielsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AusserordentlicheUnterbrechungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabBottom = New System.Windows.Forms.TabControl()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.gspGameSummary = New e_grep.ui.Controls.Summary.GameSummaryPanel()
        Me.tabGameOfficials = New System.Windows.Forms.TabPage()
        Me.GameOfficialArea = New e_grep.ui.GameOfficialTable()
        Me.tabComments = New System.Windows.Forms.TabPage()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.pRealTimes = New System.Windows.Forms.Panel()
        Me.cbxIIHFRegulation = New System.Windows.Forms.CheckBox()
        Me.cbxRefereeNotes = New System.Windows.Forms.CheckBox()
        Me.txtEGWS = New System.Windows.Forms.TextBox()
        Me.txtBGWS = New System.Windows.Forms.TextBox()
        Me.txtGameHasStarted = New System.Windows.Forms.TextBox()
        Me.txtGameHasEnded = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEOT = New System.Windows.Forms.TextBox()
        Me.txtBOT = New System.Windows.Forms.TextBox()
        Me.txtB1 = New System.Windows.Forms.TextBox()
        Me.txtE1 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtE3 = New System.Windows.Forms.TextBox()
        Me.txtB3 = New System.Windows.Forms.TextBox()
        Me.txtB2 = New System.Windows.Forms.TextBox()
        Me.txtE2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabGameWinningShots = New System.Windows.Forms.TabPage()
        Me.btnShowEmptyShootoutForm = New System.Windows.Forms.Button()
        Me.btnShowFilledShootoutForm = New System.Windows.Forms.Button()
        Me.btnAutoWriteDeceisiveGwsShot = New System.Windows.Forms.Button()
        Me.lblFaceoffsOK = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSoGOK = New System.Windows.Forms.Label()
        Me.lblFaceoffsWLAway = New System.Windows.Forms.Label()
        Me.lblFaceoffsWLHome = New System.Windows.Forms.Label()
        Me.lbl40a = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblSoGIndividual = New System.Windows.Forms.Label()
        Me.lblSoGSummary = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.dgvGWS2 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabPage3Stars = New System.Windows.Forms.TabPage()
        Me.dgvThreeStars = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabTimingBeacon = New System.Windows.Forms.TabPage()
        Me.chkAutoInsertBeaconTime = New System.Windows.Forms.CheckBox()
        Me.lisLog = New System.Windows.Forms.ListBox()
        Me.gboxWSstats = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.proMessage = New System.Windows.Forms.ProgressBar()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMyName = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lstUsers = New System.Windows.Forms.ListBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.nudPort = New System.Windows.Forms.NumericUpDown()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.tabFarben = New System.Windows.Forms.TabPage()
        Me.TeamColorChooser1 = New egreplibUI.TeamColorChooser()
        Me.tabStats = New System.Windows.Forms.TabPage()
        Me.btnReloadStats = New System.Windows.Forms.Button()
        Me.dgvStats = New System.Windows.Forms.DataGridView()
        Me.column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabErrorCheckLog = New System.Windows.Forms.TabPage()
        Me.lisErrorCheckLog = New System.Windows.Forms.ListBox()
        Me.lblErrorCheckText = New System.Windows.Forms.Label()
        Me.lblErrorCheckPicture = New System.Windows.Forms.Label()
        Me.pIIHF = New System.Windows.Forms.Panel()
        Me.splcTeams = New System.Windows.Forms.SplitContainer()
        Me.pnlTeamA = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvTeamA = New e_grep.ui.Controls.Roster.TeamRosterDatagridView()
        Me.pnlTeamAHeader = New System.Windows.Forms.Panel()
        Me.theadTeamA = New e_grep.ui.Controls.TeamHeader()
        Me.pnlTeamB = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.dgvTeamB = New e_grep.ui.Controls.Roster.TeamRosterDatagridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbOffenceB = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlTeamBHeader = New System.Windows.Forms.Panel()
        Me.theadTeamB = New e_grep.ui.Controls.TeamHeader()
        Me.pBottomDock = New System.Windows.Forms.Panel()
        Me.btnSaveGGRS = New System.Windows.Forms.Button()
        Me.btnCancelGGRS = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtGRmin = New System.Windows.Forms.TextBox()
        Me.chkShowBlank = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lisGRformat = New System.Windows.Forms.ListBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.panGameSettings = New System.Windows.Forms.Panel()
        Me.tabRight = New System.Windows.Forms.TabControl()
        Me.tabGameInfo = New System.Windows.Forms.TabPage()
        Me.mcalGameDate = New System.Windows.Forms.MonthCalendar()
        Me.txtVeranstalter = New System.Windows.Forms.TextBox()
        Me.lblVeranstalter = New System.Windows.Forms.Label()
        Me.txtAlterklasse = New System.Windows.Forms.TextBox()
        Me.lblAlterklasse = New System.Windows.Forms.Label()
        Me.gboxGameAccessCode = New System.Windows.Forms.GroupBox()
        Me.lblGameAccessCode = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblTeamBShort = New System.Windows.Forms.Label()
        Me.lblTeamAShort = New System.Windows.Forms.Label()
        Me.chkDirectImport = New System.Windows.Forms.CheckBox()
        Me.numPeriod = New System.Windows.Forms.NumericUpDown()
        Me.txtClock = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmGKrecordsAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGameSpectators = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGameDate = New System.Windows.Forms.TextBox()
        Me.txtGameStart = New System.Windows.Forms.TextBox()
        Me.txtGameNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEventName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVenueName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabTiming = New System.Windows.Forms.TabPage()
        Me.lblDoubleClickInfo = New System.Windows.Forms.Label()
        Me.lblManualTimingHeader = New System.Windows.Forms.Label()
        Me.StopwatchTimingController1 = New e_grep.ui.StopwatchTimingController()
        Me.tabDataBoard = New System.Windows.Forms.TabPage()
        Me.gboxBeaconConnection = New System.Windows.Forms.GroupBox()
        Me.pTopTimeOnIce = New System.Windows.Forms.Panel()
        Me.lblToiHomeHeader = New System.Windows.Forms.Label()
        Me.txtBeaconTime = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblToiAwayHeader = New System.Windows.Forms.Label()
        Me.txtBeaconPeriod = New System.Windows.Forms.TextBox()
        Me.txtAbsoluteTime = New System.Windows.Forms.TextBox()
        Me.lblToiAway = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblToiHome = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.tsslPPC = New System.Windows.Forms.Label()
        Me.lblDBgast = New System.Windows.Forms.TextBox()
        Me.lblDBHeim = New System.Windows.Forms.TextBox()
        Me.lblPenGast2 = New System.Windows.Forms.Label()
        Me.lblPenGast1 = New System.Windows.Forms.Label()
        Me.lblPenHeim2 = New System.Windows.Forms.Label()
        Me.lblPenHeim1 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.txtNewPen = New System.Windows.Forms.TextBox()
        Me.lblDBperiod = New System.Windows.Forms.Label()
        Me.lblDBmmss = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnStartStop = New System.Windows.Forms.Button()
        Me.lblLastUpdate = New System.Windows.Forms.Label()
        Me.txtLiveTime = New System.Windows.Forms.TextBox()
        Me.lblLiveTime = New System.Windows.Forms.Label()
        Me.UpdateController1 = New Kjs.AppLife.Update.Controller.UpdateController(Me.components)
        Me.timTimer = New System.Windows.Forms.Timer(Me.components)
        Me.timerInfo = New System.Windows.Forms.Timer(Me.components)
        Me.panTop = New System.Windows.Forms.Panel()
        Me.pTopTimebar = New System.Windows.Forms.Panel()
        Me.TimelineBar = New e_grep.ui.Controls.Timeline.Timeline()
        Me.pTopOnline = New System.Windows.Forms.Panel()
        Me.StatusIndicator1 = New egreplibUI.StatusIndicator()
        Me.pScore = New System.Windows.Forms.Panel()
        Me.lblCurrentScore = New System.Windows.Forms.Label()
        Me.lblScoreText = New System.Windows.Forms.Label()
        Me.pTopLivetime = New System.Windows.Forms.Panel()
        Me.lblUploadInfo = New System.Windows.Forms.Label()
        Me.btnLiveTimePlusOne = New System.Windows.Forms.Button()
        Me.wskClient = New Winsock_Orcas.Winsock()
        Me.dgvGoPeA = New e_grep.GoalPenaltyDatagridView()
        Me.dgvGoPeB = New e_grep.GoalPenaltyDatagridView()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.mnuMainMenu.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.tabBottom.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        Me.tabGameOfficials.SuspendLayout()
        Me.tabComments.SuspendLayout()
        Me.pRealTimes.SuspendLayout()
        Me.tabGameWinningShots.SuspendLayout()
        CType(Me.dgvGWS2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage3Stars.SuspendLayout()
        CType(Me.dgvThreeStars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTimingBeacon.SuspendLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFarben.SuspendLayout()
        Me.tabStats.SuspendLayout()
        CType(Me.dgvStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabErrorCheckLog.SuspendLayout()
        Me.pIIHF.SuspendLayout()
        CType(Me.splcTeams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splcTeams.Panel1.SuspendLayout()
        Me.splcTeams.Panel2.SuspendLayout()
        Me.splcTeams.SuspendLayout()
        Me.pnlTeamA.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvTeamA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTeamAHeader.SuspendLayout()
        Me.pnlTeamB.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.dgvTeamB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTeamBHeader.SuspendLayout()
        Me.pBottomDock.SuspendLayout()
        Me.panGameSettings.SuspendLayout()
        Me.tabRight.SuspendLayout()
        Me.tabGameInfo.SuspendLayout()
        Me.gboxGameAccessCode.SuspendLayout()
        CType(Me.numPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.tabTiming.SuspendLayout()
        Me.tabDataBoard.SuspendLayout()
        Me.gboxBeaconConnection.SuspendLayout()
        Me.pTopTimeOnIce.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.panTop.SuspendLayout()
        Me.pTopTimebar.SuspendLayout()
        Me.pTopOnline.SuspendLayout()
        Me.pScore.SuspendLayout()
        Me.pTopLivetime.SuspendLayout()
        CType(Me.dgvGoPeA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGoPeB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecalculateDataToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(226, 26)
        '
        'RecalculateDataToolStripMenuItem
        '
        Me.RecalculateDataToolStripMenuItem.Image = CType(resources.GetObject("RecalculateDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RecalculateDataToolStripMenuItem.Name = "RecalculateDataToolStripMenuItem"
        Me.RecalculateDataToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.RecalculateDataToolStripMenuItem.Text = "Re-calculate game summary"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddline})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 26)
        '
        'tsmAddline
        '
        Me.tsmAddline.Image = CType(resources.GetObject("tsmAddline.Image"), System.Drawing.Image)
        Me.tsmAddline.Name = "tsmAddline"
        Me.tsmAddline.Size = New System.Drawing.Size(143, 22)
        Me.tsmAddline.Text = "Add new line"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculateTotalToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(176, 26)
        '
        'CalculateTotalToolStripMenuItem
        '
        Me.CalculateTotalToolStripMenuItem.Image = CType(resources.GetObject("CalculateTotalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculateTotalToolStripMenuItem.Name = "CalculateTotalToolStripMenuItem"
        Me.CalculateTotalToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.CalculateTotalToolStripMenuItem.Text = "Calculate GK saves "
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.BackColor = System.Drawing.SystemColors.Control
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.TeamsToolStripMenuItem, Me.OnlineToolStripMenuItem, Me.QuickSettingsToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.mnuMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mnuMainMenu.Name = "mnuMainMenu"
        Me.mnuMainMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuMainMenu.Size = New System.Drawing.Size(1868, 24)
        Me.mnuMainMenu.TabIndex = 11
        Me.mnuMainMenu.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReCalcMenuItem, Me.CheckForErrorsToolStripMenuItem, Me.ResortgoalsAndPenaltiesToolStripMenuItem, Me.PrintGameReportToolStripMenuItem, Me.ShowEmptyHTMLToolStripMenuItem, Me.ToolStripSeparator2, Me.ImportGameReportToolStripMenuItem, Me.ExportQuickGameReportToolStripMenuItem, Me.QuickSavePreGameUploadToolStripMenuItem, Me.ExportGameReportToolStripMenuItem, Me.ToolStripSeparator15, Me.NewGameReportToolStripMenuItem, Me.EasAccessFormToolStripMenuItem, Me.ToolStripSeparator3, Me.GameSettingsToolStripMenuItem, Me.EndProgramToolStripMenuItem, Me.TestToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.FileToolStripMenuItem.Text = "e-grep"
        '
        'ReCalcMenuItem
        '
        Me.ReCalcMenuItem.Image = My.Resources.Icons.Gears
        Me.ReCalcMenuItem.Name = "ReCalcMenuItem"
        Me.ReCalcMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ReCalcMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ReCalcMenuItem.Text = "Re-calculate data"
        '
        'CheckForErrorsToolStripMenuItem
        '
        Me.CheckForErrorsToolStripMenuItem.Image = My.Resources.Icons.Ok
        Me.CheckForErrorsToolStripMenuItem.Name = "CheckForErrorsToolStripMenuItem"
        Me.CheckForErrorsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.CheckForErrorsToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.CheckForErrorsToolStripMenuItem.Text = "Check for errors"
        '
        'ResortgoalsAndPenaltiesToolStripMenuItem
        '
        Me.ResortgoalsAndPenaltiesToolStripMenuItem.Image = My.Resources.Icons.Refresh
        Me.ResortgoalsAndPenaltiesToolStripMenuItem.Name = "ResortgoalsAndPenaltiesToolStripMenuItem"
        Me.ResortgoalsAndPenaltiesToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.ResortgoalsAndPenaltiesToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ResortgoalsAndPenaltiesToolStripMenuItem.Text = "Re-sort goals and penalties"
        '
        'PrintGameReportToolStripMenuItem
        '
        Me.PrintGameReportToolStripMenuItem.Image = My.Resources.Icons.Printer
        Me.PrintGameReportToolStripMenuItem.Name = "PrintGameReportToolStripMenuItem"
        Me.PrintGameReportToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.PrintGameReportToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.PrintGameReportToolStripMenuItem.Text = "Print view"
        '
        'ShowEmptyHTMLToolStripMenuItem
        '
        Me.ShowEmptyHTMLToolStripMenuItem.Image = My.Resources.Icons.Document
        Me.ShowEmptyHTMLToolStripMenuItem.Name = "ShowEmptyHTMLToolStripMenuItem"
        Me.ShowEmptyHTMLToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.ShowEmptyHTMLToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ShowEmptyHTMLToolStripMenuItem.Text = "Empty form print view"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(363, 6)
        '
        'ImportGameReportToolStripMenuItem
        '
        Me.ImportGameReportToolStripMenuItem.Image = My.Resources.Icons.Folder
        Me.ImportGameReportToolStripMenuItem.Name = "ImportGameReportToolStripMenuItem"
        Me.ImportGameReportToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ImportGameReportToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ImportGameReportToolStripMenuItem.Text = "Load"
        '
        'ExportQuickGameReportToolStripMenuItem
        '
        Me.ExportQuickGameReportToolStripMenuItem.Image = My.Resources.Icons.Player_Play
        Me.ExportQuickGameReportToolStripMenuItem.Name = "ExportQuickGameReportToolStripMenuItem"
        Me.ExportQuickGameReportToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ExportQuickGameReportToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ExportQuickGameReportToolStripMenuItem.Text = "Quick Save + LiveScore Upload"
        '
        'QuickSavePreGameUploadToolStripMenuItem
        '
        Me.QuickSavePreGameUploadToolStripMenuItem.Image = My.Resources.Icons.Player_Pause
        Me.QuickSavePreGameUploadToolStripMenuItem.Name = "QuickSavePreGameUploadToolStripMenuItem"
        Me.QuickSavePreGameUploadToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.QuickSavePreGameUploadToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.QuickSavePreGameUploadToolStripMenuItem.Text = "Quick Save + PreGame Upload"
        '
        'ExportGameReportToolStripMenuItem
        '
        Me.ExportGameReportToolStripMenuItem.Image = My.Resources.Icons.Save
        Me.ExportGameReportToolStripMenuItem.Name = "ExportGameReportToolStripMenuItem"
        Me.ExportGameReportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExportGameReportToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ExportGameReportToolStripMenuItem.Text = "Save"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(363, 6)
        '
        'NewGameReportToolStripMenuItem
        '
        Me.NewGameReportToolStripMenuItem.Image = My.Resources.Icons.Trash
        Me.NewGameReportToolStripMenuItem.Name = "NewGameReportToolStripMenuItem"
        Me.NewGameReportToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.NewGameReportToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.NewGameReportToolStripMenuItem.Text = "Clear game report"
        '
        'EasAccessFormToolStripMenuItem
        '
        Me.EasAccessFormToolStripMenuItem.Image = My.Resources.Icons.Wizard
        Me.EasAccessFormToolStripMenuItem.Name = "EasAccessFormToolStripMenuItem"
        Me.EasAccessFormToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.EasAccessFormToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.EasAccessFormToolStripMenuItem.Text = "Easy Access Form"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(363, 6)
        '
        'GameSettingsToolStripMenuItem
        '
        Me.GameSettingsToolStripMenuItem.Name = "GameSettingsToolStripMenuItem"
        Me.GameSettingsToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.GameSettingsToolStripMenuItem.Text = "Settings"
        Me.GameSettingsToolStripMenuItem.Visible = False
        '
        'EndProgramToolStripMenuItem
        '
        Me.EndProgramToolStripMenuItem.Image = My.Resources.Icons.Standby
        Me.EndProgramToolStripMenuItem.Name = "EndProgramToolStripMenuItem"
        Me.EndProgramToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.EndProgramToolStripMenuItem.Text = "End program"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TestToolStripMenuItem.Text = "Test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'TeamsToolStripMenuItem
        '
        Me.TeamsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickLineupToolStripMenuItem, Me.ShowTCFToolStripMenuItem, Me.mnuHideNonParticipatingPlayers, Me.SupplementaryReportsToolStripMenuItem, Me.ShootoutFormToolStripMenuItem, Me.ToolStripSeparator12, Me.ImportPlayerRosterToolStripMenuItem, Me.ExportPlayerRosterToolStripMenuItem, Me.ImportAlternativeJerseysToolStripMenuItem, Me.ClearJerseyNumbersToolStripMenuItem, Me.TauscheTrikonummernToolStripMenuItem, Me.SpielOffizielleToolStripMenuItem})
        Me.TeamsToolStripMenuItem.Name = "TeamsToolStripMenuItem"
        Me.TeamsToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.TeamsToolStripMenuItem.Text = "Teams"
        '
        'QuickLineupToolStripMenuItem
        '
        Me.QuickLineupToolStripMenuItem.Image = My.Resources.Icons.Man
        Me.QuickLineupToolStripMenuItem.Name = "QuickLineupToolStripMenuItem"
        Me.QuickLineupToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.QuickLineupToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.QuickLineupToolStripMenuItem.Text = "Quick lineup"
        '
        'ShowTCFToolStripMenuItem
        '
        Me.ShowTCFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreGameTCFToolStripMenuItem, Me.InGameTCFGamesheetToolStripMenuItem})
        Me.ShowTCFToolStripMenuItem.Image = My.Resources.Icons.Clipboard_Copy
        Me.ShowTCFToolStripMenuItem.Name = "ShowTCFToolStripMenuItem"
        Me.ShowTCFToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ShowTCFToolStripMenuItem.Text = "Team Formulare"
        '
        'PreGameTCFToolStripMenuItem
        '
        Me.PreGameTCFToolStripMenuItem.Image = My.Resources.Icons.Document_Graph
        Me.PreGameTCFToolStripMenuItem.Name = "PreGameTCFToolStripMenuItem"
        Me.PreGameTCFToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.PreGameTCFToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.PreGameTCFToolStripMenuItem.Text = "Pre-game Formular"
        '
        'InGameTCFGamesheetToolStripMenuItem
        '
        Me.InGameTCFGamesheetToolStripMenuItem.Image = My.Resources.Icons.Document_Text
        Me.InGameTCFGamesheetToolStripMenuItem.Name = "InGameTCFGamesheetToolStripMenuItem"
        Me.InGameTCFGamesheetToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.InGameTCFGamesheetToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.InGameTCFGamesheetToolStripMenuItem.Text = "In-game Formular"
        '
        'mnuHideNonParticipatingPlayers
        '
        Me.mnuHideNonParticipatingPlayers.CheckOnClick = True
        Me.mnuHideNonParticipatingPlayers.Name = "mnuHideNonParticipatingPlayers"
        Me.mnuHideNonParticipatingPlayers.Size = New System.Drawing.Size(242, 22)
        Me.mnuHideNonParticipatingPlayers.Text = "Hide non participating players"
        '
        'SupplementaryReportsToolStripMenuItem
        '
        Me.SupplementaryReportsToolStripMenuItem.Image = My.Resources.Icons.Document_Spreadsheet
        Me.SupplementaryReportsToolStripMenuItem.Name = "SupplementaryReportsToolStripMenuItem"
        Me.SupplementaryReportsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.SupplementaryReportsToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.SupplementaryReportsToolStripMenuItem.Text = "Supplementary reports"
        '
        'ShootoutFormToolStripMenuItem
        '
        Me.ShootoutFormToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShootoutFilledoutFormToolStripMenuItem, Me.ShootoutEmptyFormToolStripMenuItem})
        Me.ShootoutFormToolStripMenuItem.Name = "ShootoutFormToolStripMenuItem"
        Me.ShootoutFormToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ShootoutFormToolStripMenuItem.Text = "Shootout form"
        '
        'ShootoutFilledoutFormToolStripMenuItem
        '
        Me.ShootoutFilledoutFormToolStripMenuItem.Image = My.Resources.Icons.Document_Text
        Me.ShootoutFilledoutFormToolStripMenuItem.Name = "ShootoutFilledoutFormToolStripMenuItem"
        Me.ShootoutFilledoutFormToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.ShootoutFilledoutFormToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.ShootoutFilledoutFormToolStripMenuItem.Text = "filled-out form"
        '
        'ShootoutEmptyFormToolStripMenuItem
        '
        Me.ShootoutEmptyFormToolStripMenuItem.Image = My.Resources.Icons.Document
        Me.ShootoutEmptyFormToolStripMenuItem.Name = "ShootoutEmptyFormToolStripMenuItem"
        Me.ShootoutEmptyFormToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F8), System.Windows.Forms.Keys)
        Me.ShootoutEmptyFormToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.ShootoutEmptyFormToolStripMenuItem.Text = "empty form"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(239, 6)
        '
        'ImportPlayerRosterToolStripMenuItem
        '
        Me.ImportPlayerRosterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TeamAToolStripMenuItem, Me.TeamBToolStripMenuItem})
        Me.ImportPlayerRosterToolStripMenuItem.Image = My.Resources.Icons.Arrow_Previous
        Me.ImportPlayerRosterToolStripMenuItem.Name = "ImportPlayerRosterToolStripMenuItem"
        Me.ImportPlayerRosterToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ImportPlayerRosterToolStripMenuItem.Text = "Import Player Roster"
        '
        'TeamAToolStripMenuItem
        '
        Me.TeamAToolStripMenuItem.Name = "TeamAToolStripMenuItem"
        Me.TeamAToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.TeamAToolStripMenuItem.Text = "Team A"
        '
        'TeamBToolStripMenuItem
        '
        Me.TeamBToolStripMenuItem.Name = "TeamBToolStripMenuItem"
        Me.TeamBToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.TeamBToolStripMenuItem.Text = "Team B"
        '
        'ExportPlayerRosterToolStripMenuItem
        '
        Me.ExportPlayerRosterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TeamAToolStripMenuItem1, Me.TeamBToolStripMenuItem1})
        Me.ExportPlayerRosterToolStripMenuItem.Image = My.Resources.Icons.Arrow_Next
        Me.ExportPlayerRosterToolStripMenuItem.Name = "ExportPlayerRosterToolStripMenuItem"
        Me.ExportPlayerRosterToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ExportPlayerRosterToolStripMenuItem.Text = "ExportPlayerRoster"
        '
        'TeamAToolStripMenuItem1
        '
        Me.TeamAToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTeamAToServer, Me.mnuTeamAToFile})
        Me.TeamAToolStripMenuItem1.Name = "TeamAToolStripMenuItem1"
        Me.TeamAToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.TeamAToolStripMenuItem1.Text = "Team A"
        '
        'mnuTeamAToServer
        '
        Me.mnuTeamAToServer.Image = CType(resources.GetObject("mnuTeamAToServer.Image"), System.Drawing.Image)
        Me.mnuTeamAToServer.Name = "mnuTeamAToServer"
        Me.mnuTeamAToServer.Size = New System.Drawing.Size(228, 22)
        Me.mnuTeamAToServer.Text = "Am Internet-Server speichern"
        '
        'mnuTeamAToFile
        '
        Me.mnuTeamAToFile.Image = CType(resources.GetObject("mnuTeamAToFile.Image"), System.Drawing.Image)
        Me.mnuTeamAToFile.Name = "mnuTeamAToFile"
        Me.mnuTeamAToFile.Size = New System.Drawing.Size(228, 22)
        Me.mnuTeamAToFile.Text = "Lokal speichern"
        '
        'TeamBToolStripMenuItem1
        '
        Me.TeamBToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTeamBToServer, Me.mnuTeamBToFile})
        Me.TeamBToolStripMenuItem1.Name = "TeamBToolStripMenuItem1"
        Me.TeamBToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.TeamBToolStripMenuItem1.Text = "Team B"
        '
        'mnuTeamBToServer
        '
        Me.mnuTeamBToServer.Image = CType(resources.GetObject("mnuTeamBToServer.Image"), System.Drawing.Image)
        Me.mnuTeamBToServer.Name = "mnuTeamBToServer"
        Me.mnuTeamBToServer.Size = New System.Drawing.Size(228, 22)
        Me.mnuTeamBToServer.Text = "Am Internet-Server speichern"
        '
        'mnuTeamBToFile
        '
        Me.mnuTeamBToFile.Image = CType(resources.GetObject("mnuTeamBToFile.Image"), System.Drawing.Image)
        Me.mnuTeamBToFile.Name = "mnuTeamBToFile"
        Me.mnuTeamBToFile.Size = New System.Drawing.Size(228, 22)
        Me.mnuTeamBToFile.Text = "Lokal speichern"
        '
        'ImportAlternativeJerseysToolStripMenuItem
        '
        Me.ImportAlternativeJerseysToolStripMenuItem.Image = My.Resources.Icons.Char___Colon
        Me.ImportAlternativeJerseysToolStripMenuItem.Name = "ImportAlternativeJerseysToolStripMenuItem"
        Me.ImportAlternativeJerseysToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ImportAlternativeJerseysToolStripMenuItem.Text = "Import 2nd jersey numbers"
        Me.ImportAlternativeJerseysToolStripMenuItem.Visible = False
        '
        'ClearJerseyNumbersToolStripMenuItem
        '
        Me.ClearJerseyNumbersToolStripMenuItem.Image = My.Resources.Icons.Cancel
        Me.ClearJerseyNumbersToolStripMenuItem.Name = "ClearJerseyNumbersToolStripMenuItem"
        Me.ClearJerseyNumbersToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.ClearJerseyNumbersToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ClearJerseyNumbersToolStripMenuItem.Text = "Clear jersey numbers"
        '
        'TauscheTrikonummernToolStripMenuItem
        '
        Me.TauscheTrikonummernToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HEIMToolStripMenuItem, Me.GASTToolStripMenuItem})
        Me.TauscheTrikonummernToolStripMenuItem.Name = "TauscheTrikonummernToolStripMenuItem"
        Me.TauscheTrikonummernToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.TauscheTrikonummernToolStripMenuItem.Text = "Tausche Trikotnummern"
        Me.TauscheTrikonummernToolStripMenuItem.Visible = False
        '
        'HEIMToolStripMenuItem
        '
        Me.HEIMToolStripMenuItem.Name = "HEIMToolStripMenuItem"
        Me.HEIMToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.HEIMToolStripMenuItem.Text = "HEIM"
        '
        'GASTToolStripMenuItem
        '
        Me.GASTToolStripMenuItem.Name = "GASTToolStripMenuItem"
        Me.GASTToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.GASTToolStripMenuItem.Text = "GAST"
        '
        'SpielOffizielleToolStripMenuItem
        '
        Me.SpielOffizielleToolStripMenuItem.Image = My.Resources.Icons.Users
        Me.SpielOffizielleToolStripMenuItem.Name = "SpielOffizielleToolStripMenuItem"
        Me.SpielOffizielleToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.SpielOffizielleToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.SpielOffizielleToolStripMenuItem.Text = "Spiel-Offizielle"
        '
        'OnlineToolStripMenuItem
        '
        Me.OnlineToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameReportDownloadToolStripMenuItem, Me.GameReportUploadToolStripMenuItem, Me.ToolStripSeparator6, Me.LastMinuteRosterUpdateToolStripMenuItem1, Me.CrossLeaguePlayerRequestToolStripMenuItem, Me.ToolStripSeparator14, Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem, Me.ToolStripSeparator13, Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem, Me.ToolStripSeparator7, Me.NoServerSelectedToolStripMenuItem, Me.ShowGameAccessCodeToolStripMenuItem, Me.ConnectToClockSystemToolStripMenuItem, Me.DisconnectFromClockSystemToolStripMenuItem, Me.UseClockSystemAsDefaultToolStripMenuItem, Me.ConnectToClockSystemToolStripMenuItem1})
        Me.OnlineToolStripMenuItem.Name = "OnlineToolStripMenuItem"
        Me.OnlineToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.OnlineToolStripMenuItem.Text = "Online"
        '
        'GameReportDownloadToolStripMenuItem
        '
        Me.GameReportDownloadToolStripMenuItem.Image = My.Resources.Icons.Download
        Me.GameReportDownloadToolStripMenuItem.Name = "GameReportDownloadToolStripMenuItem"
        Me.GameReportDownloadToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.GameReportDownloadToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.GameReportDownloadToolStripMenuItem.Text = "Game report download"
        '
        'GameReportUploadToolStripMenuItem
        '
        Me.GameReportUploadToolStripMenuItem.Image = My.Resources.Icons.Upload
        Me.GameReportUploadToolStripMenuItem.Name = "GameReportUploadToolStripMenuItem"
        Me.GameReportUploadToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.GameReportUploadToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.GameReportUploadToolStripMenuItem.Text = "Game report upload"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(290, 6)
        '
        'LastMinuteRosterUpdateToolStripMenuItem1
        '
        Me.LastMinuteRosterUpdateToolStripMenuItem1.Image = My.Resources.Icons.Time
        Me.LastMinuteRosterUpdateToolStripMenuItem1.Name = "LastMinuteRosterUpdateToolStripMenuItem1"
        Me.LastMinuteRosterUpdateToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LastMinuteRosterUpdateToolStripMenuItem1.Size = New System.Drawing.Size(293, 22)
        Me.LastMinuteRosterUpdateToolStripMenuItem1.Text = "Last Minute Roster Update"
        '
        'CrossLeaguePlayerRequestToolStripMenuItem
        '
        Me.CrossLeaguePlayerRequestToolStripMenuItem.Image = My.Resources.Icons.Back_Top
        Me.CrossLeaguePlayerRequestToolStripMenuItem.Name = "CrossLeaguePlayerRequestToolStripMenuItem"
        Me.CrossLeaguePlayerRequestToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.CrossLeaguePlayerRequestToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.CrossLeaguePlayerRequestToolStripMenuItem.Text = "Cross league player request"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(290, 6)
        '
        'ReadSoGAndFaceoffsFromEGAToolStripMenuItem
        '
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Image = My.Resources.Icons.Link
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Name = "ReadSoGAndFaceoffsFromEGAToolStripMenuItem"
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Text = "Read SoG and Faceoffs from crew"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(290, 6)
        '
        'ReadSoGAndFaceoffsFromInternetToolStripMenuItem
        '
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.Checked = True
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.CheckOnClick = True
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.Name = "ReadSoGAndFaceoffsFromInternetToolStripMenuItem"
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ReadSoGAndFaceoffsFromInternetToolStripMenuItem.Text = "Read SoG and Faceoffs from Internet"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(290, 6)
        '
        'NoServerSelectedToolStripMenuItem
        '
        Me.NoServerSelectedToolStripMenuItem.Enabled = False
        Me.NoServerSelectedToolStripMenuItem.Name = "NoServerSelectedToolStripMenuItem"
        Me.NoServerSelectedToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.NoServerSelectedToolStripMenuItem.Text = "[no server selected]"
        Me.NoServerSelectedToolStripMenuItem.Visible = False
        '
        'ShowGameAccessCodeToolStripMenuItem
        '
        Me.ShowGameAccessCodeToolStripMenuItem.Image = My.Resources.Icons.Char___Number
        Me.ShowGameAccessCodeToolStripMenuItem.Name = "ShowGameAccessCodeToolStripMenuItem"
        Me.ShowGameAccessCodeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.ShowGameAccessCodeToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ShowGameAccessCodeToolStripMenuItem.Text = "Show Game Access Code"
        '
        'ConnectToClockSystemToolStripMenuItem
        '
        Me.ConnectToClockSystemToolStripMenuItem.Image = My.Resources.Icons.Clock
        Me.ConnectToClockSystemToolStripMenuItem.Name = "ConnectToClockSystemToolStripMenuItem"
        Me.ConnectToClockSystemToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ConnectToClockSystemToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ConnectToClockSystemToolStripMenuItem.Text = "Connect to clock system"
        '
        'DisconnectFromClockSystemToolStripMenuItem
        '
        Me.DisconnectFromClockSystemToolStripMenuItem.Image = My.Resources.Icons.Cancel
        Me.DisconnectFromClockSystemToolStripMenuItem.Name = "DisconnectFromClockSystemToolStripMenuItem"
        Me.DisconnectFromClockSystemToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.DisconnectFromClockSystemToolStripMenuItem.Text = "Disconnect from clock system"
        '
        'UseClockSystemAsDefaultToolStripMenuItem
        '
        Me.UseClockSystemAsDefaultToolStripMenuItem.Image = CType(resources.GetObject("UseClockSystemAsDefaultToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UseClockSystemAsDefaultToolStripMenuItem.Name = "UseClockSystemAsDefaultToolStripMenuItem"
        Me.UseClockSystemAsDefaultToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.UseClockSystemAsDefaultToolStripMenuItem.Text = "Use clock system as default time value"
        '
        'ConnectToClockSystemToolStripMenuItem1
        '
        Me.ConnectToClockSystemToolStripMenuItem1.Name = "ConnectToClockSystemToolStripMenuItem1"
        Me.ConnectToClockSystemToolStripMenuItem1.Size = New System.Drawing.Size(293, 22)
        Me.ConnectToClockSystemToolStripMenuItem1.Text = "Connect to clock system (variant B)"
        Me.ConnectToClockSystemToolStripMenuItem1.Visible = False
        '
        'QuickSettingsToolStripMenuItem
        '
        Me.QuickSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenaltyWizardToolStripMenuItem, Me.ZeitAssistentenVerwendenToolStripMenuItem, Me.AutoAddGoalkeepersInPlusminusToolStripMenuItem, Me.mnuShowPlusMinus, Me.ToolStripSeparator10, Me.ClockIsUpcountToolStripMenuItem, Me.PrintEmptyGameSummaryMenuItem, Me.ShowShortPenaltyColumnsToolStripMenuItem, Me.mnuShowAgeOnOfficialLineupToolStripMenuItem, Me.UseQuickSaveOnCTRLF4ToolStripMenuItem, Me.ManualTimingWithCTRLDoubleclickToolStripMenuItem, Me.ShowAdditionalPlayerInfoToolStripMenuItem, Me.AutoSaveEach60SecondsToolStripMenuItem, Me.ToolStripSeparator11, Me.SettingsDateiÄndernToolStripMenuItem})
        Me.QuickSettingsToolStripMenuItem.Name = "QuickSettingsToolStripMenuItem"
        Me.QuickSettingsToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.QuickSettingsToolStripMenuItem.Text = "Quick Settings"
        '
        'PenaltyWizardToolStripMenuItem
        '
        Me.PenaltyWizardToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClassicInputoneTeamOnlyToolStripMenuItem, Me.MultiteamInputToolStripMenuItem, Me.NoPenaltyWizardToolStripMenuItem})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
