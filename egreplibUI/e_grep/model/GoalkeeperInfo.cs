using e_grep.Gamereport;

namespace e_grep.model
{
    /// <summary>
    /// Goalkeeper slot of a team in the saves grid: column 0/3 primary, 1/4 secondary, 2/5
    /// emergency (a skater in goal).
    /// </summary>
    public enum GoalKeeperHierarchy
    {
        PRIMARY,
        SECONDARY,
        EMERGENCY
    }

    /// <summary>
    /// One goalkeeper slot of one team in one period. Goalkeeper is null when nobody played in
    /// that slot.
    /// </summary>
    public class GoalkeeperInfo
    {
        public clsSinglePlayer Goalkeeper { get; set; }
        public GoalKeeperHierarchy Hierarchy { get; set; }
        public int GoalsAgainst { get; set; }

        /// <summary>
        /// The saves cell's text as it stands in the grid, or null.
        /// </summary>
        public string SavesValue { get; set; }
        public int ShotsAgainst { get; set; }
        public bool IsLastPlayingGoalkeeperInPeriod { get; set; }
    }
}
