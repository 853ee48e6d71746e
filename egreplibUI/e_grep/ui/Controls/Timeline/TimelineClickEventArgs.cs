using System;

namespace e_grep.ui.Controls.Timeline
{
    /// <summary>
    /// The part of the timeline that was clicked. PartNumber counts from 0 (the second period is
    /// Period 1, the break after it PeriodEnd 1).
    /// </summary>
    public class TimelineClickEventArgs : EventArgs
    {
        public TimelineClickEventArgs(TimelineParts partType, int partNumber)
        {
            PartType = partType;
            PartNumber = partNumber;
        }

        public TimelineParts PartType { get; }
        public int PartNumber { get; }
    }
}
