' Orders the two team roster grids, stamps wall-clock times for game phases and turns the
' live-time box into a game-clock second count. txtLiveTime_TextChanged is the hub: it seeds
' period lengths from settings once, maps a numeric time or a phase keyword to seconds, calls
' SetRealTime for keywords, and refuses to move backwards when the box is not focused and
' ALLOW_LIVETIME_REDUCTION is False. It then stores the value in session settings and hands the
' text to PutCurrentLiveTimeOnTimeline. The export menu items pass "A" or "B" to shared roster
' export routines, either straight to the server or after a save dialog.
Option Explicit On
Option Strict Off

Imports e_grep.clsMessageTranslation
Imports System.Runtime.Serialization.Formatters
Imports System.Security.Permissions

Imports e_grep.talveno.clsEnums
Imports e_grep.talveno.clsScoreboardData
Imports e_grep.clsConstants
Imports e_grep.classes.interfaces

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Roster"

#Region "Sort TeamRoster Datagridviews"
    ''' <summary>
    ''' Custom comparison for column 0 (roster number) and column 3 (line position) of team A. Other
    ''' columns leave Handled False, so the grid sorts them itself. An exception before Handled is
    ''' set is swallowed, and the grid then falls back to its default comparison.
    ''' </summary>
    Private Sub dgvTeamA_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvTeamA.SortCompare
        Dim C As Integer
        Dim D As Integer
        Try
            ' Roster number
            If e.Column.Index = 0 Then
                ' A blank or non-numeric roster number counts as 999, so it sorts after ordinary
                ' numbers: "12" against "" gives 12 against 999, result -1.
                If IsNumeric(e.CellValue1) = False Then
                    C = 999
                Else
                    C = CInt(e.CellValue1)
                End If

                If IsNumeric(e.CellValue2) = False Then
                    D = 999
                Else
                    D = CInt(e.CellValue2)
                End If

                e.SortResult = C.CompareTo(D)
                e.Handled = True
            End If

            ' Sort line position
            If e.Column.Index = 3 Then
                ' The sort key is a position weight plus the roster number read from column 0 of
                ' the same row. "G" with number 30 gives 130, and "D" with number 4 gives 204.
                ' Goalies therefore come first, then defenders, then forwards, ordered by number
                ' inside each group.
                Dim strA As String = dgvTeamA.Item(0, (e.RowIndex1)).Value
                Dim strB As String = dgvTeamA.Item(0, (e.RowIndex2)).Value
                ' An unrecognised position leaves C at its zero default, so such rows sort ahead
                ' of goalies.
                If e.CellValue1 = "G" Or e.CellValue1 = "GK" Then C = 100
                If e.CellValue1 = "D" Or e.CellValue1 = "LD" Or e.CellValue1 = "RD" Then C = 200
                If e.CellValue1 = "F" Or e.CellValue1 = "FW" Or e.CellValue1 = "LF" Or e.CellValue1 = "LW" Or e.CellValue1 = "RF" Or e.CellValue1 = "RW" Or e.CellValue1 = "C" Or e.CellValue1 = "CE" Then C = 500

                If e.CellValue2 = "G" Or e.CellValue2 = "GK" Then D = 100
                If e.CellValue2 = "D" Or e.CellValue2 = "LD" Or e.CellValue2 = "RD" Then D = 200
                If e.CellValue2 = "F" Or e.CellValue2 = "FW" Or e.CellValue2 = "LF" Or e.CellValue2 = "LW" Or e.CellValue2 = "RF" Or e.CellValue2 = "RW" Or e.CellValue2 = "C" Or e.CellValue2 = "CE" Then D = 500
                If IsNumeric(strA) Then C = C + CInt(strA)
                If IsNumeric(strB) Then D = D + CInt(strB)

                e.SortResult = C.CompareTo(D)
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rules as the team A handler, applied to dgvTeamB and reading its column 0 for the
    ''' number.
    ''' </summary>
    Private Sub dgvTeamB_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvTeamB.SortCompare
        Dim C As Integer
        Dim D As Integer
        Try
            ' Roster number
            If e.Column.Index = 0 Then
                If IsNumeric(e.CellValue1) = False Then
                    C = 999
                Else
                    C = CInt(e.CellValue1)
                End If

                If IsNumeric(e.CellValue2) = False Then
                    D = 999
                Else
                    D = CInt(e.CellValue2)
                End If

                e.SortResult = C.CompareTo(D)
                e.Handled = True
            End If

            ' Sort line position
            If e.Column.Index = 3 Then
                Dim strA As String = dgvTeamB.Item(0, (e.RowIndex1)).Value
                Dim strB As String = dgvTeamB.Item(0, (e.RowIndex2)).Value
                If e.CellValue1 = "G" Or e.CellValue1 = "GK" Then C = 100
                If e.CellValue1 = "D" Or e.CellValue1 = "LD" Or e.CellValue1 = "RD" Then C = 200
                If e.CellValue1 = "F" Or e.CellValue1 = "FW" Or e.CellValue1 = "LF" Or e.CellValue1 = "LW" Or e.CellValue1 = "RF" Or e.CellValue1 = "RW" Or e.CellValue1 = "C" Or e.CellValue1 = "CE" Then C = 500

                If e.CellValue2 = "G" Or e.CellValue2 = "GK" Then D = 100
                If e.CellValue2 = "D" Or e.CellValue2 = "LD" Or e.CellValue2 = "RD" Then D = 200
                If e.CellValue2 = "F" Or e.CellValue2 = "FW" Or e.CellValue2 = "LF" Or e.CellValue2 = "LW" Or e.CellValue2 = "RF" Or e.CellValue2 = "RW" Or e.CellValue2 = "C" Or e.CellValue2 = "CE" Then D = 500
                If IsNumeric(strA) Then C = C + CInt(strA)
                If IsNumeric(strB) Then D = D + CInt(strB)

                e.SortResult = C.CompareTo(D)
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

#Region "Gamedata"

    ''' <summary>
    ''' Writes the current clock time as HH:mm into the text box for a phase, but only while that
    ''' box is empty. The first call for a phase therefore wins and repeated calls never overwrite
    ''' it.
    ''' </summary>
    Private Sub SetRealTime(ByVal field As String)
        With Me
            ' START-1 fills both the period 1 begin box and the game-started box.
            If field = "START-1" And .txtB1.Text = "" Then .txtB1.Text = Date.Now.ToString("HH:mm")
            If field = "START-1" And .txtGameHasStarted.Text = "" Then .txtGameHasStarted.Text = Date.Now.ToString("HH:mm")


            If field = "END-1" And .txtE1.Text = "" Then .txtE1.Text = Date.Now.ToString("HH:mm")

            If field = "START-2" And .txtB2.Text = "" Then .txtB2.Text = Date.Now.ToString("HH:mm")

            If field = "END-2" And .txtE2.Text = "" Then .txtE2.Text = Date.Now.ToString("HH:mm")

            If field = "START-3" And .txtB3.Text = "" Then .txtB3.Text = Date.Now.ToString("HH:mm")

            If field = "END-3" And .txtE3.Text = "" Then .txtE3.Text = Date.Now.ToString("HH:mm")

            ' The OVT and OT spellings share the same overtime begin and end boxes, just as GWS
            ' and PS share the shootout begin box.
            If field = "START-OVT" And .txtBOT.Text = "" Then .txtBOT.Text = Date.Now.ToString("HH:mm")
            If field = "END-OVT" And .txtEOT.Text = "" Then .txtEOT.Text = Date.Now.ToString("HH:mm")
            If field = "START-OT" And .txtBOT.Text = "" Then .txtBOT.Text = Date.Now.ToString("HH:mm")
            If field = "END-OT" And .txtEOT.Text = "" Then .txtEOT.Text = Date.Now.ToString("HH:mm")

            If (field = "START-GWS" Or field = "START-PS") And .txtBGWS.Text = "" Then .txtBGWS.Text = Date.Now.ToString("HH:mm")


            ' END-GAME also closes period 3 if it has no end time.
            If field = "END-GAME" And .txtGameHasEnded.Text = "" Then .txtGameHasEnded.Text = Date.Now.ToString("HH:mm")
            If field = "END-GAME" And .txtE3.Text = "" Then .txtE3.Text = Date.Now.ToString("HH:mm")

            ' END-GAME closes the shootout when one was begun and not yet ended. It closes
            ' overtime only if overtime began and no shootout began.
            If field = "END-GAME" And .txtBGWS.Text <> "" And .txtEGWS.Text = "" Then .txtEGWS.Text = Date.Now.ToString("HH:mm")

            If field = "END-GAME" And .txtBOT.Text <> "" And .txtBGWS.Text = "" And .txtEOT.Text = "" Then .txtEOT.Text = Date.Now.ToString("HH:mm")
        End With
    End Sub

