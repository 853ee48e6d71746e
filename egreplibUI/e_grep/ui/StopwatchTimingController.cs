using System;
using System.Drawing;
using System.Windows.Forms;
using e_grep.Gamereport;
using e_grep.Timing;

namespace e_grep.ui
{
    /// <summary>
    /// Operates a stopwatch game clock: shows the time of the running period (counting up, or down
    /// to the period end), starts and stops the clock, picks a period and corrects the time by a
    /// second. The clock stops by itself at the end of a period. Every change of the clock is
    /// passed on as ClockTimeHasChanged with the absolute game time; starting the clock at the
    /// very beginning of a period raises PeriodHasStarted with that period's start marker.
    /// </summary>
    public class StopwatchTimingController : UserControl
    {
        public class ClockTimeHasChangedArgs : EventArgs
        {
            /// <summary>
            /// Absolute game time as MMSS digits, e.g. "2345".
            /// </summary>
            public string GametimeMMSS { get; set; }
        }

        public class PeriodHasStartedArgs : EventArgs
        {
            /// <summary>
            /// Start marker of the period: "START-1" … "START-n", "START-OVT" for an overtime.
            /// </summary>
            public string Gametime { get; set; }
        }

        public event EventHandler<ClockTimeHasChangedArgs> ClockTimeHasChanged;
        public event EventHandler<PeriodHasStartedArgs> PeriodHasStarted;

        private StopwatchGametimeProvider provider;
        private GametimeRuleset ruleset = new GametimeRuleset(3, 1200, 1, 300);
        private bool upcount = true;
        private bool updatingPartList;
        private int runningPart;

        private readonly Label lblPeriod;
        private readonly Label lblClock;
        private readonly Button btnStartStop;
        private readonly ComboBox cmbPart;
        private readonly Button btnPlusSecond;
        private readonly Button btnMinusSecond;

        public StopwatchTimingController()
        {
            lblPeriod = new Label { Dock = DockStyle.Top, Height = 24, TextAlign = ContentAlignment.MiddleCenter };
            lblClock = new Label
            {
                Dock = DockStyle.Top,
                Height = 60,
                TextAlign = ContentAlignment.MiddleCenter,
                Font = new Font("Tahoma", 28F, FontStyle.Bold),
                BackColor = Color.Black,
                ForeColor = Color.White
            };
            btnStartStop = new Button { Dock = DockStyle.Top, Height = 50, Text = "Start" };
            btnStartStop.Click += (sender, e) => StartStop();

            cmbPart = new ComboBox { Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList };
            cmbPart.SelectedIndexChanged += HandlePartSelected;

            var correctionPanel = new TableLayoutPanel { Dock = DockStyle.Top, Height = 34, ColumnCount = 2, RowCount = 1 };
            correctionPanel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            correctionPanel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            btnMinusSecond = new Button { Dock = DockStyle.Fill, Text = "-1s" };
            btnMinusSecond.Click += (sender, e) => CorrectSeconds(-1);
            btnPlusSecond = new Button { Dock = DockStyle.Fill, Text = "+1s" };
            btnPlusSecond.Click += (sender, e) => CorrectSeconds(1);
            correctionPanel.Controls.Add(btnMinusSecond, 0, 0);
            correctionPanel.Controls.Add(btnPlusSecond, 1, 0);

            // Docked top controls stack in reverse order of adding.
            Controls.Add(correctionPanel);
            Controls.Add(cmbPart);
            Controls.Add(btnStartStop);
            Controls.Add(lblClock);
            Controls.Add(lblPeriod);

            FillPartList();
            ShowTime();
        }

        /// <summary>
        /// The clock this control operates. The controller follows its changes from then on.
        /// </summary>
        public StopwatchGametimeProvider Provider
        {
            get { return provider; }
            set
            {
                if (provider == value)
                    return;

                if (provider != null)
                {
                    provider.GameTimeChanged -= HandleProviderGameTimeChanged;
                    provider.IsRunningChanged -= HandleProviderIsRunningChanged;
                }

                provider = value;

                if (provider != null)
                {
                    provider.GameTimeChanged += HandleProviderGameTimeChanged;
                    provider.IsRunningChanged += HandleProviderIsRunningChanged;
                }

                ShowTime();
            }
        }

        /// <summary>
        /// Sets the periods and overtimes the clock runs through and whether it shows the time
        /// counting up from the period start or down to the period end.
        /// </summary>
        public void SetTimingRuleset(GametimeRuleset timingRuleset, bool clockIsUpcount)
        {
            ruleset = timingRuleset ?? ruleset;
            upcount = clockIsUpcount;
            FillPartList();
            ShowTime();
        }

