using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Time played and goals against of one goalkeeper (goalKeeper is the jersey number).
    /// </summary>
    [Serializable]
    public class clsGkRecord
    {
        public bool isHome { get; set; }
        public int goalKeeper { get; set; }
        public int secondsPlayed { get; set; }
        public int goalsAgainst { get; set; }
    }
}
