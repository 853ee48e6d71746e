namespace e_grep.ui.Controls.Timeline
{
    /// <summary>
    /// The phases of a game as the timeline shows them, in game order. Init is the state before
    /// any phase has been chosen.
    /// </summary>
    public enum TimelineParts
    {
        Init,
        WarmUp,
        PreGame,
        Period,
        PeriodEnd,
        OverTime,
        ShootOut,
        GameEnd
    }
}
