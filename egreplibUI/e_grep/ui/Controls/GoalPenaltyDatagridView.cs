using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;

namespace e_grep
{
    /// <summary>
    /// Goals and penalties of one team, as on the paper game sheet: each row holds a goal on the
    /// left and a penalty on the right, independent of each other.
    /// Columns 0-6 goal number, time, scorer, assists, strength, goal type; 7-18 the players on ice
    /// (P1-P6 of the scoring team, N1-N6 of the other); 19 empty net, 20 remark; 21-28 the penalty
    /// P01 time, P02 jersey, P03 minutes, P04 offence, P05 start, P06 end, P07 served by, P08
    /// reason. Times are kept as MMSS digits. One empty row is always kept at the end to type in.
    /// </summary>
    public class GoalPenaltyDatagridView : DataGridView
    {
        public const int ColGoalNumber = 0;
        public const int ColGoalTime = 1;
        public const int ColScorer = 2;
        public const int ColAssist1 = 3;
        public const int ColAssist2 = 4;
        public const int ColStrength = 5;
        public const int ColGoalType = 6;
        public const int ColFirstOnIce = 7;
        public const int ColLastOnIce = 18;
        public const int ColEmptyNet = 19;
        public const int ColRemark = 20;
        public const int ColPenaltyTime = 21;
        public const int ColPenaltyJersey = 22;
        public const int ColPenaltyMinutes = 23;
        public const int ColOffence = 24;
        public const int ColPenaltyStart = 25;
        public const int ColPenaltyEnd = 26;
        public const int ColServedBy = 27;
        public const int ColReason = 28;

        private static readonly int[] TimeColumns = { ColGoalTime, ColPenaltyTime, ColPenaltyStart, ColPenaltyEnd };

        private bool showShortPenalties = true;
        private bool showPlusMinus = true;
        private bool isUpdating;
        private List<InfoData> penaltyCodes = new List<InfoData>();
        private List<InfoData> goalCodes = new List<InfoData>();
        private List<InfoData> strengthCodes = new List<InfoData>();

        public GoalPenaltyDatagridView()
        {
            EditingControlShowing += HandleEditingControlShowing;
        }

