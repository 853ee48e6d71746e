using System.Collections.Generic;
using e_grep.Gamereport;
using e_grep.ui;

namespace e_grep.model
{
    /// <summary>
    /// What the goalkeeper change wizard shows for a game time: the rosters' goalkeepers, who is
    /// in goal ("-" for nobody) and the period's figures.
    /// </summary>
    public class GoalkeeperChangeDataPackage
    {
        public string GametimeMMSS { get; set; }
        public string Title { get; set; }

        /// <summary>
        /// Jerseys of the line-1 (primary) and line-2 (secondary) goalkeepers of each roster.
        /// </summary>
        public string GkHome1 { get; set; }
        public string GkHome2 { get; set; }
        public string GkAway1 { get; set; }
        public string GkAway2 { get; set; }

        public string GoalkeeperOnIceHome { get; set; }
        public string GoalkeeperOnIceAway { get; set; }

        public int ShotsOnGoalHome { get; set; }
        public int ShotsOnGoalAway { get; set; }

        public TeamColor HomeColor { get; set; }
        public TeamColor AwayColor { get; set; }

        public List<clsSinglePlayer> PlayersHome { get; set; }
        public List<clsSinglePlayer> PlayersAway { get; set; }
        public List<clsGkSave> GoalkeeperSaves { get; set; }
        public List<clsGoal> Goals { get; set; }

        /// <summary>
        /// Six values in saves-grid column order (home primary, secondary, emergency, then away).
        /// </summary>
        public List<int> GoalsAgainstInThisPeriod { get; set; }
    }
}
