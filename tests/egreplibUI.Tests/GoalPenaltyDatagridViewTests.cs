using System.Linq;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;
using Xunit;

namespace egreplibUI.Tests
{
    public class GoalPenaltyDatagridViewTests
    {
        private static GoalPenaltyDatagridView NewGrid()
        {
            var grid = new GoalPenaltyDatagridView();
            grid.Columns.Add("designerColumn", "No");
            grid.InitGrid(UiSession.Get());
            return grid;
        }

        [Fact]
        public void GoalsAndPenaltiesTypedInComeOutAsReportEntries()
        {
            var grid = NewGrid();

            // Typed like on the game sheet; a free row is always left below the last used one.
            grid[1, 0].Value = "12:34";
            grid[2, 0].Value = "17";
            grid[5, 0].Value = "+1";
            grid[21, 0].Value = "05:10";
            grid[22, 0].Value = "4";
            grid[23, 0].Value = "2+10";
            grid[24, 0].Value = "hook";
            grid["P07", 0].Value = "8";
            grid["P08", 0].Value = "stick";
            grid[1, 1].Value = "5959";
            grid[6, 1].Value = "EN";

            Assert.Equal(3, grid.RowCount);
            Assert.Equal("1234", grid[1, 0].Value);
            Assert.Equal("HOOK", grid[24, 0].Value);
            Assert.Equal(new[] { "1", "2" }, new[] { grid[0, 0].Value, grid[0, 1].Value });

            var goals = grid.GetGoals(true);
            Assert.Equal(2, goals.Count);
            Assert.Equal(754, goals[0].gametime);
            Assert.True(goals[0].scoredByHomeTeam);
            Assert.Equal(1, goals[0].gameStrength);
            Assert.False(goals[0].isEmptyNet);
            Assert.Equal(3599, goals[1].gametime);
            Assert.True(goals[1].isEmptyNet);

            var penalty = grid.GetPenalties(false).Single();
            Assert.Equal(310, penalty.gametime);
            Assert.False(penalty.isHomeTeam);
            Assert.Equal(720, penalty.penaltyLengthSeconds);
        }

        [Fact]
        public void ALoadedReportIsShownAndReadBackAlike()
        {
            var grid = NewGrid();
            var goals = new[]
            {
                new clsGoal { gametime = 3000, scoredByHomeTeam = false, gameStrength = -1 },
                new clsGoal { gametime = 61, scoredByHomeTeam = false, isEmptyNet = true }
            };
            var penalties = new[] { new clsPenalty { gametime = 125, isHomeTeam = false, penaltyLengthSeconds = 300 } };

            grid.SetGoals(goals);
            grid.SetPenalties(penalties);

            Assert.Equal("0101", grid[1, 0].Value);
            Assert.Equal("5000", grid[1, 1].Value);
            Assert.Equal("-1", grid[5, 1].Value);
            Assert.Equal("0205", grid["P05", 0].Value);
            Assert.Equal("0705", grid["P06", 0].Value);

            var read = grid.GetGoals(false);
            Assert.Equal(new[] { 61, 3000 }, read.Select(g => g.gametime).ToArray());
            Assert.Equal(new[] { 0, -1 }, read.Select(g => g.gameStrength).ToArray());
            Assert.Equal(new[] { true, false }, read.Select(g => g.isEmptyNet).ToArray());
            var penalty = grid.GetPenalties(false).Single();
            Assert.Equal(125, penalty.gametime);
            Assert.Equal(300, penalty.penaltyLengthSeconds);

            // Clearing the grid, as a new game report does, keeps one free row to type in.
            grid.Rows.Clear();
            Assert.Equal(1, grid.RowCount);
            Assert.Empty(grid.GetGoals(false));
        }

        [Fact]
        public void ShortOrLongPenaltyNamesAndPlusMinusColumns()
        {
            var grid = NewGrid();
            grid[24, 0].Value = "HOOK";

            grid.ShowShortPenalties = true;
            Assert.Equal("HOOK", grid[24, 0].FormattedValue);
            grid.ShowShortPenalties = false;
            Assert.Equal("HOOK    Hooking", grid[24, 0].FormattedValue);
            Assert.Equal("HOOK", grid[24, 0].Value);
            // The settings name the reason column's header by its language code.
            Assert.Equal("Reason", grid.Columns["P08"].HeaderText);

            grid.ShowPlusMinus = false;
            Assert.Equal(Enumerable.Range(0, 29).Select(i => i < 7 || i > 18).ToArray(),
                grid.Columns.Cast<DataGridViewColumn>().Select(c => c.Visible).ToArray());
            grid.ShowPlusMinus = true;
            Assert.True(grid.Columns.Cast<DataGridViewColumn>().All(c => c.Visible));
        }
    }
}
