/*
 * One moment expressed several ways at once: server and local clocks, an offset and scoreboard
 * readings. Every field is nullable, so any subset may be filled.
 */
using System;

namespace EvsaRen
{
    public class SpecificTime
    {
        public DateTime? ServerTime { get; set; }

        public int? OffsetToServerTime { get; set; }

        public DateTime? LocalTime { get; set; }

        public int? ScoreboardAbsoluteTime { get; set; }

        public int? ScoreboardRelativeTime { get; set; }

        public int? ScoreboardPeriod { get; set; }

        public int? ScoreboardMinutesUpcount { get; set; }

        public int? ScoreboardSecondsUpcount { get; set; }
    }
}
