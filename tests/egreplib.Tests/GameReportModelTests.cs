/*
 * Tests the game report model: GameTime parsing and formatting, the game official text parser, and
 * full report round trips through the XML converter, XmlSerializer and BinaryFormatter.
 * FilledReport uses reflection to give every settable property a distinct value and every list two
 * items. AssertSame then walks both object graphs property by property, so any member a converter
 * drops or swaps fails with its path. Further tests load encrypted and compressed text through
 * XmlLoader and a saved file through Session. The Session test sits in the "Session" collection
 * because it resets the static Session.Current.
 */
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using e_grep;
using e_grep.Gamereport;
using HDCryptTools;
using Xunit;

namespace egreplib.Tests
{
    public class GameReportModelTests
    {
        /// <summary>
        /// Each row gives input text, the seconds it parses to, and the four-digit form those
        /// seconds format to. The last two digits are seconds and the rest are minutes, so "534" is
        /// 5*60+34 = 334 and formats as "0534", while "10512" is 105*60+12 = 6312 and keeps its
        /// three minute digits. Colons are ignored, and empty, negative or non-numeric text gives
        /// 0.
        /// </summary>
        [Theory]
        [InlineData("1234", 754, "1234")]
        [InlineData("12:34", 754, "1234")]
        [InlineData("10512", 6312, "10512")]
        [InlineData("534", 334, "0534")]
        [InlineData("7", 7, "0007")]
        [InlineData("", 0, "0000")]
        [InlineData("-1", 0, "0000")]
        [InlineData("END-GAME", 0, "0000")]
        public void GameTimeParsesAndFormatsMMSS(string text, int seconds, string mmss)
        {
            GameTime fromText = text;
            Assert.Equal(seconds, fromText.Seconds);
            Assert.Equal(mmss, GameTime.FromSeconds(seconds).MMSS);
            // Formatting and then parsing again must give back the same seconds.
            Assert.Equal(seconds, (int)GameTime.FromMMSS(GameTime.FromSeconds(seconds).ToMMSS()));
        }

        [Fact]
        public void GameTimeConversionsAndOperators()
        {
            // With empty text, the given default (-5 here) is returned instead of 0.
            Assert.Equal(-5, GameTime.MMSSToSec("", -5));
            // Negative seconds format as zero.
            Assert.Equal("00:00", GameTime.SecToMMSS(-1, ":"));
            Assert.Equal("12:34", GameTime.SecToMMSS(754, ":"));
            // 12999 ms truncates to 12 seconds rather than rounding to 13.
            Assert.Equal(12, GameTime.FromMilliseconds(12999).Seconds);
            // GameTime converts implicitly from int and from MMSS text; "0101" is 1*60+1 = 61
            // seconds, one more than a.
            GameTime a = 60, b = "0101";
            string s = b;
            Assert.Equal("0101", s);
            Assert.True(a < b && b > a && a <= 60 && b >= a && a != b && a == GameTime.FromSeconds(60));
            // The default value equals zero seconds.
            Assert.Equal(GameTime.FromSeconds(0), default(GameTime));
            // Equal seconds give equal hash codes: "0100" is 60 seconds, like a.
            Assert.Equal(a.GetHashCode(), GameTime.FromMMSS("0100").GetHashCode());
        }

        /// <summary>
        /// The first token is the last name, trailing digits are the number, and the words between
        /// form the first name. Extra spaces are trimmed, and apostrophes and hyphens are allowed.
        /// Empty text gives three empty strings. Text with no name, a digit inside a name, or only
        /// symbols gives null.
        /// </summary>
        [Theory]
        [InlineData("MUSTER Anna Maria 1234", "MUSTER", "Anna Maria", "1234")]
        [InlineData("  O'Brien  Jo-Ann ", "O'Brien", "Jo-Ann", "")]
        [InlineData("Muster 12", "Muster", "", "12")]
        [InlineData("", "", "", "")]
        [InlineData("12 34", null, null, null)]
        [InlineData("Mus7er Anna", null, null, null)]
        [InlineData("#!? x", null, null, null)]
        public void GameOfficialParserReadsAndRoundTrips(string text, string name, string firstName, string nr)
        {
            var parser = GameOfficialParser.Create();
            var official = parser.ParseGameOfficial(text);
            if (name == null)
            {
                Assert.Null(official);
                return;
            }
            Assert.Equal(new[] { name, firstName, nr }, new[] { official.personName, official.personFirstName, official.goffNr });
            // Formatting and parsing again must return the same three parts.
            var again = parser.ParseGameOfficial(parser.FormatGameOfficial(official));
            Assert.Equal(new[] { name, firstName, nr }, new[] { again.personName, again.personFirstName, again.goffNr });
        }

