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
        /// <summary>Jersey of the penalised player and the offence code (ROUGH, ...).</summary>
        public string playerJerseyNr { get; set; } = "";
        public string offence { get; set; } = "";
        /// <summary>Seconds since game start when the penalty starts and ends.</summary>
        public int startTime { get; set; }
        public int endTime { get; set; }
        /// <summary>Jersey of the player serving the penalty, and the reason (the grid's P07, P08).</summary>
        public string servedBy { get; set; } = "";
        public string reason { get; set; } = "";
    }
}
