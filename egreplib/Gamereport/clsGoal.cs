using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A goal. gametime is in seconds since game start.
    /// </summary>
    [Serializable]
    public class clsGoal
    {
        public int gametime { get; set; }
        public bool scoredByHomeTeam { get; set; }
        /// <summary>&gt;0 power play, &lt;0 short-handed, 0 even strength.</summary>
        public int gameStrength { get; set; }
        public bool isEmptyNet { get; set; }
        /// <summary>Jersey numbers as on the game sheet: scorer, first and second assist.</summary>
        public string scorer { get; set; } = "";
        public string assist1 { get; set; } = "";
        public string assist2 { get; set; } = "";
        /// <summary>Goal type code (G, EN, PS, ...).</summary>
        public string goalType { get; set; } = "";
        /// <summary>Jerseys on ice (space-separated): plus = scoring team, minus = the other team.</summary>
        public string plusPlayers { get; set; } = "";
        public string minusPlayers { get; set; } = "";
        /// <summary>Free remark (the grid's column 20).</summary>
        public string remark { get; set; } = "";

        /// <summary>gametime as MMSS digits.</summary>
        public string GameTimeMMSS => GameTime.SecToMMSS(gametime);
    }
}
