' Handles shootout, officials, shootout-form and game-start events on the main form. The shootout
' button reads the shootout grid into a list of shot records and counts goals for each side. When
' one side leads, it writes a single goal into the first empty row of that team's goal grid,
' selects the summary tab and passes a result string to the game summary control. Other handlers
' copy the absolute time into the live-time box and open the officials dialog on tab 1. The rest
' open the shootout forms, store the typed start time in the game report, and reformat jersey
' numbers in column 0 of both team grids.
Imports System.Linq.Enumerable
Imports e_grep.Gamereport

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private Sub btnAutoWriteDeceisiveGwsShot_Click(sender As Object, e As EventArgs) Handles btnAutoWriteDeceisiveGwsShot.Click

        ' Entries are added in row order, home before guest within a row, so index positions in
        ' the goal lists below follow shot order.
        Dim listGws As New List(Of clsGameWinningShot)

        ' Each grid row yields one entry per filled player column, home (1) and guest (3).
        For i = 0 To dgvGWS2.RowCount - 1

            Dim gwsNew As New clsGameWinningShot

            ' A row with an empty home column adds no home entry, but its guest column is still
            ' checked.
            If Not getDGVvalue(dgvGWS2, 1, i) = "" Then
                gwsNew.player = CastIntNeg(getDGVvalue(dgvGWS2, 1, i))
                ' Both the home and guest entries take their goalie from column 2 of the same row.
                gwsNew.goalie = CastIntNeg(getDGVvalue(dgvGWS2, 2, i))
                If IsTicked(dgvGWS2, 0, i) Then
                    gwsNew.hasScored = True
                Else
                    gwsNew.hasScored = False
                End If
                gwsNew.isHomeTeam = True
                ' Shot order is the 1-based row index, so both entries from one row share it.
                gwsNew.gwsShotOrder = i + 1
                listGws.Add(gwsNew)
                ' A fresh instance is needed because the home record is already in the list;
                ' reusing it would overwrite that entry with guest data.
                gwsNew = New clsGameWinningShot
            End If

            If Not getDGVvalue(dgvGWS2, 3, i) = "" Then
                gwsNew.player = CastIntNeg(getDGVvalue(dgvGWS2, 3, i))
                gwsNew.goalie = CastIntNeg(getDGVvalue(dgvGWS2, 2, i))
                If IsTicked(dgvGWS2, 4, i) Then
                    gwsNew.hasScored = True
                Else
                    gwsNew.hasScored = False
                End If
                gwsNew.isHomeTeam = False
                gwsNew.gwsShotOrder = i + 1
                listGws.Add(gwsNew)
            End If

        Next


        'write new GWS shot:
        Dim scoredHome = listGws.Where(Function(x) x.hasScored And x.isHomeTeam).ToList
        Dim scoredGuest = listGws.Where(Function(x) x.hasScored And Not x.isHomeTeam).ToList

        ' A tie, such as 2:2 or 0:0, writes nothing.
        Dim goalDifference = scoredHome.Count - scoredGuest.Count
        If goalDifference = 0 Then
            Exit Sub
        End If

        Dim changedRowIndex = -1

        If goalDifference > 0 Then  'goal for home team
            ' The deciding shot is the first home goal beyond the guest's tally. For example, 3
            ' home and 2 guest goals give index 2, the third home goal in row order.
            ' goalDifference > 0 keeps the index in range.
            Dim changedRowGws = scoredHome(scoredGuest.Count)
            'find empty row
            For i = 0 To Me.dgvGoPeA.RowCount - 1
                ' A row counts as empty when its goal-time cell is Nothing or has empty text; the
                ' first such row is reused.
                If IsNothing(dgvGoPeA(GoalPenaltyDatagridView.ColGoalTime, i).Value) OrElse String.IsNullOrEmpty(dgvGoPeA(GoalPenaltyDatagridView.ColGoalTime, i).Value.ToString) Then
                    changedRowIndex = i
                    Exit For
                End If
            Next

            ' If no empty row exists, a new row is appended and its index is the last row.
            If changedRowIndex = -1 Then
                Me.dgvGoPeA.Rows.Add()
                changedRowIndex = Me.dgvGoPeA.Rows.Count - 1
            End If


            ' The goal time is the total of all regulation periods plus overtime. For example, 3
            ' periods of 20 minutes with 0 added seconds and 5 overtime minutes give
            ' 3*(1200+0)+300 = 3900 seconds, formatted by MMSS.
            Me.dgvGoPeA(GoalPenaltyDatagridView.ColGoalTime, changedRowIndex).Value = GameTime.FromSeconds(Session.Current.Settings.PERIOD_NUM * (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) + Session.Current.Settings.OVT_LENGTH * 60).MMSS
            Me.dgvGoPeA(GoalPenaltyDatagridView.ColScorer, changedRowIndex).Value = changedRowGws.player.ToString
            ' Strength and goal type are always set to the fixed codes EQ and PS for this goal.
            Me.dgvGoPeA(GoalPenaltyDatagridView.ColStrength, changedRowIndex).Value = "EQ"
            Me.dgvGoPeA(GoalPenaltyDatagridView.ColGoalType, changedRowIndex).Value = "PS"

            ' The first and last on-ice columns are filled only while plus/minus entry is shown.
            If mnuShowPlusMinus.Checked = True Then
                Me.dgvGoPeA(GoalPenaltyDatagridView.ColFirstOnIce, changedRowIndex).Value = changedRowGws.player.ToString
                ' The last on-ice column gets the goalie number read from column 2.
                Me.dgvGoPeA(GoalPenaltyDatagridView.ColLastOnIce, changedRowIndex).Value = changedRowGws.goalie.ToString
            End If

            tabBottom.SelectedTab = tabSummary
            ' The home branch passes "1:0"; the guest branch passes "0:1".
            gspGameSummary.HandleShotsOnGoalEntry_Internal(2, 5, "1:0")
        End If

        If goalDifference < 0 Then  'goal for guest team
            ' This mirrors the home case. For example, 1 home and 3 guest goals give index 1, the
            ' second guest goal in row order.
            Dim changedRowGws = scoredGuest(scoredHome.Count)
            'find empty row
            For i = 0 To Me.dgvGoPeB.RowCount - 1
                If IsNothing(dgvGoPeB(GoalPenaltyDatagridView.ColGoalTime, i).Value) OrElse String.IsNullOrEmpty(dgvGoPeB(GoalPenaltyDatagridView.ColGoalTime, i).Value.ToString) Then
                    changedRowIndex = i
                    Exit For
                End If
            Next

            ' The branches exclude each other, so changedRowIndex is still -1 when this branch
            ' starts searching.
            If changedRowIndex = -1 Then
                Me.dgvGoPeB.Rows.Add()
                changedRowIndex = Me.dgvGoPeB.Rows.Count - 1
            End If


            Me.dgvGoPeB(GoalPenaltyDatagridView.ColGoalTime, changedRowIndex).Value = GameTime.FromSeconds(Session.Current.Settings.PERIOD_NUM * (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) + Session.Current.Settings.OVT_LENGTH * 60).MMSS
            Me.dgvGoPeB(GoalPenaltyDatagridView.ColScorer, changedRowIndex).Value = changedRowGws.player.ToString
            Me.dgvGoPeB(GoalPenaltyDatagridView.ColStrength, changedRowIndex).Value = "EQ"
            Me.dgvGoPeB(GoalPenaltyDatagridView.ColGoalType, changedRowIndex).Value = "PS"

            If mnuShowPlusMinus.Checked = True Then
                Me.dgvGoPeB(GoalPenaltyDatagridView.ColFirstOnIce, changedRowIndex).Value = changedRowGws.player.ToString
                Me.dgvGoPeB(GoalPenaltyDatagridView.ColLastOnIce, changedRowIndex).Value = changedRowGws.goalie.ToString
            End If

            tabBottom.SelectedTab = tabSummary
            gspGameSummary.HandleShotsOnGoalEntry_Internal(2, 5, "0:1")
        End If


    End Sub

    Private Sub txtAbsoluteTime_TextChanged(sender As Object, e As EventArgs) Handles txtAbsoluteTime.TextChanged
        ' The text is copied unchanged on every edit.
        Me.txtLiveTime.Text = Me.txtAbsoluteTime.Text
    End Sub

    Private Sub tabBottom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabBottom.SelectedIndexChanged

        If tabBottom.SelectedIndex = 1 Then
            ' A referee counts as found only when a REF1 entry has a non-empty name.
            Dim referee = GameOfficialArea.GetGameOfficials.Where(Function(x) x.functionName = "REF1" AndAlso Not String.IsNullOrEmpty(x.personName)).FirstOrDefault

            ' The officials dialog opens on tab 1 only when no REF1 name is filled and no dialog
            ' instance is held in officialsOverlay.
            If referee Is Nothing AndAlso officialsOverlay Is Nothing Then

                If officialsOverlay Is Nothing Then
                    officialsOverlay = New ui.GameOfficialTable
                End If


                ' The instance returned by ShowOverForm is the one held in officialsOverlay and
                ' filled below.
                officialsOverlay = ui.GameOfficialTable.ShowOverForm(Me)

                ' Each official from the game official area is added to the dialog.
                For Each item In GameOfficialArea.GetGameOfficials
                    officialsOverlay.AddGameOfficial(item)
                Next

                ' Permits are set for both values of the flag, True and False.
                officialsOverlay.SetCommercialPermit(GameOfficialArea.GetCommercialPermit(True), True)
                officialsOverlay.SetCommercialPermit(GameOfficialArea.GetCommercialPermit(False), False)

                ' officialsOverlay stays set while the dialog is held, so later switches to tab 1
                ' do not open a second one.
                AddHandler officialsOverlay.Closed, AddressOf GameOfficialsFullscreenGotClosed   'to transfer back for normal mode
                officialsOverlay.showCommercialPermit = Session.Current.Settings.IS_DEB
                officialsOverlay.DrawInterface(True)

            End If


        End If

    End Sub

    Private Sub gspGameSummary_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnShowFilledShootoutForm_Click(sender As Object, e As EventArgs) Handles btnShowFilledShootoutForm.Click
        ' False shows the filled form and True the empty one; the menu items below pass the same
        ' arguments.
        ShowRazorPreGameForm("Penaltybogen", False)
    End Sub

    Private Sub btnShowEmptyShootoutForm_Click(sender As Object, e As EventArgs) Handles btnShowEmptyShootoutForm.Click
        ShowRazorPreGameForm("Penaltybogen", True)
    End Sub

    Private Sub ShootoutFilledoutFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShootoutFilledoutFormToolStripMenuItem.Click
        ShowRazorPreGameForm("Penaltybogen", False)
    End Sub

    Private Sub ShootoutEmptyFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShootoutEmptyFormToolStripMenuItem.Click
        ShowRazorPreGameForm("Penaltybogen", True)
    End Sub

    Private Sub txtGameStart_TextChanged(sender As Object, e As EventArgs) Handles txtGameStart.TextChanged
        ' Without a game report, edits to the start time are ignored.
        If Session.Current.Data.Gamereport IsNot Nothing Then
            Dim hour As Integer = 0
            Dim minutes As Integer = 0

            Try

                ' For example, "19:30" splits into "19" and "30", giving 19 hours and 30 minutes.
                Dim timeParts = txtGameStart.Text.Trim.Split(":").ToList
                ' The last part must have two characters: "19:3" or "7" returns early and leaves
                ' the stored start unchanged. A bare "19" passes this check and gives 19:00.
                If timeParts.Last.Length <> 2 Then
                    Return
                End If
                hour = Convert.ToInt32(timeParts.First.Trim)
                ' With a single part there is no minutes field, so minutes stay 0.
                minutes = If(timeParts.Count > 1, Convert.ToInt32(timeParts.Last.Trim), 0)
            Catch ex As Exception
            End Try

            ' A failed conversion is swallowed and the values set so far are kept. For example,
            ' "ab:30" leaves hour and minutes at 0, so the stored start becomes midnight.
            Dim start = Session.Current.Data.Gamereport.gamedata.ScheduledGameStart
            ' The date is kept and the time of day reset to midnight before the parsed hours and
            ' minutes are added.
            start = New Date(start.Year, start.Month, start.Day)
            start = start.AddHours(hour)
            Session.Current.Data.Gamereport.gamedata.ScheduledGameStart = start.AddMinutes(minutes)
        End If
    End Sub

    Private Sub FileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.Click

    End Sub


    Private Sub dgvTeamA_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTeamA.CellLeave
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            ' Only column 0 of data rows is handled; RowIndex -1 is excluded. The cell value is
            ' replaced by the JerseyNrZeros result.
            Dim jersey As String = IcehockeyHelper.JerseyNrZeros(CStr(dgvTeamA(e.ColumnIndex, e.RowIndex).Value))
            dgvTeamA(e.ColumnIndex, e.RowIndex).Value = jersey
        End If
    End Sub


    Private Sub dgvTeamB_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTeamB.CellLeave
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            ' Same handling as team A, applied to team B's grid.
            Dim jersey As String = IcehockeyHelper.JerseyNrZeros(CStr(dgvTeamB(e.ColumnIndex, e.RowIndex).Value))
            dgvTeamB(e.ColumnIndex, e.RowIndex).Value = jersey

        End If
    End Sub

End Class
