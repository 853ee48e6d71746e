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
                var session = Session.CreateTestSession();
                session.Settings.LOS_WEBSERVICE_URL = server.BaseUrl + "api";
                session.Data.Gamereport.playersHome.Add(new clsSinglePlayer { playerid = 1, lastName = "Known", isHomeTeam = true });
                session.Data.Gamereport.playersAway.Add(new clsSinglePlayer { playerid = 4, lastName = "Known", isHomeTeam = false });
                server.Answer("/api/GetLastMinutePlayersForEgrep", "[" +
                    "{\"playerid\":1,\"lastName\":\"Known\",\"isHomeTeam\":true}," +
                    "{\"playerid\":2,\"lastName\":\"Late\",\"firstName\":\"Lea\",\"playerJerseyNr\":\"17\",\"isHomeTeam\":true}," +
                    "{\"playerid\":3,\"lastName\":\"New\",\"firstName\":\"Nils\",\"isHomeTeam\":false}," +
                    "{\"playerid\":4,\"lastName\":\"Known\",\"isHomeTeam\":false}," +
                    "{\"playerid\":1,\"lastName\":\"Other team\",\"isHomeTeam\":false}]");

                using (var dialog = new LastMinuteRosterUpdateForm { GameId = 42 })
                {
                    dialog.SetValues("Add", "Cancel", "Pick the players", "Last Minute Roster Update", session);
                    dialog.Show();
                    var ok = UiTest.Find<Button>(dialog, "btnOK");
                    Assert.True(UiTest.PumpUntil(() => ok.Enabled, 10), "no players loaded");
                    Assert.Contains("/api/GetLastMinutePlayersForEgrep?theCurrentGameId=42", server.Requests);

                    ok.PerformClick();

                    Assert.True(dialog.IsOK);
                    Assert.Equal(new[] { "2 Late True", "3 New False", "1 Other team False" },
                        dialog.LastMinutePlayers.Select(p => p.playerid + " " + p.lastName + " " + p.isHomeTeam));
                    Assert.Equal("17", dialog.LastMinutePlayers[0].playerJerseyNr);
                }
            }
        }
    }
}
