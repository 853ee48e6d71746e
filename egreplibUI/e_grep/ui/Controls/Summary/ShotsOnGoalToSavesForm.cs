/*
 * Splits each team's opposing shots on goal into saves per goalkeeper slot for one period.
 * InitializeForm loads the period, the "home:away" shots and the six slots, and picks each team's
 * remainder slot. Recalculate runs on every change to a shots or saves box: it recomputes the
 * remainder box and the shots-against labels, lists problems and disables OK while any exist. The
 * updating flag keeps the boxes' change events from re-entering the calculation while code writes
 * to them. After the dialog closes, the caller reads ValuesAreOk, SogString and GetSaves; in the
 * shootout period no saves are edited and all come back as 0.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using e_grep.model;

namespace e_grep.ui.Controls.Summary
{
    /// <summary>
    /// Dialog that takes a period's shots on goal ("home:away") and splits the shots each team's
    /// goalkeepers faced into saves per goalkeeper slot. A team's keepers face the other team's
    /// shots: saves + goals against + empty-net goals against = opponent's shots. The keeper who
    /// ended the period in goal gets the remainder; other keepers who played are typed in.
    /// </summary>
    public class ShotsOnGoalToSavesForm : Form
    {
        /// <summary>
        /// Keeper slots per team (primary, secondary, emergency); slot index = team*3 + position,
        /// matching the saves grid columns.
        /// </summary>
        private const int Slots = 3;
        /// <summary>
        /// Period number of the shootout. In it the saves boxes are disabled, no arithmetic runs,
        /// and GetSaves returns zeros.
        /// </summary>
        private const int ShootoutPeriod = 99;

        private readonly Label lblPeriod = new Label();
        private readonly Label lblMessage = new Label();
        private readonly Button btnOK = new Button();
        private readonly Button btnCancel = new Button();

        // index 0 home, 1 away
        private readonly Panel[] teamPanels = new Panel[2];
        private readonly Label[] lblTeams = new Label[2];
        private readonly Label[] lblSogs = new Label[2];
        private readonly NumericUpDown[] numSogs = new NumericUpDown[2];
        private readonly Label[] lblEmptyNets = new Label[2];
        private readonly Label[] lblHeaderSaves = new Label[2];
        private readonly Label[] lblHeaderGoalsAgainst = new Label[2];
        private readonly Label[] lblHeaderShotsAgainst = new Label[2];

        // index = saves grid column 0..5
        private readonly Label[] lblKeepers = new Label[2 * Slots];
        private readonly Label[] lblGoalsAgainst = new Label[2 * Slots];
        private readonly TextBox[] txtSaves = new TextBox[2 * Slots];
        private readonly Label[] lblShotsAgainst = new Label[2 * Slots];

        /// <summary>
        /// Replaced by InitializeForm with a list that is never null.
        /// </summary>
        private List<GoalkeeperInfo> gkStatus = new List<GoalkeeperInfo>();
        private readonly int[] emptyNetGoalsAgainst = new int[2];
        /// <summary>
        /// Per team, the slot whose saves box is read-only and gets the computed remainder; -1 when
        /// none of that team's keepers played.
        /// </summary>
        private readonly int[] remainderSlot = { -1, -1 };
        private int period;
        /// <summary>
        /// Set only when OK passes the check, so ValuesAreOk is false for a dialog that was
        /// cancelled.
        /// </summary>
        private bool confirmed;
        /// <summary>
        /// While true, Recalculate returns at once. It is held during InitializeForm and while
        /// Recalculate writes the remainder box, whose TextChanged would otherwise call Recalculate
        /// again.
        /// </summary>
        private bool updating;

        public ShotsOnGoalToSavesForm()
        {
            Text = "Shots on goal";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.Manual;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            KeyPreview = true;
            ClientSize = new Size(630, 300);
            Font = new Font("Tahoma", 8.25F);

            lblPeriod.SetBounds(10, 6, 610, 38);
            lblPeriod.Font = new Font("Tahoma", 10F, FontStyle.Bold);
            lblPeriod.TextAlign = ContentAlignment.MiddleCenter;
            Controls.Add(lblPeriod);

            for (int t = 0; t < 2; t++)
                BuildTeamPanel(t);

            lblMessage.SetBounds(10, 250, 420, 44);
            lblMessage.ForeColor = Color.Red;
            lblMessage.Name = "lblMessage";
            Controls.Add(lblMessage);

            btnOK.SetBounds(440, 258, 85, 30);
            btnOK.Text = "OK";
            btnOK.Name = "btnOK";
            btnOK.Click += BtnOK_Click;
            Controls.Add(btnOK);

            btnCancel.SetBounds(535, 258, 85, 30);
            btnCancel.Text = "Cancel";
            btnCancel.Name = "btnCancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            Controls.Add(btnCancel);

            AcceptButton = btnOK;
            CancelButton = btnCancel;
        }

        private void BuildTeamPanel(int t)
        {
            var panel = new Panel { Name = t == 0 ? "pHome" : "pAway", BorderStyle = BorderStyle.FixedSingle };
            // Home panel at x 10, away at x 320.
            panel.SetBounds(10 + t * 310, 50, 300, 195);
            teamPanels[t] = panel;

            lblTeams[t] = AddLabel(panel, t == 0 ? "HOME" : "AWAY", 8, 6, 150, 20);
            lblTeams[t].Font = new Font("Tahoma", 9F, FontStyle.Bold);

            lblSogs[t] = AddLabel(panel, "Shots on goal", 8, 34, 140, 20);
            numSogs[t] = new NumericUpDown { Name = t == 0 ? "numSogHome" : "numSogAway", Minimum = 0, Maximum = 999, TextAlign = HorizontalAlignment.Center };
            numSogs[t].SetBounds(160, 32, 60, 22);
            numSogs[t].ValueChanged += (s, e) => Recalculate();
            panel.Controls.Add(numSogs[t]);

            AddLabel(panel, "GK", 8, 64, 100, 18);
            lblHeaderGoalsAgainst[t] = AddLabel(panel, "GA", 110, 64, 38, 18);
            lblHeaderSaves[t] = AddLabel(panel, "Saves", 150, 64, 52, 18);
            lblHeaderShotsAgainst[t] = AddLabel(panel, "SA", 206, 64, 90, 18);

            for (int i = 0; i < Slots; i++)
            {
                // Slot numbering: home 0 to 2, away 3 to 5.
                int slot = t * Slots + i;
                int y = 86 + i * 28;
                lblKeepers[slot] = AddLabel(panel, "-", 8, y + 2, 100, 20);
                lblGoalsAgainst[slot] = AddLabel(panel, "0", 110, y + 2, 38, 20);
                txtSaves[slot] = new TextBox { Name = "txtSaves" + slot, TextAlign = HorizontalAlignment.Center };
                txtSaves[slot].SetBounds(150, y, 50, 22);
                // Typing in any saves box re-runs the calculation; the remainder box's own writes
                // are absorbed by the updating flag.
                txtSaves[slot].TextChanged += (s, e) => Recalculate();
                panel.Controls.Add(txtSaves[slot]);
                lblShotsAgainst[slot] = AddLabel(panel, "", 206, y + 2, 90, 20);
            }

            lblEmptyNets[t] = AddLabel(panel, "", 8, 170, 285, 18);
            Controls.Add(panel);
        }

        private static Label AddLabel(Control parent, string text, int x, int y, int w, int h)
        {
            var lbl = new Label { Text = text, AutoSize = false, BackColor = Color.Transparent };
            lbl.SetBounds(x, y, w, h);
            parent.Controls.Add(lbl);
            return lbl;
        }

        public void SetupMultiLanguage()
        {
            var lng = Language.Current;
            for (int t = 0; t < 2; t++)
            {
                lblSogs[t].Text = lng["87a"];
                lblHeaderSaves[t].Text = lng["78"];
                lblHeaderGoalsAgainst[t].Text = lng["99a"];
            }
        }

        /// <param name="sogValue">shots on goal by each team, "home:away"</param>
        /// <param name="gkStatus">six slots in saves grid column order</param>
        public void InitializeForm(string periodTitle, string sogTitle, string sogValue, TeamColor home, TeamColor away,
            List<GoalkeeperInfo> gkStatus, int emptyNetGoalsAgainstHome, int emptyNetGoalsAgainstAway, int period)
        {
            // Held true while the boxes are filled, so their change events do not compute from
            // half-set state; one Recalculate runs at the end.
            updating = true;
            this.gkStatus = gkStatus ?? new List<GoalkeeperInfo>();
            this.period = period;
            emptyNetGoalsAgainst[0] = emptyNetGoalsAgainstHome;
            emptyNetGoalsAgainst[1] = emptyNetGoalsAgainstAway;

            lblPeriod.Text = periodTitle;
            var sog = (sogValue ?? "").Split(':');
            var colors = new[] { home, away };
            for (int t = 0; t < 2; t++)
            {
                int value;
                // For example, "12:9" gives home 12 and away 9. A missing or unparsable part gives
                // 0, and values are clamped to 0..999 because NumericUpDown throws outside its
                // range.
                numSogs[t].Value = sog.Length > t && int.TryParse(sog[t].Trim(), out value) ? Math.Max(0, Math.Min(value, 999)) : 0;
                lblHeaderShotsAgainst[t].Text = sogTitle;
                lblEmptyNets[t].Text = emptyNetGoalsAgainst[t] > 0 ? string.Format("Empty net goals against: {0}", emptyNetGoalsAgainst[t]) : "";
                if (colors[t] != null && !colors[t].BackColor.IsEmpty)
                {
                    teamPanels[t].BackColor = colors[t].BackColor;
                    teamPanels[t].ForeColor = colors[t].ForeColor;
                }

                // The keeper who ended the period in goal takes the remainder, or the last who played.
                var played = Enumerable.Range(t * Slots, Slots).Where(Played).ToList();
                var last = played.Where(s => this.gkStatus[s].IsLastPlayingGoalkeeperInPeriod).ToList();
                // For example, if slots 0 and 1 played and neither is flagged, slot 1 takes the
                // remainder; if slot 0 is flagged, slot 0 does.
                remainderSlot[t] = last.Count > 0 ? last[0] : played.Count > 0 ? played[played.Count - 1] : -1;
            }

            for (int slot = 0; slot < 2 * Slots; slot++)
            {
                var info = Slot(slot);
                // In the shootout the keepers are still named, but the goals against and saves
                // stay blank and disabled.
                bool played = Played(slot) && period != ShootoutPeriod;
                lblKeepers[slot].Text = Played(slot) ? string.Format("#{0} {1}", info.Goalkeeper.playerJerseyNr, info.Goalkeeper.lastName) : "-";
                lblGoalsAgainst[slot].Text = played ? info.GoalsAgainst.ToString() : "";
                int saves;
                // A played slot whose saves do not parse starts at 0; a slot nobody played stays
                // blank.
                txtSaves[slot].Text = played && int.TryParse(info.SavesValue, out saves) ? saves.ToString() : (played ? "0" : "");
                txtSaves[slot].Enabled = played;
                // slot / Slots gives the team, so only each team's remainder box is read-only.
                txtSaves[slot].ReadOnly = slot == remainderSlot[slot / Slots];
            }
            updating = false;
            Recalculate();
        }

        private GoalkeeperInfo Slot(int slot)
        {
            // A list shorter than six treats the missing slots as not played.
            return slot < gkStatus.Count ? gkStatus[slot] : null;
        }

        private bool Played(int slot)
        {
            var info = Slot(slot);
            return info != null && info.Goalkeeper != null;
        }

        private static int ParseSaves(TextBox box)
        {
            int value;
            // -1 marks a non-number. A typed negative value also falls below 0, so both are
            // reported.
            return int.TryParse(box.Text.Trim(), out value) ? value : -1;
        }

        /// <summary>
        /// Writes the remainder into the last keeper's box and returns what is wrong, if anything.
        /// </summary>
        private List<string> Recalculate()
        {
            var problems = new List<string>();
            if (updating)
                return problems;

            updating = true;
            for (int t = 0; t < 2 && period != ShootoutPeriod; t++)
            {
                // A team's keepers face the other team's shots, so home keepers use the away
                // shots.
                int shotsAgainst = (int)numSogs[1 - t].Value;
                // Example: away has 20 shots and home conceded 1 empty-net goal. Slot 0 has 2
                // goals against and 7 saves, and remainder slot 1 has 1 goal against, so rest =
                // 20-1-2-7-1 = 9 saves for slot 1.
                int rest = shotsAgainst - emptyNetGoalsAgainst[t];
                for (int slot = t * Slots; slot < (t + 1) * Slots; slot++)
                {
                    if (!Played(slot)) continue;
                    rest -= Slot(slot).GoalsAgainst;
                    // The remainder slot's goals against are still subtracted, but its saves box
                    // is the output.
                    if (slot == remainderSlot[t]) continue;
                    int saves = ParseSaves(txtSaves[slot]);
                    if (saves < 0) problems.Add(string.Format("{0}: saves must be a number of 0 or more.", lblKeepers[slot].Text));
                    else rest -= saves;
                }

                // With no keeper played, the rest is written nowhere but is still checked below.
                if (remainderSlot[t] >= 0)
                    txtSaves[remainderSlot[t]].Text = rest.ToString();
                // A negative rest is written into the remainder box too, and the problem disables
                // OK.
                if (rest < 0)
                    problems.Add(string.Format("{0}: {1} shots on goal are fewer than the goals and saves against {2}.",
                        lblTeams[1 - t].Text, shotsAgainst, lblTeams[t].Text));

                for (int slot = t * Slots; slot < (t + 1) * Slots; slot++)
                {
                    int saves = ParseSaves(txtSaves[slot]);
                    // Shots against per slot = saves + goals against; blank for slots not played
                    // or saves that are not numbers.
                    lblShotsAgainst[slot].Text = Played(slot) && saves >= 0 ? (saves + Slot(slot).GoalsAgainst).ToString() : "";
                }
            }
            updating = false;

            // One problem per line; an empty list clears the message.
            lblMessage.Text = string.Join(Environment.NewLine, problems);
            btnOK.Enabled = problems.Count == 0;
            return problems;
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            // Re-runs the check so OK never closes with totals that do not add up.
            if (Recalculate().Count > 0)
                return;
            confirmed = true;
            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// True only after the dialog was closed with OK and shots and saves add up.
        /// </summary>
        public bool ValuesAreOk()
        {
            // Re-runs Recalculate, which also rewrites the remainder box and the message.
            return confirmed && Recalculate().Count == 0;
        }

        /// <summary>
        /// The shots on goal as "home:away".
        /// </summary>
        public string SogString()
        {
            // For example, "12:9".
            return string.Format("{0}:{1}", numSogs[0].Value, numSogs[1].Value);
        }

        /// <summary>
        /// Six saves values in saves grid column order; slots nobody played give 0.
        /// </summary>
        public List<int> GetSaves()
        {
            // The -1 from ParseSaves and typed negatives become 0 through Math.Max.
            return Enumerable.Range(0, 2 * Slots)
                .Select(slot => Played(slot) && period != ShootoutPeriod ? Math.Max(0, ParseSaves(txtSaves[slot])) : 0)
                .ToList();
        }
    }
}
