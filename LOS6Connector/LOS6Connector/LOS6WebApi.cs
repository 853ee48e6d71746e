/*
 * Wraps GET calls to a web service whose base URL comes from the current session's settings. Each
 * public method builds a URL with GetUriBuilder, adds URL-encoded query parameters through the
 * UriBuilder extensions, then downloads and deserializes the JSON body into the classes declared
 * below. The first three methods let HTTP and JSON errors reach the caller, while the remaining
 * ones catch every exception and return null. DownloadGameAddOnActions also turns the downloaded
 * entries into FaceoffAction and ShotAction objects.
 */
using e_grep;
using EvsaRen;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using UploadDataLib;

namespace LOS6Connector
{
    public class LOS6WebApi
    {
        private Session session;

        /// <summary>
        /// Reads LOS_WEBSERVICE_URL from Session.Current's settings and adds a trailing "/" so that
        /// GetUriBuilder can append a method name straight onto the path.
        /// </summary>
        public static string BaseUrlForSession(Session session)
        {
            return Session.Current.Settings.LOS_WEBSERVICE_URL + "/";
        }

        public LOS6WebApi(Session session)
        {
            this.session = session;
        }

        /// <summary>
        /// The flags go out as "True"/"False". A failed request or bad JSON throws to the caller.
        /// </summary>
        public async Task<GameReportForEgrep> GetEmptyGameReport(int gameId, bool homeIsRegular, bool awayIsRegular)
        {
            return await this.GetUriBuilder("GetEmptyGameReportForEgrep")
                .AddQueryParam("theCurrentGameId", gameId.ToString())
                .AddQueryParam("homeIsRegular", homeIsRegular)
                .AddQueryParam("awayIsRegular", awayIsRegular)
                .DownloadAsJson<GameReportForEgrep>();
        }

        public async Task<EgrepAdditionalData> GetEgrepAdditionalData(int gameId)
        {
            return await this.GetUriBuilder("GetAdditionalDataForEgrep")
                .AddQueryParam("theCurrentGameId", gameId.ToString())
                .DownloadAsJson<EgrepAdditionalData>();
        }

        public async Task<LineupData> GetPresavedGameReportForEgrep(int gameId)
        {
            return await this.GetUriBuilder("GetPresavedGameReportForEgrep")
                .AddQueryParam("theCurrentGameId", gameId.ToString())
                .DownloadAsJson<LineupData>();
        }

        /// <summary>
        /// Returns null on any failure, including a null JSON result, whose property access throws
        /// inside the try.
        /// </summary>
        public async Task<string> GetGameAccessCode(int gameId)
        {
            try
            {
                var data = await this.GetUriBuilder("GetGameAccessCode")
                    .AddQueryParam("gameId", gameId.ToString())
                    .DownloadAsJson<GameAccessCodeData>();

                return data.GameAccessCode;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public async Task<List<GameAction>> DownloadGameAddOnActions(int gameId)
        {
            // Game id 0 returns null without sending any request.
            if (gameId == 0)
                return null;
            try
            {
                var data = await this.GetUriBuilder("DoGameReportAddOnDownload")
                    .AddQueryParam("gameId", gameId.ToString())
                    .DownloadAsJson<GameReportAddOnDataPackage>();

                List<GameAction> returnListe = new List<GameAction>();

                // A missing "actions" array makes the loop throw, and the catch turns that into a
                // null result.
                foreach (var entry in data.actions)
                {
                    if (entry.IsDeleted)
                        continue;

                    // Matching is case-sensitive, and types other than FACEOFF and SHOT are
                    // dropped from the result.
                    switch (entry.ActionType)
                    {
                        case "FACEOFF":
                            returnListe.Add(new FaceoffAction
                            {
                                Team = (TeamSide)entry.Team,
                                GametimeMMSS = entry.GametimeMMSS,
                                PlayerNr = entry.PlayerNr,
                                OpponentPlayerNr = entry.OpponentPlayerNr,
                                Period = entry.Period,
                                ActionSubType = entry.ActionSubType
                            });
                            break;
                        case "SHOT":
                            // MISS is the fallback, so an unlisted subtype such as "POST" becomes
                            // ShotType.MISS while ActionSubType keeps the raw text.
                            ShotType sht = ShotType.MISS;
                            switch (entry.ActionSubType)
                            {
                                case "GOAL":
                                // Both spellings count as a goal.
                                case "GOAL!":
                                    sht = ShotType.GOAL;
                                    break;
                                case "SAVE":
                                    sht = ShotType.GKSAVE;
                                    break;
                                case "MISS":
                                    sht = ShotType.MISS;
                                    break;
                                case "BLOCKED":
                                    sht = ShotType.BLOCK;
                                    break;
                                case "FANNED":
                                    sht = ShotType.FANNED;
                                    break;
                            }

                            returnListe.Add(new ShotAction
                            {
                                Team = (TeamSide)entry.Team,
                                GametimeMMSS = entry.GametimeMMSS,
                                PlayerNr = entry.PlayerNr,
                                OpponentPlayerNr = entry.OpponentPlayerNr,
                                Period = entry.Period,
                                ShotType = sht,
                                ActionSubType = entry.ActionSubType
                            });
                            break;
                    }

                }
                return returnListe;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Ids are joined with commas, so [3, 17] is sent as "3,17" (URL-encoded as "3%2c17"). A
        /// null list throws inside the try and yields null.
        /// </summary>
        public async Task<List<PersonBirthdateInfo>> GetPlayerbirthdates(List<int> playerIds)
        {
            try
            {
                var data = await this.GetUriBuilder("GetBirthdatesFromPlayerIds")
                    .AddQueryParam("playerIds", string.Join(",", playerIds))
                    .DownloadAsJson<List<PersonBirthdateInfo>>();

                return data;
            }
            catch (Exception)
            {
                return null;
            }
        }

        private UriBuilder GetUriBuilder(string apiMethodName)
        {
            var builder = new UriBuilder(BaseUrlForSession(this.session));
            builder.Path += apiMethodName;
            return builder;
        }
    }

    /// <summary>
    /// Filled by JSON deserialization; the nullable timestamps stay null when the service omits
    /// them.
    /// </summary>
    public class LineupData
    {
        public int GameId { get; set; }
        public DateTime? SavedVersionHomeTimestamp { get; set; }
        public DateTime? SavedVersionAwayTimestamp { get; set; }

        public string HomeTeamLongname { get; set; }
        public string HomeTeamShortname { get; set; }
        public string AwayTeamLongname { get; set; }
        public string AwayTeamShortname { get; set; }
    }

    public class SettingsData
    {
        public string name { get; set; }
        public DateTime timestamp { get; set; }
        public string content { get; set; }
    }

    public class GameAccessCodeData
    {
        public string GameAccessCode { get; set; }
    }

    /// <summary>
    /// The lowercase property name matches the "actions" key in the JSON.
    /// </summary>
    public class GameReportAddOnDataPackage
    {
        public List<AddOnAction> actions { get; set; }
    }

    /// <summary>
    /// One raw add-on entry as sent by the service. Team is an integer later cast to TeamSide
    /// unchecked, and missing player numbers stay null.
    /// </summary>
    public class AddOnAction
    {
        public string ActionType { get; set; }
        public string ActionSubType { get; set; }
        public int Period { get; set; }
        public string GametimeMMSS { get; set; }
        public int Team { get; set; }
        public int? PlayerNr { get; set; }
        public int? OpponentPlayerNr { get; set; }
        public bool IsDeleted { get; set; }
    }

}
