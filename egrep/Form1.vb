Imports complement.sync
Imports complement.sync.StoresRPC
Imports e_grep.GoalActionTypes
Imports e_grep.ui.goalevent
Imports e_grep.ui.Dialogs
Imports e_grep.Scripts
Imports e_grep.Tests.DataAccess
Imports eventstate = e_grep.ui.goalevent.GoalEventState.Status
Imports TeamHeader = e_grep.ui.Controls.TeamHeader
Imports System.Threading.Thread
Imports complement.sync.ClientProtocolV2
Imports complement.sync.couch
Imports egrep.Netcommand
Imports egreplib
Imports egreplibUI
Imports egreplibUI.JerseyColorControl
Imports Microsoft.VisualBasic.DateInterval
Imports e_grep.ui.Controls.Roster
Imports LOS6Connector
Imports LitJson
Imports e_grep.ui
Imports GoaliePosition = e_grep.GameEvent.Data.GoaliePosition
Imports IHDbLibrary
Imports e_grep.ui.PlayerLineDeprecated

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private langData As Language

    ''' <summary>
    ''' Public Integer that reads 0 until assigned and can be written by any code holding the form.
    ''' </summary>
    Public HTML_MIN_PLAYERS As Integer

    ''' <summary>
    ''' The single As clause types both names as String. Each starts as Nothing, so calling a String
    ''' method on either throws NullReferenceException until it is assigned.
    ''' </summary>
    Private FORM_LASTSENDER As String

    ''' <summary>
    ''' Interface-typed, so any implementation can be assigned; Nothing until then.
    ''' </summary>
    Private StoreProvider As IStoreProvider


    ''' <summary>
    ''' At class level, Dim is the same as Private. Without WithEvents, no Handles clause can attach
    ''' to this instance's events.
    ''' </summary>
    Dim officialsOverlay As ui.GameOfficialTable

    ''' <summary>
    ''' Color is a structure, so until assigned each of these four holds Color.Empty. IsEmpty is
    ''' True and the ARGB value is 0, which is fully transparent.
    ''' </summary>
    Private _ColorHomeFG As Color
    Private _ColorHomeBG As Color
    Private _ColorAwayFG As Color
    Private _ColorAwayBG As Color

    ''' <summary>
    ''' False until set.
    ''' </summary>
    Private IsLoading As Boolean

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Same UI-thread Tick behaviour as timTimer.
    ''' </summary>
    Friend WithEvents timerInfo As System.Windows.Forms.Timer
    Friend WithEvents lblFaceoffsWLAway As System.Windows.Forms.Label
    Friend WithEvents lblFaceoffsWLHome As System.Windows.Forms.Label
    Friend WithEvents lbl40a As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblSoGIndividual As System.Windows.Forms.Label
    Friend WithEvents lblSoGSummary As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblFaceoffsOK As System.Windows.Forms.Label
    Friend WithEvents lblSoGOK As System.Windows.Forms.Label
    Friend WithEvents ReadSoGAndFaceoffsFromEGAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuickSavePreGameUploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLastUpdate As System.Windows.Forms.Label
    Friend WithEvents mnuHideNonParticipatingPlayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbxRefereeNotes As System.Windows.Forms.CheckBox
    Friend WithEvents cbxIIHFRegulation As System.Windows.Forms.CheckBox
    Friend WithEvents ShowAdditionalPlayerInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoAddGoalkeepersInPlusminusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panTop As System.Windows.Forms.Panel
    ''' <summary>
    ''' Clicking it asks for the clock's address, then its port, in two input boxes, and stores the
    ''' answers in Session.Current.Data.SYNC_CLOCK_ADDRESS and SYNC_CLOCK_PORT. A later connect that
    ''' accepts the prefilled answers reaches the same clock again.
    ''' </summary>
    Friend WithEvents ConnectToClockSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Clicking it sets UseBeaconValueAsDefault and checks the item. frmTimeInput then opens on the
    ''' clock's period (period 2 is list index 1) and takes the clock's time as a time of that
    ''' period.
    ''' </summary>
    Friend WithEvents UseClockSystemAsDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Holds the clock's time as four digits, minutes then seconds: 750 seconds shows as "1230".
    ''' After a disconnect the box turns DarkGray and is no longer refreshed.
    ''' </summary>
    Friend WithEvents txtBeaconTime As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' After this click no further clock values are written into txtBeaconTime or txtBeaconPeriod,
    ''' and txtBeaconTime's BackColor becomes Color.DarkGray.
    ''' </summary>
    Friend WithEvents DisconnectFromClockSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Holds the clock's period number as plain text, such as "2".
    ''' </summary>
    Friend WithEvents txtBeaconPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other time boxes, a right-click opens the designer's ContextMenuStrip and not the
    ''' text box's own menu.
    ''' </summary>
    Friend WithEvents txtAbsoluteTime As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Lists, comma-separated, the jerseys of the home skaters marked on ice in the sync store's
    ''' TOIHOME list. Goalkeepers and players with IsOnIce 0 are left out, so jerseys 1 (goalie), 7,
    ''' 12 and 19 (off) give "7,12".
    ''' </summary>
    Friend WithEvents lblToiHome As System.Windows.Forms.Label
    Friend WithEvents lblToiAwayHeader As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text includes the snapshot's game time, such as "0512".
    ''' </summary>
    Friend WithEvents lblToiHomeHeader As System.Windows.Forms.Label
    ''' <summary>
    ''' Built from the TOIAWAY list by the same rule as lblToiHome: 30 (goalie), 4, 9 and 22 (off)
    ''' give "4,9".
    ''' </summary>
    Friend WithEvents lblToiAway As System.Windows.Forms.Label
    Friend WithEvents ConnectToClockSystemToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowShortPenaltyColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Opens an overlay (egreplibUI.QuickFunctions) among the form's controls. Each of its buttons
    ''' carries a menu item's Name and that item's Text without "&amp;". Clicking a button runs that
    ''' item's command and removes the overlay.
    ''' </summary>
    Friend WithEvents EasAccessFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its inner lblStatus reads ONLINE while the host named by COMPLEMENT_SYNC_PING_TARGET accepts
    ''' connections, and OFFLINE once that host stops answering.
    ''' </summary>
    Friend WithEvents StatusIndicator1 As egreplibUI.StatusIndicator
    Friend WithEvents TeamColorChooser1 As egreplibUI.TeamColorChooser
    Friend WithEvents pnlTeamA As System.Windows.Forms.Panel
    Friend WithEvents pnlTeamB As System.Windows.Forms.Panel
    Friend WithEvents pnlTeamBHeader As System.Windows.Forms.Panel
    Friend WithEvents splcTeams As System.Windows.Forms.SplitContainer
    Friend WithEvents SpielOffizielleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowPlusMinus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabTiming As System.Windows.Forms.TabPage
    Friend WithEvents StopwatchTimingController1 As ui.StopwatchTimingController
    Friend WithEvents lblManualTimingHeader As System.Windows.Forms.Label
    Friend WithEvents lblDoubleClickInfo As System.Windows.Forms.Label
    Friend WithEvents ShowGameAccessCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadSoGAndFaceoffsFromInternetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTeamAHeader As System.Windows.Forms.Panel
    ''' <summary>
    ''' Same type as officialsOverlay, but declared WithEvents, so Handles clauses attach to this
    ''' instance and not to officialsOverlay.
    ''' </summary>
    Friend WithEvents GameOfficialArea As e_grep.ui.GameOfficialTable
    Friend WithEvents mnuShowAgeOnOfficialLineupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenaltyWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassicInputoneTeamOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Checking this unchecks ClassicInputoneTeamOnlyToolStripMenuItem. A click on the penalty
    ''' jersey cell of a free line then opens PenaltyInputWizard at the live time. Each accepted
    ''' penalty goes to its own team's grid, after the lines already filled.
    ''' </summary>
    Friend WithEvents MultiteamInputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoPenaltyWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabErrorCheckLog As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Items accumulate without limit unless removed, as for lisLog.
    ''' </summary>
    Friend WithEvents lisErrorCheckLog As System.Windows.Forms.ListBox
    Friend WithEvents gspGameSummary As e_grep.ui.Controls.Summary.GameSummaryPanel
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmGKrecordsAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SupplementaryReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLiveTimePlusOne As System.Windows.Forms.Button
    ''' <summary>
    ''' Checked at start. Pressing Ctrl twice by itself starts the clock
    ''' (Session.Current.IsRunning). Ctrl+A pressed twice does not, because another key came between
    ''' the Ctrl presses.
    ''' </summary>
    Friend WithEvents ManualTimingWithCTRLDoubleclickToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrossLeaguePlayerRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pTopTimebar As System.Windows.Forms.Panel
    ''' <summary>
    ''' ActivePart follows the live-time markers: WarmUp at start, then Period or PeriodEnd.
    ''' ActivePartNumber counts from zero, so the second period is 1. During a break the bar stands
    ''' at the highest goal time: 27:12 gives 432 seconds into the second period.
    ''' </summary>
    Friend WithEvents TimelineBar As e_grep.ui.Controls.Timeline.Timeline
    Friend WithEvents pTopTimeOnIce As System.Windows.Forms.Panel
    Friend WithEvents pTopOnline As System.Windows.Forms.Panel
    Friend WithEvents pTopLivetime As System.Windows.Forms.Panel
    ''' <summary>
    ''' Writes the deciding shootout goal into the home grid's first free goal line. It uses the
    ''' time after all periods and overtime, the shooter, "EQ" and "PS". It then opens
    ''' ShotsOnGoalToSavesForm and switches tabBottom to tabSummary.
    ''' </summary>
    Friend WithEvents btnAutoWriteDeceisiveGwsShot As System.Windows.Forms.Button
    Friend WithEvents gboxBeaconConnection As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentScore As System.Windows.Forms.Label
    Friend WithEvents pScore As System.Windows.Forms.Panel
    Friend WithEvents lblScoreText As System.Windows.Forms.Label
    Friend WithEvents btnShowEmptyShootoutForm As System.Windows.Forms.Button
    Friend WithEvents btnShowFilledShootoutForm As System.Windows.Forms.Button
    Friend WithEvents ShootoutFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShootoutFilledoutFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShootoutEmptyFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblUploadInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Nothing in this form's declarations fills it; its text comes from code elsewhere in the
    ''' class.
    ''' </summary>
    Friend WithEvents lblGameAccessCode As System.Windows.Forms.Label
    Friend WithEvents gboxGameAccessCode As System.Windows.Forms.GroupBox
    Friend WithEvents txtVeranstalter As System.Windows.Forms.TextBox
    Friend WithEvents lblVeranstalter As System.Windows.Forms.Label
    Friend WithEvents txtAlterklasse As System.Windows.Forms.TextBox
    Friend WithEvents lblAlterklasse As System.Windows.Forms.Label
End Class
