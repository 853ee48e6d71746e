/*
 * Renders each print template through the session's PrintManager, from a report that was saved to
 * XML and loaded back into a fresh session. Marker values such as the team, scorer and official
 * names must appear in the filled output and be absent from the empty form. Further checks cover
 * the template order, the print options, the team official list, and period columns that follow
 * periodNum. Each test calls StartWithReport, which resets the static Session.Current, so the
 * class sits in the "Session" collection.
 */
using System;
using System.IO;
using System.Linq;
using e_grep;
using e_grep.Gamereport;
using e_grep.Print;
using Xunit;

namespace egreplib.Tests
{
    /// <summary>
    /// The shipped print templates (templates/standard, named by the demo settings) rendered by
    /// PrintManager from a report filled as FillGamereport fills it, saved and loaded back.
    /// </summary>
    [Collection("Session")]
    public class PrintTemplateTests
    {
        /// <summary>
        /// The test assembly's directory, where InitSession looks for the demo settings.
        /// </summary>
        private static readonly string StartupPath = Path.GetDirectoryName(typeof(PrintTemplateTests).Assembly.Location);

        /// <summary>Team name, scorer, penalty, official; and a shootout shooter.</summary>
        private const string Team = "Eagles", Scorer = "Miller", Offence = "HOOK", Official = "Strict", Shooter = "Quick";

        /// <summary>
        /// Fills the session's own Gamereport, then writes and reloads it so the templates render
        /// what a loaded save would give.
        /// </summary>
        private static Session StartWithReport()
        {
            typeof(Session).GetProperty("Current").SetValue(null, null);
            var session = Session.InitSession(StartupPath, "demo-settings.xml", "en");
            var r = session.Data.Gamereport;
            var gd = r.gamedata;
            gd.gamename = "G-17"; gd.eventName = "Demo League"; gd.venueNameOnGR = "Demo Arena";
            gd.periodNum = 3; gd.periodLengthSec = 1200; gd.overtimeNum = 1; gd.overtimeLengthSec = 300; gd.GwsShots = 3;
            gd.ScheduledGameStart = new DateTime(2026, 12, 15, 19, 30, 0);
            gd.RealGameStart = "19:32"; gd.RealGameEnd = "21:50"; gd.Attendance = 1234;
            r.HomeTeam.teamName = Team; r.HomeTeam.teamShortName = "EAG";
            r.AwayTeam.teamName = "Bears"; r.AwayTeam.teamShortName = "BEA";
            r.HomeTeam.shotsOnGoalPer1 = 11; r.AwayTeam.shotsOnGoalPer2 = 9;
            r.playersHome.Add(new clsSinglePlayer { lastName = Scorer, firstName = "Max", playerJerseyNr = "17", positionAsString = "C", captain = "C", LineupLine = 1, isHomeTeam = true, dateOfBirth = new DateTime(2006, 1, 2) });
            r.playersHome.Add(new clsSinglePlayer { lastName = "Keeper", firstName = "Kim", playerJerseyNr = "30", positionAsString = "GK", isHomeTeam = true });
            r.playersHome.Add(new clsSinglePlayer { lastName = "Coach", firstName = "Carl", playerJerseyNr = "TO", positionAsString = "TO", isHomeTeam = true });
            r.playersAway.Add(new clsSinglePlayer { lastName = Shooter, firstName = "Sam", playerJerseyNr = "9", positionAsString = "RW" });
            r.playersAway.Add(new clsSinglePlayer { lastName = "Wall", firstName = "Will", playerJerseyNr = "1", positionAsString = "G" });
            // As GoalPenaltyDatagridView.GetGoals/GetPenalties give them from the grids.
            r.goals.Add(new clsGoal { gametime = 754, scoredByHomeTeam = true, gameStrength = 1, scorer = "17", goalType = "G", plusPlayers = "17 30", minusPlayers = "9 1" });
            // The penalty runs from 310 to 430, its start plus 120 seconds.
            r.penalties.Add(new clsPenalty { gametime = 310, isHomeTeam = true, penaltyLengthSeconds = 120, playerJerseyNr = "17", offence = Offence, startTime = 310, endTime = 430 });
            r.gameOfficials.Add(new clsGameOfficial { functionName = "REF1", personName = Official, personFirstName = "Rita", goffNr = "123" });
            r.gameOfficials.Add(new clsGameOfficial { functionName = "HEADCOACHHOME", personName = "Coach", personFirstName = "Carl" });
            r.gkRecords.Add(new clsGkRecord { isHome = true, goalKeeper = 30, secondsPlayed = 3900, goalsAgainst = 0 });
            r.gkSaves.Add(new clsGkSave { period = "2", primaryGkHomeSaves = 9 });
            r.gameWinningShots.Add(new clsGameWinningShot { player = 9, goalie = 30, hasScored = true, isHomeTeam = false, gwsShotOrder = 1 });
            r.ThreeStars.firstStarJerseyNr = 17; r.ThreeStars.firstStarIsHomeTeam = true;

            // Saved and loaded back as the program does.
            var xml = new GameReportXmlConverter(session.Settings.GetGameSettings(), "test").WriteToFileAndReturnString(r, null);
            // The tests take session.Data.Gamereport after this, so they render whatever the load
            // produced.
            session.LoadFromXml(xml);
            return session;
        }

