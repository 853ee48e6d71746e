using System;

namespace IHDbLibrary
{
    /// <summary>
    /// Penalty lengths of a league in seconds; a null length is not set by the league.
    /// </summary>
    [Serializable]
    public class PenaltyRuleset
    {
        public int? MinorSeconds { get; set; }
        public int? MajorSeconds { get; set; }
    }
}
