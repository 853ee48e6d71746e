/*
 * Maps a game time in seconds to a period number: 1..periodNum for regular play, 11 upward for
 * overtimes and 99 for the shootout. The settings overload converts the minute settings to seconds
 * and treats any positive GWS_SHOTS as a shootout.
 */
using e_grep.Gamereport;

namespace e_grep.Timing
{
    public static class PeriodCalcExtensions
    {

        public static int GetPeriodFromGametime(this EgrepSettings settings, GameTime gametime)
        {
            return GetPeriodFromGametime(gametime, settings.PERIOD_NUM, settings.PERIOD_LENGTH * 60 + settings.PERIOD_LENGTH_ADDSEC, settings.OVT_NUM, settings.OVT_LENGTH * 60, settings.GWS_SHOTS > 0);
        }

        public static int GetPeriodFromGametime(GameTime gametime,int periodNum,int periodLengthSec, int overtimeNum, int overtimeLengthSec, bool hasGWS)
        {
            int period = 1;
            int x = gametime.Seconds;

            for (int i = 1; i <= periodNum; i++)
            {
                if (x >= periodLengthSec * i)
                    period++;
            }

            // With no overtime and no shootout, any time past regulation stays in the last regular
            // period.
            if (overtimeNum == 0 && !hasGWS && period > periodNum)
                period = periodNum;


            // Example with three 1200 s periods, one 300 s overtime and a shootout: 2500 s gives
            // 3, 3700 s gives 11 and 3900 s gives 99. Without the shootout, 3900 s first reaches
            // 12 and is clamped to 11.
            if (overtimeNum > 0)
            {
                if (x - periodNum * periodLengthSec >= 0) /*Wenn x Zeit mit Minuten usw. vom Start größer dann Maximaldaur der 3 Perioden ist, dann wird das erste Tor als OVT1 dargestellt, bei allenanderen Toren jeweils +1*/
                    period = 11;
                for (int i = 12; i <= 98; i++)
                {
                    if (x - periodNum * periodLengthSec >= (overtimeLengthSec * (i - 11)))
                        period++;
                }

                if (!hasGWS && period > 10 + overtimeNum)
                    period = 10 + overtimeNum;

            }

            //wennn eine Gewinnschuss dazukommt,
            if (overtimeNum < 99 && hasGWS)
            {
                if (x >= periodNum * periodLengthSec + overtimeNum * overtimeLengthSec) 
                    period = 99;
            }

            return period;
        }
    }
}
