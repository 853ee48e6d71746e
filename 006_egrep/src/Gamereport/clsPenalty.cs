using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A penalty. gametime is in seconds since game start.
    /// </summary>
    [Serializable]
    public class clsPenalty
    {
        public int gametime { get; set; }
        public bool isHomeTeam { get; set; }
        public int penaltyLengthSeconds { get; set; }
    }
}
