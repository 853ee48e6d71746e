using System;
using System.Collections.Generic;
using System.Linq;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Team data of one side. Colours are 0-255; goals are counted per period code by addGoal.
    /// </summary>
    [Serializable]
    public class clsTeam
    {
        private int[] _arrayOfTimeouts = new int[0];
        private readonly Dictionary<int, int> goalsPerPeriod = new Dictionary<int, int>();

        public string teamName { get; set; } = "";
        public string teamShortName { get; set; } = "";
        public int? teamid { get; set; }
        public int teamSeasonId { get; set; }
        public int colorFGred { get; set; }
        public int colorFGgreen { get; set; }
        public int colorFGblue { get; set; }
        public int colorBGred { get; set; }
        public int colorBGgreen { get; set; }
        public int colorBGblue { get; set; }
        public string CommercialPermit { get; set; } = "";

        public int shotsOnGoalPer1 { get; set; }
        public int shotsOnGoalPer2 { get; set; }
        public int shotsOnGoalPer3 { get; set; }
        public int shotsOnGoalPer4 { get; set; }
        public int shotsOnGoalPerOVT { get; set; }
        public int shotsOnGoalGWS { get; set; }

        /// <summary>Periods 1-4 and overtime; shootout shots do not count.</summary>
        public int shotsOnGoalTotal => shotsOnGoalPer1 + shotsOnGoalPer2 + shotsOnGoalPer3 + shotsOnGoalPer4 + shotsOnGoalPerOVT;

        /// <summary>Seconds, one entry per timeout box (0 = empty). Never null.</summary>
        public int[] arrayOfTimeouts
        {
            get { return _arrayOfTimeouts; }
            set { _arrayOfTimeouts = value ?? new int[0]; }
        }

        /// <summary>Seconds of the first timeout, 0 when none.</summary>
        public int timeoutTakenAt => _arrayOfTimeouts.Length > 0 ? _arrayOfTimeouts[0] : 0;

        public void resetGoals()
        {
            goalsPerPeriod.Clear();
        }

        /// <summary>
        /// Counts one goal for the period code (1-4, 11-98 overtime, 99 shootout).
        /// </summary>
        public void addGoal(int period)
        {
            int n;
            goalsPerPeriod.TryGetValue(period, out n);
            goalsPerPeriod[period] = n + 1;
        }

        public int goalsTotal => goalsPerPeriod.Values.Sum();

        /// <summary>Goals per period code, for the XML converter.</summary>
        internal IEnumerable<KeyValuePair<int, int>> GoalsPerPeriod => goalsPerPeriod.OrderBy(k => k.Key);

        internal void SetGoals(int period, int count)
        {
            goalsPerPeriod[period] = count;
        }
    }
}
