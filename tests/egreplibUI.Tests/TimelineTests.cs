/*
 * Checks the game timeline control. Clicks are mapped from x position to a game phase and its
 * number, and right clicks are ignored. Drawing gives past parts, the elapsed share of the active
 * part and future parts different colours. A subclass exposes the protected OnMouseClick, so
 * clicks can be raised without a real mouse.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using e_grep.ui.Controls.Timeline;
using Xunit;

namespace egreplibUI.Tests
{
    public class TimelineTests
    {
        private class ClickableTimeline : Timeline
        {
            public void ClickAt(int x, MouseButtons button = MouseButtons.Left)
            {
                // y is fixed at 10; only x decides the part.
                OnMouseClick(new MouseEventArgs(button, 1, x, 10, 0));
            }
        }

        [Fact]
        public void ClicksMapToTheGamePhases()
        {
            // 1000 px: warm-up, pre-game and end 40 px each, breaks 10 px, shootout 40 px; the
            // periods (1200 s) and the overtime (300 s) share the remaining 810 px.
            var timeline = new ClickableTimeline
            {
                Size = new System.Drawing.Size(1000, 48),
                PeriodCount = 3,
                PeriodDurationSeconds = 1200,
                OvertimeCount = 1,
                OvertimeDurationSeconds = 300,
                HasShootout = true,
                StartEndWidth = 40,
                ShootoutWidth = 40
            };
            var clicks = new List<string>();
            timeline.TimelineClicked += (s, e) => clicks.Add(e.PartType + " " + e.PartNumber);

            // Ten left clicks, one in each part in order. A period is 810 x 1200 / 3900, about 249
            // px wide, so period 0 spans about 80 to 329 and its break 329 to 339, where x 334
            // falls.
            foreach (int x in new[] { 20, 60, 200, 334, 450, 700, 852, 890, 940, 990 })
                timeline.ClickAt(x);
            // The right click adds nothing to the list.
            timeline.ClickAt(200, MouseButtons.Right);

            Assert.Equal(new[]
            {
                "WarmUp 0", "PreGame 0", "Period 0", "PeriodEnd 0", "Period 1", "Period 2", "PeriodEnd 2",
                "OverTime 0", "ShootOut 0", "GameEnd 0"
            }, clicks);

            // Without a shootout the overtime reaches up to the game end.
            clicks.Clear();
            timeline.HasShootout = false;
            timeline.ClickAt(940);
            Assert.Equal(new[] { "OverTime 0" }, clicks);
        }

        [Fact]
        public void PastPartsTheElapsedShareOfTheActiveOneAndFuturePartsAreDrawnApart()
        {
            // Only the shootout and the active state are set; everything else keeps the control's
            // defaults.
            var timeline = new Timeline
            {
                Size = new System.Drawing.Size(1000, 48),
                HasShootout = true,
                ActivePart = TimelineParts.Period,
                ActivePartNumber = 1,
                SecondsInCurrentPart = 600
            };

            using (var bitmap = new System.Drawing.Bitmap(1000, 48))
            {
                timeline.DrawToBitmap(bitmap, new System.Drawing.Rectangle(0, 0, 1000, 48));

                // Second period 339-588 px: the first half elapsed.
                Assert.Equal(System.Drawing.Color.DimGray.ToArgb(), bitmap.GetPixel(150, 5).ToArgb());
                // x 400 is in the played first half of period 1, about 339 to 463.
                Assert.Equal(System.Drawing.Color.Red.ToArgb(), bitmap.GetPixel(400, 5).ToArgb());
                // x 520 is in the unplayed second half of period 1.
                Assert.Equal(System.Drawing.Color.LightGray.ToArgb(), bitmap.GetPixel(520, 5).ToArgb());
                // x 700 is in period 2, still to come.
                Assert.Equal(System.Drawing.Color.LightGray.ToArgb(), bitmap.GetPixel(700, 5).ToArgb());
                // x 852 is the break after period 2, drawn apart from the periods.
                Assert.Equal(System.Drawing.Color.Silver.ToArgb(), bitmap.GetPixel(852, 5).ToArgb());
            }
        }
    }
}
