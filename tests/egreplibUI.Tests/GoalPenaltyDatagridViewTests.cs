/*
 * Drives the goal and penalty grid as a user would, by typing cell values or loading report
 * objects, and checks what GetGoals and GetPenalties build from the rows and how the display
 * options change the columns. Each test builds a fresh grid through NewGrid, which runs InitGrid
 * against the shared UI session, so the layout and settings come from that session. Cells are
 * addressed by index or by column name. Index 1 holds a goal's time, 2 to 4 the scorer and
 * assists, 5 the strength, 6 the goal type and 7 to 18 the players on ice. Indexes 21 to 28 (P01
 * to P08) hold the penalty fields.
 */
using System.Linq;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;
using Xunit;

namespace egreplibUI.Tests
{
    public class GoalPenaltyDatagridViewTests
    {
        /// <summary>
        /// Returns a grid set up by InitGrid from the shared session; one column is added first, so
        /// InitGrid works on a grid that already has a column.
        /// </summary>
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
            grid[3, 0].Value = "8";
            grid[7, 0].Value = "17";
            grid[9, 0].Value = "8";
            grid[13, 0].Value = "30";
            grid[5, 0].Value = "+1";
            grid[21, 0].Value = "05:10";
            grid[22, 0].Value = "4";
            grid[23, 0].Value = "2+10";
            grid[24, 0].Value = "hook";
            grid["P07", 0].Value = "8";
            grid["P08", 0].Value = "stick";
            grid[1, 1].Value = "5959";
            grid[6, 1].Value = "EN";

            // Two used rows plus the free one make three rows. The time "12:34" is stored without
            // its colon, the offence code is stored in upper case, and column 0 numbers the rows
            // from 1.
            Assert.Equal(3, grid.RowCount);
            Assert.Equal("1234", grid[1, 0].Value);
            Assert.Equal("HOOK", grid[24, 0].Value);
            Assert.Equal(new[] { "1", "2" }, new[] { grid[0, 0].Value, grid[0, 1].Value });

            // Passing true marks the goals as the home team's, as scoredByHomeTeam shows. The time
            // 12:34 becomes 12 × 60 + 34 = 754 seconds, and "+1" becomes the strength 1.
            var goals = grid.GetGoals(true);
            Assert.Equal(2, goals.Count);
            Assert.Equal(754, goals[0].gametime);
            Assert.True(goals[0].scoredByHomeTeam);
            Assert.Equal(1, goals[0].gameStrength);
            Assert.False(goals[0].isEmptyNet);
            // No second assist was typed, so assist2 is empty. The plus players join columns 7 and
            // 9 with one space and skip the blank column 8 between them.
            Assert.Equal(new[] { "17", "8", "" }, new[] { goals[0].scorer, goals[0].assist1, goals[0].assist2 });
            Assert.Equal("17 8", goals[0].plusPlayers);
            Assert.Equal("30", goals[0].minusPlayers);
            // The second row's "5959" reads as 59 × 60 + 59 = 3599 seconds, and "EN" in the goal
            // type column sets isEmptyNet.
            Assert.Equal(3599, goals[1].gametime);
            Assert.True(goals[1].isEmptyNet);

            // Passing false makes the penalty the away team's. "05:10" gives 310 seconds, and the
            // length "2+10" adds two and ten minutes to 12 × 60 = 720 seconds.
            var penalty = grid.GetPenalties(false).Single();
            Assert.Equal(310, penalty.gametime);
            Assert.False(penalty.isHomeTeam);
            Assert.Equal(720, penalty.penaltyLengthSeconds);
            Assert.Equal("4", penalty.playerJerseyNr);
            Assert.Equal("HOOK", penalty.offence);
            // Without start and end the penalty runs from its time for its length.
            Assert.Equal(new[] { 310, 1030 }, new[] { penalty.startTime, penalty.endTime });
            // A later start (a penalty served after another) moves the end with it.
            grid[GoalPenaltyDatagridView.ColPenaltyStart, 0].Value = "0710";
            // The start "0710" is 430 seconds, and the end keeps the 720-second length: 430 + 720
            // = 1150.
            Assert.Equal(new[] { 430, 1150 }, new[] { grid.GetPenalties(false).Single().startTime, grid.GetPenalties(false).Single().endTime });
        }

