''' <summary>
''' Each test starts the program afresh in its own folder (see ProgramRun) and runs its steps.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Splash_on_the_shipped_settings_launches_the_main_window_with_the_language_captions()
        ' The child run sets EGREP_TESTS_STEP, so returning there keeps this test from starting
        ' another child run.
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.LaunchShowsMainWindow))
    End Sub

    <Fact>
    Public Sub Escape_on_Splash_ends_the_program()
        If ProgramRun.InChild Then Return
        ' The step passes only if Esc alone ends the program within the minute that RunTheProgram
        ' allows.
        ProgramRun.RunSteps(NameOf(Steps.EscapeOnSplashEndsTheProgram))
    End Sub
End Class

Public Class GameReportTests
    <Fact>
    Public Sub A_game_entered_in_the_grids_is_saved_cleared_and_restored()
        If ProgramRun.InChild Then Return
        ' Both steps share one folder and run in order: the second start loads xml/test-game.xml,
        ' which the first step saved.
        ProgramRun.RunSteps(NameOf(Steps.GameIsSavedClearedAndLoaded), NameOf(Steps.SavedGameIsLoadedAtTheNextStart))
    End Sub

    <Fact>
    Public Sub The_error_check_finds_a_missing_scorer_and_passes_a_complete_report()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.ErrorCheckFindsMissingScorer))
    End Sub

    <Fact>
    Public Sub The_roster_file_export_and_SetRoster_import_round_trip()
        If ProgramRun.InChild Then Return
        ProgramRun.RunSteps(NameOf(Steps.RosterExportAndImportRoundTrip))
    End Sub
End Class

Public Class UserOptionsTests
    <Fact>
    Public Sub User_options_are_written_on_close_and_read_at_the_next_start()
        If ProgramRun.InChild Then Return
        ' The order matters: the second start reads userOptions.dat, which the first step's
        ' closing wrote.
        ProgramRun.RunSteps(NameOf(Steps.UserOptionsAreWrittenOnClose), NameOf(Steps.UserOptionsAreReadAtTheNextStart))
    End Sub
End Class