#End Region

#Region "Livetime / Goaltimes"

    '------------------------------------------------------------------------------
    '       THE ONLY place for SETTING LIVETIME
    '------------------------------------------------------------------------------

    Private Sub txtLiveTime_TextChanged(sender As Object, e As EventArgs) Handles txtLiveTime.TextChanged
        ' Ignored while the form is loading, so restoring saved values does not re-run the timing
        ' logic.
        If IsLoading Then Exit Sub
        Dim gdata As e_grep.Gamereport.clsGamedata = Session.Current.Data.Gamereport.gamedata

#Region "Initialize gamedata if not already done"
        ' A period length of zero is taken to mean gamedata is not yet set up. Settings are in
        ' minutes, so 20 becomes 1200 seconds.
        If gdata.periodLengthSec = 0 Then
            gdata.periodLengthSec = Session.Current.Settings.PERIOD_LENGTH * 60 'Based on minutes
            gdata.periodNum = Session.Current.Settings.PERIOD_NUM
            gdata.overtimeLengthSec = Session.Current.Settings.OVT_LENGTH * 60 'Based on minutes
            gdata.overtimeNum = Session.Current.Settings.OVT_NUM
        End If
#End Region

#Region "Set gamedata.gameEndTimeSeconds"
        ' The game end is full regulation time unless the highest recorded game time reaches it.
        ' With 3 periods of 1200, full time is 3600. A highest time of 3725 (an overtime goal)
        ' gives 3725, while 3500 gives 3600.
        If txtLiveTime.Text = "END-GAME" Then
            'Check current gameEndTimeSeconds, guess it can't be less than (period)*(numberOfPeriods)
            Dim fullTime As Integer = gdata.periodLengthSec * gdata.periodNum

            Dim mostRecentGoalTime As Integer = talveno.clsFormula.anytime2sec(getHighestGametimeValue)
            If mostRecentGoalTime < fullTime Then
                gdata.gameEndTimeSeconds = fullTime
            Else
                'Possibly something wrong with either gametimeformat or how we identify most recent goal time.
                'Correct with most recent
                gdata.gameEndTimeSeconds = mostRecentGoalTime
            End If
        End If
