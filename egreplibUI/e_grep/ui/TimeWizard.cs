using e_grep.Gamereport;

namespace e_grep.ui
{
    /// <summary>
    /// State shared between TimeInputForm and its caller. The caller sets the start time before
    /// showing the form, and the form leaves the chosen time and period here.
    /// </summary>
    public static class TimeWizard
    {
        public static GameTime AbsoluteGametime { get; set; }

        /// <summary>
        /// 1..PERIOD_NUM for regular periods, 11..19 for overtimes.
        /// </summary>
        public static int PeriodCode { get; set; }

        /// <summary>
        /// Optional suggested time; the form offers its auto-fill button (F9) only when set.
        /// </summary>
        public static GameTime? AutofillAbsoluteGametime { get; set; }
    }
}
