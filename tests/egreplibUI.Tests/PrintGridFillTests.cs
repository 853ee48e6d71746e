/*
 * Types a full goal and a full penalty into one grid and reads them back as report objects. It
 * then loads those objects into a second grid to check that every detail the print sheets use
 * survives both ways.
 */
using System.Linq;
using e_grep;
using e_grep.Gamereport;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>
    /// What the print sheets show of goals and penalties (scorer, assists, players on ice,
    /// penalised player, offence, start and end) comes from the grids and goes back into them.
    /// </summary>
    public class PrintGridFillTests
    {
        [Fact]
        public void GoalAndPenaltyDetailsGoIntoTheReportAndBack()
        {
            var grid = new GoalPenaltyDatagridView();
            grid.InitGrid(UiSession.Get());
            grid[1, 0].Value = "1234"; grid[2, 0].Value = "17"; grid[3, 0].Value = "8"; grid[4, 0].Value = "4"; grid[6, 0].Value = "g";
            grid[7, 0].Value = "17"; grid[8, 0].Value = "8"; grid[13, 0].Value = "9";
            grid["P01", 0].Value = "0510"; grid["P02", 0].Value = "4"; grid["P03", 0].Value = "2"; grid["P04", 0].Value = "hook"; grid["P06", 0].Value = "0600";
            grid["G21", 0].Value = "deflected"; grid["P07", 0].Value = "9"; grid["P08", 0].Value = "bench minor";

            var goal = grid.GetGoals(true).Single();
            // The typed end "0600" is kept as 360 seconds rather than worked out from the start
            // and length, and the goal type "g" comes back as "G".
            var penalty = grid.GetPenalties(true).Single();
            Assert.Equal(new[] { "17", "8", "4", "G", "17 8", "9", "deflected" }, new[] { goal.scorer, goal.assist1, goal.assist2, goal.goalType, goal.plusPlayers, goal.minusPlayers, goal.remark });
            Assert.Equal(new object[] { "4", "HOOK", 310, 360, "9", "bench minor" }, new object[] { penalty.playerJerseyNr, penalty.offence, penalty.startTime, penalty.endTime, penalty.servedBy, penalty.reason });

            var other = new GoalPenaltyDatagridView();
            other.InitGrid(UiSession.Get());
            other.SetGoals(new[] { goal });
            other.SetPenalties(new[] { penalty });
            // Loading splits plusPlayers over columns 7 and 8 and leaves column 9 empty, and the
            // remark typed under G21 sits at index 20. The start comes from startTime, so P05
            // shows "0510" although only P01 was typed.
            Assert.Equal(new object[] { "17", "8", "4", "G", "17", "8", "", "9", "deflected" }, new[] { 2, 3, 4, 6, 7, 8, 9, 13, 20 }.Select(c => other[c, 0].Value).ToArray());
            Assert.Equal(new object[] { "4", "HOOK", "0510", "0600", "9", "bench minor" }, new[] { "P02", "P04", "P05", "P06", "P07", "P08" }.Select(c => other[c, 0].Value).ToArray());
        }
    }
}