        /// <summary>
        /// Starts a stopped clock or stops a running one. A clock standing at the end of the last
        /// part does not start.
        /// </summary>
        public void StartStop()
        {
            if (provider == null)
                return;

            if (provider.IsRunning)
            {
                provider.DoStartStop();
                return;
            }

            int seconds = provider.CurrentGameTime.Seconds;
            if (ruleset.PartCount == 0 || seconds >= GetGameEndSeconds())
                return;

            provider.DoStartStop();

            int part = ruleset.GetPartIndex(seconds);
            if (seconds == ruleset.GetPartStartSeconds(part))
                PeriodHasStarted?.Invoke(this, new PeriodHasStartedArgs { Gametime = GetStartMarker(part) });
        }

        private string GetStartMarker(int part)
        {
            return ruleset.IsOvertime(part) ? "START-OVT" : "START-" + (part + 1);
        }

        private int GetGameEndSeconds()
        {
            return ruleset.GetPartStartSeconds(ruleset.PartCount);
        }

        private void HandleProviderGameTimeChanged(object sender, EventArgs e)
        {
            if (IsHandleCreated && InvokeRequired)
            {
                BeginInvoke(new Action(OnClockChanged));
                return;
            }

            OnClockChanged();
        }

        private void HandleProviderIsRunningChanged(object sender, EventArgs e)
        {
            // The part is fixed when the clock starts, so a start exactly on a period end runs the
            // next period.
            if (provider != null && provider.IsRunning)
                runningPart = ruleset.GetPartIndex(provider.CurrentGameTime.Seconds);

            if (IsHandleCreated && InvokeRequired)
            {
                BeginInvoke(new Action(ShowTime));
                return;
            }

            ShowTime();
        }

        /// <summary>
        /// A running clock that has passed the end of its period is set back to that end, which
        /// stops it; the reset raises this handler again and that pass reports the time.
        /// </summary>
        private void OnClockChanged()
        {
            if (provider == null)
                return;

            int seconds = provider.CurrentGameTime.Seconds;
            if (provider.IsRunning && ruleset.PartCount > 0)
            {
                int partEnd = ruleset.GetPartStartSeconds(runningPart) + ruleset.GetPartLengthSeconds(runningPart);
                if (seconds >= partEnd)
                {
                    provider.CurrentGameTime = GameTime.FromSeconds(partEnd);
                    return;
                }
            }

            ShowTime();
            ClockTimeHasChanged?.Invoke(this, new ClockTimeHasChangedArgs { GametimeMMSS = GameTime.FromSeconds(seconds).MMSS });
        }

        private void ShowTime()
        {
            int seconds = provider?.CurrentGameTime.Seconds ?? 0;
            int part = ruleset.GetPartIndex(seconds);
            int start = ruleset.GetPartStartSeconds(part);
            int shown = upcount ? seconds - start : start + ruleset.GetPartLengthSeconds(part) - seconds;

            lblClock.Text = GameTime.SecToMMSS(Math.Max(0, shown), ":");
            lblPeriod.Text = ruleset.PartCount == 0 ? "" : GetPartName(part);
            btnStartStop.Text = provider?.IsRunning == true ? "Stop" : "Start";

            if (cmbPart.SelectedIndex != part && part < cmbPart.Items.Count)
            {
                updatingPartList = true;
                cmbPart.SelectedIndex = part;
                updatingPartList = false;
            }
        }

        private string GetPartName(int part)
        {
            if (!ruleset.IsOvertime(part))
                return (part + 1) + ". Period";

            return ruleset.OvertimeNum > 1 ? "OT " + (part - ruleset.PeriodNum + 1) : "OT";
        }

        private void FillPartList()
        {
            updatingPartList = true;
            cmbPart.Items.Clear();
            for (int part = 0; part < ruleset.PartCount; part++)
                cmbPart.Items.Add(GetPartName(part));
            updatingPartList = false;
        }

        /// <summary>
        /// Choosing a part puts the stopped clock at that part's start.
        /// </summary>
        private void HandlePartSelected(object sender, EventArgs e)
        {
            if (updatingPartList || provider == null || cmbPart.SelectedIndex < 0)
                return;

            provider.CurrentGameTime = GameTime.FromSeconds(ruleset.GetPartStartSeconds(cmbPart.SelectedIndex));
        }

        /// <summary>
        /// Setting the time stops the provider, so a running clock is started again afterwards.
        /// </summary>
        private void CorrectSeconds(int delta)
        {
            if (provider == null)
                return;

            bool wasRunning = provider.IsRunning;
            int seconds = Math.Max(0, Math.Min(GetGameEndSeconds(), provider.CurrentGameTime.Seconds + delta));
            provider.CurrentGameTime = GameTime.FromSeconds(seconds);
            if (wasRunning)
                provider.DoStartStop();
        }
    }
}
