/*
 * Enters three penalties in the penalty wizard by clicking roster buttons and picking offences,
 * then checks the entries it hands out when OK is pressed. The current report's rosters are
 * replaced with the home and away test rosters and restored in finally, because other tests share
 * the session. Local helpers find a player button by roster and jersey, raise a right click on it,
 * and pick an offence by selecting it in the list and raising a double click. Describe flattens
 * each entry into one line for comparison.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;
using e_grep.ui;
using e_grep.Wizards;
using Xunit;

namespace egreplibUI.Tests
{
    public class PenaltyInputWizardTests
    {
        [Fact]
        public void ChosenPlayersLengthAndOffence_AreTheEntriesHandedOutOnOk()
        {
            var report = UiTest.CurrentSession("404 405 406 407 408 409 410 411 15 35".Split(' ')).Data.Gamereport;
            var saved = Tuple.Create(report.playersHome.ToList(), report.playersAway.ToList());
            try
            {
                report.playersHome.Clear(); report.playersHome.AddRange(SummaryTest.HomePlayers());
                report.playersAway.Clear(); report.playersAway.AddRange(SummaryTest.AwayPlayers());
                using (var host = new Form())
                {
                    var wizard = new PenaltyInputWizard { Dock = DockStyle.Fill };
                    host.Controls.Add(wizard);
                    host.Show();
                    // The time 05:12 gives 5 × 60 + 12 = 312 seconds for every entry. The 120 and
                    // 300 show up in the results as the minor and major lengths, and the two names
                    // become the team names.
                    wizard.SetRuleset(GameTime.FromMMSS("0512"), 120, 300, Color.Red, Color.Blue, "Eagles", "Lions");
                    wizard.Session = UiSession.Get();
                    var list = UiTest.Find<ListBox>(wizard, "lisPenaltyTypes");
                    SinglePlayerButton Player(string roster, string jersey) =>
                        UiTest.Find<TeamRosterButtonList>(wizard, roster).PlayerButtons.Single(b => b.JerseyNumber == jersey);
                    void RightClick(SinglePlayerButton b) => UiTest.Raise(b, "OnMouseUp", new MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0));
                    void Offence(string iihf)
                    {
                        list.SelectedValue = iihf;
                        UiTest.Raise(list, "OnMouseDoubleClick", new MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0));
                    }

                    Player("rosterHome", "10").PerformClick();                 // offender, major for tripping
                    UiTest.Find<Button>(wizard, "btnMajor").PerformClick();
                    Offence("TRIP");
                    Player("rosterAway", "1").PerformClick();                  // offender, served by a team mate, minor
                    RightClick(Player("rosterAway", "20"));
                    Offence("HOOK");
                    RightClick(Player("rosterHome", "30"));                    // other team: offender dropped, bench minor
                    UiTest.Find<Button>(wizard, "btnMinorWithReason").PerformClick();
                    Offence("HOOK");

                    string[] handedOut = null;
                    // The entries are captured inside the PenaltiesAccepted handler, which the OK
                    // click raises.
                    wizard.PenaltiesAccepted += (s, e) => handedOut = wizard.GetPenalties.Select(Describe).ToArray();
                    UiTest.Find<Button>(wizard, "btnOK").PerformClick();
                    // A left click picks the offender and a right click picks the player who
                    // serves. Without btnMajor the length stays at the 120-second minor.
                    Assert.Equal(new[]
                    {
                        "312 Eagles True TRIP/ 300 5' MAJOR MAJOR #10 MEIER H.| ",
                        "312 Lions False HOOK/ 120 2' minor MINOR #1 ROSSI H.|#20 CONTI H.",
                        "312 Eagles True BENCH/HOOK 120 2' minor MINOR  |#30 KELLER H."
                    }, handedOut);
                }
            }
            finally
            {
                report.playersHome.Clear(); report.playersHome.AddRange(saved.Item1);
                report.playersAway.Clear(); report.playersAway.AddRange(saved.Item2);
            }
        }

        /// <summary>
        /// Joins the fields with single spaces, so an empty offence reason or an empty offender
        /// name leaves nothing between the separators, as in "TRIP/ " and "MINOR  |".
        /// </summary>
        private static string Describe(NewPenaltyEntry p)
        {
            return string.Join(" ", p.Gametime.Seconds, p.TeamName, p.AgainstHomeTeam, p.Offence + "/" + p.OffenceReason,
                p.PenaltyLengthInSeconds, p.DisplayString, p.PenaltyType, p.DisplayOffenderName + "|" + p.DisplayServedByName);
        }
    }
}
