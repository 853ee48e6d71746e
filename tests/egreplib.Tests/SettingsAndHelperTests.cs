/*
 * Unit tests that need no session: settings parsed from XML text, error codes for a penalty line,
 * mapping game time to periods and printed period labels, and per-goalkeeper shot and goal counts.
 */
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using e_grep;
using e_grep.Gamereport;
using e_grep.Print;
using e_grep.Timing;
using EvsaRen;
using Xunit;

namespace egreplib.Tests
{
    public class SettingsAndHelperTests
    {
        [Fact]
        public void SettingsReaderDefaults()
        {
            // The second argument is the start folder that relative paths such as the load/save
            // folder are built from.
            var s = SettingsReader.ParseSettings("<egrep><customername>X</customername>" +
                "<gopecolumns><column><name>P07</name><visible>0</visible><readonly>1</readonly></column></gopecolumns></egrep>", "start");

            Assert.Equal("SYTAVIO", s.AccessCode);
            Assert.True(s.SETT_TIME_UPCOUNT && s.SETT_TIME_WIZARD && s.SETT_SCOREKEEPER_MANDATORY);
            Assert.False(s.IS_DEB);
            Assert.Equal(22, s.SETT_MIN_PLAYERS);
            Assert.Equal(0, s.PERIOD_NUM);
            Assert.Null(s.OUTPUT_DESIGN);
            Assert.Equal(Path.Combine("start", "xml"), s.SETT_LOADSAVE_DIRECTORY);
            // The settings turn column P07 to visible and not readonly, though the XML asks for
            // the opposite.
            var served = Assert.Single(s.GoalPenaltyColumns);
            Assert.True(served.Visible && !served.Readonly);
        }

        /// <summary>
        /// The customer name can change the output format, the DEB flag, the design and the penalty
        /// file; only the third row keeps "mine" as its design.
        /// </summary>
        [Theory]
        [InlineData("TelleVex", 2, 4, true, "DEB", "icehockey.xml")]
        [InlineData("ZALVITEC_SYTAVIO", 4, 1, false, "OEHV", "icehockey.xml")]
        [InlineData("GARNEVAN-2", 5, 5, false, "mine", "inlinehockey.xml")]
        public void SettingsReaderCustomerOverrides(string customer, int format, int expectedFormat, bool deb, string design, string penaltyFile)
        {
            var s = SettingsReader.ParseSettings($"<egrep><customername>{customer}</customername><outputformat>{format}</outputformat>" +
                "<outputdesign>mine</outputdesign><penaltyfilepath>icehockey.xml</penaltyfilepath></egrep>", "start");

            Assert.Equal(expectedFormat, s.OUTPUT_FORMAT);
            Assert.Equal(deb, s.IS_DEB);
            Assert.Equal(design, s.OUTPUT_DESIGN);
            Assert.Equal(penaltyFile, s.PENALTY_FILE_PATH);
        }

        [Fact]
        public void PenaltyLineErrorCodes()
        {
            // Jersey numbers on the team; a number on the penalty line is checked against them.
            var team = new ArrayList { "7", "12" };
            var line = new Dictionary<string, string> { { "P01", "" }, { "P02", "99" }, { "P03", "2+10" }, { "P04", "" }, { "P07", "TO" }, { "P08", "" } };
            var codes = IcehockeyHelper.ErrorCheckLine(line, team);
            // Each field gets its own error code, and 0 means the field passed.
            Assert.Equal(new[] { 425, 423, 417, 419, 420, 0 }, new[] { codes["P01"], codes["P02"], codes["P03"], codes["P04"], codes["P07"], codes["P08"] });

            // A bench penalty with a blank P02 passes that field, while P07 left empty does not.
            var bench = new Dictionary<string, string> { { "P01", "1234" }, { "P02", "" }, { "P03", "x" }, { "P04", "TOO-M" }, { "P07", "" }, { "P08", "" } };
            codes = IcehockeyHelper.ErrorCheckLine(bench, team);
            Assert.Equal(new[] { 0, 0, 418, 0, 415 }, new[] { codes["P01"], codes["P02"], codes["P03"], codes["P04"], codes["P07"] });

            // " 07" matches jersey "7", so surrounding spaces and a leading zero are accepted.
            var fine = new Dictionary<string, string> { { "P01", "1234" }, { "P02", " 07" }, { "P03", "2" }, { "P04", "TRIP" }, { "P07", "12" }, { "P08", "" } };
            Assert.All(IcehockeyHelper.ErrorCheckLine(fine, team).Values, v => Assert.Equal(0, v));
        }

