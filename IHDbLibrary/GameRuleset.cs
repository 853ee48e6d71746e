using System;

namespace IHDbLibrary
{
    /// <summary>
    /// Game rules of a league: period and overtime count and length in seconds, shootout shots.
    /// </summary>
    [Serializable]
    public class GameRuleset
    {
        public string Name { get; set; }
        public int PeriodLengthSek { get; set; }
        public int PeriodNum { get; set; }
        public int OvertimeLengthSek { get; set; }
        public int OvertimeNum { get; set; }
        public int ShootoutShots { get; set; }
    }
}
