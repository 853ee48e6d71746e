/*
 * Checks the time wizard form under 3 x 20 min periods with 5-minute overtimes. Opened on an
 * absolute game time, the form shows the period and the time within it, counting up or down.
 * Changing that time or the period updates the absolute time. OK hands the time and period code
 * back through TimeWizard, Cancel returns CANCEL, and the live-time button takes the last live
 * time. Times show as MMSS without a colon.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;
using e_grep.ui;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>
    /// The time wizard turns a clock time within a period (counting up or down) into game time,
    /// handing times in and out through TimeWizard.
    /// </summary>
    public class TimeInputFormTests : IDisposable
    {
        /// <summary>
        /// xUnit creates a new instance for each test, so every test sets its own rules and Dispose
        /// restores the shared settings.
        /// </summary>
        private readonly GameRules rules = new GameRules();

        public void Dispose() { rules.Dispose(); }

        /// <summary>
        /// The form shows the time put into TimeWizard.AbsoluteGametime here.
        /// </summary>
        private static TimeInputForm Open(int absoluteSeconds)
        {
            TimeWizard.AbsoluteGametime = GameTime.FromSeconds(absoluteSeconds);
            var form = new TimeInputForm();
            form.SetupMultiLanguage();
            form.SetFormValues();
            form.Show();
            return form;
        }

        private static TextBox Relative(Form f) { return UiTest.Find<TextBox>(f, "txtRelativeTime"); }
        private static TextBox Absolute(Form f) { return UiTest.Find<TextBox>(f, "txtAbsoluteUp"); }
        private static ListBox Periods(Form f) { return UiTest.Find<ListBox>(f, "lisPeriod"); }

        private static void SelectPeriod(Form f, int code)
        {
            var list = Periods(f);
            // Selects the entry by period code: 1 to 3 are the periods and 11 upward the overtimes
            // in these tests.
            list.SelectedItem = list.Items.Cast<TimeInputForm.PeriodDefinition>().Single(p => p.PeriodCode == code);
        }

        [Fact]
        public void UpCount_RelativeTimeAndPeriodGiveAbsoluteTime()
        {
            rules.Set(upcount: true);
            using (var form = Open(1500))
            {
                // 1500 s is 25:00, which is 5:00 into period 2 when counting up.
                Assert.Equal("0500", Relative(form).Text);
                Assert.Equal(2, ((TimeInputForm.PeriodDefinition)Periods(form).SelectedItem).PeriodCode);
                // The absolute field shows 25:00 as 2500.
                Assert.Equal("2500", Absolute(form).Text);

                Relative(form).Text = "1230";
                // 12:30 into period 2 is 20:00 + 12:30 = 32:30.
                Assert.Equal("3230", Absolute(form).Text);
                SelectPeriod(form, 3);
                // The same 12:30 in period 3 is 40:00 + 12:30 = 52:30.
                Assert.Equal("5230", Absolute(form).Text);

                UiTest.Find<Button>(form, "btnOK").PerformClick();
                Assert.Equal(TimeInputFormReturnValue.GAMETIME, form.ReturnValue);
                // 52:30 is 3150 s, handed back with period code 3.
                Assert.Equal(3150, TimeWizard.AbsoluteGametime.Seconds);
                Assert.Equal(3, TimeWizard.PeriodCode);
            }
        }

        [Fact]
        public void DownCount_TimeLeftInPeriodGivesAbsoluteTime()
        {
            rules.Set(upcount: false);
            using (var form = Open(1500))
            {
                Assert.Equal("1500", Relative(form).Text);          // 15:00 left in period 2
                Relative(form).Text = "0500";
                // 5:00 left in period 2 means 15:00 played, so 20:00 + 15:00 = 35:00.
                Assert.Equal("3500", Absolute(form).Text);

                UiTest.Find<Button>(form, "btnCancel").PerformClick();
                Assert.Equal(TimeInputFormReturnValue.CANCEL, form.ReturnValue);
            }
        }

        [Fact]
        public void Overtime_CountsFromTheEndOfRegulation()
        {
            rules.Set(upcount: true, overtimes: 1);
            using (var form = Open(3720))
            {
                // 3720 s is 62:00, past the 60:00 of regulation, so it is overtime 1 (code 11) at
                // 2:00 into it.
                Assert.Equal(11, ((TimeInputForm.PeriodDefinition)Periods(form).SelectedItem).PeriodCode);
                Assert.Equal("0200", Relative(form).Text);
                Assert.Equal("6200", Absolute(form).Text);
            }

            var settings = rules.Set(upcount: false, overtimes: 1);
            using (var form = Open(3840))
            {
                Assert.Equal("0100", Relative(form).Text);             // 1:00 left of 5:00
                Relative(form).Text = "0400";
                // 4:00 left of 5:00 means 1:00 played, so 60:00 + 1:00 = 61:00.
                Assert.Equal("6100", Absolute(form).Text);

                // F8 takes the live time and closes; that counts as a game time entered.
                settings.SETT_LAST_LIVETIME_SEK = 3800;
                // The live time of 3800 s is handed back unchanged as the absolute time.
                UiTest.Find<Button>(form, "btnAutoFillLivetime").PerformClick();
                Assert.Equal(TimeInputFormReturnValue.GAMETIME, form.ReturnValue);
                Assert.Equal(3800, TimeWizard.AbsoluteGametime.Seconds);
            }
        }

        /// <summary>Opening the form on a time and pressing OK hands back the same time.</summary>
        [Theory]
        [InlineData(false, 1, 0, 3660, 11)]   // 61:00, 04:00 left in OT-1
        [InlineData(false, 1, 0, 3600, 11)]   // end of regulation = start of OT-1
        [InlineData(false, 1, 0, 3900, 11)]   // end of OT-1
        [InlineData(true, 2, 0, 3660, 11)]
        [InlineData(false, 2, 0, 3960, 12)]   // 66:00 in OT-2
        [InlineData(true, 3, 0, 4260, 13)]    // 71:00 in OT-3
        [InlineData(false, 3, 0, 4260, 13)]
        [InlineData(true, 0, 0, 3600, 3)]     // end of regulation, no overtime
        [InlineData(false, 0, 0, 3600, 3)]
        [InlineData(false, 0, 3, 3600, 3)]    // ... with a shootout
        public void OpenAndOk_GivesBackTheSameTime(bool upcount, int overtimes, int shootoutShots, int seconds, int period)
        {
            // The cases cover period edges. With overtime, 3600 s belongs to overtime 1; without
            // overtime it belongs to period 3. 3900 s, the end of overtime 1, still counts as
            // overtime 1.
            rules.Set(upcount, overtimes, shootoutShots);
            using (var form = Open(seconds))
            {
                UiTest.Find<Button>(form, "btnOK").PerformClick();
                // The round trip must keep both the seconds and the period code.
                Assert.Equal(seconds, TimeWizard.AbsoluteGametime.Seconds);
                Assert.Equal(period, TimeWizard.PeriodCode);
            }
        }
    }
}