        [Fact]
        public void PeriodsAndPrintedPeriodLabels()
        {
            var settings = new EgrepSettings { PERIOD_NUM = 3, PERIOD_LENGTH = 20, OVT_NUM = 1, OVT_LENGTH = 5, GWS_SHOTS = 3 };
            var seconds = new[] { 0, 1199, 1200, 3599, 3600, 3899, 3900 };
            // 1200 s starts period 2, 3600 = 3 × 1200 starts overtime 11, and 3900 = 3600 + 300
            // ends overtime and gives 99 because shootout shots are set.
            Assert.Equal(new[] { 1, 1, 2, 3, 11, 11, 99 }, seconds.Select(x => settings.GetPeriodFromGametime(GameTime.FromSeconds(x))));

            var gamedata = new clsGamedata { periodNum = 3, periodLengthSec = 1200, overtimeNum = 1, overtimeLengthSec = 300, GwsShots = 3 };
            // PeriodAsString maps the same seconds to the printed labels.
            Assert.Equal(new[] { "1", "1", "2", "3", "OVT", "OVT", "GWS" }, seconds.Select(x => PrintHelper.PeriodAsString(x, gamedata)));

            settings.GWS_SHOTS = 0;
            // With no shootout, times past overtime stay in overtime 11.
            Assert.Equal(11, settings.GetPeriodFromGametime(GameTime.FromSeconds(5000)));
            settings.OVT_NUM = 0;
            // With no overtime either, they stay in the last regular period, 3.
            Assert.Equal(3, settings.GetPeriodFromGametime(GameTime.FromSeconds(5000)));

            // With three 300 s overtimes, the second begins 300 s into overtime.
            settings.OVT_NUM = 3;
            // Overtimes are numbered from 11, one every 300 s after 3600.
            Assert.Equal(new[] { 11, 12, 13 }, new[] { 3899, 3900, 4200 }.Select(x => settings.GetPeriodFromGametime(GameTime.FromSeconds(x))));
        }

        [Fact]
        public void GoalStatsPerGoalkeeperOnIce()
        {
            // At 1800 s the home goalkeeper changes to 31, and the away entry is left empty.
            var changes = new List<clsGKchange>
            {
                new clsGKchange { gametime = GameTime.FromSeconds(0), jerseyNrHome = "1", jerseyNrAway = "30" },
                new clsGKchange { gametime = GameTime.FromSeconds(1800), jerseyNrHome = "31", jerseyNrAway = "" },
            };
            var actions = new List<GameAction>
            {
                new ShotAction { Team = TeamSide.HOME, GametimeMMSS = "0500", ActionSubType = "SAVE" },
                new ShotAction { Team = TeamSide.HOME, GametimeMMSS = "1000", ActionSubType = "GOAL" },
                new ShotAction { Team = TeamSide.HOME, GametimeMMSS = "3500", ActionSubType = "GOAL!" },
                new ShotAction { Team = TeamSide.AWAY, GametimeMMSS = "4000", ActionSubType = "SAVE" },
                new FaceoffAction { Team = TeamSide.AWAY, GametimeMMSS = "4000" },
            };

            // Rows sort as "IsHome:Jersey:Shots:Goals" strings, which gives a fixed order to
            // compare.
            var rows = new GoalStatsCalculator().Calculate(actions, changes)
                .Select(r => $"{r.IsHome}:{r.JerseyNr}:{r.ShotsAgainst}:{r.GoalsAgainst}").OrderBy(r => r);

            // Home shots count against home goalkeepers, "GOAL!" counts as a goal, the faceoff is
            // ignored, and the away save still goes to 30 after the empty away entry.
            Assert.Equal(new[] { "False:30:1:0", "True:1:2:1", "True:31:1:1" }, rows);
        }
    }
}
