using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using e_grep.Gamereport;

namespace e_grep.ui.Controls.Roster
{
    /// <summary>
    /// Roster grid of one team: a row per player of the report, showing that player. Edits of the
    /// jersey number, captaincy, position, line, shots on goal and starting mark are written back
    /// into the player at once, the row is marked as changed and RosterChanged is raised.
    /// Columns are named N01 … N10 and ID; the settings' team table entries of the same names
    /// set their headers, visibility and read-only state.
    /// </summary>
    public class TeamRosterDatagridView : DataGridView
    {
        public const string ColJersey = "N01";
        public const string ColName = "N02";
        private const string ColCaptain = "N03";
        private const string ColPosition = "N04";
        private const string ColLine = "N05";
        private const string ColShotsOnGoal = "N06";
        private const string ColDateOfBirth = "N07";
        private const string ColLicense = "N08";
        private const string ColAlternativeJersey = "N09";
        private const string ColStartingPlayer = "N10";
        private const string ColId = "ID";

        private static readonly Color ChangedRowColor = Color.LightYellow;

        // Column name, header, editable, additional player info.
        private static readonly Tuple<string, string, bool, bool>[] ColumnLayout =
        {
            Tuple.Create(ColJersey, "No", true, false),
            Tuple.Create(ColName, "Name", false, false),
            Tuple.Create(ColCaptain, "C/A", true, false),
            Tuple.Create(ColPosition, "Pos", true, false),
            Tuple.Create(ColLine, "L", true, false),
            Tuple.Create(ColShotsOnGoal, "SoG", true, false),
            Tuple.Create(ColDateOfBirth, "Born", false, true),
            Tuple.Create(ColLicense, "Licence", false, true),
            Tuple.Create(ColAlternativeJersey, "Alt. No", false, true),
            Tuple.Create(ColStartingPlayer, "Start", true, false),
            Tuple.Create(ColId, "ID", false, false)
        };

        private bool isFilling;
        private bool hideNonParticipatingPlayers;

        /// <summary>
        /// Raised after an edit has been written into the report's player.
        /// </summary>
        public event EventHandler RosterChanged;

        /// <summary>
        /// Replaces any columns (the designer's included) by the roster columns. The additional
        /// player info (birth date, licence, previous jersey number) is shown only with
        /// showAdditionalPlayerInfo.
        /// </summary>
        public void InitGrid(Session session, bool showAdditionalPlayerInfo)
        {
            Rows.Clear();
            Columns.Clear();
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;

            var settings = session?.Settings?.TeamTableSettings ?? new List<EgrepTableColumnSetting>();

            foreach (var layout in ColumnLayout)
            {
                var column = new DataGridViewTextBoxColumn
                {
                    Name = layout.Item1,
                    HeaderText = layout.Item2,
                    ReadOnly = !layout.Item3,
                    Visible = layout.Item1 != ColId && (!layout.Item4 || showAdditionalPlayerInfo),
                    SortMode = DataGridViewColumnSortMode.Automatic
                };

                var setting = settings.FirstOrDefault(s => s.Name == layout.Item1);
                if (setting != null)
                {
                    column.Visible = setting.Visible && (!layout.Item4 || showAdditionalPlayerInfo);
                    // The settings can lock a column but not open one that shows computed text.
                    column.ReadOnly = column.ReadOnly || setting.Readonly;
                    column.HeaderText = GetHeaderText(setting.Code, column.HeaderText);
                }

                Columns.Add(column);
            }
        }

        private static string GetHeaderText(string code, string defaultText)
        {
            if (string.IsNullOrEmpty(code))
                return defaultText;

            try
            {
                return Language.Current[code];
            }
            catch (KeyNotFoundException)
            {
                return defaultText;
            }
        }

        /// <summary>
        /// Appends a row showing the player. The row keeps the player, so edits go back into it.
        /// </summary>
        public void AddPlayer(clsSinglePlayer player)
        {
            int index = Rows.Add();
            Rows[index].Tag = player;
            FillRow(Rows[index]);
            ApplyVisibility(Rows[index]);
        }

        /// <summary>
        /// Shows the current values of each row's player again, after the players were changed
        /// elsewhere (the lineup wizard).
        /// </summary>
        public void ReloadData()
        {
            foreach (DataGridViewRow row in Rows)
            {
                FillRow(row);
                ApplyVisibility(row);
            }
        }

        /// <summary>
        /// The players in the order the grid shows them, hidden rows included.
        /// </summary>
        public List<clsSinglePlayer> GetOrderedPlayers()
        {
            return Rows.Cast<DataGridViewRow>()
                .Select(r => r.Tag as clsSinglePlayer)
                .Where(p => p != null)
                .ToList();
        }

        /// <summary>
        /// Removes the changed-row marks.
        /// </summary>
        public void ResetBackgroundColor()
        {
            foreach (DataGridViewRow row in Rows)
                row.DefaultCellStyle.BackColor = Color.Empty;
        }

        /// <summary>
        /// Hides the rows of players without a jersey number for this game.
        /// </summary>
        public bool HideNonParticipatingPlayers
        {
            get { return hideNonParticipatingPlayers; }
            set
            {
                hideNonParticipatingPlayers = value;
                foreach (DataGridViewRow row in Rows)
                    ApplyVisibility(row);
            }
        }

