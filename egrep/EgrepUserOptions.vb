''' <summary>
''' The choices of the "Quick Settings" menu that Form1 keeps in userOptions.dat (JSON, written on
''' every close and read at the next start).
''' </summary>
Public Class EgrepUserOptions

    Public Enum PenaltyWizardOptionValues
        NoPenaltyWizard
        ClassicPenaltyInput
        MultiteamOptions
    End Enum

    ''' <summary>
    ''' Nothing when the file predates the penalty wizard; reading it then throws, and the loader
    ''' falls back to the classic input.
    ''' </summary>
    Public Property PenaltyWizardOptions As PenaltyWizardOptionValues?

    Public Property UseTimeWizard As Boolean
    Public Property AutoEntryOfGoalkeeperPlusMinus As Boolean
    Public Property ShowPlusMinusColumns As Boolean
    Public Property ClockIsUpcount As Boolean
    Public Property ShowAgeGroupOnPrintout As Boolean
    Public Property ShowShortPenaltyNames As Boolean
    Public Property QuickSaveOnControlF4 As Boolean
    Public Property UseAutosave As Boolean
    Public Property ShowMainWindowMaximized As Boolean

End Class
