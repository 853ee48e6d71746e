/*
 * Checks that the roster button list draws one button per playing player in numeric jersey order,
 * plus a team official button "TO", and colours its panel with the given colour. It also checks
 * that left and right clicks on a button reach that button's events. A second DrawButtons call
 * replaces the earlier buttons instead of adding to them.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using e_grep.Gamereport;
using e_grep.ui;
using Xunit;

namespace egreplibUI.Tests
{
    public class TeamRosterButtonListTests
    {
        [Fact]
        public void DrawButtons_ShowsParticipatingPlayersByNumberThenTeamOfficial_AndReportsClicks()
        {
            var players = new List<clsSinglePlayer>
            {
                SummaryTest.Player("12", "Mueller", "F", 1, true, 112),
                SummaryTest.Player("4", "Huber", "D", 1, true, 104),
                SummaryTest.Player("", "Bench", "F", 0, true, 199),      // not playing
                SummaryTest.Player("x", "Unknown", "F", 0, true, 198),   // no number
                SummaryTest.Player("30", "Keller", "G", 1, true, 130)
            };
            using (var host = new Form())
            {
                var list = new TeamRosterButtonList();
                host.Controls.Add(list);
                host.Show();

                list.DrawButtons(players, Color.Red, true, true);

                // The order is numeric: 4, 12, 30. Text order would give 12, 30, 4, and list order
                // 12, 4, 30.
                Assert.Equal(new[] { "4", "12", "30", "TO" }, list.PlayerButtons.Select(b => b.JerseyNumber).ToArray());
                var mueller = list.PlayerButtons[1];
                // The shown name is the upper-case last name plus the first initial, so Mueller,
                // Hans becomes MUELLER H.
                Assert.Equal("MUELLER H.", mueller.PlayerName);
                Assert.Equal(112, mueller.PlayerId);
                Assert.Same(players[0], mueller.Tag);
                Assert.Contains("#12", mueller.Text);
                // The official button carries a player whose number is TO and who belongs to the
                // home team.
                var official = (clsSinglePlayer)list.PlayerButtons[3].Tag;
                Assert.Equal("TO", official.playerJerseyNr);
                Assert.True(official.isHomeTeam);
                Assert.Equal(Color.Red, UiTest.Find<FlowLayoutPanel>(list, "flpPlayerButtons").BackColor);

                var left = new List<object>();
                var right = new List<object>();
                mueller.ButtonWasClicked += (s, e) => left.Add(s);
                mueller.RightButtonWasClicked += (s, e) => right.Add(s);
                mueller.PerformClick();
                // PerformClick raises only a left click, so the right click is sent through the
                // protected OnMouseUp by reflection.
                typeof(Control).GetMethod("OnMouseUp", BindingFlags.Instance | BindingFlags.NonPublic)
                    .Invoke(mueller, new object[] { new MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0) });
                Assert.Equal(new object[] { mueller }, left);
                Assert.Equal(new object[] { mueller }, right);

                // Redrawn with one player and both flags false: only #12 remains, there is no TO
                // button, and the panel holds a single control.
                list.DrawButtons(players.Take(1).ToList(), Color.Blue, false, false);
                Assert.Equal(new[] { "12" }, list.PlayerButtons.Select(b => b.JerseyNumber).ToArray());
                Assert.Single(UiTest.Find<FlowLayoutPanel>(list, "flpPlayerButtons").Controls.Cast<Control>());
            }
        }
    }
}
