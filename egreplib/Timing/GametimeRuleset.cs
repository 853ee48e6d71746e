using System;

namespace e_grep
{
    /// <summary>
    /// The timed parts of a game: the regular periods, then the overtimes. Parts are numbered from
    /// 0, so with 3 periods part 3 is the first overtime.
    /// </summary>
    public class GametimeRuleset
    {
        public GametimeRuleset(int periodNum, int periodLengthSec, int overtimeNum, int overtimeLengthSec)
        {
            PeriodNum = Math.Max(0, periodNum);
            PeriodLengthSec = Math.Max(0, periodLengthSec);
            OvertimeNum = Math.Max(0, overtimeNum);
            OvertimeLengthSec = Math.Max(0, overtimeLengthSec);
        }

        public int PeriodNum { get; }
        public int PeriodLengthSec { get; }
        public int OvertimeNum { get; }
        public int OvertimeLengthSec { get; }

        public int PartCount => PeriodNum + OvertimeNum;

        public bool IsOvertime(int part)
        {
            return part >= PeriodNum;
        }

        /// <summary>
        /// Game seconds at which the part starts; 3 x 1200 s with 300 s overtime: part 3 starts
        /// at 3600.
        /// </summary>
        public int GetPartStartSeconds(int part)
        {
            if (part <= PeriodNum)
                return part * PeriodLengthSec;

            return PeriodNum * PeriodLengthSec + (part - PeriodNum) * OvertimeLengthSec;
        }

        public int GetPartLengthSeconds(int part)
        {
            return IsOvertime(part) ? OvertimeLengthSec : PeriodLengthSec;
        }

        /// <summary>
        /// A time on a boundary belongs to the part that starts there (1200 s is the start of the
        /// second period). Times past the last part stay in the last part.
        /// </summary>
        public int GetPartIndex(int seconds)
        {
            for (int part = 0; part < PartCount; part++)
            {
                if (seconds < GetPartStartSeconds(part) + GetPartLengthSeconds(part))
                    return part;
            }

            return Math.Max(0, PartCount - 1);
        }
    }
}
