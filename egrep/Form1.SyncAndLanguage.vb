' This partial class of the main form ties the game clock to the live-time box and saves the
' option menu check marks as JSON in userOptions.dat next to the executable, restoring them on
' load. It pushes the roster, the clock connection data and the game data into named lists of a
' synchronized store. It reads time-on-ice snapshots back from that store into labels and jersey
' lists, and it sets the visible texts from the language table. Handlers that may fire off the UI
' thread go through Invoke before touching controls. Both exit paths close the beacon connection
' before ending the process.
Option Explicit On

Imports egreplib.egrepDatatypes
Imports egreplibUI
Imports egreplib.ui
Imports LOS6Connector
Imports complement.sync
Imports egreplib
Imports System.Threading
Imports LOSwebservice
Imports PowerplayAnalyzer
Imports System.IO
Imports IHGamereport.init
Imports System.Text
Imports egreplib.GoPeList
Imports System.Drawing.Printing
Imports IHGamereport
Imports egreplib.talveno
Imports LOSWebServicePowerplayConnector
Imports egreplib.egrepExceptions
Imports egreplib.egrepEnumerables
Imports Newtonsoft.Json
Imports EvsaRen

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Receives a formatted game time from the stopwatch controller and shows it.
    ''' ALLOW_LIVETIME_REDUCTION is True only while this assignment runs, so code that reads it
    ''' during the text change can tell this clock-driven update from other edits.
    ''' </summary>
    Private Sub HandleClockTimeHasChanged(ByVal sender As Object, ByVal e As ui.StopwatchTimingController.ClockTimeHasChangedArgs)
        ALLOW_LIVETIME_REDUCTION = True
        txtLiveTime.Text = e.GametimeMMSS
        ALLOW_LIVETIME_REDUCTION = False
    End Sub

    ''' <summary>
    ''' Handles when the global counters have changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SessionGametimeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The box is refreshed only while the provider's clock runs or while the box already holds
        ' a plain number. For example, an empty box and a stopped clock leave the text untouched.
        If Session.Current.GametimeProvider.IsRunning Or IsNumeric(txtLiveTime.Text) Then
            ' The session event can arrive on a non-UI thread, so the update is marshalled onto
            ' the form's thread before the textbox is written.
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf ChangeTheLiveTime))
            Else
                ChangeTheLiveTime()
            End If

        End If
    End Sub

    Private Sub ChangeTheLiveTime()
        txtLiveTime.Text = Session.Current.CurrentGameTime.MMSS
    End Sub

    ''' <summary>
    ''' Call this before SetupMultiLanguage. That method writes into cells (2,0) to (2,2) of the
    ''' three-stars grid, which need the three rows added here to exist.
    ''' </summary>
    Private Sub SetupDataGrids()
        ' set the three stars headers
        dgvThreeStars.Rows.Add(New Object() {"", "", "1st"})
        dgvThreeStars.Rows.Add(New Object() {"", "", "2nd"})
        dgvThreeStars.Rows.Add(New Object() {"", "", "3rd"})

        dgvTeamA.InitGrid(Session.Current, False)
        dgvTeamB.InitGrid(Session.Current, False)

        dgvGoPeA.InitGrid(Session.Current)
        dgvGoPeB.InitGrid(Session.Current)

    End Sub

    ''' <summary>
    ''' The beacon connection is closed and its time box greyed before exiting. Application.Exit
    ''' raises FormClosing with ApplicationExitCall, so the options are still saved there but no
    ''' confirmation is asked. Environment.Exit then ends the process with the current exit code.
    ''' </summary>
    Private Sub EndProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndProgramToolStripMenuItem.Click
        If BeaconConnector IsNot Nothing Then
            txtBeaconTime.BackColor = Color.DarkGray
            BeaconConnector.CloseBeaconConnection()
            BeaconConnector = Nothing
        End If
        System.Windows.Forms.Application.Exit()
        System.Environment.Exit(System.Environment.ExitCode)
    End Sub

    ''' <summary>
    ''' Is used to catch the formclosing event
    ''' and display an "are you sure" question
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' the form is closing
        ' it might be used to save files before

        SaveUserSelectableOptions()

        ' Closes started by Application.Exit, as in the End Program menu item, skip the question
        ' because the options have already been saved just above.
        If e.CloseReason = CloseReason.ApplicationExitCall Then
            Return
        End If

        ' Display a MsgBox asking the user to close the application.
        If forceShutdown = False Then

            ' let an egrep instance started with this option always close without asking

            Dim theResult As DialogResult = New DialogResult
            ' Button2 (No) is the default, so pressing Enter keeps the program open. Text 193 of
            ' the language table holds the question.
            theResult = MessageBox.Show(langData.Item("193"), "e-grep", MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If (theResult = DialogResult.Yes) Then
                ' When forceShutdown is True, none of this runs and e.Cancel stays False, so the
                ' form closes without asking.
                e.Cancel = False

                ' Same teardown as the End Program item: grey the beacon time box, close the
                ' connection and drop the reference, all before the process ends.
                If BeaconConnector IsNot Nothing Then
                    txtBeaconTime.BackColor = Color.DarkGray
                    BeaconConnector.CloseBeaconConnection()
                    BeaconConnector = Nothing
                End If

                Try
                    ' and stop the application
                    System.Environment.Exit(System.Environment.ExitCode)
                Catch expbad As Exception
                    ' this is because the "system alive" observer will terminate immediately after exiting egrep
                    ' and will produce an exception
                End Try
            Else
                ' Cancelling keeps the form open. The options saved at the top of this handler
                ' stay written even though the program continues.
                e.Cancel = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the user option selection of the "options"-menu to userOptions.dat
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveUserSelectableOptions()

        ' Declared as Object, so the property assignments below are resolved at run time against
        ' EgrepUserOptions.
        Dim o As Object = New EgrepUserOptions()

        ' The three penalty wizard checks are tested in order, and a later checked item overwrites
        ' an earlier one. If none is checked, the value stays at the EgrepUserOptions default.
        If NoPenaltyWizardToolStripMenuItem.Checked Then o.PenaltyWizardOptions = EgrepUserOptions.PenaltyWizardOptionValues.NoPenaltyWizard
        If ClassicInputoneTeamOnlyToolStripMenuItem.Checked Then o.PenaltyWizardOptions = EgrepUserOptions.PenaltyWizardOptionValues.ClassicPenaltyInput
        If MultiteamInputToolStripMenuItem.Checked Then o.PenaltyWizardOptions = EgrepUserOptions.PenaltyWizardOptionValues.MultiteamOptions

        o.UseTimeWizard = ZeitAssistentenVerwendenToolStripMenuItem.Checked
        o.AutoEntryOfGoalkeeperPlusMinus = AutoAddGoalkeepersInPlusminusToolStripMenuItem.Checked
        o.ShowPlusMinusColumns = mnuShowPlusMinus.Checked

        o.ClockIsUpcount = ClockIsUpcountToolStripMenuItem.Checked

        o.ShowAgeGroupOnPrintout = mnuShowAgeOnOfficialLineupToolStripMenuItem.Checked
        o.ShowShortPenaltyNames = ShowShortPenaltyColumnsToolStripMenuItem.Checked

        o.QuickSaveOnControlF4 = UseQuickSaveOnCTRLF4ToolStripMenuItem.Checked
        o.UseAutosave = AutoSaveEach60SecondsToolStripMenuItem.Checked

        ' Only the maximized state is stored; a minimized window is saved the same as a normal
        ' one.
        If Me.WindowState = FormWindowState.Maximized Then
            o.ShowMainWindowMaximized = True
        Else
            o.ShowMainWindowMaximized = False
        End If

        ' The file sits in the application's startup folder and is overwritten completely on each
        ' save; LoadUserSelectableOptions takes the matching object back.
        Dim fileName As String = Path.Combine(Application.StartupPath, "userOptions.dat")
        Dim TheData As String = JsonConvert.SerializeObject(o)
        File.WriteAllText(fileName, TheData)

    End Sub

    Private Sub LoadUserSelectableOptions(theOptions As EgrepUserOptions)

        ' All three penalty wizard marks are cleared first, so no mark from an earlier state
        ' survives next to the one set from the loaded options.
        NoPenaltyWizardToolStripMenuItem.Checked = False
        ClassicInputoneTeamOnlyToolStripMenuItem.Checked = False
        MultiteamInputToolStripMenuItem.Checked = False

        Try
            ' If reading or applying the stored penalty option throws, classic input is used as
            ' the fallback.
            HandlePenaltyWizardCheckMarks(theOptions.PenaltyWizardOptions)
        Catch ex As Exception
            ' it may be that the option is still missing in the userOptions.dat
            HandlePenaltyWizardCheckMarks(EgrepUserOptions.PenaltyWizardOptionValues.ClassicPenaltyInput)
        End Try

        ZeitAssistentenVerwendenToolStripMenuItem.Checked = theOptions.UseTimeWizard
        AutoAddGoalkeepersInPlusminusToolStripMenuItem.Checked = theOptions.AutoEntryOfGoalkeeperPlusMinus
        mnuShowPlusMinus.Checked = theOptions.ShowPlusMinusColumns
        ' Each mirror field and session setting is read back from its menu item after the item is
        ' set, so menu and state stay the same.
        showPlusMinus = mnuShowPlusMinus.Checked

        ClockIsUpcountToolStripMenuItem.Checked = theOptions.ClockIsUpcount
        ' The upcount choice is also pushed into the session settings, not only shown as a check
        ' mark.
        Session.Current.Settings.SETT_TIME_UPCOUNT = ClockIsUpcountToolStripMenuItem.Checked

        mnuShowAgeOnOfficialLineupToolStripMenuItem.Checked = theOptions.ShowAgeGroupOnPrintout
        ShowShortPenaltyColumnsToolStripMenuItem.Checked = theOptions.ShowShortPenaltyNames
        UseQuickSaveOnCTRLF4ToolStripMenuItem.Checked = theOptions.QuickSaveOnControlF4
        AutoSaveEach60SecondsToolStripMenuItem.Checked = theOptions.UseAutosave

        If theOptions.ShowMainWindowMaximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If


        ' The goalie/penalty grids receive the restored short-penalty and plus/minus flags;
        ' without this they keep their previous display until the menu items are toggled.
        showShortPenaltyColumns = ShowShortPenaltyColumnsToolStripMenuItem.Checked
        dgvGoPeA.ShowShortPenalties = showShortPenaltyColumns
        dgvGoPeB.ShowShortPenalties = showShortPenaltyColumns

        dgvGoPeA.ShowPlusMinus = showPlusMinus
        dgvGoPeB.ShowPlusMinus = showPlusMinus

    End Sub

    ''' <summary>
    ''' Replaces the contents of three named store lists: ROSTER with the players, BEACON with the
    ''' clock connection data, and GAMEDATA with the game and period figures, each rebuilt from the
    ''' current session.
    ''' </summary>
    Private Sub SyncRosterList()

        Dim report As Object = Session.Current.Data.Gamereport
        ' The list is taken by its key "ROSTER"; any reader elsewhere must use the same key and
        ' the SyncPlayer type.
        Dim rosterList As ISynchronizedList(Of SyncObjects.SyncPlayer) = StoreProvider.Store.GetList(Of SyncObjects.SyncPlayer)("ROSTER")

        Dim rosterPlayers As New List(Of SyncObjects.SyncPlayer)

        Dim genSyncPlayer As SyncObjects.SyncPlayer

        For Each h As Gamereport.clsSinglePlayer In report.playersHome
            genSyncPlayer = New SyncObjects.SyncPlayer
            genSyncPlayer.Lastname = h.lastName
            genSyncPlayer.Firstname = h.firstName
            genSyncPlayer.JerseyNr = h.JerseyNumberInt
            genSyncPlayer.PositionAsString = h.positionAsString
            genSyncPlayer.IsStartingPlayer = h.isStartingPlayer
            ' Team 1 marks the home side and team 2 the away side in the synced roster.
            genSyncPlayer.Team = 1
            genSyncPlayer.LineupLine = h.LineupLine
            ' A player id of Nothing is sent as -1.
            genSyncPlayer.PlayerId = If(h.playerid, -1)

            ' A player is sent only when the jersey text is non-empty, numeric and not negative.
            ' For example, "" and "-1" are left out and "7" is added. The JerseyNr sent comes from
            ' JerseyNumberInt, not from this text.
            If String.IsNullOrEmpty(h.playerJerseyNr) = False Then
                If IsNumeric(h.playerJerseyNr) Then
                    If CInt(h.playerJerseyNr) > -1 Then
                        rosterPlayers.Add(genSyncPlayer)
                    End If
                End If
            End If
        Next

        For Each a As Gamereport.clsSinglePlayer In report.playersAway
            genSyncPlayer = New SyncObjects.SyncPlayer
            genSyncPlayer.Lastname = a.lastName
            genSyncPlayer.Firstname = a.firstName
            genSyncPlayer.JerseyNr = a.JerseyNumberInt
            genSyncPlayer.PositionAsString = a.positionAsString
            genSyncPlayer.IsStartingPlayer = a.isStartingPlayer
            ' Same filter and mapping as the home loop, with team number 2.
            genSyncPlayer.Team = 2
            genSyncPlayer.LineupLine = a.LineupLine
            genSyncPlayer.PlayerId = If(a.playerid, -1)

            If String.IsNullOrEmpty(a.playerJerseyNr) = False Then
                If IsNumeric(a.playerJerseyNr) Then
                    If CInt(a.playerJerseyNr) > -1 Then
                        rosterPlayers.Add(genSyncPlayer)
                    End If
                End If
            End If
        Next

        ' the Api Store (= the interface synchronizes automatically)
        rosterList.SetAll(rosterPlayers)

        ' connection data for the clock system
        Dim beaconData As New List(Of String)
        ' Readers take the four entries by position: address, port, user name, password. Changing
        ' the order changes their meaning.
        beaconData.Add(Session.Current.Data.SYNC_CLOCK_ADDRESS)
        beaconData.Add(Session.Current.Data.SYNC_CLOCK_PORT)
        beaconData.Add(Session.Current.Data.SYNC_CLOCK_USERNAME)
        beaconData.Add(Session.Current.Data.SYNC_CLOCK_PASSWORD)

        Dim beaconList As ISynchronizedList(Of String) = StoreProvider.Store.GetList(Of String)("BEACON")
        beaconList.SetAll(beaconData)

        ' Beacon Tab: Gamereport retainer
        Dim gameDataValues As New List(Of String)
        ' Like the beacon list, GAMEDATA is read by position, so new values belong at the end.
        gameDataValues.Add(report.gamedata.gameid.ToString)
        gameDataValues.Add(report.gamedata.gamename.ToString)
        gameDataValues.Add(report.HomeTeam.teamName)
        gameDataValues.Add(report.HomeTeam.teamShortName)
        gameDataValues.Add(report.AwayTeam.teamName)
        gameDataValues.Add(report.AwayTeam.teamShortName)
        gameDataValues.Add(Session.Current.Settings.PERIOD_NUM.ToString)
        ' Regular period length is sent in seconds, plus the extra seconds setting. For example,
        ' PERIOD_LENGTH 20 and PERIOD_LENGTH_ADDSEC 0 give "1200".
        gameDataValues.Add(((Session.Current.Settings.PERIOD_LENGTH * 60) + Session.Current.Settings.PERIOD_LENGTH_ADDSEC).ToString)
        gameDataValues.Add(Session.Current.Settings.OVT_NUM.ToString)
        ' Overtime length is also converted to seconds, with no extra seconds added; OVT_LENGTH 5
        ' gives "300".
        gameDataValues.Add((Session.Current.Settings.OVT_LENGTH * 60).ToString)
        gameDataValues.Add((Session.Current.Settings.GWS_SHOTS).ToString)

        Dim gameDataList As ISynchronizedList(Of String) = StoreProvider.Store.GetList(Of String)("GAMEDATA")
        gameDataList.SetAll(gameDataValues)

    End Sub


    ''' <summary>
    ''' Store events may arrive off the UI thread, so the read of the on-ice players runs through
    ''' Invoke before the labels are set.
    ''' </summary>
    Private Sub DoReceiveToiData(sender As Object, e As StoreEventArgs)

        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ReadPlayersOnIceFromSync))
        Else
            ReadPlayersOnIceFromSync()
        End If

    End Sub

    Private Sub ReadPlayersOnIceFromSync()

        ' return when the syncs are not initalized
        If IsNothing(StoreProvider) Then Exit Sub
        ' When the store is not yet set up there is nothing to read, and the labels keep their
        ' text.
        If IsNothing(StoreProvider.Store) Then Exit Sub

        ' gets the data when accessible
        Dim snapshotGameTimeMMSS As String = ""
        Dim currentlyOnIceSeconds As Integer = 0
        ' The lock on locker serializes overlapping reads, so two events cannot rebuild the jersey
        ' lists at the same time.
        SyncLock locker

            Try

                Dim homeToiList As ISynchronizedList(Of TimeOnIceTeamSnapshot) = StoreProvider.Store.GetList(Of TimeOnIceTeamSnapshot)("TOIHOME")
                ' This loop runs exactly once: it pauses 250 ms when the lookup returned Nothing,
                ' and the null check below then decides whether the home labels are updated.
                For n As Integer = 0 To 0
                    If homeToiList Is Nothing Then Thread.Sleep(250) ' not yet ready... wait
                Next

                Dim playersOnIce As New StringBuilder

                If homeToiList IsNot Nothing Then

                    ' reset the currently on ice players
                    CurrentlyOnIceHomeJerseys = New List(Of Integer)

                    ' go through the list
                    For Each toiH As TimeOnIceTeamSnapshot In homeToiList.AsList
                        ' The header shows the game time of the last snapshot in the list.
                        snapshotGameTimeMMSS = toiH.GameTimeMMSS

                        ' Every home player...
                        ' if on ice and not the goalkeeper
                        For Each h As SinglePlayerSnapshot In toiH.PlayersHome
                            ' Goalkeepers are left out, so only skaters appear. For example,
                            ' jerseys 10, 14 and 22 on ice plus goalkeeper 1 give "10,14,22".
                            If h.IsOnIce And h.IsGoalkeeper = False Then
                                ' A comma goes in front of every jersey except the first.
                                If (String.IsNullOrEmpty(playersOnIce.ToString) = False) Then playersOnIce.Append(",")
                                playersOnIce.Append(h.JerseyNr.ToString)
                                CurrentlyOnIceHomeJerseys.Add(h.JerseyNr)
                            End If
                        Next
                    Next

                    lblToiHomeHeader.Text = "HOME players on ice @" + snapshotGameTimeMMSS


                    lblToiHome.Text = playersOnIce.ToString
                    currentlyOnIceSeconds = talveno.clsFormula.anytime2sec(snapshotGameTimeMMSS)

                End If

                ' The away list is read the same way under the key "TOIAWAY", with its own string
                ' builder and jersey list.
                Dim awayToiList As ISynchronizedList(Of TimeOnIceTeamSnapshot) = StoreProvider.Store.GetList(Of TimeOnIceTeamSnapshot)("TOIAWAY")
                For n As Integer = 0 To 0
                    If homeToiList Is Nothing Then Thread.Sleep(250) ' not yet ready... wait
                Next
                playersOnIce = New StringBuilder

                If awayToiList IsNot Nothing Then
                    ' reset the currently on ice players
                    CurrentlyOnIceAwayJerseys = New List(Of Integer)

                    For Each toiA As TimeOnIceTeamSnapshot In awayToiList.AsList
                        For Each a As SinglePlayerSnapshot In toiA.PlayersAway
                            ' Here the snapshot time is taken inside the player loop, so a
                            ' snapshot with no away players does not change the header time.
                            snapshotGameTimeMMSS = toiA.GameTimeMMSS

                            ' every away player
                            ' if on ice and not the goalkeeper
                            If a.IsOnIce And a.IsGoalkeeper = False Then
                                If (String.IsNullOrEmpty(playersOnIce.ToString) = False) Then playersOnIce.Append(",")
                                playersOnIce.Append(a.JerseyNr.ToString)
                                CurrentlyOnIceAwayJerseys.Add(a.JerseyNr)
                            End If
                        Next
                    Next

                    lblToiAwayHeader.Text = "AWAY players on ice @" + snapshotGameTimeMMSS

                    lblToiAway.Text = playersOnIce.ToString
                    currentlyOnIceSeconds = talveno.clsFormula.anytime2sec(snapshotGameTimeMMSS)

                End If

            Catch ex As Exception

            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' QuickFunctions.Close runs on this form before the shots-on-goal and faceoff read starts.
    ''' </summary>
    Private Sub ReadSoGAndFaceoffsFromEGAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Click
        QuickFunctions.Close(Me)
        DoReadShotsOnGoalAndFaceoffs()
    End Sub


    ''' <summary>
    ''' Sets every caption from langData, which is indexed by string keys such as "40" or "393a".
    ''' Some keys serve several items, such as 52 and 53 for both team menus. Child controls either
    ''' receive langData or set up their own texts.
    ''' </summary>
    Private Sub SetupMultiLanguage()

        mnuMainMenu.Text = langData("40")
        ReCalcMenuItem.Text = langData("39")
        CheckForErrorsToolStripMenuItem.Text = langData("41")
        PrintGameReportToolStripMenuItem.Text = langData("42")
        ImportGameReportToolStripMenuItem.Text = langData("43")
        ExportGameReportToolStripMenuItem.Text = langData("45")
        ExportQuickGameReportToolStripMenuItem.Text = langData("46")
        NewGameReportToolStripMenuItem.Text = langData("47")
        EndProgramToolStripMenuItem.Text = langData("48")

        UseQuickSaveOnCTRLF4ToolStripMenuItem.Text = langData("271")
        ClockIsUpcountToolStripMenuItem.Text = langData("290")
        AutoAddGoalkeepersInPlusminusToolStripMenuItem.Text = langData("371")

        TeamsToolStripMenuItem.Text = langData("49")
        ClearJerseyNumbersToolStripMenuItem.Text = langData("50")

        ImportPlayerRosterToolStripMenuItem.Text = langData("51")
        TeamAToolStripMenuItem.Text = langData("52")
        TeamBToolStripMenuItem.Text = langData("53")
        TeamAToolStripMenuItem1.Text = langData("52")
        TeamBToolStripMenuItem1.Text = langData("53")
        ExportPlayerRosterToolStripMenuItem.Text = langData("54")

        ShowTCFToolStripMenuItem.Text = langData("55")

        ImportAlternativeJerseysToolStripMenuItem.Text = langData("57")


        ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Text = langData("352")
        QuickSavePreGameUploadToolStripMenuItem.Text = langData("351")
        ShowShortPenaltyColumnsToolStripMenuItem.Text = langData("372")

        ShowAdditionalPlayerInfoToolStripMenuItem.Text = langData("373")

        ConnectToClockSystemToolStripMenuItem.Text = langData("374")
        DisconnectFromClockSystemToolStripMenuItem.Text = langData("375")
        UseClockSystemAsDefaultToolStripMenuItem.Text = langData("376")

        ShowGameAccessCodeToolStripMenuItem.Text = langData("392")

        ' This second assignment to the same item replaces the key 352 text set above, so key 393
        ' is what the menu shows.
        ReadSoGAndFaceoffsFromEGAToolStripMenuItem.Text = langData("393")
        ReadSoGAndFaceoffsFromInternetToolStripMenuItem.Text = langData("393a")

        PreGameTCFToolStripMenuItem.Text = langData("394")
        InGameTCFGamesheetToolStripMenuItem.Text = langData("395")

        mnuShowAgeOnOfficialLineupToolStripMenuItem.Text = langData("403")

        CrossLeaguePlayerRequestToolStripMenuItem.Text = langData("451")
        LastMinuteRosterUpdateToolStripMenuItem1.Text = langData("460")

        ManualTimingWithCTRLDoubleclickToolStripMenuItem.Text = langData("469")

        btnAutoWriteDeceisiveGwsShot.Text = langData("470")


        OnlineToolStripMenuItem.Text = langData("58")
        GameReportDownloadToolStripMenuItem.Text = langData("60")
        GameReportUploadToolStripMenuItem.Text = langData("59")
        ShowEmptyHTMLToolStripMenuItem.Text = langData("173")

        mnuHideNonParticipatingPlayers.Text = langData("353")
        cbxIIHFRegulation.Text = langData("364")

        MultiteamInputToolStripMenuItem.Text = langData("412")
        ClassicInputoneTeamOnlyToolStripMenuItem.Text = langData("413")
        NoPenaltyWizardToolStripMenuItem.Text = langData("414")
        PenaltyWizardToolStripMenuItem.Text = langData("272")

        mnuTeamAToServer.Text = langData("344")
        mnuTeamBToServer.Text = langData("344")

        mnuTeamAToFile.Text = langData("345")
        mnuTeamBToFile.Text = langData("345")

        InfoToolStripMenuItem.Text = langData("62")

        AboutToolStripMenuItem.Text = langData("63")
        tabGameInfo.Text = langData("64")
        Label6.Text = langData("65")
        Label1.Text = langData("66")
        Label2.Text = langData("67")
        Label3.Text = langData("68")
        Label4.Text = langData("69")
        Label5.Text = langData("70")
        lblLiveTime.Text = langData("71")
        tabSummary.Text = langData("72")
        tabGameOfficials.Text = langData("73")
        tabComments.Text = langData("74")
        tabGameWinningShots.Text = langData("75")

        Label7.Text = langData("81")
        Label8.Text = langData("82")

        gspGameSummary.InitMultiLanguage(langData)

        PrintEmptyGameSummaryMenuItem.Text = langData("238")
        ZeitAssistentenVerwendenToolStripMenuItem.Text = langData("239")

        cbxRefereeNotes.Text = langData("363")

        ' Grid headers are set by column index, so the column order of dgvGWS2 must match these
        ' keys.
        dgvGWS2.Columns(0).HeaderText = langData("254")
        dgvGWS2.Columns(1).HeaderText = langData("255")
        dgvGWS2.Columns(2).HeaderText = langData("256")
        dgvGWS2.Columns(3).HeaderText = langData("258")
        dgvGWS2.Columns(4).HeaderText = langData("257")
        dgvGWS2.Columns(5).HeaderText = langData("262")

        QuickSettingsToolStripMenuItem.Text = langData("259")
        dgvThreeStars.Columns(0).HeaderText = langData("260")  ' "Nr.team"
        dgvThreeStars.Columns(1).HeaderText = langData("261")
        dgvThreeStars.Columns(2).HeaderText = langData("263")
        ' These cells are the ones filled by SetupDataGrids; the translated ordinals replace the
        ' fixed ones there.
        dgvThreeStars.Item(2, 0).Value = langData("264")  ' "1st"
        dgvThreeStars.Item(2, 1).Value = langData("265")  ' "2nd"
        dgvThreeStars.Item(2, 2).Value = langData("266")  ' "3rd"

        tsmAddline.Text = langData("174")
        tsmGKrecordsAuto.Text = langData("175")
        RecalculateDataToolStripMenuItem.Text = langData("176")
        CalculateTotalToolStripMenuItem.Text = langData("177")

        ' labels for printing
        Beginn1HälfteDrittelViertelToolStripMenuItem.Text = langData("178")
        Beginn2HälfteDrittelViertelToolStripMenuItem.Text = langData("179")
        Beginn3DrittelViertelToolStripMenuItem.Text = langData("180")
        Beginn4ViertelToolStripMenuItem.Text = langData("181")
        BeginnOvertimeToolStripMenuItem.Text = langData("182")
        BeginnPenaltyschießenToolStripMenuItem.Text = langData("183")
        Ende1HälfteDrittelViertelToolStripMenuItem.Text = langData("184")
        Ende2HälfteDrittelViertelToolStripMenuItem.Text = langData("185")
        Ende3DrittelViertelToolStripMenuItem.Text = langData("186")
        Ende4ViertelToolStripMenuItem.Text = langData("187")
        EndeOvertimeToolStripMenuItem.Text = langData("188")
        EndeDesSpielsToolStripMenuItem.Text = langData("189")
        AusserordentlicheUnterbrechungToolStripMenuItem.Text = langData("190")
        AufwärmphasevorDemSpielToolStripMenuItem.Text = langData("197")
        KurzVorSpielbeginnToolStripMenuItem.Text = langData("196")
        CheckForUpdatesToolStripMenuItem.Text = langData("198")

        tabFarben.Text = langData("267")


        ' The color chooser and the lineup form load their own texts, without langData being
        ' passed in.
        TeamColorChooser1.SetupLanguage()

        lblScoreText.Text = langData("474")

        SupplementaryReportsToolStripMenuItem.Text = langData("387")
        ShootoutFormToolStripMenuItem.Text = langData("475")
        ShootoutFilledoutFormToolStripMenuItem.Text = langData("477")
        ShootoutEmptyFormToolStripMenuItem.Text = langData("476")

        btnShowFilledShootoutForm.Text = langData("478")
        btnShowEmptyShootoutForm.Text = langData("479")

        ResortgoalsAndPenaltiesToolStripMenuItem.Text = langData("273")

        lblErrorCheckText.Text = langData("275")  ' "Fehler prüfen..."

        SettingsDateiÄndernToolStripMenuItem.Text = langData("284")
        mnuShowPlusMinus.Text = langData("377")

        lblManualTimingHeader.Text = langData("388")
        lblDoubleClickInfo.Text = langData("389")

        frmLineup.SetupMultiLanguage()

        ' Both team header controls get the same table and translate themselves.
        theadTeamA.InitMultiLanguage(langData)
        theadTeamB.InitMultiLanguage(langData)

    End Sub


End Class
