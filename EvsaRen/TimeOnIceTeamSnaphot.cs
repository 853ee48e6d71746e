/*
 * Captures per-player ice time for both teams at one game moment and flattens it into a compact
 * text line. GameTimeFormatted and PeriodFormatted turn the stored MMSS string and the period code
 * into display text. DataString joins them with each side's player records.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvsaRen
{
    public class TimeOnIceTeamSnapshot
    {
        public Guid GameGuid { get; set; }
        public List<SinglePlayerSnapshot> PlayersHome { get; set; }
        public List<SinglePlayerSnapshot> PlayersAway { get; set; }

        public string GameTimeMMSS { get; set; }
        public string GameTimeFormatted
        {
            get
            {
                // Example: "1234" becomes "12:34" and "12345" becomes "123:45". Other lengths pass
                // through unchanged, and null or empty gives "0000" with no colon.
                if (!string.IsNullOrEmpty(GameTimeMMSS))
                {
                    if (GameTimeMMSS.Length == 4)
                    {
                        return String.Format("{0}:{1}", GameTimeMMSS.Substring(0,2), GameTimeMMSS.Substring(2,2));
                    }
                    else if (GameTimeMMSS.Length == 5)
                    {
                        return String.Format("{0}:{1}", GameTimeMMSS.Substring(0, 3), GameTimeMMSS.Substring(3, 2));
                    }
                    else
                    {
                        return GameTimeMMSS;
                    }
                }
                else
                {
                    return "0000";
                }
            }
        }

        public int Period { get; set; }
        public string PeriodFormatted
        {
            get
            {
                // Codes match GametimeDefinition.FromMMSS: 11 through 98 read as overtime numbers
                // (11 gives "OT-1") and 99 as "SO". A value of 10, or one above 99, falls through
                // to the plain number.
                if (Period < 10)
                {
                    return Period.ToString();
                }
                else if (Period >= 11 && Period <= 98)
                {
                    return String.Format("OT-{0}", (Period - 10).ToString());
                }
                else if (Period == 99)
                {
                    return "SO";
                }
                else
                {
                    return Period.ToString();
                }
            }
        }

        public string DataString
        {
            get
            {
                // Both lists must be non-null, or Select throws ArgumentNullException. Example
                // output: "12:34,OT-1|5,1,300,4;6,0,120,2|7,1,90,1".
                string homePlayers = String.Join(";", PlayersHome.Select(p => p.DataString).ToList());
                string awayPlayers = String.Join(";", PlayersAway.Select(p => p.DataString).ToList());

                return String.Format("{0},{1}|{2}|{3}",
                    GameTimeFormatted,
                    PeriodFormatted,
                    homePlayers,
                    awayPlayers);
            }
        }
    }

    public class SinglePlayerSnapshot
    {
        public int PlayerId { get; set; }
        public int JerseyNr { get; set; }
        public int IsOnIce { get; set; }
        public int IcetimeTotal { get; set; }
        public int ShiftsTotal { get; set; }
        public bool IsGoalkeeper { get; set; }

        public string DataString
        {
            get
            {
                // Only the id, on-ice flag, ice time and shift count are written; JerseyNr and
                // IsGoalkeeper are left out.
                return String.Format("{0},{1},{2},{3}",
                    PlayerId, IsOnIce, IcetimeTotal, ShiftsTotal);
            }
        }
    }
}