#End Region

#Region "Declaration of new seconds, nsec"
        Dim nsec As Integer 'New seconds
        ' Numeric text is converted directly; any other text is treated as a phase keyword.
        If IsNumeric(txtLiveTime.Text) Then
            'Format SSS
            nsec = talveno.clsFormula.anytime2sec(txtLiveTime.Text)
        Else
            ' Keywords map to game-clock marks. With 1200-second periods, 3 periods and a
            ' 300-second overtime, START-2 is 1200, START-OVT is 3600, and both START-PS and
            ' END-OVT are 3900. BREAK reuses the highest recorded game time, and unknown keywords
            ' give 0.
            Select Case txtLiveTime.Text
                Case "PRE-GAME", "WARM-UP", "START-1"
                    nsec = 0
                Case "START-2"
                    nsec = (gdata.periodLengthSec * 1)
                Case "START-3"
                    nsec = (gdata.periodLengthSec * 2)
                Case "START-4"
                    nsec = (gdata.periodLengthSec * 3)
                Case "START-OVT"
                    nsec = (gdata.periodLengthSec * gdata.periodNum)
                Case "START-PS"
                    nsec = ((gdata.periodNum * gdata.periodLengthSec) + (gdata.overtimeLengthSec))
                Case "END-1"
                    nsec = (gdata.periodLengthSec * 1)
                Case "END-2"
                    nsec = (gdata.periodLengthSec * 2)
                Case "END-3"
                    nsec = (gdata.periodLengthSec * 3)
                Case "END-4"
                    nsec = (gdata.periodLengthSec * 4)
                Case "END-OVT"
                    nsec = (gdata.periodNum * gdata.periodLengthSec) + gdata.overtimeLengthSec
                Case "END-GAME"
                    nsec = gdata.gameEndTimeSeconds
                Case "BREAK"
                    nsec = getHighestGametimeValue()

                Case Else
                    'should be equal to  0
                    nsec = 0
            End Select
            ' Wall-clock stamping happens only for keywords, never for a numeric live time.
            SetRealTime(txtLiveTime.Text)
        End If

        txtLiveTime.BackColor = Color.White
