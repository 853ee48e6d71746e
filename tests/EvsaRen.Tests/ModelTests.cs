/*
 * Checks small model rules through their expected strings and numbers. These cover
 * ReplacementRuleset text replacement in two modes, and GametimeDefinition turning an MMSS string
 * into a period and absolute seconds. They also cover the data and display strings of
 * TimeOnIceTeamSnapshot and Player.
 */
using System.Collections.Generic;
using EvsaRen;
using EvtaTor;
using Xunit;

namespace EvsaRen.Tests
{
    public class ModelTests
    {
        [Fact]
        public void ReplacementRulesetModes()
        {
            var rules = new ReplacementRuleset();
            rules.SetReplacementMode(ReplacementRuleset.ReplacementMode.EVERYTHING);
            Assert.Equal("Dr Jose-Muller O'Brien", rules.ReplaceSpecialCharacters("Dr. José-Müller O\"Brien"));
            // The percent sign is dropped by default, and kept when the second argument is true.
            Assert.Equal("50", rules.ReplaceSpecialCharacters("50%"));
            Assert.Equal("50%", rules.ReplaceSpecialCharacters("50%", true));

            rules.SetReplacementMode(ReplacementRuleset.ReplacementMode.AUSTRIA);
            // AUSTRIA mode keeps the umlaut but still turns É into E.
            Assert.Equal("Müller Eric", rules.ReplaceSpecialCharacters("Müller Éric"));
        }

        [Theory]
        [InlineData("0000", 1, 0)]
        [InlineData("1959", 1, 1199)]
        [InlineData("2000", 2, 1200)]
        [InlineData("6230", 11, 3750)]
        [InlineData("6500", 99, 3900)]
        [InlineData("10512", 11, 6312)]
        public void GametimeFromMMSS(string mmss, int period, int seconds)
        {
            // With three 1200 s periods, regulation ends at 3600 s. "1959" is 19·60+59 = 1199 s,
            // still period 1, and "2000" is 1200 s, period 2. Past regulation, the test expects
            // "6230" (3750 s) and "10512" (6312 s) to give period 11, and "6500" (3900 s, exactly
            // 3600 plus the 300 s overtime) to give 99.
            var def = new GametimeDefinition { PeriodLengthInSeconds = 1200, PeriodNum = 3, OvertimeLengthInSeconds = 300 };
            Gametime gt = def.FromMMSS(mmss);
            Assert.Equal(period, gt.Period);
            Assert.Equal(seconds, gt.AbsoluteSeconds);
        }

        [Fact]
        public void TimeOnIceSnapshotDataString()
        {
            var snap = new TimeOnIceTeamSnapshot
            {
                GameTimeMMSS = "1234",
                Period = 2,
                PlayersHome = new List<SinglePlayerSnapshot>
                {
                    new SinglePlayerSnapshot { PlayerId = 7, IsOnIce = 1, IcetimeTotal = 300, ShiftsTotal = 5 },
                    new SinglePlayerSnapshot { PlayerId = 9, IsOnIce = 0, IcetimeTotal = 120, ShiftsTotal = 2 },
                },
                PlayersAway = new List<SinglePlayerSnapshot> { new SinglePlayerSnapshot { PlayerId = 4, IcetimeTotal = 90, ShiftsTotal = 3 } },
            };
            // The expected text is the colon-formatted time, then the period. After that come the
            // home players and the away players, with a bar before each group; players are
            // separated by semicolons, each as id, on-ice flag, ice time and shifts. The away
            // player's unset IsOnIce appears as 0.
            Assert.Equal("12:34,2|7,1,300,5;9,0,120,2|4,0,90,3", snap.DataString);

            // A five-digit MMSS gets the colon before its last two digits, and period 12 is
            // expected as "OT-2".
            snap.GameTimeMMSS = "10512"; snap.Period = 12;
            Assert.Equal("105:12", snap.GameTimeFormatted);
            Assert.Equal("OT-2", snap.PeriodFormatted);
            // An empty time is expected back as "0000", and period 99 as "SO".
            snap.GameTimeMMSS = ""; snap.Period = 99;
            Assert.Equal("0000", snap.GameTimeFormatted);
            Assert.Equal("SO", snap.PeriodFormatted);
        }

        [Fact]
        public void PlayerListEntryDisplayString()
        {
            var p = new Player { JerseyNr = 7, PlayerPosition = PlayerPosition.G, LineupLine = 0, IsStartingPlayer = true, Lastname = "Muster", Firstname = "Max" };
            Assert.Equal("# 7 S=G  - MUSTER Max", p.PlayerListEntryDisplayString);
            p = new Player { JerseyNr = 21, PlayerPosition = PlayerPosition.LD, LineupLine = 2, Lastname = "Beta", Firstname = "Bo" };
            Assert.Equal("#21   LD 2 BETA Bo", p.PlayerListEntryDisplayString);
        }
    }
}
