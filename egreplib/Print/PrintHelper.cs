/*
 * Extension and static helpers that turn officials, players and game data into short strings for
 * printed reports. The official formatters share one pattern: blank first and last names (and a
 * blank license number, where it is used) give "". A missing first name leaves only the last name,
 * and otherwise the first name is cut to its initial plus a dot or kept whole after the last name.
 * PeriodAsString turns a game time into a period label via PeriodCalcExtensions.
 */
using e_grep.Gamereport;
using e_grep.Timing;
using System;

namespace e_grep.Print
{
    public static class PrintHelper
    {
        /// <summary>
        /// official must not be null, since its fields are read without a check. Example: first
        /// name "ab" and last name "Cd" give "A.Cd"; only the initial is upper-cased, and the last
        /// name keeps its case.
        /// </summary>
        public static string ShortFirstName(this clsGameOfficial official)
        {
            if (string.IsNullOrEmpty(official.personName) && string.IsNullOrEmpty(official.personFirstName))
                return "";

            else if (string.IsNullOrEmpty(official.personFirstName))
                return official.personName;
            else
                return official.personFirstName.Substring(0, 1).ToUpper() + "." + official.personName;
            
        }

        /// <summary>
        /// Uses the same branches as ShortFirstName, but the last name is upper-cased, so "ab" and
        /// "Cd" give "A.CD".
        /// </summary>
        public static string ShortFirstNameLastNameInCapitalLetters(this clsGameOfficial official)
        {
            if (string.IsNullOrEmpty(official.personName) && string.IsNullOrEmpty(official.personFirstName))
                return "";

            else if (string.IsNullOrEmpty(official.personFirstName))
                return official.personName.ToUpper();
            else
                return official.personFirstName.Substring(0, 1).ToUpper() + "." + official.personName.ToUpper();
        }

        public static string ShortFirstNameLastNameInCapitalLettersAndNumber(this clsGameOfficial official)
        {
            if (official == null)
                return "";

            // When only goffNr is set, the name part is left empty.
            if (string.IsNullOrEmpty(official.personName) && string.IsNullOrEmpty(official.personFirstName) && string.IsNullOrEmpty(official.goffNr))
                return "";

            // Without a license number the output matches ShortFirstNameLastNameInCapitalLetters.
            // With one, " (nr)" is appended, so "ab", "Cd" and "123" give "A.CD (123)".
            if (string.IsNullOrEmpty(official.goffNr))
            {
                if (string.IsNullOrEmpty(official.personFirstName))
                    return official.personName.ToUpper();
                return $"{official.personFirstName.Substring(0, 1).ToUpper()}.{official.personName.ToUpper()}";
            }
            else
            {
                if (string.IsNullOrEmpty(official.personFirstName))
                    return $"{official.personName?.ToUpper()} ({official.goffNr})";
                return $"{official.personFirstName.Substring(0, 1).ToUpper()}.{official.personName.ToUpper()} ({official.goffNr})";
            }

        }

        public static string LastNameInCapitalLettersFullFirstNameAndNumber(this clsGameOfficial official)
        {
            if (official == null)
                return "";

            if (string.IsNullOrEmpty(official.personName) && string.IsNullOrEmpty(official.personFirstName) && string.IsNullOrEmpty(official.goffNr))
                return "";

            // The upper-cased last name is followed by the full first name, as in "CD ab", or "CD
            // ab (123)" when a license number is set.
            if (string.IsNullOrEmpty(official.goffNr))
            {
                if (string.IsNullOrEmpty(official.personFirstName))
                    return official.personName.ToUpper();

                return $"{official.personName.ToUpper()} {official.personFirstName}";
            }
            else
            {
                if (string.IsNullOrEmpty(official.personFirstName))
                    return $"{official.personName?.ToUpper()} ({official.goffNr})";

                return $"{official.personName.ToUpper()} {official.personFirstName} ({official.goffNr})";
            }

        }

        /// <summary>
        /// Returns "" when the official or the number is null or empty, so callers never receive
        /// null.
        /// </summary>
        public static string LicenseNumber(this clsGameOfficial official)
        {
            if (official == null)
                return "";

            if (string.IsNullOrEmpty(official.goffNr))
                return "";

            return official.goffNr;
        }

        /// <summary>
        /// Same output as the method above without the number: "CD ab", or just "CD" when the first
        /// name is empty.
        /// </summary>
        public static string LastNameInCapitalLettersFullFirstName(this clsGameOfficial official)
        {
            if (official == null)
                return "";

            if (string.IsNullOrEmpty(official.personName) && string.IsNullOrEmpty(official.personFirstName))
                return "";
            else if (string.IsNullOrEmpty(official.personFirstName))
                return official.personName.ToUpper();
            else
                return $"{official.personName.ToUpper()} {official.personFirstName}";
        }

        /// <summary>
        /// Collapses detailed position codes to G, D or F. Matching is exact and case-sensitive, so
        /// lower-case or padded codes, unknown codes and null fall through to default and come back
        /// unchanged.
        /// </summary>
        public static string PositionGroup(this clsSinglePlayer player)
        {
            switch (player.positionAsString)
            {
                case "G":
                case "GK":
                    return "G";
                case "LD":  // Left Defenseman
                case "RD":  // Right Defenseman
                case "D":
                    return "D";
                case "LF":  // Left Forward/Winger
                case "LW":
                case "RF":  // Right Forward/Winger
                case "RW":
                case "C":  // Center
                case "CE":
                case "F":
                    return "F";
                default:
                    return player.positionAsString;

            }
        }

        /// <summary>
        /// The period that PeriodCalcExtensions gives, reduced to a printed label: "1".."4", "OVT" or
        /// "GWS"; any other period gives "".
        /// </summary>
        public static string PeriodAsString(int gameTimeSeconds, clsGamedata gamedata)
        {
            const int PERIOD_OVERTIME = 11;
            const int PERIOD_GWS = 99;

            int period = PeriodCalcExtensions.GetPeriodFromGametime(gameTimeSeconds, gamedata.periodNum, gamedata.periodLengthSec, gamedata.overtimeNum, gamedata.overtimeLengthSec, gamedata.hasGWS);

            // Overtimes come back numbered 11, 12 and so on. Folding all of 11..98 to 11 makes a
            // second overtime print "OVT" too, while 99 stays the shootout.
            if (period >= PERIOD_OVERTIME && period <= 98)
                period = PERIOD_OVERTIME;

            if (period == PERIOD_OVERTIME)
                return "OVT";
            else if (period == PERIOD_GWS)
                return "GWS";
            else if (period >= 1 && period <= 4)
                return period.ToString();

            return "";
        }

        /// <summary>
        /// An empty or null suffix yields a single space rather than an empty string.
        /// </summary>
        public static string DivisionSuffixName(this clsGamedata gamedata)
        {
            if (string.IsNullOrEmpty(gamedata.divisionSuffixname))
                return " ";
            else
                return gamedata.divisionSuffixname;

        }

        /// <summary>
        /// A recorded real start wins and is returned as stored. Otherwise the scheduled start is
        /// formatted as 24-hour "HH:mm", for example "19:30".
        /// </summary>
        public static string GameStart(this clsGamedata gamedata)
        {
            if (string.IsNullOrEmpty(gamedata.RealGameStart))
                return gamedata.ScheduledGameStart.ToString("HH:mm");
            else
                return gamedata.RealGameStart;
        }
    }

}
