/*
 * Describes a game's time structure (period length and count, overtime length, flags) and turns an
 * elapsed-time string into a Gametime holding a period code and the absolute seconds since the
 * start. Regular time maps to periods 1 to PeriodNum. A time exactly at the end of one overtime
 * maps to 99. Any other later time maps to 11.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class GametimeDefinition
    {
        public int PeriodLengthInSeconds { get; set; }
        public int PeriodNum { get; set; }
        public int OvertimeLengthInSeconds { get; set; }
        public bool HasOvertime { get; set; }
        public bool HasUnlimitedOvertime { get; set; }
        public bool HasGameWinningShots { get; set; }

        public Gametime FromMMSS(int mm, int ss, int? period = null)
        {
            return null;
        }

        /// <summary>
        /// Takes a string in the format "0000", "1200" or "12000" that refers to the total minutes and seconds passed
        /// Returns a Gametime object that contains the period and absolute seconds pass since start of game
        /// </summary>
        /// <param name="mmss"></param>
        /// <returns></returns>
        public Gametime FromMMSS(string mmss)
        {
            int mm = 0;
            int ss = 0;
            int? period = null;

            // Four digits are read as MM SS and five as MMM SS. Any other length leaves both at
            // zero, giving period 1 at second 0. Non-digit text makes Convert.ToInt32 throw.
            if (mmss.Length == 4)
            {
                mm = Convert.ToInt32(mmss.Substring(0, 2));
                ss = Convert.ToInt32(mmss.Substring(2, 2));
            }

            if (mmss.Length == 5)
            {
                mm = Convert.ToInt32(mmss.Substring(0, 3));
                ss = Convert.ToInt32(mmss.Substring(3, 2));
            }

            int absseconds = mm * 60 + ss;
            // The division is between ints, so it truncates before the cast and Floor has nothing
            // left to round. A PeriodLengthInSeconds of zero throws DivideByZeroException. Example
            // with 1200-second periods: "4530" is 2730 s, 2730 / 1200 = 2, so period 3.
            double newPeriod = Math.Floor((double)(absseconds / PeriodLengthInSeconds)) + 1;
            if (newPeriod <= PeriodNum)
            {
                period = (int)newPeriod;
            }
            else
            {
                // With three 1200-second periods and a 300-second overtime, "6500" (3900 s) lands
                // exactly on the end and gives 99, while "6000" (3600 s) gives 11.
                if (absseconds == (PeriodLengthInSeconds * PeriodNum) + OvertimeLengthInSeconds)
                {
                    // shootout
                    period = 99;
                }
                else
                {
                    // overtime
                    period = 11;
                }
            }
            
            return new Gametime(period, absseconds);
        }

        public int GetPeriodFromMMSS(string mmss)
        {
            return 1;
        }

        public int GetAbsoluteSecondsFromMMSS(string mmss)
        {
            return 1;
        }
    }
}
