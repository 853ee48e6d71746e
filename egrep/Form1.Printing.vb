Imports e_grep.Gamereport
Imports e_grep.Print

''' <summary>
''' The print views: the game report sheet (filled or empty), the pre-game and in-game team forms.
''' Each is rendered from its template by ShowRazorPreGameForm and shown in TCF, whose buildTCF
''' writes it to tcf.html beside the program. The shootout sheet's handlers are in Form1.Shootout.vb.
''' </summary>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print view (F3): the game report sheet of the current report; without values when the quick
    ''' setting "Empty game summary when printing" is checked.
    ''' </summary>
    Private Sub PrintGameReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintGameReportToolStripMenuItem.Click
        ShowRazorPreGameForm("GameReport", PrintEmptyGameSummaryMenuItem.Checked)
    End Sub

    ''' <summary>Empty form print view (Ctrl+F3): the game report sheet without any value.</summary>
    Private Sub ShowEmptyHTMLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowEmptyHTMLToolStripMenuItem.Click
        ShowRazorPreGameForm("GameReport", True)
    End Sub

    ''' <summary>Pre-game team form (F12).</summary>
    Private Sub PreGameTCFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreGameTCFToolStripMenuItem.Click
        ShowRazorPreGameForm("PreGameTeamForm", False)
    End Sub

    ''' <summary>In-game team form / game sheet (Ctrl+F12).</summary>
    Private Sub InGameTCFGamesheetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InGameTCFGamesheetToolStripMenuItem.Click
        ShowRazorPreGameForm("InGameTeamForm", False)
    End Sub

    ''' <summary>
    ''' The print options the main window sets: the age on the line-up (quick setting; birth dates
    ''' that the report lacks are asked from the league web service first) and the referee notes
    ''' on the reverse side. No setting of the program asks for last names in capitals.
    ''' </summary>
    Function PrintOptionsFor(ByVal empty As Boolean) As PrintOptions
        Dim options As New PrintOptions With {.IsEmpty = empty, .ShowAgeGroup = mnuShowAgeOnOfficialLineupToolStripMenuItem.Checked, .DoReverseSideNotesExist = cbxRefereeNotes.Checked}
        If options.ShowAgeGroup AndAlso Not empty Then FillMissingBirthdates()
        Return options
    End Function

    ''' <summary>
    ''' Players of the report with a player id and no birth date get theirs from the league web
    ''' service (GetPlayerbirthdates); unknown ones, or no answer, leave them without.
    ''' </summary>
    Sub FillMissingBirthdates()
        Dim report As CompleteGameReport = Session.Current.Data.Gamereport
        Dim missing = report.playersHome.Concat(report.playersAway).Where(Function(p) p.dateOfBirth Is Nothing AndAlso p.playerid.GetValueOrDefault() > 0).ToList()
        If missing.Count = 0 Then Return
        Dim ids As List(Of Integer) = missing.Select(Function(p) p.playerid.Value).Distinct().ToList()
        Dim api As New LOS6Connector.LOS6WebApi(Session.Current)
        ' Run off the UI thread, so the awaits inside do not wait for the blocked UI thread.
        Dim infos = Threading.Tasks.Task.Run(Function() api.GetPlayerbirthdates(ids)).Result
        If infos Is Nothing Then Return
        For Each info As PersonBirthdateInfo In infos.Where(Function(i) i.Birthdate.HasValue)
            For Each p As clsSinglePlayer In missing.Where(Function(x) x.playerid.Value = info.PersonId)
                p.dateOfBirth = info.Birthdate
            Next
        Next
    End Sub

End Class
