/*
 * Tests LOS6WebApi against a LoopbackHttpServer. Each test registers a canned JSON answer for one
 * /api path, awaits the API call, then takes the recorded request to check the query string it
 * sent, and checks how the answer was mapped onto result objects. xUnit builds a new instance for
 * each test, so every test gets its own server on its own port. Session.Current, however, stays
 * one static session, and each constructor repoints its web service URL at the new server. Error
 * handling is covered by status 500 answers, and an edge case by a game id of 0.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using e_grep;
using EvsaRen;
using Newtonsoft.Json;
using System.Threading.Tasks;
using Xunit;

namespace LOS6Connector.Tests
{
    /// <summary>LOS6WebApi against a loopback HTTP server standing for the league web service.</summary>
    public class LOS6WebApiTests : IDisposable
    {
        /// <summary>
        /// Field initializers run before the constructor body, so BaseUrl is already known when the
        /// session URL is set below; Dispose stops this server after each test.
        /// </summary>
        private readonly LoopbackHttpServer _server = new LoopbackHttpServer();
        private readonly LOS6WebApi _api;

        public LOS6WebApiTests()
        {
            // Session.Current is only set by InitSession (settings files); a test session is put in its place.
            if (Session.Current == null)
                typeof(Session).GetProperty("Current").SetValue(null, Session.CreateTestSession());
            // Reassigned on every construction because the static session outlives the previous
            // test's server. The answered paths show each call arriving at /api/<method name> on
            // this test's port.
            Session.Current.Settings.LOS_WEBSERVICE_URL = _server.BaseUrl + "api";
            // Built only after the URL is set, from that same session object.
            _api = new LOS6WebApi(Session.Current);
        }

        public void Dispose()
        {
            _server.Dispose();
        }

        [Fact]
        public async Task GetEmptyGameReport_ReadsReportRulesAndSuspensions()
        {
            // Serialized from an anonymous object with the XML, two nested rulesets, the league
            // flag and two suspension lists, one of them empty.
            _server.Answer("/api/GetEmptyGameReportForEgrep", JsonConvert.SerializeObject(new
            {
                XmlData = "<game><gamedata><creator>x</creator></gamedata></game>",
                GameRuleset = new { Name = "INLINE", PeriodLengthSek = 1200, PeriodNum = 3, OvertimeLengthSek = 300, OvertimeNum = 1, ShootoutShots = 5 },
                PenaltyRuleset = new { MinorSeconds = 120, MajorSeconds = 300 },
                IsIihfLeague = true,
                SuspendedHomePlayers = new[] { new { Lastname = "Huber", Firstname = "Max" } },
                SuspendedAwayPlayers = new object[0]
            }));

            var report = await _api.GetEmptyGameReport(7, true, false);

            // The boolean arguments reach the query as bool.ToString() text, True and False, after
            // the game id in the order home, away.
            Assert.Equal("?theCurrentGameId=7&homeIsRegular=True&awayIsRegular=False", _server.NextRequest().Query);
            Assert.Equal("<game><gamedata><creator>x</creator></gamedata></game>", report.XmlData);
            Assert.Equal(1200, report.GameRuleset.PeriodLengthSek);
            Assert.Equal(5, report.GameRuleset.ShootoutShots);
            Assert.Equal(120, report.PenaltyRuleset.MinorSeconds);
            Assert.True(report.IsIihfLeague);
            // Single also proves that the one-element home list came through as exactly one entry.
            Assert.Equal("Huber", report.SuspendedHomePlayers.Single().Lastname);
        }

        [Fact]
        public async Task GetEgrepAdditionalData_ReadsColoursAndPermits()
        {
            // The away colour has no leading '#' and the away permit is empty; the asserts show
            // that both colours pass through unchanged.
            _server.Answer("/api/GetAdditionalDataForEgrep", "{\"HomeTeamPrimaryColor\":\"#112233\",\"AwayTeamPrimaryColor\":\"445566\",\"HomeTeamCommercialPermit\":\"yes\",\"AwayTeamCommercialPermit\":\"\"}");

            var data = await _api.GetEgrepAdditionalData(9);

            Assert.Equal("?theCurrentGameId=9", _server.NextRequest().Query);
            Assert.Equal("#112233", data.HomeTeamPrimaryColor);
            Assert.Equal("445566", data.AwayTeamPrimaryColor);
            Assert.Equal("yes", data.HomeTeamCommercialPermit);
        }

        [Fact]
        public async Task GetPresavedGameReportForEgrep_ReadsLineupData()
        {
            // The away timestamp is JSON null and must come back as null; the home one is parsed
            // from an ISO string that carries no offset.
            _server.Answer("/api/GetPresavedGameReportForEgrep", "{\"GameId\":9,\"SavedVersionHomeTimestamp\":\"2026-03-01T18:30:00\",\"SavedVersionAwayTimestamp\":null,\"HomeTeamLongname\":\"Home Club\",\"HomeTeamShortname\":\"HOM\",\"AwayTeamLongname\":\"Away Club\",\"AwayTeamShortname\":\"AWY\"}");

            var lineup = await _api.GetPresavedGameReportForEgrep(9);

            Assert.Equal("?theCurrentGameId=9", _server.NextRequest().Query);
            Assert.Equal(9, lineup.GameId);
            Assert.Equal(new DateTime(2026, 3, 1, 18, 30, 0), lineup.SavedVersionHomeTimestamp);
            Assert.Null(lineup.SavedVersionAwayTimestamp);
            Assert.Equal("AWY", lineup.AwayTeamShortname);
        }

        [Fact]
        public async Task GetGameAccessCode_ReturnsTheCode()
        {
            // The answer is an object, not a bare string, so the method has to pick out its
            // GameAccessCode property.
            _server.Answer("/api/GetGameAccessCode", "{\"GameAccessCode\":\"ABCD\"}");

            Assert.Equal("ABCD", await _api.GetGameAccessCode(12));
            // This call names its parameter gameId, where the report calls above use
            // theCurrentGameId.
            Assert.Equal("?gameId=12", _server.NextRequest().Query);
        }

        [Fact]
        public async Task DownloadGameAddOnActions_MapsShotsAndFaceoffsAndSkipsDeleted()
        {
            // Eight raw actions: five kept shots covering every sub-type, one deleted shot, one
            // faceoff and one penalty.
            _server.Answer("/api/DoGameReportAddOnDownload", JsonConvert.SerializeObject(new
            {
                actions = new object[]
                {
                    new { ActionType = "SHOT", ActionSubType = "GOAL!", Period = 1, GametimeMMSS = "0512", Team = 1, PlayerNr = 17, OpponentPlayerNr = (int?)30, IsDeleted = false },
                    new { ActionType = "SHOT", ActionSubType = "SAVE", Period = 2, GametimeMMSS = "2301", Team = 2, PlayerNr = 9, OpponentPlayerNr = (int?)1, IsDeleted = false },
                    new { ActionType = "SHOT", ActionSubType = "MISS", Period = 2, GametimeMMSS = "2400", Team = 2, PlayerNr = 9, OpponentPlayerNr = (int?)null, IsDeleted = false },
                    new { ActionType = "SHOT", ActionSubType = "BLOCKED", Period = 2, GametimeMMSS = "2410", Team = 1, PlayerNr = 4, OpponentPlayerNr = (int?)null, IsDeleted = false },
                    new { ActionType = "SHOT", ActionSubType = "FANNED", Period = 3, GametimeMMSS = "4100", Team = 1, PlayerNr = 4, OpponentPlayerNr = (int?)null, IsDeleted = false },
                    new { ActionType = "SHOT", ActionSubType = "SAVE", Period = 3, GametimeMMSS = "4200", Team = 1, PlayerNr = 4, OpponentPlayerNr = (int?)null, IsDeleted = true },
                    new { ActionType = "FACEOFF", ActionSubType = "", Period = 1, GametimeMMSS = "0000", Team = 2, PlayerNr = 19, OpponentPlayerNr = (int?)91, IsDeleted = false },
                    new { ActionType = "PENALTY", ActionSubType = "", Period = 1, GametimeMMSS = "0100", Team = 2, PlayerNr = 19, OpponentPlayerNr = (int?)null, IsDeleted = false },
                }
            }));

            List<GameAction> actions = await _api.DownloadGameAddOnActions(5);

            Assert.Equal("?gameId=5", _server.NextRequest().Query);
            var shots = actions.OfType<ShotAction>().ToList();
            // Sub-types map by text: "GOAL!" to GOAL, "SAVE" to GKSAVE, "BLOCKED" to BLOCK, and
            // the rest to same-named values. The raw text is still kept in ActionSubType, as the
            // next assert shows.
            Assert.Equal(new[] { ShotType.GOAL, ShotType.GKSAVE, ShotType.MISS, ShotType.BLOCK, ShotType.FANNED }, shots.Select(s => s.ShotType).ToArray());
            Assert.Equal(new[] { "GOAL!", "SAVE", "MISS", "BLOCKED", "FANNED" }, shots.Select(s => s.ActionSubType).ToArray());
            // Team 1 becomes HOME and team 2 becomes AWAY, as shots[0] here and the faceoff below
            // show.
            Assert.Equal(TeamSide.HOME, shots[0].Team);
            Assert.Equal(17, shots[0].PlayerNr);
            Assert.Equal(30, shots[0].OpponentPlayerNr);
            Assert.Equal("2301", shots[1].GametimeMMSS);
            Assert.Equal(2, shots[1].Period);
            // The faceoff comes last, which shows two things: the penalty that followed it in the
            // input was dropped, and the input order is kept.
            var faceoff = Assert.IsType<FaceoffAction>(actions.Last());
            Assert.Equal(TeamSide.AWAY, faceoff.Team);
            Assert.Equal(91, faceoff.OpponentPlayerNr);
            // Eight actions in, minus the deleted shot and the penalty, gives 6.
            Assert.Equal(6, actions.Count);
            // Game id 0 gives null, even though this server would still answer that path with the
            // same eight actions.
            Assert.Null(await _api.DownloadGameAddOnActions(0));
        }

        [Fact]
        public async Task GetPlayerbirthdates_SendsTheIdsAndReadsTheDates()
        {
            // Birthdates come back as a bare JSON array, the second entry with a null date.
            _server.Answer("/api/GetBirthdatesFromPlayerIds", "[{\"PersonId\":1,\"Birthdate\":\"2001-02-03T00:00:00\"},{\"PersonId\":2,\"Birthdate\":null}]");

            var infos = await _api.GetPlayerbirthdates(new List<int> { 1, 2 });

            // The id list is joined with a comma and URL-encoded, which yields the lower-case %2c.
            Assert.Equal("?playerIds=1%2c2", _server.NextRequest().Query);
            Assert.Equal(new DateTime(2001, 2, 3), infos[0].Birthdate);
            Assert.Equal(2, infos[1].PersonId);
            Assert.Null(infos[1].Birthdate);
        }

        [Fact]
        public async Task ServerError_GivesNull()
        {
            // A 500 status with a non-JSON body is set on three endpoints.
            _server.Answer("/api/GetGameAccessCode", "oops", 500);
            _server.Answer("/api/DoGameReportAddOnDownload", "oops", 500);
            _server.Answer("/api/GetBirthdatesFromPlayerIds", "oops", 500);

            // Each of the three methods returns null instead of throwing.
            Assert.Null(await _api.GetGameAccessCode(1));
            Assert.Null(await _api.DownloadGameAddOnActions(1));
            Assert.Null(await _api.GetPlayerbirthdates(new List<int> { 1 }));
        }
    }
}
