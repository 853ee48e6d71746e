/*
 * Wraps a whole-second game clock value in an immutable struct that converts to and from int and
 * "MMSS" text, and compares by seconds alone. Text comes in through MMSSToSec, which keeps only
 * the digits, and goes out through SecToMMSS, which gives minutes and seconds at least two digits
 * each. For any non-negative value the two round-trip, e.g. 6312 gives "10512", which parses back
 * to 6312. The implicit conversions let callers pass ints or strings where a GameTime is expected.
 */
using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Whole seconds since game start. Text form "MMSS" without separator, minutes at least two
    /// digits: 0 gives "0000", 754 gives "1234", 6312 gives "10512".
    /// </summary>
    [Serializable]
    public struct GameTime : IEquatable<GameTime>
    {
        /// <summary>
        /// May be negative when built from an int; only the text form clamps to zero.
        /// </summary>
        private readonly int seconds;

        private GameTime(int seconds)
        {
            this.seconds = seconds;
        }

        public int Seconds => seconds;

        public string MMSS => SecToMMSS(seconds);

        public string ToMMSS()
        {
            return MMSS;
        }

        public override string ToString()
        {
            return MMSS;
        }

        public static GameTime FromSeconds(int seconds)
        {
            return new GameTime(seconds);
        }

        /// <summary>
        /// Parses as MMSSToSec does; junk, "" or "-1" give 0.
        /// </summary>
        public static GameTime FromMMSS(string mmss)
        {
            return new GameTime(MMSSToSec(mmss, 0));
        }

        /// <summary>
        /// Any fraction of a second is dropped.
        /// </summary>
        public static GameTime FromMilliseconds(int milliseconds)
        {
            // Integer division truncates toward zero: 1999 ms gives 1 second, -1500 gives -1.
            return new GameTime(milliseconds / 1000);
        }

        public static int MMSSToSec(string mmss)
        {
            return MMSSToSec(mmss, 0);
        }

        /// <summary>
        /// Only the digits count; the last two are seconds, the rest minutes ("12:34" gives 754,
        /// "5" gives 5). Text without digits, negative text or a value too large gives
        /// defaultValue.
        /// </summary>
        public static int MMSSToSec(string mmss, int defaultValue)
        {
            if (mmss == null || mmss.TrimStart().StartsWith("-"))
                return defaultValue;

            var digits = new System.Text.StringBuilder();
            foreach (char c in mmss)
            {
                if (c >= '0' && c <= '9')
                    digits.Append(c);
            }

            // Leading zeros are stripped so they neither count toward the nine-digit cap nor reach
            // int.Parse; "00000000001234" still gives 754.
            string d = digits.ToString().TrimStart('0');
            // Tests the untrimmed digits, so "00:00" gives 0 rather than defaultValue.
            if (digits.Length == 0)
                return defaultValue;
            // Nine digits at most keeps minutes * 60 + secs inside int range (9999999 * 60 + 99).
            if (d.Length > 9)
                return defaultValue;

            d = d.PadLeft(2, '0');
            int minutes = d.Length > 2 ? int.Parse(d.Substring(0, d.Length - 2)) : 0;
            // The last two digits are taken as they stand, so "1:99" gives 159; seconds above 59
            // are not rejected here.
            int secs = int.Parse(d.Substring(d.Length - 2));
            return minutes * 60 + secs;
        }

        public static string SecToMMSS(int sec)
        {
            return SecToMMSS(sec, "");
        }

        /// <summary>
        /// Minutes "00", separator, seconds "00"; negative input gives zero time.
        /// </summary>
        public static string SecToMMSS(int sec, string separator)
        {
            if (sec < 0)
                sec = 0;
            // With separator ":" 754 gives "12:34"; minutes widen past two digits instead of
            // wrapping.
            return (sec / 60).ToString("00") + (separator ?? "") + (sec % 60).ToString("00");
        }

        public static implicit operator int(GameTime gameTime)
        {
            return gameTime.seconds;
        }

        public static implicit operator GameTime(int seconds)
        {
            return new GameTime(seconds);
        }

        public static implicit operator string(GameTime gameTime)
        {
            return gameTime.MMSS;
        }

        public static implicit operator GameTime(string mmss)
        {
            // Unparsable text converts silently to zero time, not to an exception.
            return FromMMSS(mmss);
        }

        /// <summary>
        /// Ordering and equality use only seconds, which matches GetHashCode returning seconds.
        /// </summary>
        public static bool operator ==(GameTime a, GameTime b) => a.seconds == b.seconds;
        public static bool operator !=(GameTime a, GameTime b) => a.seconds != b.seconds;
        public static bool operator <(GameTime a, GameTime b) => a.seconds < b.seconds;
        public static bool operator >(GameTime a, GameTime b) => a.seconds > b.seconds;
        public static bool operator <=(GameTime a, GameTime b) => a.seconds <= b.seconds;
        public static bool operator >=(GameTime a, GameTime b) => a.seconds >= b.seconds;

        public bool Equals(GameTime other)
        {
            return seconds == other.seconds;
        }

        public override bool Equals(object obj)
        {
            return obj is GameTime && Equals((GameTime)obj);
        }

        public override int GetHashCode()
        {
            return seconds;
        }
    }
}
