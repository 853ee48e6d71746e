using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using e_grep.model;

namespace e_grep.ui.Controls.Summary
{
    /// <summary>
    /// Saves grid of the game summary: six columns (home primary, secondary, emergency, then the
    /// same for away), one row per period plus TOTAL. Each period row shows which slots played.
    /// </summary>
    public class GoalkeeperSavesDatagridView : DataGridView
    {
        private static readonly Color PlayedColor = Color.White;
        private static readonly Color NotPlayedColor = Color.Gainsboro;
        private Font boldFont;

        /// <summary>
        /// The goalkeeper slots last painted per grid row, six per row in column order.
        /// </summary>
        public Dictionary<int, List<GoalkeeperInfo>> AssignedGoalkeepers { get; set; }

        /// <summary>
        /// Restyles the period row: slots with a goalkeeper get a white cell and the keeper as
        /// tooltip, the keeper who ended the period in goal in bold; empty slots are greyed.
        /// </summary>
        public void RepaintGkSavesForPeriodRow(List<GoalkeeperInfo> gkStatus, int row)
        {
            if (gkStatus == null || row < 0 || row >= RowCount)
                return;

            if (AssignedGoalkeepers == null)
                AssignedGoalkeepers = new Dictionary<int, List<GoalkeeperInfo>>();
            AssignedGoalkeepers[row] = gkStatus;
            if (boldFont == null)
                boldFont = new Font(Font, FontStyle.Bold);

            for (int col = 0; col < ColumnCount && col < gkStatus.Count; col++)
            {
                var info = gkStatus[col];
                var cell = this[col, row];
                var played = info != null && info.Goalkeeper != null;

                cell.Style.BackColor = played ? PlayedColor : NotPlayedColor;
                cell.Style.Font = played && info.IsLastPlayingGoalkeeperInPeriod ? boldFont : null;
                cell.ToolTipText = played
                    ? string.Format("#{0} {1} {2} ({3})", info.Goalkeeper.playerJerseyNr, info.Goalkeeper.lastName, info.Goalkeeper.firstName, info.Hierarchy)
                    : "";
            }
        }
    }
}