        /// <summary>
        /// Each row lists the markers that template must show; the Penaltybogen row needs only the
        /// team and the shootout shooter.
        /// </summary>
        [Theory]
        [InlineData("GameReport", new[] { Team, Scorer, Offence, Official, Shooter })]
        [InlineData("PreGameTeamForm", new[] { Team, Scorer, Official })]
        [InlineData("InGameTeamForm", new[] { Team, Scorer, Offence, Official })]
        [InlineData("Penaltybogen", new[] { Team, Shooter })]
        public void EachTemplateShowsTheReportAndItsEmptyFormShowsNone(string template, string[] values)
        {
            var session = StartWithReport();
            var report = session.Data.Gamereport;

            // The same report is rendered twice; IsEmpty gives the blank form.
            string filled = session.PrintManager.GetReport(template, report, new PrintOptions());
            string blank = session.PrintManager.GetReport(template, report, new PrintOptions { IsEmpty = true });

            Assert.Contains("</html>", filled);
            Assert.Contains("</html>", blank);
            foreach (var value in values)
            {
                Assert.Contains(value, filled);
                // Checked case-insensitively, so an upper-cased marker in the blank form would
                // still fail.
                Assert.DoesNotContain(value, blank, StringComparison.OrdinalIgnoreCase);
            }
        }

        [Fact]
        public void TemplatesAreListedAndOptionsShow()
        {
            var session = StartWithReport();
            var report = session.Data.Gamereport;
            // The templates are listed in this fixed order, matching the names used in the theory
            // above.
            Assert.Equal(new[] { "GameReport", "PreGameTeamForm", "InGameTeamForm", "Penaltybogen" }, session.PrintManager.GetTemplates().Select(t => t.Name));

            string plain = session.PrintManager.GetReport("PreGameTeamForm", report, new PrintOptions());
            string withOptions = session.PrintManager.GetReport("PreGameTeamForm", report, new PrintOptions { ShowLastnameAsUppercase = true, ShowAgeGroup = true, DoReverseSideNotesExist = true });
            // Without options the last name keeps its case and no Age column is printed.
            Assert.DoesNotContain("MILLER", plain);
            Assert.DoesNotContain("<th>Age</th>", plain);
            Assert.Contains("MILLER", withOptions);
            Assert.Contains("<th>Age</th>", withOptions);
            // The age cell, 20, is worked out from the scorer's date of birth.
            Assert.Contains("<td>20</td>", withOptions);
            // The reverse side notes option adds its line to the game report as well.
            Assert.Contains("Referee notes on the reverse side: yes", session.PrintManager.GetReport("GameReport", report, new PrintOptions { DoReverseSideNotesExist = true }));

            // The head coach, also the roster's TO entry, is one team official; the times follow the periods.
            string sheet = session.PrintManager.GetReport("GameReport", report, new PrintOptions());
            Assert.Contains("Team officials: Coach Carl</p>", sheet);
            // The coach is on the roster as TO and is also the HEADCOACHHOME official, yet the
            // pre-game form names that person only once.
            Assert.Single(System.Text.RegularExpressions.Regex.Matches(plain, "Coach Carl"));
            Assert.Contains("<th>Period 3</th>", sheet);
            report.gamedata.periodNum = 2;
            // Lowering periodNum on the same report drops the third period column, so the period
            // count is read again on each render.
            Assert.DoesNotContain("<th>Period 3</th>", session.PrintManager.GetReport("GameReport", report, new PrintOptions()));
        }
    }
}