        /// <summary>
        /// Replaces any columns (the designer's included) by the goal and penalty columns, named
        /// G01-G21 and P01-P08. The settings' goal/penalty table entries of the same names set
        /// headers, visibility and read-only state; the code lists come from the session.
        /// </summary>
        public void InitGrid(Session session)
        {
            isUpdating = true;
            try
            {
                Rows.Clear();
                Columns.Clear();
                AllowUserToAddRows = false;

                penaltyCodes = session?.IIHFNames?.Penalties ?? new List<InfoData>();
                goalCodes = session?.IIHFNames?.Goals ?? new List<InfoData>();
                strengthCodes = session?.IIHFNames?.GameStrengths ?? new List<InfoData>();

                string[] headers =
                {
                    "#", "Time", "G", "A1", "A2", "GS", "Type",
                    "P1", "P2", "P3", "P4", "P5", "P6", "N1", "N2", "N3", "N4", "N5", "N6",
                    "EN", "Remark",
                    "Time", "No", "Min", "Offence", "Start", "End", "Served", "Reason"
                };

                var settings = session?.Settings?.GoalPenaltyColumns ?? new List<EgrepTableColumnSetting>();
                for (int i = 0; i < headers.Length; i++)
                {
                    var column = new DataGridViewTextBoxColumn
                    {
                        Name = i < ColPenaltyTime ? "G" + (i + 1).ToString("00") : "P" + (i - ColPenaltyTime + 1).ToString("00"),
                        HeaderText = headers[i],
                        SortMode = DataGridViewColumnSortMode.NotSortable,
                        ReadOnly = i == ColGoalNumber
                    };

                    var setting = settings.FirstOrDefault(s => s.Name == column.Name);
                    if (setting != null)
                    {
                        column.Visible = setting.Visible;
                        column.ReadOnly = column.ReadOnly || setting.Readonly;
                        column.HeaderText = GetHeaderText(setting.Code, column.HeaderText);
                    }

                    Columns.Add(column);
                }

                ApplyPlusMinusVisibility();
            }
            finally
            {
                isUpdating = false;
            }

            EnsureFreeRow();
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
        /// True shows the offence as its code ("ROUGH"); false as code and text
        /// ("ROUGH   Roughing"). The cell always holds the code.
        /// </summary>
        public bool ShowShortPenalties
        {
            get { return showShortPenalties; }
            set
            {
                showShortPenalties = value;
                if (Columns.Count > ColOffence)
                    InvalidateColumn(ColOffence);
            }
        }

        /// <summary>
        /// Shows or hides the players-on-ice columns 7-18.
        /// </summary>
        public bool ShowPlusMinus
        {
            get { return showPlusMinus; }
            set
            {
                showPlusMinus = value;
                ApplyPlusMinusVisibility();
            }
        }

        private void ApplyPlusMinusVisibility()
        {
            for (int i = ColFirstOnIce; i <= ColLastOnIce && i < Columns.Count; i++)
                Columns[i].Visible = showPlusMinus;
        }

        /// <summary>
        /// One goal per row with a goal time, in row order, for the given team.
        /// </summary>
        public List<clsGoal> GetGoals(bool isHome)
        {
            var goals = new List<clsGoal>();
            foreach (DataGridViewRow row in Rows)
            {
                string time = GetText(row, ColGoalTime);
                if (time == "")
                    continue;

                string type = GetText(row, ColGoalType).ToUpper();
                goals.Add(new clsGoal
                {
                    gametime = GameTime.MMSSToSec(time),
                    scoredByHomeTeam = isHome,
                    gameStrength = ParseStrength(GetText(row, ColStrength)),
                    isEmptyNet = GetText(row, ColEmptyNet) != "" || type == "EN",
                    scorer = GetText(row, ColScorer),
                    assist1 = GetText(row, ColAssist1),
                    assist2 = GetText(row, ColAssist2),
                    goalType = type,
                    plusPlayers = JoinCells(row, ColFirstOnIce),
                    minusPlayers = JoinCells(row, ColFirstOnIce + 6),
                    remark = GetText(row, ColRemark)
                });
            }

            return goals;
        }

        /// <summary>
        /// One penalty per row with a penalty time, a jersey or an offence, in row order, for the
        /// given team. Minutes are read as a number ("1.5" is 90 s); "2+2" adds up. An empty start is
        /// the penalty time, an empty end the start plus the length.
        /// </summary>
        public List<clsPenalty> GetPenalties(bool isHome)
        {
            var penalties = new List<clsPenalty>();
            foreach (DataGridViewRow row in Rows)
            {
                if (GetText(row, ColPenaltyTime) == "" && GetText(row, ColPenaltyJersey) == "" && GetText(row, ColOffence) == "")
                    continue;

                int time = GameTime.MMSSToSec(GetText(row, ColPenaltyTime));
                int length = ParseMinutesToSeconds(GetText(row, ColPenaltyMinutes));
                string start = GetText(row, ColPenaltyStart), end = GetText(row, ColPenaltyEnd);
                int startTime = start == "" ? time : GameTime.MMSSToSec(start);
                penalties.Add(new clsPenalty
                {
                    gametime = time,
                    isHomeTeam = isHome,
                    penaltyLengthSeconds = length,
                    playerJerseyNr = GetText(row, ColPenaltyJersey),
                    offence = GetText(row, ColOffence).ToUpper(),
                    startTime = startTime,
                    endTime = end == "" ? startTime + length : GameTime.MMSSToSec(end),
                    servedBy = GetText(row, ColServedBy),
                    reason = GetText(row, ColReason)
                });
            }

            return penalties;
        }

        /// <summary>
        /// Writes the goals into the goal columns from the top row on, in time order, after
        /// clearing those columns; the penalty columns stay as they are.
        /// </summary>
        public void SetGoals(IEnumerable<clsGoal> goals)
        {
            isUpdating = true;
            try
            {
                ClearColumns(ColGoalNumber, ColRemark);
                int index = 0;
                foreach (var goal in goals.OrderBy(g => g.gametime))
                {
                    var row = GetOrAddRow(index);
                    row.Cells[ColGoalNumber].Value = (index + 1).ToString();
                    row.Cells[ColGoalTime].Value = GameTime.SecToMMSS(goal.gametime);
                    row.Cells[ColStrength].Value = FormatStrength(goal.gameStrength);
                    row.Cells[ColEmptyNet].Value = goal.isEmptyNet && goal.goalType != "EN" ? "X" : "";
                    row.Cells[ColScorer].Value = goal.scorer ?? "";
                    row.Cells[ColAssist1].Value = goal.assist1 ?? "";
                    row.Cells[ColAssist2].Value = goal.assist2 ?? "";
                    row.Cells[ColGoalType].Value = goal.goalType ?? "";
                    SplitToCells(row, ColFirstOnIce, goal.plusPlayers);
                    SplitToCells(row, ColFirstOnIce + 6, goal.minusPlayers);
                    row.Cells[ColRemark].Value = goal.remark ?? "";
                    index++;
                }
            }
            finally
            {
                isUpdating = false;
            }

            if (IsCurrentCellInEditMode) RefreshEdit(); // Mono keeps the editor's old text otherwise and writes it back on leaving
            EnsureFreeRow();
        }

        /// <summary>
        /// Writes the penalties into the penalty columns from the top row on, in time order, after
        /// clearing those columns; the goal columns stay as they are.
        /// </summary>
        public void SetPenalties(IEnumerable<clsPenalty> penalties)
        {
            isUpdating = true;
            try
            {
                ClearColumns(ColPenaltyTime, ColReason);
                int index = 0;
                foreach (var penalty in penalties.OrderBy(p => p.gametime))
                {
                    var row = GetOrAddRow(index);
                    row.Cells[ColPenaltyTime].Value = GameTime.SecToMMSS(penalty.gametime);
                    row.Cells[ColPenaltyMinutes].Value = FormatMinutes(penalty.penaltyLengthSeconds);
                    row.Cells[ColPenaltyJersey].Value = penalty.playerJerseyNr ?? "";
                    row.Cells[ColOffence].Value = penalty.offence ?? "";
                    // A penalty read without start and end starts at its time and ends its length later.
                    bool noTimes = penalty.startTime == 0 && penalty.endTime == 0;
                    row.Cells[ColPenaltyStart].Value = GameTime.SecToMMSS(noTimes ? penalty.gametime : penalty.startTime);
                    row.Cells[ColPenaltyEnd].Value = GameTime.SecToMMSS(noTimes ? penalty.gametime + penalty.penaltyLengthSeconds : penalty.endTime);
                    row.Cells[ColServedBy].Value = penalty.servedBy ?? "";
                    row.Cells[ColReason].Value = penalty.reason ?? "";
                    index++;
                }
            }
            finally
            {
                isUpdating = false;
            }

            if (IsCurrentCellInEditMode) RefreshEdit(); // Mono keeps the editor's old text otherwise and writes it back on leaving
            EnsureFreeRow();
        }

        private void ClearColumns(int first, int last)
        {
            foreach (DataGridViewRow row in Rows)
            {
                for (int i = first; i <= last && i < Columns.Count; i++)
                    row.Cells[i].Value = "";
            }
        }

        private DataGridViewRow GetOrAddRow(int index)
        {
            while (Rows.Count <= index)
                Rows.Add();
            return Rows[index];
        }

        /// <summary>The six on-ice cells from first on, non-blank ones joined by spaces.</summary>
        private static string JoinCells(DataGridViewRow row, int first)
        {
            return string.Join(" ", Enumerable.Range(first, 6).Select(c => GetText(row, c)).Where(t => t != ""));
        }

        private static void SplitToCells(DataGridViewRow row, int first, string jerseys)
        {
            var parts = (jerseys ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            for (int i = 0; i < 6; i++)
                row.Cells[first + i].Value = i < parts.Length ? parts[i] : "";
        }

        private static string GetText(DataGridViewRow row, int column)
        {
            if (column >= row.Cells.Count)
                return "";
            return (Convert.ToString(row.Cells[column].Value) ?? "").Trim();
        }

        private static int ParseStrength(string text)
        {
            foreach (var entry in IcehockeyHelper.GetGameStrengthAsStringDict)
            {
                if (string.Equals(entry.Value, text, StringComparison.OrdinalIgnoreCase))
                    return entry.Key;
            }

            return 0;
        }

        private static string FormatStrength(int strength)
        {
            string text;
            return IcehockeyHelper.GetGameStrengthAsStringDict.TryGetValue(strength, out text) ? text : "";
        }

        private static int ParseMinutesToSeconds(string text)
        {
            double total = 0;
            foreach (string part in text.Split('+'))
            {
                string number = part.Trim().Replace(',', '.');
                double minutes;
                if (double.TryParse(number, NumberStyles.Float, CultureInfo.InvariantCulture, out minutes))
                    total += minutes;
            }

            return (int)Math.Round(total * 60);
        }

        private static string FormatMinutes(int seconds)
        {
            return (seconds / 60.0).ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Typed times become MMSS digits ("12:34" gives "1234"), goals are numbered in row order,
        /// and a free row is added once the last row gets data.
        /// </summary>
        protected override void OnCellValueChanged(DataGridViewCellEventArgs e)
        {
            base.OnCellValueChanged(e);

            if (isUpdating || e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            isUpdating = true;
            try
            {
                var cell = Rows[e.RowIndex].Cells[e.ColumnIndex];
                if (TimeColumns.Contains(e.ColumnIndex))
                {
                    string text = Convert.ToString(cell.Value) ?? "";
                    string digits = new string(text.Where(char.IsDigit).ToArray());
                    if (digits != text)
                        cell.Value = digits;
                }
                else if (e.ColumnIndex == ColOffence || e.ColumnIndex == ColStrength || e.ColumnIndex == ColGoalType)
                {
                    string text = (Convert.ToString(cell.Value) ?? "").Trim().ToUpper();
                    if (text != Convert.ToString(cell.Value))
                        cell.Value = text;
                }

                if (e.ColumnIndex == ColGoalTime)
                    NumberGoals();
            }
            finally
            {
                isUpdating = false;
            }

            EnsureFreeRow();
        }

        private void NumberGoals()
        {
            int number = 0;
            foreach (DataGridViewRow row in Rows)
            {
                if (GetText(row, ColGoalTime) == "")
                {
                    row.Cells[ColGoalNumber].Value = "";
                    continue;
                }

                number++;
                row.Cells[ColGoalNumber].Value = number.ToString();
            }
        }

        protected override void OnRowsRemoved(DataGridViewRowsRemovedEventArgs e)
        {
            base.OnRowsRemoved(e);
            EnsureFreeRow();
        }

        private void EnsureFreeRow()
        {
            if (isUpdating || Columns.Count == 0)
                return;

            bool lastRowUsed = Rows.Count == 0 || Rows[Rows.Count - 1].Cells.Cast<DataGridViewCell>()
                .Any(c => !string.IsNullOrWhiteSpace(Convert.ToString(c.Value)));
            if (!lastRowUsed)
                return;

            isUpdating = true;
            try
            {
                Rows.Add();
            }
            finally
            {
                isUpdating = false;
            }
        }

        /// <summary>
        /// With long penalty names the offence code is shown followed by its text.
        /// </summary>
        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            base.OnCellFormatting(e);

            if (showShortPenalties || e.ColumnIndex != ColOffence || e.RowIndex < 0)
                return;

            string code = Convert.ToString(e.Value) ?? "";
            var entry = penaltyCodes.FirstOrDefault(p => p.iihf == code);
            if (entry != null)
            {
                e.Value = entry.iihf_local;
                e.FormattingApplied = true;
            }
        }

        /// <summary>
        /// Text typed in the offence column is reduced to its code, the first word.
        /// </summary>
        protected override void OnCellParsing(DataGridViewCellParsingEventArgs e)
        {
            base.OnCellParsing(e);

            if (e.ColumnIndex != ColOffence)
                return;

            string text = (Convert.ToString(e.Value) ?? "").Trim();
            int space = text.IndexOf(' ');
            e.Value = space > 0 ? text.Substring(0, space) : text;
            e.ParsingApplied = true;
        }

        /// <summary>
        /// The code columns suggest the codes of their lists while typing.
        /// </summary>
        private void HandleEditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            var textBox = e.Control as TextBox;
            if (textBox == null)
                return;

            List<InfoData> codes = null;
            if (CurrentCell.ColumnIndex == ColOffence) codes = penaltyCodes;
            else if (CurrentCell.ColumnIndex == ColGoalType) codes = goalCodes;
            else if (CurrentCell.ColumnIndex == ColStrength) codes = strengthCodes;

            if (codes == null)
            {
                textBox.AutoCompleteMode = AutoCompleteMode.None;
                return;
            }

            var source = new AutoCompleteStringCollection();
            source.AddRange(codes.Select(c => c.iihf).Where(c => !string.IsNullOrEmpty(c)).ToArray());
            textBox.AutoCompleteCustomSource = source;
            textBox.AutoCompleteSource = AutoCompleteSource.CustomSource;
            textBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
        }
    }
}
