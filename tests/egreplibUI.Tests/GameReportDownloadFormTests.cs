using System;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Forms;
using LOS6Connector;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>
    /// The game report download dialog against a league service on 127.0.0.1: a league, its games
    /// after the league password, then a game whose rules GetGameRuleset/GetPenaltyRuleset report.
    /// </summary>
    public class GameReportDownloadFormTests
    {
        private static byte[] Binary(params EvsaRen.ListItem[] items)
        {
            using (var stream = new MemoryStream())
            {
                new BinaryFormatter().Serialize(stream, new ListItemsContainer { Liste = items.ToList() });
                return stream.ToArray();
            }
        }

        [Fact]
        public void LoadedGame_GivesItsGameAndPenaltyRules()
        {
            var session = UiTest.CurrentSession(new[] { "248", "346", "347", "348" }.Concat(Enumerable.Range(378, 9).Select(c => c.ToString())));
            var saved = Tuple.Create(session.Settings.LOS_WEBSERVICE_URL, session.Settings.OUTPUT_FORMAT, session.AdminModeLeagues);
            try
            {
                using (var server = new LeagueServer())
                using (new GameRules())
                using (var typePassword = new Timer { Interval = 50 })
                {
                    session.Settings.LOS_WEBSERVICE_URL = server.BaseUrl + "api";
                    session.Settings.OUTPUT_FORMAT = 2;
                    session.AdminModeLeagues = null;
                    server.Responses["/api/GetListOfAllLeagues"] = Binary(new EvsaRen.ListItem { Id = 7, DisplayText = "Inline League" });
                    server.Responses["/api/GetAllGamesOfLeague"] = Binary(new EvsaRen.ListItem { Id = 42, DisplayText = "Home - Away" });
                    server.Answer("/api/GetPresavedGameReportForEgrep", "{\"GameId\":42,\"SavedVersionHomeTimestamp\":null,\"SavedVersionAwayTimestamp\":null}");
                    server.Answer("/api/GetEmptyGameReportForEgrep", "{\"XmlData\":\"<game/>\",\"IsIihfLeague\":true," +
                        "\"GameRuleset\":{\"PeriodLengthSek\":720,\"PeriodNum\":4,\"OvertimeLengthSek\":300,\"OvertimeNum\":1,\"ShootoutShots\":3,\"Name\":\"Inline 4x12\"}," +
                        "\"PenaltyRuleset\":{\"MinorSeconds\":120,\"MajorSeconds\":300},\"SuspendedHomePlayers\":[],\"SuspendedAwayPlayers\":[]}");
                    server.Answer("/api/GetAdditionalDataForEgrep", "{\"HomeTeamPrimaryColor\":\"FFFF00\",\"AwayTeamPrimaryColor\":\"#000080\"}");

                    // The league password is typed into the password dialog once it is open.
                    typePassword.Tick += (s, e) =>
                    {
                        var ask = Application.OpenForms.OfType<PasswordInputForm>().FirstOrDefault(f => f.Visible);
                        if (ask == null) return;
                        UiTest.Find<TextBox>(ask, "txtPassword").Text = "puck";
                        UiTest.Find<Button>(ask, "btnOK").PerformClick();
                    };

                    using (var dialog = new GameReportDownloadForm())
                    {
                        dialog.Show();
                        var leagues = UiTest.Find<ListBox>(dialog, "listBox1");
                        var games = UiTest.Find<ListBox>(dialog, "listBox2");
                        Assert.Equal("Inline League", ((EvsaRen.ListItem)leagues.Items[0]).DisplayText);
                        leagues.SelectedIndex = 0;

                        typePassword.Start();
                        UiTest.Find<Button>(dialog, "btnGetGames").PerformClick();
                        typePassword.Stop();
                        Assert.True(UiTest.PumpUntil(() => games.Items.Count == 1, 10), "no games listed");
                        Assert.Contains(server.Requests, r => r.StartsWith("/api/GetAllGamesOfLeague?leagueId=7&password=puck&"));

                        games.SelectedIndex = 0;
                        UiTest.Find<Button>(dialog, "btnLoadSelectedGame").PerformClick();
                        Assert.True(UiTest.PumpUntil(() => dialog.IsOK && !dialog.Visible, 10), "game not loaded");

                        Assert.Equal(42, dialog.GetGameId);
                        Assert.False(dialog.IsDirectLoad);
                        Assert.Equal(720, dialog.GetGameRuleset("PERIOD_LENGTH"));
                        Assert.Equal(4, dialog.GetGameRuleset("PERIOD_NUM"));
                        Assert.Equal(300, dialog.GetGameRuleset("OVT_LENGTH"));
                        Assert.Equal(1, dialog.GetGameRuleset("OVT_NUM"));
                        Assert.Equal(3, dialog.GetGameRuleset("GWS_SHOTS"));
                        Assert.Equal(2, dialog.GetGameRuleset("OUTPUT_FORMAT"));
                        Assert.Equal(1, dialog.GetGameRuleset("GAME_RULESET_ISINLINE"));
                        Assert.Equal(0, dialog.GetGameRuleset("ANYTHING"));
                        Assert.Equal(2, dialog.GetPenaltyRuleset("MINOR"));
                        Assert.Equal(5, dialog.GetPenaltyRuleset("MAJOR"));
                        Assert.Equal(2, dialog.GetPenaltyRuleset("ANYTHING"));

                        Assert.Equal(12, session.Settings.PERIOD_LENGTH);
                        Assert.Equal(255, session.Data.Gamereport.HomeTeam.colorBGgreen);
                        Assert.Equal(128, session.Data.Gamereport.AwayTeam.colorBGblue);
                    }
                }
            }
            finally
            {
                session.Settings.LOS_WEBSERVICE_URL = saved.Item1;
                session.Settings.OUTPUT_FORMAT = saved.Item2;
                session.AdminModeLeagues = saved.Item3;
            }
        }

        [Fact]
        public void AdminLoginThatTheServiceFails_ShowsTheErrorAndKeepsTheDialog()
        {
            var session = UiTest.CurrentSession(Enumerable.Range(378, 9).Select(c => c.ToString()).Concat(new[] { "248" }));
            string savedUrl = session.Settings.LOS_WEBSERVICE_URL;
            try
            {
                using (var server = new LeagueServer())
                using (var answer = new Timer { Interval = 50 })
                {
                    // GetLeaguesOfAccount is not served: the service answers 404.
                    session.Settings.LOS_WEBSERVICE_URL = server.BaseUrl + "api";
                    server.Responses["/api/GetListOfAllLeagues"] = Binary(new EvsaRen.ListItem { Id = 7, DisplayText = "Inline League" });
                    string shownCaption = null;
                    answer.Tick += (s, e) =>
                    {
                        var ask = Application.OpenForms.OfType<AskCredentialsForm>().FirstOrDefault(f => f.Visible);
                        if (ask != null)
                        {
                            UiTest.Find<Button>(ask, "btnOK").PerformClick();
                            return;
                        }
                        var box = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible && f.GetType().Name == "MessageBoxForm");
                        if (box == null) return;
                        shownCaption = box.Text;
                        box.Close();
                    };

                    using (var dialog = new GameReportDownloadForm())
                    {
                        dialog.Show();
                        UiTest.Find<ListBox>(dialog, "listBox1").SelectedIndex = 0;
                        answer.Start();
                        // Shift with "Get games" asks for the admin account.
                        UiTest.WithShiftHeld(() => UiTest.Find<Button>(dialog, "btnGetGames").PerformClick());
                        answer.Stop();

                        Assert.Contains(server.Requests, r => r.StartsWith("/api/GetLeaguesOfAccount?"));
                        Assert.Equal("Could not load leagues", shownCaption);
                        Assert.True(dialog.Visible);
                    }
                }
            }
            finally
            {
                session.Settings.LOS_WEBSERVICE_URL = savedUrl;
            }
        }
    }
}