        [Fact]
        public void ALoadedReportIsShownAndReadBackAlike()
        {
            var grid = NewGrid();
            var goals = new[]
            {
                new clsGoal { gametime = 3000, gameStrength = -1, scorer = "21", assist1 = "4", plusPlayers = "21 4 1", minusPlayers = "9 33" },
                new clsGoal { gametime = 61, isEmptyNet = true, scorer = "7", goalType = "EN" }
            };
            var penalties = new[] { new clsPenalty { gametime = 125, penaltyLengthSeconds = 300, playerJerseyNr = "12", offence = "TRIP", startTime = 125, endTime = 425 } };

            // The goals are loaded out of time order. The grid shows the 61-second goal in row 0
            // and the 3000-second goal in row 1, with each time as minutes and seconds without a
            // colon: 61 → 0101 and 3000 → 5000.
            grid.SetGoals(goals);
            grid.SetPenalties(penalties);

            Assert.Equal("0101", grid[1, 0].Value);
            Assert.Equal("5000", grid[1, 1].Value);
            Assert.Equal("-1", grid[5, 1].Value);
            // Column 13 holds the first minus player, 9. The penalty's start 125 and end 425 show
            // as 0205 and 0705 in P05 and P06.
            Assert.Equal("9", grid[13, 1].Value);
            Assert.Equal("0205", grid["P05", 0].Value);
            Assert.Equal("0705", grid["P06", 0].Value);

            // Read back in row order, the goals come out sorted by time. The unset strength reads
            // as 0, and the goal types and player lists come back unchanged.
            var read = grid.GetGoals(false);
            Assert.Equal(new[] { 61, 3000 }, read.Select(g => g.gametime).ToArray());
            Assert.Equal(new[] { 0, -1 }, read.Select(g => g.gameStrength).ToArray());
            Assert.Equal(new[] { true, false }, read.Select(g => g.isEmptyNet).ToArray());
            Assert.Equal(new[] { "7", "21" }, read.Select(g => g.scorer).ToArray());
            Assert.Equal(new[] { "EN", "" }, read.Select(g => g.goalType).ToArray());
            Assert.Equal("21 4 1", read[1].plusPlayers);
            Assert.Equal("9 33", read[1].minusPlayers);
            var penalty = grid.GetPenalties(false).Single();
            Assert.Equal(125, penalty.gametime);
            Assert.Equal(300, penalty.penaltyLengthSeconds);
            Assert.Equal("12", penalty.playerJerseyNr);
            Assert.Equal("TRIP", penalty.offence);
            Assert.Equal(new[] { 125, 425 }, new[] { penalty.startTime, penalty.endTime });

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

            // With short names on, the cell shows only the stored code. With them off, the
            // formatted value adds the long name after the code, while Value keeps the code alone.
            grid.ShowShortPenalties = true;
            Assert.Equal("HOOK", grid[24, 0].FormattedValue);
            grid.ShowShortPenalties = false;
            Assert.Equal("HOOK    Hooking", grid[24, 0].FormattedValue);
            Assert.Equal("HOOK", grid[24, 0].Value);
            // The settings name the reason column's header by its language code.
            Assert.Equal("Reason", grid.Columns["P08"].HeaderText);

            // Hiding plus and minus hides exactly columns 7 to 18 of the 29, and every other
            // column stays visible; turning the option back on shows all columns again.
            grid.ShowPlusMinus = false;
            Assert.Equal(Enumerable.Range(0, 29).Select(i => i < 7 || i > 18).ToArray(),
                grid.Columns.Cast<DataGridViewColumn>().Select(c => c.Visible).ToArray());
            grid.ShowPlusMinus = true;
            Assert.True(grid.Columns.Cast<DataGridViewColumn>().All(c => c.Visible));
        }
    }
}
