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

        /// <summary>gametime as MMSS digits.</summary>
        public string GameTimeMMSS => GameTime.SecToMMSS(gametime);
    }
}
