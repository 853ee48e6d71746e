/*
 * Checks the stopwatch clock controller against a real provider. The ruleset has two 2-second
 * periods. The clock starts, reports each period start and each new MMSS time, and stops by itself
 * at the period end. Started again on that end, it runs the next period. Reports arrive through
 * the WinForms message queue, so the test pumps it until the provider stops or the wanted time
 * shows.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using e_grep;
using e_grep.Timing;
using e_grep.ui;
using Xunit;

namespace egreplibUI.Tests
{
    public class StopwatchTimingControllerTests
    {
        /// <summary>
        /// The clock reports through the UI thread's message queue, so the test pumps it.
        /// </summary>
        private static void PumpUntil(Func<bool> condition, int timeoutMs)
        {
            var watch = Stopwatch.StartNew();
            // Returns quietly when timeoutMs runs out, so only the asserts after each call tell a
            // timeout from success.
            while (!condition() && watch.ElapsedMilliseconds < timeoutMs)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
        }

        [Fact]
        public void TheClockCountsStopsAtThePeriodEndAndReportsPeriodStarts()
        {
            var controller = new StopwatchTimingController();
            var provider = new StopwatchGametimeProvider();
            controller.Provider = provider;
            // Two periods of 2 s, no overtime.
            controller.SetTimingRuleset(new GametimeRuleset(2, 2, 0, 0), true);

            var times = new List<string>();
            var starts = new List<string>();
            controller.ClockTimeHasChanged += (s, e) => times.Add(e.GametimeMMSS);
            controller.PeriodHasStarted += (s, e) => starts.Add(e.Gametime);

            controller.StartStop();
            Assert.True(provider.IsRunning);
            Assert.Equal(new[] { "START-1" }, starts);

            // The 2 s period ends well inside the 6 s limit, and the loop leaves as soon as the
            // provider stops.
            PumpUntil(() => !provider.IsRunning, 6000);
            Assert.False(provider.IsRunning);
            Assert.Contains("0001", times);
            Assert.Equal("0002", times.Last());
            // Stopping exactly on the period end leaves exactly 2 s of game time, not a tick more.
            Assert.Equal(2, provider.CurrentGameTime.Seconds);

            // Started on the period end, the clock runs the next period.
            controller.StartStop();
            Assert.Equal(new[] { "START-1", "START-2" }, starts);
            // Running on from 0002, the next second shows as 0003, so game time carries across
            // periods instead of restarting.
            PumpUntil(() => times.Last() == "0003", 4000);
            controller.StartStop();
            Assert.False(provider.IsRunning);
            Assert.Equal("0003", times.Last());
        }
    }
}