        private void ApplyVisibility(DataGridViewRow row)
        {
            var player = row.Tag as clsSinglePlayer;
            bool visible = !hideNonParticipatingPlayers || player == null || player.IsParticipating;
            if (row.Visible == visible)
                return;

            // A row holding the current cell cannot be hidden.
            if (!visible && CurrentCell != null && CurrentCell.RowIndex == row.Index)
                CurrentCell = null;

            row.Visible = visible;
        }

        private void FillRow(DataGridViewRow row)
        {
            var player = row.Tag as clsSinglePlayer;
            if (player == null || Columns.Count == 0)
                return;

            isFilling = true;
            try
            {
                row.Cells[ColJersey].Value = player.playerJerseyNr ?? "";
                row.Cells[ColName].Value = ((player.lastName ?? "").ToUpper() + " " + (player.firstName ?? "")).Trim();
                row.Cells[ColCaptain].Value = player.captain ?? "";
                row.Cells[ColPosition].Value = player.positionAsString ?? "";
                row.Cells[ColLine].Value = player.LineupLine.ToString();
                row.Cells[ColShotsOnGoal].Value = player.shotsOnGoal.ToString();
                row.Cells[ColDateOfBirth].Value = player.dateOfBirth.HasValue ? player.dateOfBirth.Value.ToString("dd.MM.yyyy") : "";
                row.Cells[ColLicense].Value = player.gameLicenseID ?? "";
                row.Cells[ColAlternativeJersey].Value = player.playerAlternativeJerseyNr ?? "";
                row.Cells[ColStartingPlayer].Value = player.isStartingPlayer ? "S" : "";
                row.Cells[ColId].Value = player.playerid.HasValue ? player.playerid.Value.ToString() : "";
            }
            finally
            {
                isFilling = false;
            }
            // A new first row is current and in edit (EditOnEnter) before it is filled; Mono keeps
            // the editor's empty text otherwise and writes it back when the cell is left.
            if (IsCurrentCellInEditMode && CurrentCell.RowIndex == row.Index) RefreshEdit();
        }

        /// <summary>
        /// Sorts as the base does; where the base sorts the rows without raising SortCompare
        /// (Mono), the rows are then put in the order the SortCompare handlers give, with pairs
        /// that no handler decides kept in the base's order.
        /// </summary>
        public override void Sort(DataGridViewColumn dataGridViewColumn, ListSortDirection direction)
        {
            base.Sort(dataGridViewColumn, direction);
            // The order is found first: handlers read cells by the row indexes, which must not change meanwhile.
            var order = Rows.Cast<DataGridViewRow>().OrderBy(r => r, Comparer<DataGridViewRow>.Create((a, b) =>
            {
                var e = new DataGridViewSortCompareEventArgs(dataGridViewColumn, a.Cells[dataGridViewColumn.Index].Value, b.Cells[dataGridViewColumn.Index].Value, a.Index, b.Index);
                OnSortCompare(e);
                return !e.Handled ? 0 : direction == ListSortDirection.Ascending ? e.SortResult : -e.SortResult;
            })).ToList();
            if (order.SequenceEqual(Rows.Cast<DataGridViewRow>()))
                return; // .NET has sorted through SortCompare already
            // Mono's own in-place row sort: no rows are removed, current cell and sort state stay.
            typeof(DataGridViewRowCollection).GetMethod("Sort", BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { typeof(IComparer) }, null)
                ?.Invoke(Rows, new object[] { Comparer<DataGridViewRow>.Create((a, b) => order.IndexOf(a).CompareTo(order.IndexOf(b))) });
            Invalidate();
        }

        /// <summary>
        /// Writes a committed edit into the row's player. Text that is no number gives 0 for the
        /// line and the shots on goal; any text in the starting column marks a starting player.
        /// </summary>
        protected override void OnCellValueChanged(DataGridViewCellEventArgs e)
        {
            base.OnCellValueChanged(e);

            if (isFilling || e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            var row = Rows[e.RowIndex];
            var player = row.Tag as clsSinglePlayer;
            if (player == null)
                return;

            string text = (Convert.ToString(row.Cells[e.ColumnIndex].Value) ?? "").Trim();
            int number;
            switch (Columns[e.ColumnIndex].Name)
            {
                case ColJersey:
                    player.playerJerseyNr = text;
                    break;
                case ColCaptain:
                    player.captain = text;
                    break;
                case ColPosition:
                    player.positionAsString = text.ToUpper();
                    break;
                case ColLine:
                    player.LineupLine = int.TryParse(text, out number) ? number : 0;
                    break;
                case ColShotsOnGoal:
                    player.shotsOnGoal = int.TryParse(text, out number) ? number : 0;
                    break;
                case ColStartingPlayer:
                    player.isStartingPlayer = text.Length > 0;
                    break;
                default:
                    return;
            }

            row.DefaultCellStyle.BackColor = ChangedRowColor;
            RosterChanged?.Invoke(this, EventArgs.Empty);
        }
    }
}
