/*
 * Writes a CompleteGameReport to XML text and, when a path is given, to a file, and reads an
 * XmlDocument back into a new report. Most members go through reflection. ScalarProperties picks
 * the public read/write properties of simple types, WriteScalars writes each one under its
 * lower-case name, and ReadScalars looks up that same name and parses it. Goalkeeper data, shots
 * on goal, goals per period and timeouts have hand-written layouts. The teams' shotsOnGoal
 * properties are skipped by prefix, so those values live only in <shotsongoal>. Reading is
 * tolerant: missing sections give empty lists, and values that fail to parse keep the model's
 * current value.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Xml;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Writes a CompleteGameReport as XML and reads it back. Root &lt;game&gt;, first child
    /// &lt;gamedata&gt;, its first child &lt;creator&gt;, no whitespace. Goalkeeper changes,
    /// records, saves, shots on goal and timeouts use the element names of GameSummaryPanel's
    /// Write*ToXml; every other value is an element named after its member in lower case.
    /// A missing element leaves the model's default.
    /// </summary>
    public class GameReportXmlConverter
    {
        /// <summary>
        /// Sets the order of the six &lt;period&gt; entries in &lt;shotsongoal&gt;. Index i pairs
        /// with the i-th entry of the home and away arrays in WriteShotsOnGoal, so all three must
        /// change together. ReadShotsOnGoal matches by the periodnr text, so order does not matter
        /// when reading.
        /// </summary>
        private static readonly string[] ShotPeriods = { "1", "2", "3", "4", "OVT", "GWS" };

        private readonly GameSettings gameSettings;
        private readonly string defaultCreator;

        /// <summary>
        /// gameSettings fills the period rules of a report that has none; defaultCreator stands
        /// for an empty creator.
        /// </summary>
        public GameReportXmlConverter(GameSettings gameSettings, string defaultCreator)
        {
            // Null settings fall back to a default GameSettings, so ReadGamedata always has period
            // rules to copy.
            this.gameSettings = gameSettings ?? new GameSettings();
            this.defaultCreator = defaultCreator ?? "";
        }

        /// <summary>
        /// Writes the report as UTF-8 XML to path (when path is given) and returns the XML text.
        /// </summary>
        public string WriteToFileAndReturnString(CompleteGameReport report, string path)
        {
            // UTF-8 without a byte order mark. The same encoding decodes the buffer and writes the
            // file, so the returned string and the file content match.
            var encoding = new UTF8Encoding(false);
            string xml;
            using (var stream = new MemoryStream())
            {
                // The writer is disposed before stream.ToArray(), which flushes all buffered
                // output into the stream first.
                using (var w = XmlWriter.Create(stream, new XmlWriterSettings { Encoding = encoding, Indent = false }))
                {
                    w.WriteStartDocument();
                    WriteGame(w, report);
                    w.WriteEndDocument();
                }
                xml = encoding.GetString(stream.ToArray());
            }

            // With a null or empty path nothing is written to disk; only the string is returned.
            if (!string.IsNullOrEmpty(path))
                File.WriteAllText(path, xml, encoding);
            return xml;
        }

        public CompleteGameReport ReadGameReport(XmlDocument xdoc)
        {
            var report = new CompleteGameReport();
            XmlElement game = xdoc.DocumentElement;
            // Only a wrong root throws. Everything below it is optional, because Child returns
            // null and the read helpers treat a null element as empty.
            if (game == null || game.Name != "game")
                throw new FormatException("The XML is no game report: root <game> missing.");

            // ReadGamedata copies the constructor's period rules first, so values present in the
            // XML override them.
            ReadGamedata(Child(game, "gamedata"), report.gamedata);
            ReadTeam(Child(game, "hometeam"), report.HomeTeam);
            ReadTeam(Child(game, "awayteam"), report.AwayTeam);
            report.playersHome.AddRange(ReadList<clsSinglePlayer>(Child(game, "playershome"), "player"));
            report.playersAway.AddRange(ReadList<clsSinglePlayer>(Child(game, "playersaway"), "player"));
            report.goals.AddRange(ReadList<clsGoal>(Child(game, "goals"), "goal"));
            report.penalties.AddRange(ReadList<clsPenalty>(Child(game, "penalties"), "penalty"));

            // A missing gkA or gkB becomes an empty string.
            foreach (XmlElement e in Children(Child(game, "GKchanges"), "GKchange"))
                report.gkChanges.Add(new clsGKchange { gametime = GameTime.FromMMSS(Text(e, "time")), jerseyNrHome = Text(e, "gkA") ?? "", jerseyNrAway = Text(e, "gkB") ?? "" });

            // A null name filter takes every child. GKrecordA means home, and any other element
            // name counts as away. Missing or unparseable numbers become 0.
            foreach (XmlElement e in Children(Child(game, "GKrecords"), null))
            {
                report.gkRecords.Add(new clsGkRecord
                {
                    isHome = e.Name == "GKrecordA",
                    goalKeeper = ToInt(Text(e, "goalkeeper"), 0),
                    secondsPlayed = GameTime.MMSSToSec(Text(e, "time")),
                    goalsAgainst = ToInt(Text(e, "ga"), 0)
                });
            }

            // One <period> element per saves line, in list order. Counts that fail to parse read
            // as 0.
            foreach (XmlElement e in Children(Child(game, "saves"), "period"))
            {
                report.gkSaves.Add(new clsGkSave
                {
                    period = Text(e, "line") ?? "",
                    primaryGkHomeSaves = ToInt(Text(e, "gka1"), 0),
                    secondaryGkHomeSaves = ToInt(Text(e, "gka2"), 0),
                    emergencyGkHomeSaves = ToInt(Text(e, "ega"), 0),
                    primaryGkAwaySaves = ToInt(Text(e, "gkb1"), 0),
                    secondaryGkAwaySaves = ToInt(Text(e, "gkb2"), 0),
                    emergencyGkAwaySaves = ToInt(Text(e, "egb"), 0)
                });
            }

            // Shots are set after ReadTeam, which skipped the shotsOnGoal properties, so nothing
            // overwrites these values.
            ReadShotsOnGoal(Child(game, "shotsongoal"), report.HomeTeam, report.AwayTeam);
            // The home timeouts come from <hometeam>'s array when there is one, otherwise from the
            // flat <timeouta> text.
            ReadTimeouts(game, "timeouta", "hometeam", report.HomeTeam);
            ReadTimeouts(game, "timeoutb", "awayteam", report.AwayTeam);

            report.gameOfficials.AddRange(ReadList<clsGameOfficial>(Child(game, "gameofficials"), "gameofficial"));
            report.gameWinningShots.AddRange(ReadList<clsGameWinningShot>(Child(game, "gamewinningshots"), "gamewinningshot"));
            // A missing <threestars> leaves the default ThreeStars object unchanged, because
            // ReadScalars returns early on null.
            ReadScalars(Child(game, "threestars"), report.ThreeStars);

            foreach (XmlElement e in Children(Child(game, "supplementaryreports"), "supplementaryreport"))
            {
                // Each supplementary report's scalars and its affected persons come from the same
                // element. The persons are appended to that report's own list.
                var sr = new SupplementaryReport();
                ReadScalars(e, sr);
                sr.AffectedPersons.AddRange(ReadList<AffectedPerson>(Child(e, "affectedpersons"), "affectedperson"));
                report.supplementaryReports.Add(sr);
            }

            return report;
        }

        #region writing

        private void WriteGame(XmlWriter w, CompleteGameReport r)
        {
            w.WriteStartElement("game");

            w.WriteStartElement("gamedata");
            // Always a full <creator></creator>: Session looks for the text "<game><gamedata><creator>".
            w.WriteStartElement("creator");
            w.WriteString(string.IsNullOrEmpty(r.gamedata.createdBy) ? defaultCreator : r.gamedata.createdBy);
            w.WriteFullEndElement();
            // createdBy is skipped by prefix because it was just written as <creator>.
            // ReadGamedata restores it from there.
            WriteScalars(w, r.gamedata, "createdBy");
            w.WriteEndElement();

            WriteTeam(w, "hometeam", r.HomeTeam);
            WriteTeam(w, "awayteam", r.AwayTeam);
            WriteList(w, "playershome", "player", r.playersHome);
            WriteList(w, "playersaway", "player", r.playersAway);
            WriteList(w, "goals", "goal", r.goals);
            WriteList(w, "penalties", "penalty", r.penalties);

            w.WriteStartElement("GKchanges");
            foreach (var c in r.gkChanges)
            {
                w.WriteStartElement("GKchange");
                w.WriteElementString("time", c.gametime.MMSS);
                w.WriteElementString("gkA", c.jerseyNrHome ?? "");
                w.WriteElementString("gkB", c.jerseyNrAway ?? "");
                w.WriteEndElement();
            }
            w.WriteEndElement();

            w.WriteStartElement("GKrecords");
            foreach (var rec in r.gkRecords)
            {
                // Home or away is encoded in the element name rather than a child element,
                // matching the reader's test for GKrecordA.
                w.WriteStartElement(rec.isHome ? "GKrecordA" : "GKrecordB");
                w.WriteElementString("goalkeeper", XmlConvert.ToString(rec.goalKeeper));
                // Seconds are stored as MM:SS text; the reader converts them back with
                // GameTime.MMSSToSec.
                w.WriteElementString("time", GameTime.SecToMMSS(rec.secondsPlayed));
                w.WriteElementString("ga", XmlConvert.ToString(rec.goalsAgainst));
                w.WriteEndElement();
            }
            w.WriteEndElement();

            w.WriteStartElement("saves");
            foreach (var s in r.gkSaves)
            {
                w.WriteStartElement("period");
                w.WriteElementString("line", s.period ?? "");
                w.WriteElementString("gka1", XmlConvert.ToString(s.primaryGkHomeSaves));
                w.WriteElementString("gka2", XmlConvert.ToString(s.secondaryGkHomeSaves));
                w.WriteElementString("ega", XmlConvert.ToString(s.emergencyGkHomeSaves));
                w.WriteElementString("gkb1", XmlConvert.ToString(s.primaryGkAwaySaves));
                w.WriteElementString("gkb2", XmlConvert.ToString(s.secondaryGkAwaySaves));
                w.WriteElementString("egb", XmlConvert.ToString(s.emergencyGkAwaySaves));
                w.WriteEndElement();
            }
            w.WriteEndElement();

            WriteShotsOnGoal(w, r.HomeTeam, r.AwayTeam);
            // A timeoutTakenAt of 0 or less writes an empty element. When reading files this class
            // wrote, the team's <arrayoftimeouts> is used instead, because WriteTeam always writes
            // one.
            w.WriteElementString("timeouta", r.HomeTeam.timeoutTakenAt > 0 ? GameTime.SecToMMSS(r.HomeTeam.timeoutTakenAt) : "");
            w.WriteElementString("timeoutb", r.AwayTeam.timeoutTakenAt > 0 ? GameTime.SecToMMSS(r.AwayTeam.timeoutTakenAt) : "");

            WriteList(w, "gameofficials", "gameofficial", r.gameOfficials);
            WriteList(w, "gamewinningshots", "gamewinningshot", r.gameWinningShots);

            w.WriteStartElement("threestars");
            WriteScalars(w, r.ThreeStars);
            w.WriteEndElement();

            w.WriteStartElement("supplementaryreports");
            foreach (var sr in r.supplementaryReports)
            {
                w.WriteStartElement("supplementaryreport");
                WriteScalars(w, sr);
                WriteList(w, "affectedpersons", "affectedperson", sr.AffectedPersons);
                w.WriteEndElement();
            }
            w.WriteEndElement();

            w.WriteEndElement();
        }

        private static void WriteTeam(XmlWriter w, string name, clsTeam team)
        {
            w.WriteStartElement(name);
            // shotsOnGoal* properties are skipped here because WriteShotsOnGoal writes them in its
            // home:away layout.
            WriteScalars(w, team, "shotsOnGoal");

            w.WriteStartElement("goalsperperiod");
            // Each key/value pair becomes a periodnr/goals pair; ReadTeam passes them back to
            // SetGoals.
            foreach (var g in team.GoalsPerPeriod)
            {
                w.WriteStartElement("period");
                w.WriteElementString("periodnr", XmlConvert.ToString(g.Key));
                w.WriteElementString("goals", XmlConvert.ToString(g.Value));
                w.WriteEndElement();
            }
            w.WriteEndElement();

            w.WriteStartElement("arrayoftimeouts");
            foreach (int t in team.arrayOfTimeouts)
                w.WriteElementString("timeout", XmlConvert.ToString(t));
            w.WriteEndElement();

            w.WriteEndElement();
        }

        /// <summary>
        /// Six periods with "home:away" shots, as GameSummaryPanel writes them.
        /// </summary>
        private static void WriteShotsOnGoal(XmlWriter w, clsTeam home, clsTeam away)
        {
            // Example: home shots 10, 8, 12, 0, 2, 1 and away shots 9, 11, 7, 0, 3, 0 produce
            // "10:9", "8:11", "12:7", "0:0", "2:3" and "1:0" for periods 1 through GWS.
            int[] h = { home.shotsOnGoalPer1, home.shotsOnGoalPer2, home.shotsOnGoalPer3, home.shotsOnGoalPer4, home.shotsOnGoalPerOVT, home.shotsOnGoalGWS };
            int[] a = { away.shotsOnGoalPer1, away.shotsOnGoalPer2, away.shotsOnGoalPer3, away.shotsOnGoalPer4, away.shotsOnGoalPerOVT, away.shotsOnGoalGWS };
            w.WriteStartElement("shotsongoal");
            for (int i = 0; i < ShotPeriods.Length; i++)
            {
                w.WriteStartElement("period");
                w.WriteElementString("periodnr", ShotPeriods[i]);
                w.WriteElementString("shots", string.Format(CultureInfo.InvariantCulture, "{0}:{1}", h[i], a[i]));
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }

        /// <summary>
        /// The list element is always written, even when items is empty. Each item gets only its
        /// scalar members, so nested lists need their own code, as for supplementary reports.
        /// </summary>
        private static void WriteList<T>(XmlWriter w, string listName, string itemName, IEnumerable<T> items)
        {
            w.WriteStartElement(listName);
            foreach (var item in items)
            {
                w.WriteStartElement(itemName);
                WriteScalars(w, item);
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }

        /// <summary>
        /// One element per public read/write property of a simple type; a null value is left out.
        /// Properties whose name starts with skipPrefix are skipped.
        /// </summary>
        private static void WriteScalars(XmlWriter w, object obj, string skipPrefix = null)
        {
            // Reading uses the same ScalarProperties filter, so each property written here is
            // found again by its lower-case name.
            foreach (var p in ScalarProperties(obj.GetType(), skipPrefix))
            {
                object value = p.GetValue(obj);
                // A null string, int? or DateTime? writes no element, so reading it back keeps the
                // model's default.
                if (value != null)
                    w.WriteElementString(p.Name.ToLowerInvariant(), Format(value));
            }
        }

        private static string Format(object value)
        {
            if (value is string) return (string)value;
            if (value is int) return XmlConvert.ToString((int)value);
            if (value is bool) return XmlConvert.ToString((bool)value);
            if (value is double) return XmlConvert.ToString((double)value);
            // RoundtripKind keeps the DateTime's Kind: a local time carries its offset and a UTC
            // time ends in Z. The reader uses the same mode.
            if (value is DateTime) return XmlConvert.ToString((DateTime)value, XmlDateTimeSerializationMode.RoundtripKind);
            // Only types in ScalarTypes reach this method. A nullable value arrives boxed as its
            // underlying type.
            throw new NotSupportedException(value.GetType().Name);
        }

        #endregion

        #region reading

        private void ReadGamedata(XmlElement e, clsGamedata gd)
        {
            // Defaults from the settings are set before ReadScalars. Elements found in the XML
            // overwrite them, and missing ones keep the settings.
            gd.periodNum = gameSettings.PeriodNum;
            gd.periodLengthSec = gameSettings.PeriodLengthSec;
            gd.overtimeNum = gameSettings.OvertimeNum;
            gd.overtimeLengthSec = gameSettings.OvertimeLengthSec;
            gd.GwsShots = gameSettings.GwsShots;

            ReadScalars(e, gd);
            // An empty or missing <creator> becomes defaultCreator, as it does on writing.
            string creator = Text(e, "creator");
            gd.createdBy = string.IsNullOrEmpty(creator) ? defaultCreator : creator;
        }

        private static void ReadTeam(XmlElement e, clsTeam team)
        {
            // Skipped for the same reason as in WriteTeam; ReadShotsOnGoal fills these values
            // later.
            ReadScalars(e, team, "shotsOnGoal");
            foreach (XmlElement p in Children(Child(e, "goalsperperiod"), "period"))
                team.SetGoals(ToInt(Text(p, "periodnr"), 0), ToInt(Text(p, "goals"), 0));
        }

        private static void ReadShotsOnGoal(XmlElement e, clsTeam home, clsTeam away)
        {
            foreach (XmlElement p in Children(e, "period"))
            {
                // A missing shots element splits "" into one empty part, giving 0 for home. Text
                // without a colon gives 0 for away. For example, "7:5" gives h 7 and a 5.
                string[] parts = (Text(p, "shots") ?? "").Split(':');
                int h = ToInt(parts[0], 0);
                int a = parts.Length > 1 ? ToInt(parts[1], 0) : 0;
                // A periodnr not in the list is ignored.
                switch (Text(p, "periodnr"))
                {
                    case "1": home.shotsOnGoalPer1 = h; away.shotsOnGoalPer1 = a; break;
                    case "2": home.shotsOnGoalPer2 = h; away.shotsOnGoalPer2 = a; break;
                    case "3": home.shotsOnGoalPer3 = h; away.shotsOnGoalPer3 = a; break;
                    case "4": home.shotsOnGoalPer4 = h; away.shotsOnGoalPer4 = a; break;
                    case "OVT": home.shotsOnGoalPerOVT = h; away.shotsOnGoalPerOVT = a; break;
                    case "GWS": home.shotsOnGoalGWS = h; away.shotsOnGoalGWS = a; break;
                }
            }
        }

        /// <summary>
        /// All timeouts come from the team's &lt;arrayoftimeouts&gt;; without it, the single
        /// &lt;timeouta&gt;/&lt;timeoutb&gt; text is used.
        /// </summary>
        private static void ReadTimeouts(XmlElement game, string timeoutName, string teamName, clsTeam team)
        {
            // Child returns null for a null parent, so a missing team element also falls through
            // to the flat timeout text.
            XmlElement array = Child(Child(game, teamName), "arrayoftimeouts");
            if (array != null)
            {
                // The array replaces any existing timeouts. Entries that are not numbers become 0.
                team.arrayOfTimeouts = Children(array, "timeout").Select(t => ToInt(t.InnerText, 0)).ToArray();
                return;
            }
            string text = Text(game, timeoutName);
            if (!string.IsNullOrWhiteSpace(text))
                team.arrayOfTimeouts = new[] { GameTime.MMSSToSec(text, 0) };
        }

        private static List<T> ReadList<T>(XmlElement list, string itemName) where T : new()
        {
            var result = new List<T>();
            foreach (XmlElement e in Children(list, itemName))
            {
                // T needs a public parameterless constructor. Each item starts at its own
                // defaults, and only elements present in the XML overwrite them.
                var item = new T();
                ReadScalars(e, item);
                result.Add(item);
            }
            return result;
        }

        private static void ReadScalars(XmlElement e, object obj, string skipPrefix = null)
        {
            // A null element leaves obj untouched; this is how missing sections keep their
            // defaults.
            if (e == null)
                return;
            foreach (var p in ScalarProperties(obj.GetType(), skipPrefix))
            {
                XmlElement child = Child(e, p.Name.ToLowerInvariant());
                if (child != null)
                    p.SetValue(obj, Parse(child.InnerText, p.PropertyType, p.GetValue(obj)));
            }
        }

        /// <summary>
        /// Text that does not parse gives the current value; empty text gives null for nullable
        /// types.
        /// </summary>
        private static object Parse(string text, Type type, object current)
        {
            // Strings are taken untrimmed, and empty text stays empty.
            if (type == typeof(string))
                return text;

            Type underlying = Nullable.GetUnderlyingType(type);
            // Example: an empty <period></period> sets an int? property to null, while for an int
            // property the empty text fails to parse and the current value is kept.
            if (underlying != null && string.IsNullOrWhiteSpace(text))
                return null;
            Type t = underlying ?? type;
            text = text.Trim();
            try
            {
                if (t == typeof(int)) return XmlConvert.ToInt32(text);
                // bool accepts "1" or "true" in any case. Any other text, including "0" or "abc",
                // gives false rather than the current value.
                if (t == typeof(bool)) return text == "1" || text.Equals("true", StringComparison.OrdinalIgnoreCase);
                if (t == typeof(double)) return XmlConvert.ToDouble(text);
                if (t == typeof(DateTime)) return XmlConvert.ToDateTime(text, XmlDateTimeSerializationMode.RoundtripKind);
            }
            catch (FormatException)
            {
            }
            catch (OverflowException)
            {
            }
            // Reached when parsing fails or overflows, for example "abc" or "99999999999" for an
            // int.
            return current;
        }

        private static int ToInt(string text, int defaultValue)
        {
            int value;
            // Parses with invariant culture and integer style after trimming. Null or unparseable
            // text gives defaultValue.
            return int.TryParse((text ?? "").Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out value) ? value : defaultValue;
        }

        #endregion

        /// <summary>
        /// PropertyType is compared exactly, which is why int? and DateTime? are listed separately.
        /// bool? and double? properties are neither written nor read.
        /// </summary>
        private static readonly Type[] ScalarTypes = { typeof(string), typeof(int), typeof(int?), typeof(bool), typeof(double), typeof(DateTime), typeof(DateTime?) };

        private static IEnumerable<PropertyInfo> ScalarProperties(Type type, string skipPrefix)
        {
            // Indexers and read-only or write-only properties are excluded. Ordering by
            // MetadataToken gives a fixed element order when writing.
            return type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0 && ScalarTypes.Contains(p.PropertyType))
                .Where(p => skipPrefix == null || !p.Name.StartsWith(skipPrefix, StringComparison.Ordinal))
                .OrderBy(p => p.MetadataToken);
        }

        private static XmlElement Child(XmlElement parent, string name)
        {
            // Searches only direct children and returns the first exact, case-sensitive name
            // match. A null parent gives null.
            return parent?.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.Name == name);
        }

        /// <summary>Child elements with the given name (all when name is null).</summary>
        private static IEnumerable<XmlElement> Children(XmlElement parent, string name)
        {
            if (parent == null)
                return Enumerable.Empty<XmlElement>();
            // ToList takes a snapshot of the matching children.
            return parent.ChildNodes.OfType<XmlElement>().Where(e => name == null || e.Name == name).ToList();
        }

        private static string Text(XmlElement parent, string name)
        {
            // Returns null when the child is missing and "" when the element has no text.
            return Child(parent, name)?.InnerText;
        }
    }
}
