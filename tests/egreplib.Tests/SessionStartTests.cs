/*
 * Tests that start the process-wide Session from a start folder, a settings file and a language,
 * then check what it loaded. The checks cover settings values, penalty and goal code lists,
 * language strings, a settings file stored compressed, fallback code lists when their files are
 * absent, the guest-player supplementary sheet, and the print templates. Every test goes through
 * Start, and the shared collection keeps them from running in parallel on that one static session.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using e_grep;
using e_grep.Gamereport;
using e_grep.Print;
using HDCryptTools;
using Newtonsoft.Json;
using Xunit;

namespace egreplib.Tests
{
    /// <summary>
    /// Jobs that run on Session.Current, the process-wide session: the program builds it once at
    /// start; each test here builds it anew from a start folder.
    /// </summary>
    [Collection("Session")]
    public class SessionStartTests
    {
        /// <summary>
        /// The folder of the test assembly; the tests read their settings, language and data
        /// fixtures relative to it.
        /// </summary>
        private static readonly string StartupPath = Path.GetDirectoryName(typeof(SessionStartTests).Assembly.Location);

        private static Session Start(string startupPath, string settingsFile, string language)
        {
            // Clears the session an earlier test left in Current before InitSession builds a new
            // one from the given folder.
            typeof(Session).GetProperty("Current").SetValue(null, null);
            return Session.InitSession(startupPath, settingsFile, language);
        }

        [Fact]
        public void ShippedSettingsCodeListsAndLanguagesLoad()
        {
            var session = Start(StartupPath, "demo-settings.xml", "en");

            var s = session.Settings;
            // Three periods of 20 minutes with no added seconds, and one overtime of 5 minutes.
            Assert.Equal(new[] { 3, 20, 0, 1, 5 }, new[] { s.PERIOD_NUM, s.PERIOD_LENGTH, s.PERIOD_LENGTH_ADDSEC, s.OVT_NUM, s.OVT_LENGTH });
            // 20 minutes plus 0 added seconds gives 20 × 60 = 1200 s.
            Assert.Equal(1200, s.GetGameSettings().PeriodLengthSec);
            // 5 minutes × 60 = 300 s.
            Assert.Equal(300, s.GetGameSettings().OvertimeLengthSec);
            Assert.Equal("en", s.EGREP_LANGUAGE);
            Assert.Equal("standard", s.OUTPUT_DESIGN);

            var penalties = session.IIHFNames.Penalties.Select(p => p.iihf).ToList();
            // Each of these codes must be in the loaded penalty list; the list may hold more.
            foreach (var code in new[] { "MISC", "GA-MI", "MATCH", "F-MISC", "F-GAMI", "PEN-S", "BENCH", "TOO-M", "ROUGH", "TRIP", "HOOK" })
                Assert.Contains(code, penalties);
            Assert.Equal("Roughing", session.IIHFNames.Penalties.Single(p => p.iihf == "ROUGH").local);
            Assert.Equal("Empty-net goal", session.IIHFNames.Goals.Single(g => g.iihf == "EN").local);

            // Each language must load and resolve key "100a" to a non-empty text.
            foreach (var lang in new[] { "de", "en", "ita" })
            {
                Language.Current.InitLanguage(lang, StartupPath);
                Assert.False(string.IsNullOrEmpty(Language.Current["100a"]));
            }
            // The loop leaves the last language, "ita", loaded, so key "42" is checked in Italian.
            Assert.Equal("Anteprima di stampa", Language.Current["42"]);

            // The connection file in the start folder is plain JSON for LosConnectionData.
            var los = JsonConvert.DeserializeObject<LosConnectionData>(File.ReadAllText(Path.Combine(StartupPath, "losConnection.dat")));
            Assert.Equal("http://127.0.0.1:51886/api", los.ApiServerUrlPrefix);
        }

        [Fact]
        public void CompressedSettingsFileLoads()
        {
            // A league settings file is saved as the compressed text the server sends.
            var folder = Path.Combine(Path.GetTempPath(), "egrep-hd-" + Guid.NewGuid().ToString("N"));
            // A unique temporary start folder with its own settings subfolder, so no run sees
            // another run's file.
            Directory.CreateDirectory(Path.Combine(folder, "settings"));
            var plain = File.ReadAllText(Path.Combine(StartupPath, "settings", "demo-settings.xml"));
            // Compresses the shipped demo settings as UTF-8 with the "HD" tag and writes only the
            // compressed text.
            var compressed = new clsCompressedString(Encoding.UTF8, "HD") { UnCompressed = plain }.Compressed;
            File.WriteAllText(Path.Combine(folder, "settings", "league-settings.xml"), compressed);

            var session = Start(folder, "league-settings.xml", "de");

            // The compressed text opens with the tag in angle brackets.
            Assert.StartsWith("<HD>", compressed);
            Assert.Equal("DEMO", session.Settings.CustomerName);
            Assert.Equal(3, session.Settings.PERIOD_NUM);
            Directory.Delete(folder, true);
        }

        [Fact]
        public void CodeListsFallBackWhenTheirFilesAreMissing()
        {
            // This folder has no code list files, so the lists below are the fallback ones.
            var session = Start(Path.Combine(StartupPath, "data", "missing-codes"), "missing-settings.xml", "en");

            Assert.Equal(new[] { "ROUGH", "OTHER" }, session.IIHFNames.Penalties.Select(p => p.iihf));
            // The fallback goal list ends with an entry whose code is empty.
            Assert.Equal(new[] { "G", "EN", "PS", "AG", "" }, session.IIHFNames.Goals.Select(g => g.iihf));
        }

        [Fact]
        public void GuestPlayerSheetIsAddedAndRemoved()
        {
            var report = Start(StartupPath, "demo-settings.xml", "en").Data.Gamereport;
            // The licence " x " is treated as a missing licence, unlike the away player's "123".
            var guest = new clsSinglePlayer { lastName = "Gast", firstName = "Gus", gameLicenseID = " x ", dateOfBirth = new DateTime(2001, 2, 3) };
            report.playersHome.Add(guest);
            report.playersAway.Add(new clsSinglePlayer { lastName = "Licensed", gameLicenseID = "123" });
            report.supplementaryReports.Add(new SupplementaryReport { ReportName = "Other" });

            Assert.True(SupplementaryReportAutoFill.AdditionalGuestPlayers());
            // A second call still returns true but adds no second sheet, as the Single below
            // shows.
            Assert.True(SupplementaryReportAutoFill.AdditionalGuestPlayers());
            var sheet = report.supplementaryReports.Single(r => r.ReportName == "GastSpieler");
            Assert.Equal("MISSING_LICENSE", sheet.Category);
            var person = Assert.Single(sheet.AffectedPersons);
            Assert.True(person.IsHomeTeam);
            Assert.Equal(new DateTime(2001, 2, 3), person.Birthdate);

            guest.gameLicenseID = "456";
            // With a licence the guest no longer needs the sheet: the call returns false and
            // removes it, leaving the "Other" report alone.
            Assert.False(SupplementaryReportAutoFill.AdditionalGuestPlayers());
            Assert.Equal(new[] { "Other" }, report.supplementaryReports.Select(r => r.ReportName));
        }

        [Fact]
        public void PrintManagerListsAndRendersTemplates()
        {
            var printManager = Start(Path.Combine(StartupPath, "data", "print"), "print-settings.xml", "en").PrintManager;
            var report = new CompleteGameReport();
            report.HomeTeam.teamName = "Eagles";
            report.AwayTeam.teamName = "Bears";
            report.gamedata.periodNum = 3;
            report.gamedata.periodLengthSec = 1200;
            report.gamedata.overtimeNum = 1;
            report.gamedata.overtimeLengthSec = 300;
            // 3650 s is past 3 × 1200 = 3600 s and within the 300 s overtime, so the sheet prints
            // OVT.
            report.goals.Add(new clsGoal { gametime = 3650, scoredByHomeTeam = true });

            var templates = printManager.GetTemplates();
            // The data/print folder holds two templates, listed in this order.
            Assert.Equal(new[] { "notes", "sheet" }, templates.Select(t => t.Name));
            Assert.Equal("Game sheet", templates[1].DisplayName);

            var html = printManager.GetReport("sheet", report, new PrintOptions());
            Assert.Contains("<h1>Eagles - Bears</h1>", html);
            Assert.Contains("<p>OVT</p>", html);
            Assert.DoesNotContain("empty", html);
            // Only an empty report, asked for through IsEmpty, renders the "empty" paragraph.
            Assert.Contains("<p>empty</p>", printManager.GetReport("sheet", report, new PrintOptions { IsEmpty = true }));
        }
    }
}
