' Converts a game time entered as count-up or count-down within a chosen period into an absolute
' MM:SS game time, and writes it to a cell of Form1's dgvGoPeA or dgvGoPeB grid or to Form1's live
' time field. Session.Current.Settings supplies both the period layout (PERIOD_LENGTH,
' PERIOD_LENGTH_ADDSEC, PERIOD_NUM, OVT_LENGTH) and the target (VAR_SOURCE_GRID,
' VAR_CURRENT_CELL_X/Y, VAR_CURRENT_CELLVALUE), so these must be set before the form is shown. On
' Shown the form splits the current cell value, or a beacon time, into a period and a time within
' it. After that, each key release, period change or direction change runs InversePeriodCellValue,
' which keeps txtTimeUp, txtTimeDown and txtAbsUp in step. OKPressed, the two auto-fill routines
' and the beacon menu item each write their result to the target and close the form.
Imports e_grep.talveno
Imports e_grep.Gamereport

Public Class frmTimeInput

    ''' <summary>
    ''' Sets captions by string key from Language.Current; Label1 and Label3 use the same key, and
    ''' lblPerNum through lblOvtLen label the read-only settings boxes filled on Shown.
    ''' </summary>
    Sub SetupMultiLanguage()
        With Language.Current
            Me.Text = .Item("241")
            TabPage1.Text = .Item("242")

            GroupBox1.Text = .Item("243")
            GroupBox3.Text = .Item("244")
            GroupBox2.Text = .Item("85a")

            Label1.Text = .Item("245")
            Label3.Text = .Item("245")
            Label2.Text = .Item("246")


            btnCancel.Text = .Item("248")

            lblPerNum.Text = .Item("249")
            lblPerLen.Text = .Item("250")
            lblOVTNum.Text = .Item("251")
            lblOvtLen.Text = .Item("252")
        End With
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focusing a box selects its counting direction, and the radio's CheckedChanged then recolors
    ''' both boxes through updateDisplay.
    ''' </summary>
    Private Sub txtTimeUp_GotFocus(sender As Object, e As System.EventArgs) Handles txtTimeUp.GotFocus
        radUp.Checked = True
    End Sub

    ''' <summary>
    ''' Each key release recomputes the count-down box and txtAbsUp from the count-up box, so the
    ''' fields never wait for OK to agree.
    ''' </summary>
    Private Sub txtTimeUp_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTimeUp.KeyUp
        InversePeriodCellValue(True)
    End Sub

    Private Sub txtTimeDown_GotFocus(sender As Object, e As System.EventArgs) Handles txtTimeDown.GotFocus
        radDown.Checked = True
    End Sub

    Private Sub txtTimeDown_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTimeDown.KeyUp
        InversePeriodCellValue(False)
    End Sub

    ''' <summary>
    ''' Maps period 1-4 to list index 0-3 and 11 upward to index 4 upward (11 is OT-1), then, only
    ''' for a stopwatch game time provider, moves its clock to the period's start in seconds.
    ''' </summary>
    Sub SetPeriod(ByVal period As Integer)
        If period >= 1 And period <= 4 Then lisPeriod.SelectedIndex = period - 1
        If period >= 11 And period <= 98 Then lisPeriod.SelectedIndex = period - 7
        Dim SG As Timing.StopwatchGametimeProvider = TryCast(Session.Current.GametimeProvider, Timing.StopwatchGametimeProvider)
        If SG IsNot Nothing Then
            Dim gtpos As Integer = 0
            If period < 11 Then
                ' For example, period 3 with PERIOD_LENGTH 20 gives (3 - 1) * 20 * 60 = 2400
                ' seconds.
                gtpos = (period - 1) * Session.Current.Settings.PERIOD_LENGTH * 60
            ElseIf period >= 11 And period <= 98 Then
                ' Overtime starts after all regular periods, so with 20-minute periods, PERIOD_NUM
                ' 3 and OVT_LENGTH 5, period 12 gives 3600 + 1 * 300 = 3900.
                gtpos = Session.Current.Settings.PERIOD_LENGTH * Session.Current.Settings.PERIOD_NUM * 60 + (period - 11) * 60 * Session.Current.Settings.OVT_LENGTH
            ElseIf period = 99 Then
                gtpos = Session.Current.Settings.PERIOD_LENGTH * Session.Current.Settings.PERIOD_NUM * 60 + 60 * Session.Current.Settings.OVT_LENGTH
            End If
            SG.CurrentGameTime = gtpos
        End If

    End Sub

    Private Sub lisPeriod_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lisPeriod.SelectedIndexChanged
        InversePeriodCellValue(radUp.Checked)
    End Sub

    ''' <summary>
    ''' Reads the active box (count-up when up2down is True), then writes the mirrored time into the
    ''' other box and the absolute game time into txtAbsUp; the other box is always mirrored against
    ''' the regular period length, even in overtime.
    ''' </summary>
    Private Sub InversePeriodCellValue(up2down As Boolean)
        Dim oppositeClockSeconds As Integer
        Dim absoluteSeconds As Integer
        Dim time As String = ""

        Select Case up2down
            Case False
                time = txtTimeDown.Text
            Case True
                time = txtTimeUp.Text
        End Select

        Dim period As Integer = 0
        ' Setting SelectedIndex here raises lisPeriod_SelectedIndexChanged, which re-enters this
        ' method once before it continues; the nested call finds index 0 already selected.
        If lisPeriod.SelectedIndex = -1 Then lisPeriod.SelectedIndex = 0
        ' Periods come from the list item text; text that matches no case leaves period at 0.
        Select Case lisPeriod.SelectedItem.ToString
            Case "1"
                period = 1
            Case "2"
                period = 2
            Case "3"
                period = 3
            Case "4"
                period = 4
            Case "OT-1"
                period = 11
            Case "OT-2"
                period = 12
            Case "OT-3"
                period = 13
        End Select

        ' Empty or non-numeric input returns before any field is written, so the other box and
        ' txtAbsUp keep their previous values.
        If time = vbNullString Then Exit Sub
        If Not IsNumeric(time) Then Exit Sub
        Select Case up2down
            Case False
                ' With t the seconds from getSecFromTimeAbs, 20-minute periods and no added
                ' seconds, down-time t = 300 in period 2 gives mirror 1200 - 300 = 900 and
                ' absolute 1200 * 2 - 300 = 2100.
                oppositeClockSeconds = Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC - Form1.getSecFromTimeAbs(time)
                If period < 10 Then absoluteSeconds = (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * period - Form1.getSecFromTimeAbs(time)
                ' Overtime adds no PERIOD_LENGTH_ADDSEC; OT-2 and OT-3 have no formula here and
                ' keep absoluteSeconds at 0.
                If period = 11 Then absoluteSeconds = (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * Session.Current.Settings.PERIOD_NUM + (Session.Current.Settings.OVT_LENGTH * 60 - Form1.getSecFromTimeAbs(time))
            Case True
                oppositeClockSeconds = Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC - Form1.getSecFromTimeAbs(time)
                ' Count-up adds t to the end of the previous period, e.g. period 2 with t = 300
                ' gives 1200 + 300 = 1500.
                If period < 10 Then absoluteSeconds = (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * (period - 1) + Form1.getSecFromTimeAbs(time)
                If period = 11 Then absoluteSeconds = (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * Session.Current.Settings.PERIOD_NUM + Form1.getSecFromTimeAbs(time)
        End Select

        ' Setting Text in code raises TextChanged but not KeyUp, so writing the other box does not
        ' call this method again.
        txtAbsUp.Text = GameTime.SecToMMSS(absoluteSeconds, "")
        time = GameTime.SecToMMSS(oppositeClockSeconds, "")
        Select Case up2down
            Case False
                txtTimeUp.Text = time
            Case True
                txtTimeDown.Text = time
        End Select
    End Sub

    Private Sub radUp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radUp.CheckedChanged
        updateDisplay()
    End Sub

    Private Sub radDown_CheckedChanged(sender As Object, e As System.EventArgs) Handles radDown.CheckedChanged
        updateDisplay()
    End Sub

    ''' <summary>
    ''' The active direction's box is yellow and takes focus; focusing it raises its GotFocus, which
    ''' sets the radio that is already checked, so nothing changes further.
    ''' </summary>
    Sub updateDisplay()
        Select Case radUp.Checked
            Case True
                txtTimeUp.BackColor = Color.Yellow
                txtTimeDown.BackColor = Color.White
                txtTimeUp.Focus()
            Case Else
                txtTimeUp.BackColor = Color.White
                txtTimeDown.BackColor = Color.Yellow
                txtTimeDown.Focus()
        End Select
    End Sub

    Private Sub frmTimeInput_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Escape confirms the entry like OK instead of cancelling.
        If e.KeyCode = Keys.Escape Then OKPressed()
    End Sub

    Private Sub frmTimeInput_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown


        ' Shows the period settings used by every conversion on this form, with periods as MM:SS
        ' including the added seconds.
        txtPerLen.Text = Session.Current.Settings.PERIOD_LENGTH.ToString("00") & ":" & Session.Current.Settings.PERIOD_LENGTH_ADDSEC.ToString("00")
        txtPerNum.Text = Session.Current.Settings.PERIOD_NUM.ToString
        txtOVTLen.Text = Session.Current.Settings.OVT_LENGTH.ToString & ":00"
        txtOVTNum.Text = Session.Current.Settings.OVT_NUM.ToString

        ' Checking a radio raises its CheckedChanged, so updateDisplay already runs here.
        If Session.Current.Settings.SETT_TIME_UPCOUNT = True Then
            radUp.Checked = True
        Else
            radDown.Checked = True
        End If


        ' The beacon period is selected first, so the beacon time below is converted in it; 99
        ' selects OT-1.
        If Form1.UseBeaconValueAsDefault = True AndAlso Form1.BeaconConnector IsNot Nothing Then
            ' Val reads only a leading number, so any text without one gives 0 and no period is
            ' selected.
            Dim cp As Integer = Val(Form1.BeaconConnector.CurrentPeriod) ' "", "ERRO" give 0 (no period), not an exception
            If cp >= 1 And cp <= 4 Then
                lisPeriod.SelectedIndex = cp - 1
            ElseIf cp >= 11 And cp <= 13 Then
                lisPeriod.SelectedIndex = cp - 7
            ElseIf cp = 99 Then
                lisPeriod.SelectedIndex = 4
            End If
        End If

        ' The beacon value becomes VAR_CURRENT_CELLVALUE for the rest of this method.
        If Form1.BeaconConnector IsNot Nothing Then
            If Form1.UseBeaconValueAsDefault = True Then

                Select Case radUp.Checked
                    Case False
                        txtTimeDown.Text = Form1.BeaconConnector.CurrentGameTimeRelativeMMSS
                        InversePeriodCellValue(False)
                    Case True
                        txtTimeUp.Text = Form1.BeaconConnector.CurrentGameTimeRelativeMMSS
                        InversePeriodCellValue(True)
                End Select

                Session.Current.Settings.VAR_CURRENT_CELLVALUE = txtAbsUp.Text
            End If
        End If

        ' VAR_CURRENT_CELLVALUE is an absolute game time, either the target cell's value or the
        ' beacon value stored above.
        Dim liveTime As Integer = Form1.getSecFromTimeAbs(Session.Current.Settings.VAR_CURRENT_CELLVALUE)

        ' MaxTime is the end of regulation including the added seconds per period, e.g. 3 * 1200 =
        ' 3600.
        Dim MaxTime As Integer = Session.Current.Settings.PERIOD_NUM * (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC)
        Dim per As Integer
        Dim time As Integer
        If liveTime > MaxTime Then
            per = 11
            ' Overtime time is counted from the end of regulation, e.g. 3750 gives 150 seconds in
            ' OT-1.
            time = liveTime - (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * Session.Current.Settings.PERIOD_NUM
            If Not Session.Current.Settings.VAR_CURRENT_CELLVALUE = "" Then lisPeriod.SelectedIndex = 4
        Else
            ' For example, 2730 seconds with 1200-second periods gives per = 2 + 1 = 3 and time =
            ' 2730 - 2400 = 330; a time exactly on a boundary, such as 1200, opens the next period
            ' at 0.
            per = Math.Floor(liveTime / (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC)) + 1
            time = liveTime - (Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC) * (per - 1)
            ' Changing the index runs InversePeriodCellValue, which overwrites the boxes and
            ' txtAbsUp; the assignments below therefore come after it and restore the values
            ' computed here.
            If Not Session.Current.Settings.VAR_CURRENT_CELLVALUE = "" Then lisPeriod.SelectedIndex = per - 1
        End If

        If Session.Current.Settings.VAR_CURRENT_CELLVALUE = "" Then
            txtTimeUp.Text = ""
            txtTimeDown.Text = ""
        Else
            txtTimeUp.Text = GameTime.SecToMMSS(time, "")
            ' The count-down box shows what remains of the regular period, e.g. 1200 - 330 = 870.
            txtTimeDown.Text = GameTime.SecToMMSS(Session.Current.Settings.PERIOD_LENGTH * 60 + Session.Current.Settings.PERIOD_LENGTH_ADDSEC - time, "")
        End If

        updateDisplay()

        ' txtAbsUp starts as the unchanged cell value, so OK without edits writes back what was
        ' there.
        txtAbsUp.Text = Session.Current.Settings.VAR_CURRENT_CELLVALUE


    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        OKPressed()
    End Sub

    Private Sub OKPressed()
        ' Writes txtAbsUp to the cell at VAR_CURRENT_CELL_X/Y of the grid named by
        ' VAR_SOURCE_GRID; RefreshEdit makes an open cell editor show the new value.
        Select Case Session.Current.Settings.VAR_SOURCE_GRID
            Case "dgvGoPeA"
                ' A penalty-time value is also written to the penalty-start cell of that row.
                Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = txtAbsUp.Text
                If Session.Current.Settings.VAR_CURRENT_CELL_X = GoalPenaltyDatagridView.ColPenaltyTime Then Form1.dgvGoPeA.Item(GoalPenaltyDatagridView.ColPenaltyStart, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = txtAbsUp.Text
                Form1.dgvGoPeA.RefreshEdit()
            Case "dgvGoPeB"
                Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = txtAbsUp.Text
                If Session.Current.Settings.VAR_CURRENT_CELL_X = GoalPenaltyDatagridView.ColPenaltyTime Then Form1.dgvGoPeB.Item(GoalPenaltyDatagridView.ColPenaltyStart, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = txtAbsUp.Text
                Form1.dgvGoPeB.RefreshEdit()
            Case "liveTime"
                Form1.txtLiveTime.Text = txtAbsUp.Text

        End Select
        ' Every source except a penalty-end cell also updates the live time field, so the
        ' "liveTime" source is written twice.
        If Session.Current.Settings.VAR_CURRENT_CELL_X <> GoalPenaltyDatagridView.ColPenaltyEnd Then Form1.txtLiveTime.Text = txtAbsUp.Text


        Me.Close()
    End Sub

    Private Sub UseCurrentBeaconTimeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UseCurrentBeaconTimeToolStripMenuItem.Click
        ' Converts Form1's period and clock into an absolute game time and confirms it right away;
        ' this clock counts down and ignores PERIOD_LENGTH_ADDSEC.
        Dim period As Integer = Form1.numPeriod.Value
        Dim time As Integer

        Try
            ' After the colons are removed, the first two digits are minutes and the next two are
            ' seconds, e.g. "12:34" gives 12 * 60 + 34 = 754.
            Dim s As String = Form1.txtClock.Text.Replace(":", "")
            Dim m As Integer = CInt(s.Substring(0, 2))
            Dim se As Integer = CInt(s.Substring(2, 2))
            Dim clock As Integer = m * 60 + se

            Select Case period
                Case 1 To 4
                    ' For example, period 2 with 20-minute periods and clock 754 gives 1200 - 754
                    ' + 1200 = 1646.
                    time = Session.Current.Settings.PERIOD_LENGTH * 60 - clock
                    time = time + ((period - 1) * Session.Current.Settings.PERIOD_LENGTH * 60)
                Case 8
                    ' Period 8 is taken as overtime after all regular periods; any period not
                    ' listed leaves time at 0.
                    time = Session.Current.Settings.OVT_LENGTH * 60 - clock
                    time = time + Session.Current.Settings.PERIOD_LENGTH * Session.Current.Settings.PERIOD_NUM * 60
                Case 9
                    time = 3900
            End Select

            txtAbsUp.Text = GameTime.SecToMMSS(time, "")
        Catch

        End Try
        ' Runs even when parsing failed and the Catch swallowed the error, so txtAbsUp then keeps
        ' its earlier value and is still written as if OK were pressed.
        btnOK_Click(Nothing, Nothing)

    End Sub

    Private Sub txtTimeUp_TextChanged(sender As Object, e As System.EventArgs) Handles txtTimeUp.TextChanged

    End Sub

    Private Sub btnAutoFill_Click(sender As System.Object, e As System.EventArgs) Handles btnAutoFill.Click
        ' Visibility of btnAutoFill decides whether auto-fill is allowed, and the menu item below
        ' checks the same flag.
        If Not btnAutoFill.Visible = True Then Exit Sub
        DoAutoFill()
    End Sub

    ''' <summary>
    ''' Computes a penalty end as its start plus its minutes, capped at latestGameSeconds; for
    ''' example, start 720 and minutes 2 give 720 + 120 = 840.
    ''' </summary>
    Private Sub DoAutoFill()
        ' Only penalty-end cells are filled; the cells at X-1, X-2 and X-3 of the same row are read.
        If Not Session.Current.Settings.VAR_CURRENT_CELL_X = GoalPenaltyDatagridView.ColPenaltyEnd Then Exit Sub

        ' wenn live time gelesen wird, dann letzten livetime wert nehmen 
        Dim latestGameSeconds As Object = Form1.getSecFromTimeAbs(Form1.getHighestGametimeValue)
        ' wenn live time < Spielende dann Spielzeit = Spielende
        If latestGameSeconds < Session.Current.Settings.PERIOD_LENGTH * 60 * Session.Current.Settings.PERIOD_NUM Then latestGameSeconds = Session.Current.Settings.PERIOD_LENGTH * 60 * Session.Current.Settings.PERIOD_NUM

        ' latestGameSeconds is the highest game time but never less than regulation end
        ' without PERIOD_LENGTH_ADDSEC, e.g. at least 3600 for 3 x 20 minutes.
        Select Case Session.Current.Settings.VAR_SOURCE_GRID

            '*************************************
            ' Team A
            '*************************************
            Case "dgvGoPeA"

                ' zeitberechnung für Team A
                ' Entweder die aktuelle Liveziet oder Spielende
                Dim penaltyStartSeconds As Object = clsFormula.anytime2sec(CStr(Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 1, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value))
                ' penaltyEndSeconds below is the X-1 value plus 60 times the X-3 value, both after
                ' anytime2sec.
                Dim min As Object = clsFormula.anytime2sec(CStr(Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 3, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value))
                ' The offence code in column X-2 is compared as text; the three codes tested below
                ' set the end to latestGameSeconds whatever the start and minutes give.
                Dim offence As Object = Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 2, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value


                ' based on the penalty start
                Dim penaltyEndSeconds As Integer = penaltyStartSeconds + (min * 60)
                ' * wenn kein Tor, bzw. Strafzeit dann Spielende
                If offence = "GA-MI" Or offence = "MATCH" Or offence = "GAMI" Then penaltyEndSeconds = CInt(latestGameSeconds)
                ' * Falls die berechnete Zeit größer als die aktuelle Spielzeit ist, dann aktuelle Spielzeit verwenden
                If penaltyEndSeconds > latestGameSeconds Then penaltyEndSeconds = CInt(latestGameSeconds)

                ' eintragen
                Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = clsFormula.sec2mmss(penaltyEndSeconds)

                ' The result is formatted by clsFormula.sec2mmss and replaces the penalty-end cell
                ' without going through txtAbsUp.
                Form1.dgvGoPeA.RefreshEdit()
                '*************************************
                ' Team B
                '*************************************
            Case "dgvGoPeB"

                ' zeitberechnung für Team B
                ' Entweder die aktuelle Liveziet oder Spielende
                Dim penaltyStartSeconds As Object = clsFormula.anytime2sec(CStr(Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 1, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value))
                ' Team B uses the same column offsets and rules as Team A.
                Dim min As Object = clsFormula.anytime2sec(CStr(Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 3, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value))
                Dim offence As Object = Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X - 2, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value

                ' based on the penalty start
                Dim penaltyEndSeconds As Integer = penaltyStartSeconds + (min * 60)
                ' * wenn kein Tor, bzw. Strafzeit dann Spielende
                If offence = "GA-MI" Or offence = "MATCH" Or offence = "GAMI" Then penaltyEndSeconds = CInt(latestGameSeconds)
                ' * Falls die berechnete Zeit größer als die aktuelle Spielzeit ist, dann aktuelle Spielzeit verwenden
                If penaltyEndSeconds > latestGameSeconds Then penaltyEndSeconds = CInt(latestGameSeconds)

                ' eintragen
                Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = clsFormula.sec2mmss(penaltyEndSeconds)
                ' The grid is refreshed so an open editor on the penalty-end cell shows the filled
                ' value.
                Form1.dgvGoPeB.RefreshEdit()
        End Select
        ' Closes without OKPressed, so the live time field is not updated.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs the same visibility check as btnAutoFill, so a menu shortcut cannot auto-fill while the
    ''' button is hidden.
    ''' </summary>
    Private Sub AutoFillTimeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoFillTimeToolStripMenuItem.Click

        If Not btnAutoFill.Visible = True Then Exit Sub
        DoAutoFill()
    End Sub

    Private Sub txtTimeDown_TextChanged(sender As Object, e As System.EventArgs) Handles txtTimeDown.TextChanged

    End Sub

    Private Sub AutoFillLiveTimeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoFillLiveTimeToolStripMenuItem.Click
        DoAutoFillLiveTime()
    End Sub

    Private Sub DoAutoFillLiveTime()
        ' Writes the last live time to any column of the target grid; for the "liveTime" source
        ' nothing is written but the form still closes.
        Dim time As String = clsFormula.sec2mmss(Session.Current.Settings.SETT_LAST_LIVETIME_SEK)

        ' Only the target cell is written; the penalty-start mirroring and the live time update
        ' done by OKPressed do not happen here.
        Select Case Session.Current.Settings.VAR_SOURCE_GRID
            Case "dgvGoPeA"
                Form1.dgvGoPeA.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = time
                Form1.dgvGoPeA.RefreshEdit()
            Case "dgvGoPeB"
                Form1.dgvGoPeB.Item(Session.Current.Settings.VAR_CURRENT_CELL_X, Session.Current.Settings.VAR_CURRENT_CELL_Y).Value = time
                Form1.dgvGoPeB.RefreshEdit()
        End Select

        Me.Close()
    End Sub

    ''' <summary>
    ''' Does the same as the auto-fill live time menu item.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        DoAutoFillLiveTime()
    End Sub
End Class