        [Fact]
        public void FullReportRoundTripsThroughXml()
        {
            var report = FilledReport();
            string path = Path.GetTempFileName();
            try
            {
                // The returned XML must equal what was written to the temporary file.
                string xml = new GameReportXmlConverter(new GameSettings(), "<default creator>").WriteToFileAndReturnString(report, path);
                Assert.Equal(xml, File.ReadAllText(path));
                Assert.Contains("<game><gamedata><creator>", xml);

                var doc = new XmlDocument();
                doc.LoadXml(xml);
                var back = new GameReportXmlConverter(new GameSettings(), "<default creator>").ReadGameReport(doc);
                AssertSame(report, back, "report");
                // The three addGoal calls in FilledReport give a total of 3.
                Assert.Equal(3, back.HomeTeam.goalsTotal);

                // Roster files (Form1.SetRoster) use XmlSerializer on the same player type.
                var serializer = new System.Xml.Serialization.XmlSerializer(typeof(System.Collections.Generic.List<clsSinglePlayer>));
                var writer = new StringWriter();
                serializer.Serialize(writer, report.playersAway.ToList());
                // AssertSame compares enumerables element by element, so the report's own
                // collection and the deserialized List can differ in type.
                AssertSame(report.playersAway, serializer.Deserialize(new StringReader(writer.ToString())), "roster");

                // The upload sends the report through BinaryFormatter.
                var stream = new MemoryStream();
                var binary = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // BinaryFormatter throws on any type in the graph that is not marked serializable,
                // so this also covers the whole report graph.
                binary.Serialize(stream, report);
                stream.Position = 0;
                AssertSame(report, binary.Deserialize(stream), "binary");
            }
            finally
            {
                // Runs even when an assert fails, so no temporary file is left behind.
                File.Delete(path);
            }
        }

        [Fact]
        public void ReaderFillsGapsFromSettingsAndDefaultCreator()
        {
            var doc = new XmlDocument();
            // Holds an empty creator, only a game name, and one timeouta value of "1234".
            doc.LoadXml("<game><gamedata><creator/><gamename>G1</gamename></gamedata><timeouta>1234</timeouta></game>");
            // Period count, period length and shootout shots come from these settings, since the
            // XML has none.
            var report = new GameReportXmlConverter(new GameSettings { PeriodNum = 3, PeriodLengthSec = 1200, GwsShots = 5 }, "<default creator>").ReadGameReport(doc);
            Assert.Equal("<default creator>", report.gamedata.createdBy);
            Assert.Equal(3, report.gamedata.periodNum);
            // hasGWS comes out true with five shootout shots set in the settings.
            Assert.True(report.gamedata.hasGWS);
            // The timeouta text "1234" reads as 12*60+34 = 754 seconds and lands on the home team.
            Assert.Equal(754, report.HomeTeam.timeoutTakenAt);
            // The away team gets an empty array, not null.
            Assert.Empty(report.AwayTeam.arrayOfTimeouts);
        }

        [Fact]
        public void EncryptedSaveFileLoads()
        {
            // Built as Form1.MakeNewStyleXMLSave does.
            var report = new CompleteGameReport();
            // The name holds non-ASCII characters, which must survive compression and encryption.
            report.gamedata.gamename = "Spiel 42 – Ölfeld";
            string xml = new GameReportXmlConverter(new GameSettings(), "").WriteToFileAndReturnString(report, null);
            var comp = new clsCompressedString(new UTF8Encoding(false), "HD") { UnCompressed = xml };
            string magic = "#00A6E1";
            // The four-character "[HD]" marker goes in front of the encrypted text; Substring(4)
            // below strips it again.
            string file = "[HD]" + HDCrypt.Encrypt(comp.Compressed, Encoding.UTF8.GetBytes(magic));

            // MAGIC_COLOR is static state that the loader decrypts with, so it must hold the same
            // text used as the key above.
            XmlLoader.MAGIC_COLOR = magic;
            XmlDocument doc = XmlLoader.LoadXmlDoc(file, true, true);
            Assert.Contains("<game><gamedata><creator>", doc.InnerXml);
            // The converter also reads when it is given null settings.
            Assert.Equal("Spiel 42 – Ölfeld", new GameReportXmlConverter(null, "").ReadGameReport(doc).gamedata.gamename);

            // A different key fails with CryptographicException rather than yielding other text.
            Assert.Throws<CryptographicException>(() => HDCrypt.Decrypt(file.Substring(4), Encoding.UTF8.GetBytes("#000000")));
        }

