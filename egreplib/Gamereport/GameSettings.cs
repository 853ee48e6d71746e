using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Period rules of a game, in seconds; the report reader uses them where a report lacks them.
    /// </summary>
    [Serializable]
    public class GameSettings
    {
        public int PeriodNum { get; set; }
        public int PeriodLengthSec { get; set; }
        public int OvertimeNum { get; set; }
        public int OvertimeLengthSec { get; set; }
        public int GwsShots { get; set; }
    }
}
