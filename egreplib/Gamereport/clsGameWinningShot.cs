using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// One shootout shot: shooter and goalie jersey numbers, result and order (from 1).
    /// </summary>
    [Serializable]
    public class clsGameWinningShot
    {
        public int player { get; set; }
        public int goalie { get; set; }
        public bool hasScored { get; set; }
        public bool isHomeTeam { get; set; }
        public int gwsShotOrder { get; set; }
    }
}