        [Fact]
        public void CompressedAndPlainTextLoad()
        {
            string settings = "<settings><customername>Ä Test</customername></settings>";
            // Compressing under the tag "HD" wraps the result in <HD> and </HD>.
            string compressed = new clsCompressedString(Encoding.UTF8, "HD") { UnCompressed = settings }.Compressed;
            Assert.StartsWith("<HD>", compressed);
            Assert.EndsWith("</HD>", compressed);

            // LoadXmlDoc recognises the tagged form and decompresses it before parsing.
            Assert.Equal("Ä Test", XmlLoader.LoadXmlDoc(compressed, true, true).DocumentElement["customername"].InnerText);
            // Setting the prefix and suffix by hand, instead of passing the tag, decodes the same
            // text.
            var sessionStyle = new clsCompressedString(Encoding.UTF8) { PrefixForCompressedString = "<HD>", SuffixForCompressedString = "</HD>", Compressed = compressed };
            Assert.Equal(settings, sessionStyle.UnCompressed);
            // Plain XML whose declaration names utf-16 also loads.
            Assert.Equal("settings", XmlLoader.LoadXmlDoc("<?xml version=\"1.0\" encoding=\"utf-16\"?>\r\n" + settings, true, true).DocumentElement.Name);
        }

        /// <summary>
        /// A shared increment makes every filled value distinct, so a field that is swapped or read
        /// from the wrong place fails the comparison.
        /// </summary>
        private static int counter;

        /// <summary>A report with every settable member and two items in every list filled.</summary>
        internal static CompleteGameReport FilledReport()
        {
            var report = new CompleteGameReport();
            Fill(report);
            // Fill skips arrays, so the timeout arrays are set here, with unequal lengths.
            report.HomeTeam.arrayOfTimeouts = new[] { 754, 0 };
            report.AwayTeam.arrayOfTimeouts = new[] { 3000 };
            report.HomeTeam.addGoal(1);
            report.HomeTeam.addGoal(1);
            // Three goals, which the XML round trip checks as goalsTotal 3.
            report.HomeTeam.addGoal(99);
            // Fill sets every bool to true, so flipping the second keeper record makes both values
            // of isHome appear. Fill gave gkRecords two items, so index 1 exists.
            report.gkRecords[1].isHome = false;
            return report;
        }

        private static void Fill(object o)
        {
            // Indexers are skipped because GetValue would need index arguments for them.
            foreach (var p in o.GetType().GetProperties().Where(p => p.GetIndexParameters().Length == 0))
            {
                Type t = p.PropertyType;
                object value = p.GetValue(o);
                // Each supported type gets the next counter value in its own form, for example
                // "s5" for a string, or a DateTime that many minutes past a fixed base. Any other
                // type gets null and falls through to the branches below.
                object newValue = t == typeof(string) ? "s" + ++counter
                    : t == typeof(int) || t == typeof(int?) ? ++counter
                    : t == typeof(bool) ? true
                    : t == typeof(DateTime) || t == typeof(DateTime?) ? new DateTime(2024, 1, 1).AddMinutes(++counter)
                    : t == typeof(GameTime) ? GameTime.FromSeconds(++counter)
                    : (object)null;
                // Only properties with a public setter are assigned.
                if (newValue != null && p.GetSetMethod() != null)
                    p.SetValue(o, newValue);
                else if (value is IList list && !t.IsArray)
                {
                    // For a type derived from List<T>, the item type is taken from its base type's
                    // generic argument.
                    Type itemType = (t.IsGenericType ? t : t.BaseType).GetGenericArguments()[0];
                    for (int i = 0; i < 2; i++)
                    {
                        object item = Activator.CreateInstance(itemType);
                        Fill(item);
                        list.Add(item);
                    }
                }
                else if (value != null && t.IsClass && t.Namespace == typeof(CompleteGameReport).Namespace)
                    Fill(value);
            }
        }

