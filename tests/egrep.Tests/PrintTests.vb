Imports e_grep

''' <summary>
''' The print views from the main window's menus: each writes its sheet to tcf.html beside the
''' program (what the browser of TCF would show).
''' </summary>
Public Class PrintTests
    <Fact>
    Public Sub Print_view_writes_the_game_report_sheet_and_the_empty_view_writes_none_of_its_values()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.PrintViewAndEmptyPrintView))
    End Sub

    <Fact>
    Public Sub The_pre_game_team_form_is_written_to_tcf_html()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.PreGameTeamForm))
    End Sub

    <Fact>
    Public Sub The_filled_shootout_sheet_shows_the_shooters()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.FilledShootoutSheet))
    End Sub
End Class

Partial Public Module Steps

    ''' <summary>
    ''' Clicks the menu item (any message box is answered OK, and fails the step) and returns the
    ''' tcf.html that it wrote.
    ''' </summary>
    Private Function PrintedBy(item As ToolStripItem) As String
        Dim file As String = Path.Combine(Application.StartupPath, "tcf.html")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim boxes = Answering("OK", Sub() item.PerformClick())
        Assert.Empty(boxes)
        Assert.True(IO.File.Exists(file), item.Name & " wrote no tcf.html")
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>
    ''' F3 shows the entered game (team, scorer, penalty with its served-by, referee, the referee
    ''' notes option); Ctrl+F3 the same sheet without any of it.
    ''' </summary>
    Public Sub PrintViewAndEmptyPrintView()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        main.dgvGoPeB(e_grep.GoalPenaltyDatagridView.ColServedBy, 0).Value = "9"
        main.cbxRefereeNotes.Checked = True
        Dim filled As String = PrintedBy(main.PrintGameReportToolStripMenuItem)
        For Each value In {"Home Hawks", "Away Bears", "Scorer Sam", "HOOK", "Whistle", "Referee notes on the reverse side: yes"}
            Assert.Contains(value, filled)
        Next
        Assert.Contains("<td>HOOK</td><td>9</td>", filled)

        Dim blank As String = PrintedBy(main.ShowEmptyHTMLToolStripMenuItem)
        Assert.Contains("</html>", blank)
        For Each value In {"Home Hawks", "Away Bears", "Scorer Sam", "HOOK", "Whistle", "4711"}
            Assert.DoesNotContain(value, blank)
        Next
    End Sub

    ''' <summary>F12 writes the pre-game team form of both teams.</summary>
    Public Sub PreGameTeamForm()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim form As String = PrintedBy(main.PreGameTCFToolStripMenuItem)
        For Each value In {"Home Hawks", "Away Bears", "Keeper Karl", "Winger Wim"}
            Assert.Contains(value, form)
        Next
    End Sub

    ''' <summary>Ctrl+F8 writes the shootout sheet with the shots entered.</summary>
    Public Sub FilledShootoutSheet()
        Dim main As Form1 = Launch("en")
        EnterGame(main)
        Dim sheet As String = PrintedBy(main.ShootoutFilledoutFormToolStripMenuItem)
        For Each value In {"Home Hawks", "Scorer Sam", "Winger Wim"}
            Assert.Contains(value, sheet)
        Next
    End Sub

End Module
