// Stand-in for the league web service (LOS) that the program talks to; no real service here.
// A console program that listens on http://127.0.0.1:<port>/ (default 51886, the port of
// egrep/losConnection.dat), answers every endpoint the program calls under /api/<Method>
// (the method is the last path segment) from a data folder, and stores uploads in that folder.
//
//   mono LosServer.exe <data folder> [--port N]
//
// Data folder (the shipped one is stubs/LosServer/data; JSON files may start with // comments):
//   leagues.json   { "MasterPassword": "...",          the admin password the download dialog sends
//                    "Leagues": [ { "Id", "Name", "Password", "Customers": [access codes of settings
//                                   files whose leagues these are; empty = every customer],
//                                   "GameRuleset": {"Name","PeriodLengthSek","PeriodNum",
//                                   "OvertimeLengthSek","OvertimeNum","ShootoutShots"},
//                                   "PenaltyRuleset": {"MinorSeconds","MajorSeconds"}, "IsIihfLeague" } ],
//                    "Accounts": [ { "Email", "Password", "LeagueIds": [..] } ] }   (admin mode)
//   settings/<access code>.xml      an <egrep> settings file, sent by GetLeagueAccessCodes for that code
//                                   (file name matched ignoring case)
//   games/<gameId>/game.json        { "LeagueId", "Date": "yyyy-MM-dd" | "today" | "today+N" | "today-N",
//                                     "Time": "HH:mm", "Status": 0..4 (start value),
//                                     "GameAccessCode", "HomeTeamPrimaryColor", "AwayTeamPrimaryColor",
//                                     "HomeTeamCommercialPermit", "AwayTeamCommercialPermit",
//                                     "GameUploadCalculationRulesetId", "BlueSignature", "RedSignature"
//                                     (the referee codes that confirm an upload), "SmsConfirmationEnabled",
//                                     "SuspendedHomePlayers"/"SuspendedAwayPlayers": [{"Lastname","Firstname"}],
//                                     optional "GameRuleset"/"PenaltyRuleset"/"IsIihfLeague" over the league's }
//   games/<gameId>/report.xml       the game's report XML (GameReportXmlConverter format): teams, rosters,
//                                   officials; the base of GetEmptyGameReportForEgrep
//   games/<gameId>/late-players.xml optional: a report XML holding only <playershome>/<playersaway>: players
//                                   registered late, offered once the game has been downloaded
//   games/<gameId>/addons.json      optional: {"actions":[...]} for DoGameReportAddOnDownload
// Written by the server:
//   games/<gameId>/state.json       status, first download, roster save times, last upload (meta data)
//   games/<gameId>/roster-home.xml, roster-away.xml   rosters stored by SavePlayerRosterForGame
//                                   (XmlSerializer List<clsSinglePlayer>), the "saved version" of a lineup
//   games/<gameId>/uploads/status<N>.xml/.bin/.json   the last DoGameReportUpload of status N: report XML,
//                                   BinaryFormatter bytes of the report, meta data
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Web;
using System.Xml;
using System.Xml.Serialization;
using e_grep;
using e_grep.Gamereport;
using HDCryptTools;
using IHDbLibrary;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace LosServer
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 51886;
            string data = null;
            for (int i = 0; i < args.Length; i++)
            {
                if ((args[i] == "--port" || args[i] == "-port") && i + 1 < args.Length) port = int.Parse(args[++i]);
                else if ((args[i] == "--data" || args[i] == "-data") && i + 1 < args.Length) data = args[++i];
                else if (data == null && !args[i].StartsWith("-")) data = args[i];
                else { Console.Error.WriteLine("usage: LosServer.exe <data folder> [--port N]"); return 2; }
            }
            if (data == null || !Directory.Exists(data))
            {
                Console.Error.WriteLine("usage: LosServer.exe <data folder> [--port N]  (data folder missing)");
                return 2;
            }
            var server = new Server(new DataStore(Path.GetFullPath(data)), port);
            try { server.Start(); }
            catch (Exception ex) { Console.Error.WriteLine("LosServer: cannot listen on 127.0.0.1:" + port + ": " + ex.Message); return 1; }
            Console.WriteLine("LosServer (stand-in for the league web service) on http://127.0.0.1:{0}/api, data {1}", port, Path.GetFullPath(data));
            var stop = new ManualResetEvent(false);
            Console.CancelKeyPress += (s, e) => { e.Cancel = true; stop.Set(); };
            stop.WaitOne();
            server.Stop();
            return 0;
        }
    }

    /// <summary>Stand-in for the league web service: HTTP front (routing, query and form parsing, replies).</summary>
    public sealed class Server
    {
        private readonly DataStore store;
        private readonly HttpListener listener = new HttpListener();

        public Server(DataStore store, int port)
        {
            this.store = store;
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            // Splash's fallback address when losConnection.dat is missing.
            listener.Prefixes.Add("http://localhost:" + port + "/");
        }

        public void Start()
        {
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext ctx;
                    try { ctx = listener.GetContext(); } catch { break; }
                    ThreadPool.QueueUserWorkItem(_ => Handle(ctx));
                }
            }) { IsBackground = true, Name = "LosServer" }.Start();
        }

        public void Stop()
        {
            try { listener.Stop(); listener.Close(); } catch { }
        }

        private void Handle(HttpListenerContext ctx)
        {
            string method = ctx.Request.Url.AbsolutePath.TrimEnd('/').Split('/').Last();
            Reply reply;
            try
            {
                NameValueCollection q = HttpUtility.ParseQueryString(ctx.Request.Url.Query, Encoding.UTF8);
                string body = "";
                if (ctx.Request.HasEntityBody)
                    using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = r.ReadToEnd();
                lock (store)
                    reply = Dispatch(method, ctx.Request.Url.Query, q, body);
            }
            catch (Exception ex)
            {
                reply = Reply.Text(ex.GetType().Name + ": " + ex.Message, 500);
            }
            Console.WriteLine("{0:HH:mm:ss} {1} {2} -> {3} ({4} bytes)", DateTime.Now, ctx.Request.HttpMethod, method, reply.StatusCode, reply.Body.Length);
            try
            {
                ctx.Response.StatusCode = reply.StatusCode;
                ctx.Response.ContentType = reply.ContentType;
                ctx.Response.ContentLength64 = reply.Body.Length;
                ctx.Response.OutputStream.Write(reply.Body, 0, reply.Body.Length);
                ctx.Response.OutputStream.Close();
            }
            catch (Exception ex)
            {
                Console.WriteLine("  reply not sent: " + ex.Message);
            }
        }

        private Reply Dispatch(string method, string rawQuery, NameValueCollection q, string body)
        {
            switch (method.ToLowerInvariant())
            {
                case "getleagueaccesscodes":
                    // The client puts the code into the URL unencoded: take the raw text after "password=".
                    string raw = rawQuery.TrimStart('?');
                    string code = raw.StartsWith("password=") ? Uri.UnescapeDataString(raw.Substring(9)) : q["password"];
                    return Reply.Text(store.GetLeagueAccessCodes(code));
                case "getlistofallleagues":
                    return Reply.Binary(store.GetListOfAllLeagues(q["customer"]));
                case "getleaguesofaccount":
                    return Reply.Json(store.GetLeaguesOfAccount(q["email"], q["password"]));
                case "getallgamesofleague":
                    return Reply.Binary(store.GetAllGamesOfLeague(Int(q["leagueId"]), q["password"], Int(q["debugStatusLevel"], 2), q["selectionOption"], q["specificDate"]));
                case "getpresavedgamereportforegrep":
                    return Reply.JsonOr404(store.GetPresavedGameReport(Int(q["theCurrentGameId"])));
                case "getemptygamereportforegrep":
                    return Reply.JsonOr404(store.GetEmptyGameReport(Int(q["theCurrentGameId"]), Bool(q["homeIsRegular"]), Bool(q["awayIsRegular"])));
                case "getadditionaldataforegrep":
                    return Reply.JsonOr404(store.GetAdditionalData(Int(q["theCurrentGameId"])));
                case "getgamereportforegrep":
                    var report = store.GetGameReport(Int(q["gameId"]), Int(q["status"]));
                    return report == null ? Reply.Text("") : Reply.Json(report);
                case "getgameaccesscode":
                    return Reply.JsonOr404(store.GetGameAccessCode(Int(q["gameId"])));
                case "dogamereportaddondownload":
                    return Reply.JsonOr404(store.GetAddOnActions(Int(q["gameId"])));
                case "getbirthdatesfromplayerids":
                    return Reply.Json(store.GetBirthdates((q["playerIds"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(s => Int(s)).ToList()));
                case "checkgameokstatusbeforeupload":
                    return Reply.Json(store.CheckGameOkStatus(Int(q["gameId"]), Int(q["homeId"]), Int(q["awayId"])));
                case "dogamereportupload":
                    return Reply.Json(store.Upload(UploadForm.Parse(body)));
                case "saveplayerrosterforgame":
                    var form = HttpUtility.ParseQueryString(body, Encoding.UTF8);
                    return Reply.Text(store.SaveRoster(Int(form["gameId"]), form["isHomeTeam"] == "1" || Bool(form["isHomeTeam"]), form["xmlstring"]));
                default:
                    return Reply.Text("unknown method " + method, 404);
            }
        }

        internal static int Int(string s, int dflt = 0)
        {
            int v;
            return int.TryParse((s ?? "").Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out v) ? v : dflt;
        }

        private static bool Bool(string s)
        {
            return string.Equals((s ?? "").Trim(), "true", StringComparison.OrdinalIgnoreCase);
        }
    }

    /// <summary>One HTTP answer of the stand-in.</summary>
    public sealed class Reply
    {
        public int StatusCode = 200;
        public string ContentType;
        public byte[] Body;

        public static Reply Text(string text, int status = 200)
        {
            return new Reply { StatusCode = status, ContentType = "text/plain; charset=utf-8", Body = new UTF8Encoding(false).GetBytes(text ?? "") };
        }

        public static Reply Json(object value)
        {
            var r = Text(JsonConvert.SerializeObject(value));
            r.ContentType = "application/json; charset=utf-8";
            return r;
        }

        public static Reply JsonOr404(object value)
        {
            return value == null ? Text("not found", 404) : Json(value);
        }

        public static Reply Binary(byte[] bytes)
        {
            return new Reply { ContentType = "application/octet-stream", Body = bytes ?? new byte[0] };
        }
    }

    /// <summary>
    /// The DoGameReportUpload body, a URL-encoded form: gameId, serializedData (report XML), status,
    /// uploadUsername, uploadedFileString (BinaryFormatter bytes, URL-encoded twice), egrepVersion,
    /// blueCode, redCode, jsonEnabled.
    /// </summary>
    public sealed class UploadForm
    {
        public int GameId, Status;
        public string Xml = "", User = "", EgrepVersion = "", BlueCode = "", RedCode = "";
        public byte[] Binary = new byte[0];

        public static UploadForm Parse(string body)
        {
            var form = HttpUtility.ParseQueryString(body, Encoding.UTF8);
            var f = new UploadForm();
            f.GameId = Server.Int(form["gameId"]);
            f.Xml = form["serializedData"] ?? "";
            f.Status = Server.Int(form["status"], 3);
            f.User = form["uploadUsername"] ?? "";
            f.EgrepVersion = form["egrepVersion"] ?? "";
            f.BlueCode = form["blueCode"] ?? "";
            f.RedCode = form["redCode"] ?? "";
            // The form decoding leaves the first encoding of the bytes ('+' is 0x20).
            f.Binary = HttpUtility.UrlDecodeToBytes(Encoding.ASCII.GetBytes(form["uploadedFileString"] ?? ""));
            return f;
        }
    }

    /// <summary>Stand-in for the league web service: the answers, computed from the data folder.</summary>
    public sealed class DataStore
    {
        private readonly string root;
        private readonly UTF8Encoding utf8 = new UTF8Encoding(false);

        public DataStore(string root) { this.root = root; }

        // ---------- data files ----------

        private sealed class LeagueFile
        {
            public string MasterPassword;
            public List<League> Leagues = new List<League>();
            public List<Account> Accounts = new List<Account>();
        }

        private sealed class League
        {
            public int Id;
            public string Name, Password;
            public List<string> Customers = new List<string>();
            public GameRuleset GameRuleset;
            public PenaltyRuleset PenaltyRuleset;
            public bool IsIihfLeague;
        }

        private sealed class Account
        {
            public string Email, Password;
            public List<int> LeagueIds = new List<int>();
        }

        private sealed class Game
        {
            public int Id;
            public int LeagueId;
            public string Date = "today", Time = "";
            public int Status;
            public string GameAccessCode;
            public string HomeTeamPrimaryColor, AwayTeamPrimaryColor, HomeTeamCommercialPermit, AwayTeamCommercialPermit;
            public int GameUploadCalculationRulesetId = 1;
            public string BlueSignature, RedSignature;
            public bool? SmsConfirmationEnabled;
            public List<EvsaRen.Player> SuspendedHomePlayers = new List<EvsaRen.Player>();
            public List<EvsaRen.Player> SuspendedAwayPlayers = new List<EvsaRen.Player>();
            public GameRuleset GameRuleset;
            public PenaltyRuleset PenaltyRuleset;
            public bool? IsIihfLeague;
        }

        private sealed class GameState
        {
            public int? Status;
            public bool Downloaded;
            public DateTime? RosterHomeSavedAt, RosterAwaySavedAt;
            public int? LastUploadStatus;
            public DateTime? LastUploadAt;
            public string LastUploadUser, LastSmsReturnCode;
        }

        private LeagueFile Leagues()
        {
            return ReadJson<LeagueFile>(Path.Combine(root, "leagues.json")) ?? new LeagueFile();
        }

        private string GameDir(int id) { return Path.Combine(root, "games", id.ToString(CultureInfo.InvariantCulture)); }

        private Game LoadGame(int id)
        {
            var g = ReadJson<Game>(Path.Combine(GameDir(id), "game.json"));
            if (g != null) g.Id = id;
            return g;
        }

        private IEnumerable<Game> AllGames()
        {
            string dir = Path.Combine(root, "games");
            if (!Directory.Exists(dir)) yield break;
            foreach (string d in Directory.GetDirectories(dir).OrderBy(x => x))
            {
                int id;
                if (!int.TryParse(Path.GetFileName(d), out id)) continue;
                var g = LoadGame(id);
                if (g != null) yield return g;
            }
        }

        private GameState State(int id)
        {
            return ReadJson<GameState>(Path.Combine(GameDir(id), "state.json")) ?? new GameState();
        }

        private void SaveState(int id, GameState s)
        {
            File.WriteAllText(Path.Combine(GameDir(id), "state.json"), JsonConvert.SerializeObject(s, Newtonsoft.Json.Formatting.Indented), utf8);
        }

        private int StatusOf(Game g) { return State(g.Id).Status ?? g.Status; }

        private T ReadJson<T>(string path) where T : class
        {
            return File.Exists(path) ? JsonConvert.DeserializeObject<T>(File.ReadAllText(path, Encoding.UTF8)) : null;
        }

        private static CompleteGameReport ParseReport(string xml)
        {
            var doc = new XmlDocument();
            doc.LoadXml(xml);
            return new GameReportXmlConverter(new GameSettings(), "").ReadGameReport(doc);
        }

        private CompleteGameReport LoadReport(int id, string file = "report.xml")
        {
            string path = Path.Combine(GameDir(id), file);
            return File.Exists(path) ? ParseReport(File.ReadAllText(path, Encoding.UTF8)) : null;
        }

        private static string WriteReport(CompleteGameReport r)
        {
            return new GameReportXmlConverter(new GameSettings(), "").WriteToFileAndReturnString(r, "");
        }

        private GameRuleset RulesetOf(Game g)
        {
            return g.GameRuleset ?? Leagues().Leagues.Where(l => l.Id == g.LeagueId).Select(l => l.GameRuleset).FirstOrDefault()
                   ?? new GameRuleset { Name = "Standard", PeriodLengthSek = 1200, PeriodNum = 3, OvertimeLengthSek = 300, OvertimeNum = 1, ShootoutShots = 5 };
        }

        private PenaltyRuleset PenaltyRulesetOf(Game g)
        {
            return g.PenaltyRuleset ?? Leagues().Leagues.Where(l => l.Id == g.LeagueId).Select(l => l.PenaltyRuleset).FirstOrDefault()
                   ?? new PenaltyRuleset { MinorSeconds = 120, MajorSeconds = 300 };
        }

        private bool IihfOf(Game g)
        {
            return g.IsIihfLeague ?? Leagues().Leagues.Where(l => l.Id == g.LeagueId).Select(l => l.IsIihfLeague).FirstOrDefault();
        }

        private static DateTime DateOf(Game g)
        {
            string d = (g.Date ?? "today").Trim().ToLowerInvariant();
            if (d.StartsWith("today"))
                return DateTime.Today.AddDays(d.Length > 5 ? int.Parse(d.Substring(5), CultureInfo.InvariantCulture) : 0);
            return DateTime.ParseExact(d, "yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        private static byte[] Serialize(LOS6Connector.ListItemsContainer c)
        {
            using (var ms = new MemoryStream())
            {
                new BinaryFormatter().Serialize(ms, c);
                return ms.ToArray();
            }
        }

        // ---------- endpoints ----------

        /// <summary>The settings file of the access code, compressed; without one an &lt;egrep&gt; with an empty customer name.</summary>
        public string GetLeagueAccessCodes(string code)
        {
            string dir = Path.Combine(root, "settings");
            string file = Directory.Exists(dir)
                ? Directory.GetFiles(dir, "*.xml").FirstOrDefault(f => string.Equals(Path.GetFileNameWithoutExtension(f), (code ?? "").Trim(), StringComparison.OrdinalIgnoreCase))
                : null;
            string xml = file != null && !string.IsNullOrWhiteSpace(code)
                ? File.ReadAllText(file, Encoding.UTF8)
                : "<?xml version=\"1.0\" encoding=\"utf-8\"?><egrep><customername></customername><accesscode></accesscode></egrep>";
            return new clsCompressedString(Encoding.UTF8, "HD") { UnCompressed = xml }.Compressed;
        }

        /// <summary>The leagues of the customer (a league with no Customers belongs to all).</summary>
        public byte[] GetListOfAllLeagues(string customer)
        {
            var list = Leagues().Leagues
                .Where(l => l.Customers == null || l.Customers.Count == 0 || l.Customers.Any(c => string.Equals(c, customer, StringComparison.OrdinalIgnoreCase)))
                .OrderBy(l => l.Name)
                .Select(l => new EvsaRen.ListItem { Id = l.Id, DisplayText = l.Name }).ToList();
            return Serialize(new LOS6Connector.ListItemsContainer { Liste = list });
        }

        /// <summary>The league ids of an admin account; [] for unknown e-mail or wrong password.</summary>
        public List<int> GetLeaguesOfAccount(string email, string password)
        {
            var a = Leagues().Accounts.FirstOrDefault(x => string.Equals(x.Email, email, StringComparison.OrdinalIgnoreCase) && x.Password == password);
            return a == null ? new List<int>() : a.LeagueIds;
        }

        /// <summary>
        /// The league's games for the date choice, status at most debugStatusLevel; 0 bytes when
        /// the password is neither the league's nor the master password.
        /// </summary>
        public byte[] GetAllGamesOfLeague(int leagueId, string password, int statusLevel, string option, string specificDate)
        {
            var file = Leagues();
            var league = file.Leagues.FirstOrDefault(l => l.Id == leagueId);
            if (league == null || string.IsNullOrEmpty(password)
                || (password != league.Password && password != file.MasterPassword))
                return new byte[0];
            DateTime today;
            if (!DateTime.TryParseExact(specificDate ?? "", "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out today))
                today = DateTime.Today;
            Func<DateTime, bool> fits;
            switch ((option ?? "TODAY").ToUpperInvariant())
            {
                case "ALL": fits = d => true; break;
                case "TODAY_FUTURE": fits = d => d >= today; break;
                case "TODAY_YESTERDAY": fits = d => d >= today.AddDays(-1) && d <= today; break;
                case "TODAY_2DAYSBEFORE": fits = d => d >= today.AddDays(-2) && d <= today; break;
                default: fits = d => d == today; break;
            }
            var rows = new List<EvsaRen.ListItem>();
            foreach (var g in AllGames().Where(g => g.LeagueId == leagueId).OrderBy(g => DateOf(g)).ThenBy(g => g.Time))
            {
                if (!fits(DateOf(g)) || StatusOf(g) > statusLevel) continue;
                var r = LoadReport(g.Id);
                rows.Add(new EvsaRen.ListItem
                {
                    Id = g.Id,
                    DisplayText = string.Format(CultureInfo.InvariantCulture, "{0:yyyy-MM-dd} {1,-5} #{2,-6} {3} - {4}",
                        DateOf(g), g.Time, g.Id, r == null ? "?" : r.HomeTeam.teamName, r == null ? "?" : r.AwayTeam.teamName)
                });
            }
            return Serialize(new LOS6Connector.ListItemsContainer { Liste = rows });
        }

        /// <summary>Team names and when a roster was saved for each team (SavePlayerRosterForGame).</summary>
        public object GetPresavedGameReport(int gameId)
        {
            var g = LoadGame(gameId);
            var r = g == null ? null : LoadReport(gameId);
            if (r == null) return null;
            var s = State(gameId);
            return new LOS6Connector.LineupData
            {
                GameId = gameId,
                SavedVersionHomeTimestamp = s.RosterHomeSavedAt,
                SavedVersionAwayTimestamp = s.RosterAwaySavedAt,
                HomeTeamLongname = r.HomeTeam.teamName,
                HomeTeamShortname = r.HomeTeam.teamShortName,
                AwayTeamLongname = r.AwayTeam.teamName,
                AwayTeamShortname = r.AwayTeam.teamShortName
            };
        }

        /// <summary>
        /// The game's report with the ruleset in its game data; a team's saved roster in place of
        /// the regular one when asked; late players added once the game has been downloaded before.
        /// </summary>
        public object GetEmptyGameReport(int gameId, bool homeIsRegular, bool awayIsRegular)
        {
            var g = LoadGame(gameId);
            var r = g == null ? null : LoadReport(gameId);
            if (r == null) return null;
            var rules = RulesetOf(g);
            r.gamedata.gameid = gameId;
            r.gamedata.periodNum = rules.PeriodNum;
            r.gamedata.periodLengthSec = rules.PeriodLengthSek;
            r.gamedata.overtimeNum = rules.OvertimeNum;
            r.gamedata.overtimeLengthSec = rules.OvertimeLengthSek;
            r.gamedata.GwsShots = rules.ShootoutShots;
            TimeSpan at;
            r.gamedata.ScheduledGameStart = DateOf(g) + (TimeSpan.TryParse(g.Time ?? "", CultureInfo.InvariantCulture, out at) ? at : TimeSpan.Zero);
            if (string.IsNullOrEmpty(r.HomeTeam.CommercialPermit)) r.HomeTeam.CommercialPermit = g.HomeTeamCommercialPermit ?? "";
            if (string.IsNullOrEmpty(r.AwayTeam.CommercialPermit)) r.AwayTeam.CommercialPermit = g.AwayTeamCommercialPermit ?? "";
            if (!homeIsRegular) Replace(r.playersHome, LoadRoster(gameId, true));
            if (!awayIsRegular) Replace(r.playersAway, LoadRoster(gameId, false));

            var state = State(gameId);
            var late = state.Downloaded ? LoadReport(gameId, "late-players.xml") : null;
            if (late != null)
            {
                AddMissing(r.playersHome, late.playersHome);
                AddMissing(r.playersAway, late.playersAway);
            }
            if (!state.Downloaded)
            {
                state.Downloaded = true;
                SaveState(gameId, state);
            }
            return ReportReply(g, WriteReport(r));
        }

        private object ReportReply(Game g, string xml)
        {
            return new EvsaRen.GameReportForEgrep
            {
                XmlData = xml,
                GameRuleset = RulesetOf(g),
                PenaltyRuleset = PenaltyRulesetOf(g),
                IsIihfLeague = IihfOf(g),
                SuspendedHomePlayers = g.SuspendedHomePlayers ?? new List<EvsaRen.Player>(),
                SuspendedAwayPlayers = g.SuspendedAwayPlayers ?? new List<EvsaRen.Player>()
            };
        }

        private static void Replace(TeamRoster roster, List<clsSinglePlayer> saved)
        {
            if (saved == null) return;
            roster.Clear();
            roster.AddRange(saved);
        }

        private static void AddMissing(TeamRoster roster, IEnumerable<clsSinglePlayer> players)
        {
            foreach (var p in players)
                if (p.playerid == null || !roster.Any(x => x.playerid == p.playerid))
                    roster.Add(p);
        }

        /// <summary>Team colours and commercial permits of the game.</summary>
        public object GetAdditionalData(int gameId)
        {
            var g = LoadGame(gameId);
            if (g == null) return null;
            return new EgrepAdditionalData
            {
                HomeTeamPrimaryColor = g.HomeTeamPrimaryColor ?? "",
                AwayTeamPrimaryColor = g.AwayTeamPrimaryColor ?? "",
                HomeTeamCommercialPermit = g.HomeTeamCommercialPermit ?? "",
                AwayTeamCommercialPermit = g.AwayTeamCommercialPermit ?? ""
            };
        }

        /// <summary>
        /// The last upload of that status; without one, the latest upload of a later status
        /// (a live report that has since been completed); none: null (an empty reply).
        /// </summary>
        public object GetGameReport(int gameId, int status)
        {
            var g = LoadGame(gameId);
            if (g == null) return null;
            string dir = Path.Combine(GameDir(gameId), "uploads");
            string exact = Path.Combine(dir, "status" + status + ".xml");
            string file = File.Exists(exact) ? exact
                : Directory.Exists(dir)
                    ? Directory.GetFiles(dir, "status*.xml")
                        .Where(f => Server.Int(Path.GetFileNameWithoutExtension(f).Substring(6)) > status)
                        .OrderByDescending(File.GetLastWriteTimeUtc).FirstOrDefault()
                    : null;
            return file == null ? null : ReportReply(g, File.ReadAllText(file, Encoding.UTF8));
        }

        /// <summary>The access code of the game; null for an unknown game or one without a code.</summary>
        public object GetGameAccessCode(int gameId)
        {
            var g = LoadGame(gameId);
            return g == null || string.IsNullOrEmpty(g.GameAccessCode) ? null : new LOS6Connector.GameAccessCodeData { GameAccessCode = g.GameAccessCode };
        }

        /// <summary>The add-on actions (shots, saves, faceoffs) recorded for the game.</summary>
        public object GetAddOnActions(int gameId)
        {
            if (LoadGame(gameId) == null) return null;
            return ReadJson<LOS6Connector.GameReportAddOnDataPackage>(Path.Combine(GameDir(gameId), "addons.json"))
                   ?? new LOS6Connector.GameReportAddOnDataPackage { actions = new List<LOS6Connector.AddOnAction>() };
        }

        /// <summary>Birth dates of the players of every game's rosters (null when unknown).</summary>
        public List<PersonBirthdateInfo> GetBirthdates(List<int> ids)
        {
            var known = new Dictionary<int, DateTime?>();
            foreach (var g in AllGames())
                foreach (string file in new[] { "report.xml", "late-players.xml" })
                {
                    var r = LoadReport(g.Id, file);
                    if (r == null) continue;
                    foreach (var p in r.playersHome.Concat(r.playersAway).Where(p => p.playerid != null && p.dateOfBirth != null))
                        known[p.playerid.Value] = p.dateOfBirth;
                }
            return ids.Select(id => new PersonBirthdateInfo { PersonId = id, Birthdate = known.ContainsKey(id) ? known[id] : null }).ToList();
        }

        /// <summary>
        /// Whether the game exists with these teams (0 = not given), its status, and the
        /// overtimes and shootout shots of the last uploaded report.
        /// </summary>
        public LOS6Connector.EgrepUploadPreCheckData CheckGameOkStatus(int gameId, int homeId, int awayId)
        {
            var g = LoadGame(gameId);
            var r = g == null ? null : LoadReport(gameId);
            if (r == null || (homeId != 0 && homeId != (r.HomeTeam.teamid ?? 0)) || (awayId != 0 && awayId != (r.AwayTeam.teamid ?? 0)))
                return new LOS6Connector.EgrepUploadPreCheckData { GameDoesExist = false };
            var s = State(gameId);
            int overtimes = 0, shootout = 0;
            var last = LastUpload(gameId);
            if (last != null)
            {
                var rules = RulesetOf(g);
                int regular = rules.PeriodNum * rules.PeriodLengthSek;
                overtimes = last.gamedata.gameEndPeriod > rules.PeriodNum ? last.gamedata.gameEndPeriod - rules.PeriodNum
                          : last.goals.Any(x => x.gametime > regular) || last.penalties.Any(x => x.gametime > regular) ? 1 : 0;
                shootout = last.gameWinningShots.Count;
            }
            return new LOS6Connector.EgrepUploadPreCheckData
            {
                GameDoesExist = true,
                Status = s.Status ?? g.Status,
                GameUploadCalculationRulesetId = g.GameUploadCalculationRulesetId,
                BlueSignature = g.BlueSignature,
                RedSignature = g.RedSignature,
                SmsConfirmationEnabled = g.SmsConfirmationEnabled,
                NumberOfOvertimes = overtimes,
                NumberOfShootoutShots = shootout
            };
        }

        private CompleteGameReport LastUpload(int gameId)
        {
            var s = State(gameId);
            if (s.LastUploadStatus == null) return null;
            string path = Path.Combine(GameDir(gameId), "uploads", "status" + s.LastUploadStatus + ".xml");
            try { return File.Exists(path) ? ParseReport(File.ReadAllText(path, Encoding.UTF8)) : null; }
            catch (Exception) { return null; }
        }

        /// <summary>
        /// Stores the report under its status. Status 0/1 (pre-game, live) answers "1"; a
        /// completed report (3) answers "3", or "4" when the referee codes match the game's
        /// signatures; with SMS confirmation a code is handed out. "-1" unknown game, "-2" game
        /// final or confirmed (unless calculation ruleset 2), "-4" no readable report.
        /// </summary>
        public object Upload(UploadForm f)
        {
            var g = LoadGame(f.GameId);
            if (g == null) return new { Status = "-1", SmsReturnCode = "" };
            var s = State(f.GameId);
            int current = s.Status ?? g.Status;
            if (current == 2 || (current == 4 && g.GameUploadCalculationRulesetId != 2))
                return new { Status = "-2", SmsReturnCode = "" };

            string xml = f.Xml;
            try { ParseReport(xml); }
            catch (Exception)
            {
                xml = null;
                try
                {
                    using (var ms = new MemoryStream(f.Binary))
                        xml = WriteReport((CompleteGameReport)new BinaryFormatter().Deserialize(ms));
                }
                catch (Exception) { }
            }
            if (xml == null) return new { Status = "-4", SmsReturnCode = "" };

            int newStatus = f.Status;
            string sms = "";
            if (f.Status >= 3)
            {
                bool hasSignature = !string.IsNullOrEmpty(g.BlueSignature) || !string.IsNullOrEmpty(g.RedSignature);
                bool signed = hasSignature
                    && (string.IsNullOrEmpty(g.BlueSignature) || string.Equals(g.BlueSignature, (f.BlueCode ?? "").Trim(), StringComparison.OrdinalIgnoreCase))
                    && (string.IsNullOrEmpty(g.RedSignature) || string.Equals(g.RedSignature, (f.RedCode ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
                newStatus = signed ? 4 : 3;
                if (!signed && g.SmsConfirmationEnabled == true)
                    using (var sha = SHA1.Create())
                        sms = BitConverter.ToString(sha.ComputeHash(utf8.GetBytes(f.GameId + "|" + DateTime.UtcNow.Ticks))).Replace("-", "").Substring(0, 6);
            }

            string dir = Path.Combine(GameDir(f.GameId), "uploads");
            Directory.CreateDirectory(dir);
            string name = Path.Combine(dir, "status" + f.Status);
            File.WriteAllText(name + ".xml", xml, utf8);
            File.WriteAllBytes(name + ".bin", f.Binary);
            File.WriteAllText(name + ".json", JsonConvert.SerializeObject(new
            {
                f.GameId, f.Status, UploadedAt = DateTime.Now, f.User, f.EgrepVersion, f.BlueCode, f.RedCode, SmsReturnCode = sms, ResultStatus = newStatus
            }, Newtonsoft.Json.Formatting.Indented), utf8);

            s.Status = Math.Max(current, newStatus);
            s.LastUploadStatus = f.Status;
            s.LastUploadAt = DateTime.Now;
            s.LastUploadUser = f.User;
            s.LastSmsReturnCode = sms;
            SaveState(f.GameId, s);
            return new { Status = f.Status >= 3 ? newStatus.ToString(CultureInfo.InvariantCulture) : "1", SmsReturnCode = sms };
        }

        /// <summary>
        /// Stores a team's roster (XmlSerializer List&lt;clsSinglePlayer&gt;, or a report XML whose
        /// players of that side are taken); a later download may pick it as the saved version.
        /// </summary>
        public string SaveRoster(int gameId, bool isHome, string xml)
        {
            if (LoadGame(gameId) == null) return "ERROR: unknown game " + gameId;
            List<clsSinglePlayer> players;
            try
            {
                if ((xml ?? "").Contains("<game>") || (xml ?? "").Contains("<game "))
                {
                    var r = ParseReport(xml);
                    players = isHome ? r.playersHome.ToList() : r.playersAway.ToList();
                }
                else
                {
                    using (var reader = new StringReader(xml ?? ""))
                        players = (List<clsSinglePlayer>)new XmlSerializer(typeof(List<clsSinglePlayer>)).Deserialize(reader);
                }
            }
            catch (Exception ex)
            {
                return "ERROR: roster not readable: " + (ex.InnerException ?? ex).Message;
            }
            using (var w = new StreamWriter(Path.Combine(GameDir(gameId), isHome ? "roster-home.xml" : "roster-away.xml"), false, utf8))
                new XmlSerializer(typeof(List<clsSinglePlayer>)).Serialize(w, players);
            var s = State(gameId);
            if (isHome) s.RosterHomeSavedAt = DateTime.Now; else s.RosterAwaySavedAt = DateTime.Now;
            SaveState(gameId, s);
            return string.Format("OK: {0} players saved for the {1} team of game {2}", players.Count, isHome ? "home" : "away", gameId);
        }

        private List<clsSinglePlayer> LoadRoster(int gameId, bool isHome)
        {
            string path = Path.Combine(GameDir(gameId), isHome ? "roster-home.xml" : "roster-away.xml");
            if (!File.Exists(path)) return null;
            using (var reader = new StreamReader(path, Encoding.UTF8))
                return (List<clsSinglePlayer>)new XmlSerializer(typeof(List<clsSinglePlayer>)).Deserialize(reader);
        }
    }
}