        private static void AssertSame(object a, object b, string path)
        {
            // Strings are treated as leaves before the IEnumerable check, since a string is also
            // enumerable; a null against a non-null fails through Equals.
            if (a == null || b == null || a is string || a.GetType().IsValueType)
            {
                Assert.True(Equals(a, b), string.Format("{0}: {1} != {2}", path, a, b));
                return;
            }
            // Lists are compared by count first, then element by element.
            if (a is IEnumerable)
            {
                var la = ((IEnumerable)a).Cast<object>().ToList();
                var lb = ((IEnumerable)b).Cast<object>().ToList();
                Assert.True(la.Count == lb.Count, path + ": count");
                for (int i = 0; i < la.Count; i++)
                    AssertSame(la[i], lb[i], path + "[" + i + "]");
                return;
            }
            // Any other object is compared through its non-indexed properties, with the path
            // growing as in "report.gamedata.gamename".
            foreach (var p in a.GetType().GetProperties().Where(p => p.GetIndexParameters().Length == 0))
                AssertSame(p.GetValue(a), p.GetValue(b), path + "." + p.Name);
        }
    }

    /// <summary>
    /// Shares the "Session" collection with the other classes that reset Session.Current, so xUnit
    /// does not run them in parallel.
    /// </summary>
    [Collection("Session")]
    public class SessionLoadTests
    {
        [Fact]
        public void SavedReportLoadsIntoSession()
        {
            // Clears the static session so that InitSession builds a new one from
            // demo-settings.xml next to the test assembly.
            typeof(Session).GetProperty("Current").SetValue(null, null);
            var session = Session.InitSession(Path.GetDirectoryName(typeof(SessionLoadTests).Assembly.Location), "demo-settings.xml", "de");
            int loaded = 0;
            session.GamereportLoaded += (s, e) => loaded++;

            var report = new CompleteGameReport();
            report.gamedata.gameid = 42;
            report.gamedata.periodNum = 2;
            report.gamedata.periodLengthSec = 900;
            report.HomeTeam.teamid = 7;
            report.AwayTeam.teamSeasonId = 1126;
            string path = Path.GetTempFileName();
            string xml = new GameReportXmlConverter(session.Settings.GetGameSettings(), "<default creator>").WriteToFileAndReturnString(report, path);
            string compressed = new clsCompressedString(new UTF8Encoding(false), "HD") { UnCompressed = xml }.Compressed;
            // Written as an encrypted save file, with the session's MAGIC_COLOR text as the key.
            File.WriteAllText(path, "[HD]" + HDCrypt.Encrypt(compressed, Encoding.UTF8.GetBytes(session.Settings.MAGIC_COLOR.ToString())));

            // Loading XML directly does not raise GamereportLoaded; the count stays 0.
            session.LoadFromXml("<game><gamedata><gamename/></gamedata></game>");
            Assert.Equal(0, loaded);
            // Loading from a file raises the event exactly once and records the path. The file is
            // deleted right afterwards, so the load must already have read it in full.
            session.LoadFromFile(path);
            File.Delete(path);

            Assert.Equal(1, loaded);
            Assert.Equal(path, session.Settings.QUICKSAVE_FILENAME);
            // Report values land in session settings: 900 seconds per period becomes PERIOD_LENGTH
            // 15, the home teamid feeds SETT_TEAMA_TID, and the away teamSeasonId feeds
            // SETT_TEAMB_THID.
            Assert.Equal(new[] { 42, 2, 15, 7, 1126 }, new[] { session.Data.GAME_ID, session.Settings.PERIOD_NUM, session.Settings.PERIOD_LENGTH, session.Settings.SETT_TEAMA_TID, session.Settings.SETT_TEAMB_THID });
            // The report never set a creator, so createdBy holds the default creator text.
            Assert.Equal("<default creator>", session.Data.Gamereport.gamedata.createdBy);
        }
    }
}
