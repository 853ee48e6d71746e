/*
 * Lets the user enter a game time either relative to a period (clock time within the chosen
 * period) or as absolute time since game start, converting between the two from the session
 * settings. SetFormValues must run after construction: it builds and binds the period list, turns
 * TimeWizard.AbsoluteGametime into relative time and period, and fills the absolute box. Any
 * change to the relative text or the period selection recomputes the absolute box. OK, both
 * auto-fill actions and F8/F9 write the absolute time and period code back to TimeWizard and
 * close, while ReturnValue is set only by OK and Cancel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;

namespace e_grep.ui
{
    public partial class TimeInputForm : Form
    {
        /// <summary>
        /// One entry of the period list. Regular periods use codes 1 to PERIOD_NUM and overtimes
        /// use 11 upward, and the time calculations subtract 1 or 11 from these codes.
        /// </summary>
        public class PeriodDefinition
        {
            public string DisplayName { get; set; }
            public Int32 PeriodCode { get; set; }
            public Boolean IsOvertime { get; set; }
        }

        /// <summary>
        /// Created in SetFormValues and bound as the list box data source;
        /// CalcRelativeGametimeFromAbsoluteTime reads the same list back through DataSource.
        /// </summary>
        private List<PeriodDefinition> periods { get; set; }

        /// <summary>
        /// Assigned only by the OK and Cancel handlers; the auto-fill paths close the form without
        /// touching it.
        /// </summary>
        private TimeInputFormReturnValue returnValue { get; set; }

        public TimeInputForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Replaces the designer's German captions with texts from the current language table,
        /// looked up by key; both up-count labels share one key.
        /// </summary>
        public void SetupMultiLanguage()
        {
            var lng = Language.Current;

            this.GroupBox1.Text = lng["243"];
            this.GroupBox3.Text = lng["244"];
            this.GroupBox2.Text = lng["85a"];
            this.lblRelativeUpcount.Text = lng["245"];
            this.lblAbsoluteUpcount.Text = lng["245"];
            this.lblRelativeDowncount.Text = lng["246"];
        }

        public void SetFormValues()
        {
            if (periods == null) periods = new List<PeriodDefinition>();

            var settings = Session.Current.Settings;
            // Regular periods get codes 1..PERIOD_NUM and show their number, e.g. PERIOD_NUM 3
            // gives "1", "2", "3".
            for (var i = 1; i <= settings.PERIOD_NUM; i++)
                periods.Add(new PeriodDefinition {
                    PeriodCode=i,
                    DisplayName=i.ToString(),
                    IsOvertime=false
                });

            if (settings.OVT_NUM == 1)
            {
                periods.Add(new PeriodDefinition {
                    PeriodCode = 11,
                    DisplayName = "OT-1",
                    IsOvertime = true
                });
            }

            if (settings.OVT_NUM > 1)
            {
                // With more than one overtime, nine entries OT-1..OT-9 (codes 11..19) are listed
                // whatever the exact OVT_NUM is.
                for (var i=1; i<10; i++)
                periods.Add(new PeriodDefinition
                {
                    PeriodCode = (10 + i),
                    DisplayName = String.Format("OT-{0}", i),
                    IsOvertime = true
                });
            }

            // Clearing the source first makes the list box rebind even when the same list instance
            // is assigned again.
            this.lisPeriod.DataSource = null;
            this.lisPeriod.DataSource = periods;

            // Members are bound by property name strings, so renaming PeriodDefinition properties
            // breaks the binding without a compile error.
            this.lisPeriod.DisplayMember = "DisplayName";
            this.lisPeriod.ValueMember = "PeriodCode";

            // Sets txtRelativeTime, TimeWizard.PeriodCode and the selection from the stored
            // absolute time; these assignments also fire the TextChanged and SelectedIndexChanged
            // handlers.
            this.CalcRelativeGametimeFromAbsoluteTime(TimeWizard.AbsoluteGametime);

            // FirstOrDefault leaves the selection null if no entry has that period code.
            this.lisPeriod.SelectedItem = periods.Where(p => p.PeriodCode == TimeWizard.PeriodCode).FirstOrDefault();
            this.txtAbsoluteUp.Text = this.CalcAbsoluteGametimeFromRelativeTime(this.txtRelativeTime.Text);
            this.txtRelativeTime.Select();
            this.txtRelativeTime.Focus();
            // Selecting the whole text lets the first keystroke replace the prefilled time.
            this.txtRelativeTime.SelectionLength = this.txtRelativeTime.Text.Length;

            // DoAutoFill checks the same value again, so F9 also does nothing while the button is
            // hidden.
            this.btnAutoFill.Visible = TimeWizard.AutofillAbsoluteGametime.HasValue;

            var infolist = new List<String>();
            // For example three 20-minute periods give "3 x 20 min".
            infolist.Add(String.Format("{0} x {1} min", settings.PERIOD_NUM, settings.PERIOD_LENGTH));

            if (settings.OVT_NUM == 0) infolist.Add("NO Overtime");
            else if (settings.OVT_NUM == 1)
            {
                infolist.Add(String.Format("{0} min Overtime", settings.OVT_LENGTH));
            }
            else if (settings.OVT_NUM > 1)
            {
                infolist.Add(String.Format("Unlimited Overtime, {0} min each", settings.OVT_LENGTH));
            }

            // A shootout entry appears only with shots configured and fewer than two overtimes.
            if (settings.GWS_SHOTS == 0) infolist.Add("NO Shootout");
            else if (settings.OVT_NUM < 2) infolist.Add("Shootout");

            this.lblInfozeile.Text = String.Join(" | ", infolist.ToArray());

            // Labels and arrows switch between the up-count and down-count clock directions.
            this.lblRelativeDowncount.Visible = !settings.SETT_TIME_UPCOUNT;
            this.lblRelativeUpcount.Visible = settings.SETT_TIME_UPCOUNT;

            this.lblRelativeArrowLeft.Image = settings.SETT_TIME_UPCOUNT ? Icons.Arrow___Up : Icons.Arrow___Down;
            this.lblRelativeArrowRight.Image = settings.SETT_TIME_UPCOUNT ? Icons.Arrow___Up : Icons.Arrow___Down;
        }

        /// <summary>
        /// Define Absolute Game time based on Relative Gametime-Input and Configuration
        /// </summary>
        /// <param name="relativeTimeMMSS"></param>
        /// <returns></returns>
        private GameTime CalcAbsoluteGametimeFromRelativeTime(String relativeTimeMMSS)
        {
            // Starts at zero because the empty catch swallows any failure, such as unparsable
            // input or no selected period, leaving 00:00.
            var gt = GameTime.FromSeconds(0);
            try
            { 
                var settings = Session.Current.Settings;
                var period = (PeriodDefinition)this.lisPeriod.SelectedItem;

                var gtInput = GameTime.FromMMSS(relativeTimeMMSS);

                // A regular period's length includes PERIOD_LENGTH_ADDSEC; an overtime's length
                // has no extra seconds.
                var overallsec_period = (settings.PERIOD_LENGTH * 60 + settings.PERIOD_LENGTH_ADDSEC);
                var overallsec_ovt = (settings.OVT_LENGTH * 60);

                // In up-count mode the input is time elapsed in the period; in down-count mode it
                // is time remaining, so it is subtracted from the period or overtime length.
                // Example: 20-minute periods, 05:00 left gives 1200 - 300 = 900 s elapsed.
                int seconds = settings.SETT_TIME_UPCOUNT
                    ? gtInput.Seconds
                    : !period.IsOvertime
                        ? overallsec_period - gtInput
                        : overallsec_ovt - gtInput;

                int absoluteAddup = 0;
                if (!period.IsOvertime)
                { 
                    // Period n starts after n-1 full periods: period 3 adds 2400 s, so the 900 s
                    // above becomes 3300 s, shown as 55:00.
                    absoluteAddup = overallsec_period * (period.PeriodCode - 1);
                }
                else 
                {
                    if (settings.OVT_NUM == 1)
                    {
                        // For OT-1, PeriodCode - 11 is 0, so the offset is just the total
                        // regulation time.
                        absoluteAddup = overallsec_period * settings.PERIOD_NUM
                            + (settings.OVT_LENGTH * 60) * settings.OVT_NUM * (period.PeriodCode - 11);
                    }
                    else if (settings.OVT_NUM > 1)
                    {
                        // OT-k starts after regulation plus k-1 overtimes; with 3 x 20 min and
                        // 5-minute overtimes, OT-2 starts at 3600 + 300 = 3900 s.
                        absoluteAddup = overallsec_period * settings.PERIOD_NUM
                            + (settings.OVT_LENGTH * 60) * (period.PeriodCode - 11);
                    }
                }

                gt = GameTime.FromSeconds(seconds + absoluteAddup);
            }
            catch { }

            return gt.MMSS;
        }

        private void CalcRelativeGametimeFromAbsoluteTime(String absoluteTimeMMSS)
        {
            var settings = Session.Current.Settings;
            // Total seconds of all regulation periods; absolute times at or beyond it fall into
            // overtime handling.
            var overallsec_end_periods = (settings.PERIOD_LENGTH * 60 + settings.PERIOD_LENGTH_ADDSEC) * settings.PERIOD_NUM;
            var overallsec_period = (settings.PERIOD_LENGTH * 60 + settings.PERIOD_LENGTH_ADDSEC);
            var overallsec_ovt = (settings.OVT_LENGTH * 60);

            // Values used if none of the branches below applies.
            var seconds = 0;
            var period = 1;

            var gt = GameTime.FromMMSS(absoluteTimeMMSS);

            if (!settings.SETT_TIME_UPCOUNT)
            {
                if (gt.Seconds < overallsec_end_periods)
                {
                    // Example with 20-minute periods: 1500 s gives period 2 with 1500 % 1200 = 300
                    // s elapsed, so 15:00 is left. Exactly 1200 s counts as period 2 with 20:00
                    // left, not period 1 at 00:00.
                    seconds = overallsec_period - (gt.Seconds % overallsec_period);
                    period = (gt.Seconds / overallsec_period) + 1;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM == 0
                    )
                {
                    // Without overtime, any time at or past the end of regulation shows the last
                    // period at 00:00.
                    seconds = 0;
                    period = settings.PERIOD_NUM;
                }
                else if (
                    gt.Seconds == overallsec_end_periods
                    && settings.OVT_NUM > 0
                    )
                {
                    // Exactly at the end of regulation, OT-1 starts with its full length
                    // remaining.
                    seconds = overallsec_ovt;
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM == 1
                    && gt.Seconds < overallsec_end_periods + overallsec_ovt
                    )
                {
                    // Time left in the single overtime is its length minus the seconds already
                    // played in it.
                    seconds = overallsec_ovt - (gt.Seconds - overallsec_end_periods);
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods + overallsec_ovt
                    && settings.OVT_NUM == 1
                    )
                {
                    // With a single overtime, any time past its end is capped at its end, 00:00
                    // left.
                    seconds = 0;
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM > 1
                    )
                {
                    // With more than one overtime, the time wraps by overtime length and each wrap
                    // is one more overtime.
                    seconds = overallsec_ovt - ((gt.Seconds - overallsec_end_periods) % overallsec_ovt);
                    // Example: 3 x 20 min and 5-minute overtimes, absolute 4000 s is 400 s past
                    // regulation, 400 % 300 = 100 elapsed, so 03:20 is left in period 11 + 1 = 12
                    // (OT-2).
                    period = 11 + (gt.Seconds - overallsec_end_periods) / overallsec_ovt;
                }
            }
            else
            {
                if (gt.Seconds < overallsec_end_periods)
                {
                    // Up-count shows elapsed time: 1500 s with 20-minute periods is 05:00 in
                    // period 2.
                    seconds = (gt.Seconds % overallsec_period);
                    period = (gt.Seconds / overallsec_period) + 1;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM == 0
                    )
                {
                    // Past regulation without overtime, the clock sits at the full period length
                    // in the last period.
                    seconds = overallsec_period;
                    period = settings.PERIOD_NUM;
                }
                else if (
                    gt.Seconds == overallsec_end_periods
                    && settings.OVT_NUM > 0
                    )
                {
                    seconds = 0;
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM == 1
                    && gt.Seconds < overallsec_end_periods + overallsec_ovt
                    )
                {
                    // Seconds already played in the single overtime.
                    seconds = gt.Seconds - overallsec_end_periods;
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods + overallsec_ovt
                    && settings.OVT_NUM == 1
                    )
                {
                    // Past the single overtime's end the clock sits at its full length.
                    seconds = overallsec_ovt;
                    period = 11;
                }
                else if (
                    gt.Seconds >= overallsec_end_periods
                    && settings.OVT_NUM > 1
                    )
                {
                    // Wraps by overtime length; 4000 s in the example above gives 01:40 in OT-2.
                    seconds = (gt.Seconds - overallsec_end_periods) % overallsec_ovt;
                    period = 11 + (gt.Seconds - overallsec_end_periods) / overallsec_ovt;
                }
            }

            TimeWizard.PeriodCode = period;
            // Setting the text fires TextChanged, which recomputes the absolute box with the old
            // selection; the selection change that follows recomputes it again.
            this.txtRelativeTime.Text = GameTime.FromSeconds(seconds).MMSS;
            // Needs SetFormValues to have bound the list, since it casts DataSource back; no
            // matching code leaves nothing selected.
            this.lisPeriod.SelectedItem = ((List<PeriodDefinition>)this.lisPeriod.DataSource)
                .Where(p => p.PeriodCode == period)
                .FirstOrDefault();
        }

        /// <summary>
        /// Holds information about how User left the form
        /// </summary>        
        public TimeInputFormReturnValue ReturnValue
        {
            get { return returnValue; }
        }

        private void txtRelativeTime_TextChanged(object sender, EventArgs e)
        {
            // Keeps the absolute box in step with every keystroke.
            this.txtAbsoluteUp.Text = this.CalcAbsoluteGametimeFromRelativeTime(this.txtRelativeTime.Text);
        }

        private void lisPeriod_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.txtAbsoluteUp.Text = this.CalcAbsoluteGametimeFromRelativeTime(this.txtRelativeTime.Text);
        }

        private void btnAutoFillLivetime_Click(object sender, EventArgs e)
        {
            DoAutoFillLiveTime();
        }

        private void DoAutoFillLiveTime()
        {
            // SETT_LAST_LIVETIME_SEK is taken as seconds and stored at once.
            this.txtAbsoluteUp.Text = GameTime.FromSeconds(Session.Current.Settings.SETT_LAST_LIVETIME_SEK).MMSS;
            StoreValuesAndClose();
        }

        private void StoreValuesAndClose()
        {
            // Reads the absolute box back as the result and takes the code of the selected period,
            // so a period must be selected here.
            TimeWizard.AbsoluteGametime = GameTime.FromMMSS(this.txtAbsoluteUp.Text);
            TimeWizard.PeriodCode = ((PeriodDefinition)this.lisPeriod.SelectedItem).PeriodCode;

            Close();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // Also reached by Enter, because btnOK is the form's AcceptButton.
            returnValue = TimeInputFormReturnValue.GAMETIME;
            StoreValuesAndClose();
        }

        private void btnAutoFill_Click(object sender, EventArgs e)
        {
            DoAutoFill();
        }

        private void DoAutoFill()
        {
            var autoFillTimeVar = TimeWizard.AutofillAbsoluteGametime;
            // Without an auto-fill time the form stays open and nothing is stored.
            if (!autoFillTimeVar.HasValue) return;

            txtAbsoluteUp.Text = autoFillTimeVar.Value.MMSS;
            StoreValuesAndClose();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Leaves TimeWizard unchanged; Esc also lands here because btnCancel is the
            // CancelButton.
            returnValue = TimeInputFormReturnValue.CANCEL;
            Close();
        }

        private void TimeInputForm_KeyUp(object sender, KeyEventArgs e)
        {
            // KeyPreview is on, so the form sees F8 and F9 even while the text box has focus.
            if (e.KeyCode == Keys.F8)
            {
                DoAutoFillLiveTime();
            }
            else if (e.KeyCode == Keys.F9)
            {
                DoAutoFill();
            }
        }
    }
}
