/*
 * A penalty event with an offense code, server, length in seconds, category, start and end clock
 * strings, a delayed-call flag and an optional cancelling goal; no setter here notifies.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class PenaltyAction : GameAction
    {
        public string OffenseIIHF { get; set; }

        public int? ServedBy { get; set; }

        public GoalAction CanceledByGoal { get; set; }

        public int LengthSeconds { get; set; }

        public PenaltyCategory Category { get; set; }

        public string StartTimeMMSS { get; set; }

        public string EndTimeMMSS { get; set; }

        public bool DelayedCall { get; set; }
    }
}
