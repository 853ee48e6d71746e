/*
 * Plain data classes with no logic whose lowercase property names are kept as-is, so a
 * name-matching serializer can map them to identically named keys.
 */
namespace EvsaRen.JsonGeneratedClasses
{
    public class JsonGeneratedClasses
    {
    }
    public class ScheduledDate
    {
        public string formattedShort { get; set; }
        public string formattedLong { get; set; }
        /// <summary>
        /// timestamp is a long and diffToNow is a double, while the two formatted fields and value
        /// hold text as received.
        /// </summary>
        public long timestamp { get; set; }
        public string value { get; set; }
        public double diffToNow { get; set; }
    }

    public class Coordinates
    {
        public double lat { get; set; }
        public double lng { get; set; }
    }

    public class Location
    {
        public string longname { get; set; }
        public string shortname { get; set; }
        public Coordinates coordinates { get; set; }
    }

    public class PeriodStat
    {
        /// <summary>
        /// Period and clock times are kept as strings; only the scores and shot counts are numeric.
        /// </summary>
        public string period { get; set; }
        public string startTime { get; set; }
        public string endTime { get; set; }
        public int homeScore { get; set; }
        public int awayScore { get; set; }
        public int homeShotsOnGoal { get; set; }
        public int awayShotsOnGoal { get; set; }
    }

    /// <summary>
    /// Ref1, Ref2, Linesman1 and Linesman2 share the same two fields but are separate types, so
    /// none converts to another.
    /// </summary>
    public class Ref1
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }

    public class Ref2
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }

    public class Linesman1
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }

    public class Linesman2
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }
}
