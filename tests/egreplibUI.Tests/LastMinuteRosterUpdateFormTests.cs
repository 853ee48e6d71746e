/*
 * Checks that the last-minute roster dialog asks a local league service for the game's empty
 * report and offers only players who are not yet on their own team's current roster. The test
 * points the session's service URL at a LeagueServer and swaps in small home and away rosters. It
 * serves a report built by GameReportXmlConverter and wrapped in JSON. After the dialog closes it
 * puts the URL and the rosters back, because other tests use the same session.
 */
using System.Linq;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;
using LOS6Connector;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>The last-minute roster update against a league service on 127.0.0.1.</summary>
    public class LastMinuteRosterUpdateFormTests
    {
        [Fact]
        public void OffersAndReturnsOnlyPlayersNotYetOnTheRoster()
        {
            using (var server = new LeagueServer())
            {
                var session = UiTest.CurrentSession(new string[0]);
                string savedUrl = session.Settings.LOS_WEBSERVICE_URL;
                var report = session.Data.Gamereport;
                var savedHome = report.playersHome.ToList();
                var savedAway = report.playersAway.ToList();
                session.Settings.LOS_WEBSERVICE_URL = server.BaseUrl + "api";
                report.playersHome.Clear();
                report.playersAway.Clear();
                report.playersHome.Add(new clsSinglePlayer { playerid = 1, lastName = "Known" });
                report.playersAway.Add(new clsSinglePlayer { playerid = 4, lastName = "Known" });
                var offered = new CompleteGameReport();
                offered.playersHome.Add(new clsSinglePlayer { playerid = 1, lastName = "Known" });
                offered.playersHome.Add(new clsSinglePlayer { playerid = 2, lastName = "Late", firstName = "Lea", playerJerseyNr = "17" });
                offered.playersAway.Add(new clsSinglePlayer { playerid = 3, lastName = "New", firstName = "Nils" });
                offered.playersAway.Add(new clsSinglePlayer { playerid = 4, lastName = "Known" });
                // Player 1 is known only at home, so on the away side the same id still counts as
                // new.
                offered.playersAway.Add(new clsSinglePlayer { playerid = 1, lastName = "Other team" });
                string xml = new GameReportXmlConverter(session.Settings.GetGameSettings(), "").WriteToFileAndReturnString(offered, null);
                server.Answer("/api/GetEmptyGameReportForEgrep", Newtonsoft.Json.JsonConvert.SerializeObject(new EvsaRen.GameReportForEgrep { XmlData = xml }));

                using (var dialog = new LastMinuteRosterUpdateForm { GameId = 42 })
                {
                    dialog.SetValues("Add", "Cancel", "Pick the players", "Last Minute Roster Update", session);
                    dialog.Show();
                    var ok = UiTest.Find<Button>(dialog, "btnOK");
                    // The OK button turns on once the players have loaded, so the test pumps
                    // messages until it is enabled. The request must carry game id 42 and both
                    // regular-team flags.
                    Assert.True(UiTest.PumpUntil(() => ok.Enabled, 10), "no players loaded");
                    Assert.Contains("/api/GetEmptyGameReportForEgrep?theCurrentGameId=42&homeIsRegular=True&awayIsRegular=True", server.Requests);

                    ok.PerformClick();

                    Assert.True(dialog.IsOK);
                    // Home players come before away ones, and the known ids 1 (home) and 4 (away)
                    // are left out. Each returned player keeps its team in isHomeTeam and keeps
                    // its jersey number.
                    Assert.Equal(new[] { "2 Late True", "3 New False", "1 Other team False" },
                        dialog.LastMinutePlayers.Select(p => p.playerid + " " + p.lastName + " " + p.isHomeTeam));
                    Assert.Equal("17", dialog.LastMinutePlayers[0].playerJerseyNr);
                }
                session.Settings.LOS_WEBSERVICE_URL = savedUrl;
                report.playersHome.Clear();
                report.playersHome.AddRange(savedHome);
                report.playersAway.Clear();
                report.playersAway.AddRange(savedAway);
            }
        }
    }
}
