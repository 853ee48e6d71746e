namespace egreplibUI
{
    /// <summary>
    /// Holds the timeout display modes that GameSummaryPanel.SetTimeoutVisibility takes; each value
    /// is the number of timeout boxes shown per team.
    /// </summary>
    public static class GameSummaryTeamPanel
    {
        public enum ShowTimeoutsMode
        {
            ShowShort = 1,
            ShowLong = 2
        }
    }
}
