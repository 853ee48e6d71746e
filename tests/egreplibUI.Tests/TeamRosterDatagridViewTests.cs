/*
 * Checks the team roster grid. InitGrid builds ten data columns and an ID column, and AddPlayer
 * fills one row per player. A cell edit is written straight back into the report's player, raises
 * RosterChanged and marks the row. The tests also cover re-reading changed players, ordering the
 * report like the sorted grid, sorting by header clicks through a SortCompare handler, and hiding
 * players who take no part. Each test builds its own report and grid.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;
using e_grep.ui.Controls.Roster;
using Xunit;

namespace egreplibUI.Tests
{
    public class TeamRosterDatagridViewTests
    {
        /// <summary>
        /// A home-team player; the position is "F" unless given.
        /// </summary>
        private static clsSinglePlayer Player(int id, string jersey, string lastName, string firstName, string position = "F")
        {
            return new clsSinglePlayer { playerid = id, playerJerseyNr = jersey, lastName = lastName, firstName = firstName, positionAsString = position, isHomeTeam = true };
        }

        private static TeamRosterDatagridView GridWith(CompleteGameReport report)
        {
            var grid = new TeamRosterDatagridView();
            // The designer gives one of the grids its own columns; InitGrid replaces them.
            grid.Columns.Add("designerColumn", "No");
            grid.InitGrid(Session.CreateTestSession(), false);
            foreach (var player in report.playersHome)
                grid.AddPlayer(player);
            return grid;
        }

        private static CompleteGameReport Report()
        {
            var report = new CompleteGameReport();
            report.playersHome.Add(Player(11, "9", "Zorn", "Anton", "G"));
            // Adler has no jersey number, which the hiding test relies on.
            report.playersHome.Add(Player(12, "", "Adler", "Bernd"));
            report.playersHome.Add(Player(13, "17", "Meier", "Carl", "D"));
            return report;
        }

        [Fact]
        public void FilledFromTheReportAndEditsGoBackIntoThePlayers()
        {
            var report = Report();
            var grid = GridWith(report);
            int changes = 0;
            grid.RosterChanged += (s, e) => changes++;

            // The designer's column is gone; only N01 to N10 and ID remain, in that order.
            Assert.Equal(new[] { "N01", "N02", "N03", "N04", "N05", "N06", "N07", "N08", "N09", "N10", "ID" },
                grid.Columns.Cast<DataGridViewColumn>().Select(c => c.Name).ToArray());
            Assert.Equal(3, grid.RowCount);
            Assert.Equal("9", grid["N01", 0].Value);
            // The name cell joins the upper-case last name and the first name, so Zorn, Anton
            // gives "ZORN Anton".
            Assert.Equal("ZORN Anton", grid["N02", 0].Value);
            Assert.Equal("G", grid["N04", 0].Value);
            // The ID column holds the player id as text, the same key GetPlayerById looks up
            // below.
            Assert.Equal("12", grid["ID", 1].Value);
            Assert.Equal(0, changes);

            // Four edits on rows 1 and 2: jersey number, line, starting flag and position.
            grid["N01", 1].Value = "23";
            grid["N05", 1].Value = "2";
            // "S" in column N10 sets the starting-player flag checked below.
            grid["N10", 1].Value = "S";
            // Lower-case "ld" is stored upper-case as "LD".
            grid["N04", 2].Value = "ld";

            var adler = report.playersHome.GetPlayerById("12");
            Assert.Equal("23", adler.playerJerseyNr);
            Assert.Equal(2, adler.LineupLine);
            Assert.True(adler.isStartingPlayer);
            Assert.Equal("LD", report.playersHome.GetPlayerById("13").positionAsString);
            // One RosterChanged for each edited cell; filling the grid raised none.
            Assert.Equal(4, changes);
            // Edited rows turn light yellow until ResetBackgroundColor clears the marking.
            Assert.Equal(System.Drawing.Color.LightYellow, grid.Rows[1].DefaultCellStyle.BackColor);
            grid.ResetBackgroundColor();
            Assert.Equal(System.Drawing.Color.Empty, grid.Rows[1].DefaultCellStyle.BackColor);

            // Players changed elsewhere (the lineup wizard) show after ReloadData.
            adler.playerJerseyNr = "5";
            grid.ReloadData();
            Assert.Equal("5", grid["N01", 1].Value);
        }

        [Fact]
        public void OrderedPlayersFollowTheSortedGrid()
        {
            var report = Report();
            var grid = GridWith(report);

            grid.Sort(grid.Columns["N02"], ListSortDirection.Ascending);
            // GetOrderedPlayers follows the row order after sorting by name in N02, and SortLike
            // rearranges the report list to match: Adler, Meier, Zorn.
            report.playersHome.SortLike(grid.GetOrderedPlayers());

            Assert.Equal(new[] { "Adler", "Meier", "Zorn" }, report.playersHome.Select(p => p.lastName).ToArray());
        }

        [Fact]
        public void HeaderClicksSortThroughTheSortCompareHandlers()
        {
            var report = new CompleteGameReport();
            foreach (var jersey in new[] { "10", "3", "TO", "30", "1", "4" })
                report.playersHome.Add(Player(report.playersHome.Count, jersey, "P" + jersey, "X"));
            var grid = GridWith(report);
            int changes = 0;
            grid.RosterChanged += (s, e) => changes++;
            // Numbers by value, other text last, read through the row indexes as the main window's handlers do.
            Func<int, int> number = row => { int n; return int.TryParse((string)grid[0, row].Value, out n) ? n : 999; };
            // Non-numeric text counts as 999, so TO sorts after 30.
            grid.SortCompare += (s, e) => { e.SortResult = number(e.RowIndex1).CompareTo(number(e.RowIndex2)); e.Handled = true; };
            var click = new DataGridViewCellMouseEventArgs(0, -1, 0, 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));
            // Row 2 holds TO before sorting; the last assert checks the current cell follows that
            // row.
            grid.CurrentCell = grid[0, 2];

            UiTest.Raise(grid, "OnColumnHeaderMouseClick", click);
            // The first click sorts ascending: 1, 3, 4, 10, 30, TO.
            Assert.Equal(new[] { "1", "3", "4", "10", "30", "TO" }, grid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells["N01"].Value).ToArray());
            // A second click on the same header reverses the order.
            UiTest.Raise(grid, "OnColumnHeaderMouseClick", click);
            Assert.Equal(new[] { "TO", "30", "10", "4", "3", "1" }, grid.GetOrderedPlayers().Select(p => p.playerJerseyNr).ToArray());
            Assert.Equal(SortOrder.Descending, grid.SortOrder);
            Assert.Equal("TO", grid.CurrentCell.Value);     // the current cell moves with its row
            // Sorting changes no player, so RosterChanged is not raised.
            Assert.Equal(0, changes);
        }

        [Fact]
        public void NonParticipatingPlayersAreHiddenOnRequest()
        {
            var grid = GridWith(Report());

            grid.HideNonParticipatingPlayers = true;
            // Only Adler, who has no number, is hidden.
            Assert.Equal(new[] { true, false, true }, grid.Rows.Cast<DataGridViewRow>().Select(r => r.Visible).ToArray());
            // Hidden rows still count as players of the team.
            Assert.Equal(3, grid.GetOrderedPlayers().Count);

            grid.HideNonParticipatingPlayers = false;
            Assert.True(grid.Rows.Cast<DataGridViewRow>().All(r => r.Visible));
        }
    }
}
