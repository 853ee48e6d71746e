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
        private readonly GameRules rules = new GameRules();

        public void Dispose() { rules.Dispose(); }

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
            list.SelectedItem = list.Items.Cast<TimeInputForm.PeriodDefinition>().Single(p => p.PeriodCode == code);
        }

        [Fact]
        public void UpCount_RelativeTimeAndPeriodGiveAbsoluteTime()
        {
            rules.Set(upcount: true);
            using (var form = Open(1500))
            {
                Assert.Equal("0500", Relative(form).Text);
                Assert.Equal(2, ((TimeInputForm.PeriodDefinition)Periods(form).SelectedItem).PeriodCode);
                Assert.Equal("2500", Absolute(form).Text);

                Relative(form).Text = "1230";
                Assert.Equal("3230", Absolute(form).Text);
                SelectPeriod(form, 3);
                Assert.Equal("5230", Absolute(form).Text);

                UiTest.Find<Button>(form, "btnOK").PerformClick();
                Assert.Equal(TimeInputFormReturnValue.GAMETIME, form.ReturnValue);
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
                Assert.Equal(11, ((TimeInputForm.PeriodDefinition)Periods(form).SelectedItem).PeriodCode);
                Assert.Equal("0200", Relative(form).Text);
                Assert.Equal("6200", Absolute(form).Text);
            }

            var settings = rules.Set(upcount: false, overtimes: 1);
            using (var form = Open(600))
            {
                SelectPeriod(form, 11);
                Relative(form).Text = "0100";                          // 1:00 left of 5:00
                Assert.Equal("6400", Absolute(form).Text);

                // F8 takes the live time and closes; that counts as a game time entered.
                settings.SETT_LAST_LIVETIME_SEK = 3800;
                UiTest.Find<Button>(form, "btnAutoFillLivetime").PerformClick();
                Assert.Equal(TimeInputFormReturnValue.GAMETIME, form.ReturnValue);
                Assert.Equal(3800, TimeWizard.AbsoluteGametime.Seconds);
            }
        }
    }
}
