/*
 * Holds general game data as a serializable bag of settable properties, with no logic beyond
 * hasGWS. Every string property starts as "", so readers need no null checks, and numbers start at
 * 0 except the two end-of-game markers.
 */
using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// General game data. Lengths are in seconds; gameEndTimeSeconds and gameEndPeriod are -1
    /// while the game has not ended.
    /// </summary>
    [Serializable]
    public class clsGamedata
    {
        public string createdBy { get; set; } = "";
        public string gamename { get; set; } = "";
        public int gameid { get; set; }
        public string eventName { get; set; } = "";
        public string venueNameOnGR { get; set; } = "";
        public string promoter { get; set; } = "";
        public int Attendance { get; set; }
        public string comment { get; set; } = "";
        /// <summary>
        /// Wall-clock start and end texts per period, overtime and shootout; they stay strings and
        /// are not parsed here.
        /// </summary>
        public string RealGameStart { get; set; } = "";
        public string RealGameEnd { get; set; } = "";
        public string RealStart1 { get; set; } = "";
        public string RealEnd1 { get; set; } = "";
        public string RealStart2 { get; set; } = "";
        public string RealEnd2 { get; set; } = "";
        public string RealStart3 { get; set; } = "";
        public string RealEnd3 { get; set; } = "";
        public string RealStartOT { get; set; } = "";
        public string RealEndOT { get; set; } = "";
        public string RealStartGWS { get; set; } = "";
        public string RealEndGWS { get; set; } = "";
        /// <summary>
        /// The same five period rules as GameSettings under lower-case names; lengths are seconds,
        /// so 20-minute periods give periodLengthSec 1200.
        /// </summary>
        public int periodNum { get; set; }
        public int periodLengthSec { get; set; }
        public int overtimeNum { get; set; }
        public int overtimeLengthSec { get; set; }
        /// <summary>
        /// Drives hasGWS: 0 or a negative count means no shootout.
        /// </summary>
        public int GwsShots { get; set; }
        public int PLAYFIELD_LONGSIDE_METERS { get; set; }
        public int PLAYFIELD_SHORTSIDE_METERS { get; set; }
        public int gameEndTimeSeconds { get; set; } = -1;
        public int gameEndPeriod { get; set; } = -1;
        public string currentGameTime { get; set; } = "";
        public int currentPeriod { get; set; }
        public string currentGameTimeAsText { get; set; } = "";
        public string lastActionGameTimeAsMMSS { get; set; } = "";
        /// <summary>
        /// Stays DateTime.MinValue until set, since it has no initializer.
        /// </summary>
        public DateTime ScheduledGameStart { get; set; }
        public string divisionSuffixname { get; set; } = "";

        /// <summary>True when shootout shots are set.</summary>
        public bool hasGWS => GwsShots > 0;
    }
}
