/*
 * Posts a GameReport through UploadHelper to the loopback server. It checks that the request is a
 * POST, that the extra parameters are URL-encoded into the query, and that the body deserializes
 * back to the same Guid, date, team and action list.
 */
using System;
using System.Collections.Generic;
using UploadDataLib;
using Xunit;

namespace LOS6Connector.Tests
{
    public class UploadHelperTests
    {
        [Fact]
        public void UploadDataObject_PostsAPayloadThatDeserializesBack()
        {
            using (var server = new LoopbackHttpServer())
            {
                // An empty body with status 200 is enough for the upload call to complete.
                server.Answer("/upload", "");
                var report = new GameReport
                {
                    GameId = 7,
                    HomeTeam = "Home",
                    AwayTeam = "Away",
                    GameGuid = Guid.NewGuid(),
                    ScheduledDate = new DateTime(2026, 12, 15, 19, 30, 0),
                    Actions = new List<string> { "GOAL 0512", "SAVE 2301" }
                };

                new UploadHelper().UploadDataObject(report, server.BaseUrl + "upload", new Dictionary<string, string> { { "gameId", "7" }, { "kind", "a b" } });
                var request = server.NextRequest();
                var back = request.Body.Deserialize<GameReport>();

                Assert.Equal("POST", request.Method);
                // The space in "a b" is encoded as '+', and the parameters appear in the order
                // they were added to the dictionary.
                Assert.Equal("?gameId=7&kind=a+b", request.Query);
                Assert.Equal(report.GameGuid, back.GameGuid);
                Assert.Equal(report.ScheduledDate, back.ScheduledDate);
                Assert.Equal("Away", back.AwayTeam);
                Assert.Equal(report.Actions, back.Actions);
            }
        }
    }
}