#End Region

        ' When the user is not editing the box and reduction is disallowed, a lower value is
        ' rejected and the last stored text is put back. Assigning Text runs this handler again
        ' for that stored value. The asterisk on the label is set after that nested run, marking
        ' that a correction happened.
        If txtLiveTime.Focused = False And ALLOW_LIVETIME_REDUCTION = False Then
            'When not focused we always want highest livetime value. Let's check if highest
            If nsec < Session.Current.Settings.SETT_LAST_LIVETIME_SEK Then
                'We have tried to LOWER a LIVETIME value. When txtLIveTime is somehow blurred and reverts back
                'to top value
                ' OK, let's adjust to the known highest value
                txtLiveTime.Text = Session.Current.Settings.SETT_LAST_LIVETIME_string
                lblLiveTime.Text = langData.Item("71") & "*"
                Exit Sub
            Else
                lblLiveTime.Text = langData.Item("71")
            End If
        End If


        ' These stored values are the baseline that the next change is compared against in the
        ' check above.
        Session.Current.Settings.SETT_LAST_LIVETIME_SEK = nsec
        Session.Current.Settings.SETT_LAST_LIVETIME_string = txtLiveTime.Text
        Session.Current.Settings.SETT_LIVETIME_CHANGER = 0
        ' Clearing this label signals that new live-time data has been accepted.
        lblLastUpdate.Text = "" 'Data has arrived. Turn off the thinking cap


        'As this value has changed, then other parts may also change, for example
        'plus and minus
#Region "Update start and end points of all games with a known livetime"
        ' Receives the raw text rather than nsec, so keywords reach the timeline as keywords.
        PutCurrentLiveTimeOnTimeline(txtLiveTime.Text)
#End Region

    End Sub


#End Region

#Region "Export"

    ''' <summary>
    ''' Sends team B's roster through the shared server export routine.
    ''' </summary>
    Private Sub mnuTeamBToServer_Click(sender As Object, e As EventArgs) Handles mnuTeamBToServer.Click
        ExportTeamRosterToServer("B")
    End Sub

    ''' <summary>
    ''' Opens the save dialog in the configured load/save folder, filtered to XML. Cancelling
    ''' exports nothing.
    ''' </summary>
    Private Sub mnuTeamBToFile_Click(sender As Object, e As EventArgs) Handles mnuTeamBToFile.Click
        dlgSave.InitialDirectory = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY
        dlgSave.Filter = "LOS team roster (*.xml)|*.xml"
        dlgSave.FilterIndex = 1
        If dlgSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ExportTeamRoster(dlgSave.FileName, "B")
    End Sub

    ''' <summary>
    ''' Sends team A's roster through the shared server export routine.
    ''' </summary>
    Private Sub mnuTeamAToServer_Click(sender As Object, e As EventArgs) Handles mnuTeamAToServer.Click
        ExportTeamRosterToServer("A")
    End Sub

    ''' <summary>
    ''' Same save-dialog flow as the team B file export, passing "A" instead.
    ''' </summary>
    Private Sub mnuTeamAToFile_Click(sender As Object, e As EventArgs) Handles mnuTeamAToFile.Click
        dlgSave.InitialDirectory = Session.Current.Settings.SETT_LOADSAVE_DIRECTORY
        dlgSave.Filter = "LOS team roster (*.xml)|*.xml"
        dlgSave.FilterIndex = 1

        If dlgSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ExportTeamRoster(dlgSave.FileName, "A")
    End Sub


#End Region

End Class
