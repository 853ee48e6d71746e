/*
 * Checks that the team colour chooser writes a background and font colour into the report's home
 * or away team only when that team's set button is pressed, and raises the matching change event.
 * The background is picked once from a preset button and once from the three RGB sliders, and the
 * font box picks white text. The report's team colours are saved first and put back in the finally
 * block, because the whole run shares one session.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;
using egreplibUI;
using Xunit;

namespace egreplibUI.Tests
{
    public class TeamColorChooserTests
    {
        /// <summary>
        /// Joins the six colour components, background red, green, blue then foreground red, green,
        /// blue, into one comma string for comparison.
        /// </summary>
        private static string Colors(clsTeam t)
        {
            return string.Join(",", t.colorBGred, t.colorBGgreen, t.colorBGblue, t.colorFGred, t.colorFGgreen, t.colorFGblue);
        }

        /// <summary>
        /// Inverse of Colors; expects exactly six integers in that same order.
        /// </summary>
        private static void SetColors(clsTeam t, string colors)
        {
            var c = colors.Split(',').Select(int.Parse).ToArray();
            t.colorBGred = c[0]; t.colorBGgreen = c[1]; t.colorBGblue = c[2]; t.colorFGred = c[3]; t.colorFGgreen = c[4]; t.colorFGblue = c[5];
        }

        [Fact]
        public void PresetOrSlidersAndFontBox_WrittenToTheReportTeamByHomeAndAwayButtons()
        {
            // Language codes the chooser reads: 261, 268 to 270, and 433 to 447 from Range(433,
            // 15); each is added as a placeholder text so every lookup finds one.
            var codes = new[] { 261, 268, 269, 270 }.Concat(Enumerable.Range(433, 15)).Select(c => c.ToString());
            var report = UiTest.CurrentSession(codes).Data.Gamereport;
            string home = Colors(report.HomeTeam), away = Colors(report.AwayTeam);
            try
            {
                // Known starting colours, so the home event can show the team was still unchanged
                // when it fired.
                SetColors(report.HomeTeam, "1,2,3,4,5,6");
                using (var host = new Form())
                {
                    var chooser = new TeamColorChooser();
                    host.Controls.Add(chooser);
                    host.Show();
                    chooser.SetupLanguage();
                    chooser.FillColorBoxes();
                    var raised = new List<string>();
                    chooser.HomeTeamColorChanged += (s, e) => raised.Add("home " + e.BackColor.Name + "/" + e.ForeColor.Name + " before " + Colors(report.HomeTeam));
                    chooser.AwayTeamColorChanged += (s, e) => raised.Add("away " + e.BackColor.ToArgb().ToString("X") + "/" + e.ForeColor.Name);

                    // Index 1 of the colour panel is the red preset; its OnClick is raised
                    // directly, as a mouse click would.
                    UiTest.Raise(UiTest.Find<FlowLayoutPanel>(chooser, "flpColors").Controls[1], "OnClick", EventArgs.Empty);   // preset red
                    UiTest.Find<Button>(chooser, "btnSet4Home").PerformClick();
                    Assert.Equal("255,0,0,255,255,255", Colors(report.HomeTeam));

                    foreach (var slider in new[] { "sliRed:0", "sliGreen:128", "sliBlue:255" }.Select(s => s.Split(':')))
                    {
                        var bar = UiTest.Find<TrackBar>(chooser, slider[0]);
                        bar.Value = int.Parse(slider[1]);
                        // OnScroll is raised after each new value, as a drag by the user would.
                        UiTest.Raise(bar, "OnScroll", EventArgs.Empty);
                    }
                    UiTest.Find<CheckBox>(chooser, "chkFontColor").Checked = false;   // white text
                    UiTest.Find<Button>(chooser, "btnSet4Away").PerformClick();
                    Assert.Equal("0,128,255,255,255,255", Colors(report.AwayTeam));
                    Assert.Equal("255,0,0,255,255,255", Colors(report.HomeTeam));
                    // The home event still sees 1,2,3,4,5,6, so it fires before the report is
                    // written. The away background 0,128,255 shows as FF0080FF: alpha FF, then 00,
                    // 80, FF.
                    Assert.Equal(new[] { "home Red/White before 1,2,3,4,5,6", "away FF0080FF/White" }, raised);
                }
            }
            finally
            {
                SetColors(report.HomeTeam, home);
                SetColors(report.AwayTeam, away);
            }
        }
    }
}
