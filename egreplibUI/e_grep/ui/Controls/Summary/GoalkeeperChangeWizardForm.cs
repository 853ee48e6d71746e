/*
 * Collects a goalkeeper change at a game time for both teams and returns it through public
 * properties that the caller reads after the dialog closes. On load, and each time the time box
 * loses focus, it raises FetchGoalkeeperDataPackage with the parsed time. It then rebuilds both
 * teams' choices from the returned package, which every later lookup reads. Each team's combo box
 * selection decides whether the leaving keeper's saves box is enabled and what value it is
 * prefilled with. The leaving keeper's slot (saves grid column 0 to 5) comes from matching his
 * jersey against the package's first and second keeper numbers, and that slot selects his saves
 * and goals against. OK closes the dialog only when at least one team really changes its keeper.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;
using e_grep.model;
using e_grep.Timing;

namespace e_grep.ui.Controls.Summary
{
    /// <summary>
    /// Dialog for a goalkeeper change: the game time, the new goalkeeper of either team ("-" for
    /// an empty net) and the saves of the goalkeeper who leaves, for the change's period. The data
    /// comes from the host through FetchGoalkeeperDataPackage, raised on load and whenever the
    /// time is edited.
    /// </summary>
    public class GoalkeeperChangeWizardForm : Form
    {
        /// <summary>
        /// Raised synchronously from FetchData. With no handler, or a handler that leaves
        /// DataPackage null, both teams show an empty net and offer only "(no change)".
        /// </summary>
        public event EventHandler<FetchGoalkeeperDataPackageEventArgs> FetchGoalkeeperDataPackage;

        /// <summary>
        /// Item of a goalkeeper combo box. Jersey is the value the dialog reports ("" for no
        /// change, "-" for an empty net), and Text is what the list shows through ToString.
        /// </summary>
        private class Choice
        {
            public string Jersey;
            public string Text;
            public override string ToString() { return Text; }
        }

        private readonly Label lblTitle = new Label();
        private readonly TextBox txtGametime = new TextBox();
        private readonly Label lblMessage = new Label();
        private readonly Button btnOK = new Button();
        private readonly Button btnCancel = new Button();

        // index 0 home, 1 away
        private readonly Panel[] teamPanels = new Panel[2];
        private readonly Label[] lblOnIce = new Label[2];
        private readonly ComboBox[] cboNewGoalkeeper = new ComboBox[2];
        private readonly Label[] lblOutgoingSaves = new Label[2];
        private readonly NumericUpDown[] numOutgoingSaves = new NumericUpDown[2];

        /// <summary>
        /// Last answer from the host. It is null before the first fetch or when the host gave none,
        /// and every helper below then treats the team as having no players and an empty net.
        /// </summary>
        private GoalkeeperChangeDataPackage package;

        public GoalkeeperChangeWizardForm()
        {
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.Manual;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            ClientSize = new Size(520, 270);
            Font = new Font("Tahoma", 8.25F);

            lblTitle.SetBounds(10, 6, 500, 24);
            lblTitle.Font = new Font("Tahoma", 10F, FontStyle.Bold);
            lblTitle.TextAlign = ContentAlignment.MiddleCenter;
            Controls.Add(lblTitle);

            var lblTime = new Label { Text = "Game time (MMSS)" };
            lblTime.SetBounds(10, 40, 120, 20);
            Controls.Add(lblTime);
            txtGametime.Name = "txtGametime";
            txtGametime.SetBounds(135, 37, 70, 22);
            // Refetches on Leave rather than on every keystroke, so the host is asked once per
            // edited time and the keeper in goal and the choices follow the new time.
            txtGametime.Leave += (s, e) => FetchData();
            Controls.Add(txtGametime);

            for (int t = 0; t < 2; t++)
                BuildTeamPanel(t);

            lblMessage.SetBounds(10, 222, 300, 40);
            lblMessage.ForeColor = Color.Red;
            Controls.Add(lblMessage);

            btnOK.SetBounds(330, 228, 85, 30);
            btnOK.Text = "OK";
            btnOK.Name = "btnOK";
            btnOK.Click += BtnOK_Click;
            Controls.Add(btnOK);

            btnCancel.SetBounds(425, 228, 85, 30);
            btnCancel.Text = "Cancel";
            btnCancel.Name = "btnCancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            Controls.Add(btnCancel);

            AcceptButton = btnOK;
            CancelButton = btnCancel;
        }

        private void BuildTeamPanel(int t)
        {
            var panel = new Panel { BorderStyle = BorderStyle.FixedSingle };
            // Home panel starts at x 10 and away at x 265, each 245 wide.
            panel.SetBounds(10 + t * 255, 70, 245, 145);
            teamPanels[t] = panel;

            var lblTeam = new Label { Text = t == 0 ? "HOME" : "AWAY", Font = new Font("Tahoma", 9F, FontStyle.Bold), BackColor = Color.Transparent };
            lblTeam.SetBounds(6, 4, 230, 20);
            panel.Controls.Add(lblTeam);

            lblOnIce[t] = new Label { BackColor = Color.Transparent };
            lblOnIce[t].SetBounds(6, 26, 230, 20);
            panel.Controls.Add(lblOnIce[t]);

            cboNewGoalkeeper[t] = new ComboBox { Name = t == 0 ? "cboNewGoalkeeperHome" : "cboNewGoalkeeperAway", DropDownStyle = ComboBoxStyle.DropDownList };
            cboNewGoalkeeper[t].SetBounds(6, 50, 230, 22);
            // t is this method's parameter, so each team's handler keeps its own team index.
            cboNewGoalkeeper[t].SelectedIndexChanged += (s, e) => UpdateOutgoing(t);
            panel.Controls.Add(cboNewGoalkeeper[t]);

            lblOutgoingSaves[t] = new Label { BackColor = Color.Transparent };
            lblOutgoingSaves[t].SetBounds(6, 84, 160, 36);
            panel.Controls.Add(lblOutgoingSaves[t]);

            numOutgoingSaves[t] = new NumericUpDown { Name = t == 0 ? "numOutgoingSavesHome" : "numOutgoingSavesAway", Minimum = 0, Maximum = 999 };
            numOutgoingSaves[t].SetBounds(170, 88, 60, 22);
            panel.Controls.Add(numOutgoingSaves[t]);

            Controls.Add(panel);
        }

        /// <summary>
        /// Call before the form is shown, because OnLoad parses txtGametime for the first fetch.
        /// </summary>
        public void SetValues(string title, string gametimeMMSS)
        {
            Text = title;
            lblTitle.Text = title;
            txtGametime.Text = gametimeMMSS;
        }

        /// <summary>
        /// Passes the text through GameTime.FromMMSS, so the caller gets the parsed time in MMSS
        /// form rather than the raw text.
        /// </summary>
        public string GametimeMMSS { get { return GameTime.FromMMSS(txtGametime.Text).MMSS; } }

        /// <summary>
        /// The new home goalkeeper's jersey, "-" for an empty net, "" when unchanged.
        /// </summary>
        public string GoalkeeperHome { get { return SelectedJersey(0); } }
        public string GoalkeeperAway { get { return SelectedJersey(1); } }

        /// <summary>
        /// The goalkeeper who leaves, with his slot and his saves in the period; null when the
        /// team's goalkeeper does not change or its net was empty.
        /// </summary>
        public GoalkeeperInfo LastGoalkeeperHome { get { return OutgoingGoalkeeper(0); } }
        /// <summary>
        /// Built anew on each read from the current selection and saves box; home reads slots 0 to
        /// 2, away slots 3 to 5.
        /// </summary>
        public GoalkeeperInfo LastGoalkeeperAway { get { return OutgoingGoalkeeper(1); } }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // The first fetch runs after base.OnLoad, when the time given to SetValues is already
            // in the box.
            FetchData();
        }

        private void FetchData()
        {
            var args = new FetchGoalkeeperDataPackageEventArgs { Gametime = GameTime.FromMMSS(txtGametime.Text) };
            FetchGoalkeeperDataPackage?.Invoke(this, args);
            package = args.DataPackage;

            for (int t = 0; t < 2; t++)
            {
                // Colours are applied only when the package gives a non-empty back colour;
                // otherwise the panel keeps the colours it already had.
                var color = package == null ? null : (t == 0 ? package.HomeColor : package.AwayColor);
                if (color != null && !color.BackColor.IsEmpty)
                {
                    teamPanels[t].BackColor = color.BackColor;
                    teamPanels[t].ForeColor = color.ForeColor;
                }

                var onIce = OnIce(t);
                lblOnIce[t].Text = "In goal: " + (onIce == "-" ? "- (empty net)" : "#" + onIce);

                // Read before the list is cleared, so the user's choice survives a refetch as long
                // as the same jersey is still offered.
                var previous = SelectedJersey(t);
                var choices = new List<Choice> { new Choice { Jersey = "", Text = "(no change)" } };
                // Skips jersey numbers of 0 or less and the keeper already in goal. Goalkeepers
                // come first in lineup line order, then everyone else (sort key 99) by jersey
                // number.
                foreach (var player in Players(t).Where(p => p.JerseyNumberInt > 0 && p.playerJerseyNr != onIce)
                    .OrderBy(p => p.positionAsString == "G" ? p.LineupLine : 99).ThenBy(p => p.JerseyNumberInt))
                {
                    // A goalkeeper shows as "#30 Name" and a skater gets his position in brackets,
                    // such as "#17 Name (D)". Trim removes the trailing space left when the
                    // position text is empty.
                    choices.Add(new Choice { Jersey = player.playerJerseyNr, Text = string.Format("#{0} {1} {2}", player.playerJerseyNr, player.lastName, player.positionAsString == "G" ? "" : "(" + player.positionAsString + ")").Trim() });
                }
                // Pulling the keeper is offered only when someone is in goal, so an empty net is
                // never offered as a change to an empty net.
                if (onIce != "-")
                    choices.Add(new Choice { Jersey = "-", Text = "- (empty net)" });

                cboNewGoalkeeper[t].Items.Clear();
                cboNewGoalkeeper[t].Items.AddRange(choices.ToArray());
                var keep = choices.FindIndex(c => c.Jersey == previous);
                // Index 0 is "(no change)", so a previous choice that is no longer listed resets
                // the team to no change.
                cboNewGoalkeeper[t].SelectedIndex = keep >= 0 ? keep : 0;
                // Refreshes the leaving keeper's saves box, because the keeper in goal may differ
                // at the new time.
                UpdateOutgoing(t);
            }
        }

        private List<clsSinglePlayer> Players(int t)
        {
            var players = package == null ? null : (t == 0 ? package.PlayersHome : package.PlayersAway);
            // A missing list becomes an empty one, so callers need no null checks.
            return players ?? new List<clsSinglePlayer>();
        }

        private string OnIce(int t)
        {
            var onIce = package == null ? null : (t == 0 ? package.GoalkeeperOnIceHome : package.GoalkeeperOnIceAway);
            // A missing number counts as an empty net "-". The number is trimmed so it compares
            // with roster jerseys.
            return string.IsNullOrEmpty(onIce) ? "-" : onIce.Trim();
        }

        private string SelectedJersey(int t)
        {
            var choice = cboNewGoalkeeper[t].SelectedItem as Choice;
            return choice == null ? "" : choice.Jersey;
        }

        private bool IsChanging(int t)
        {
            var selected = SelectedJersey(t);
            // Picking the keeper already in goal is no change. Picking "-" while the net is
            // already empty is no change either.
            return selected != "" && selected != OnIce(t);
        }

        private GoalKeeperHierarchy HierarchyOf(int t, string jersey)
        {
            // The jersey is matched against the package's first and second keeper numbers; any
            // other jersey, even a skater's, counts as emergency.
            if (package != null && jersey == (t == 0 ? package.GkHome1 : package.GkAway1)) return GoalKeeperHierarchy.PRIMARY;
            if (package != null && jersey == (t == 0 ? package.GkHome2 : package.GkAway2)) return GoalKeeperHierarchy.SECONDARY;
            return GoalKeeperHierarchy.EMERGENCY;
        }

        private int SlotIndex(int t, GoalKeeperHierarchy hierarchy)
        {
            // Maps to saves grid columns: home 0 to 2, away 3 to 5. For example, away secondary is
            // 1*3+1 = 4.
            return t * 3 + (hierarchy == GoalKeeperHierarchy.PRIMARY ? 0 : hierarchy == GoalKeeperHierarchy.SECONDARY ? 1 : 2);
        }

        /// <summary>
        /// Shows the saves box for the leaving goalkeeper, prefilled with his saves in the
        /// period so far.
        /// </summary>
        private void UpdateOutgoing(int t)
        {
            var onIce = OnIce(t);
            // Saves are asked for only when a keeper really leaves. Pulling the keeper counts;
            // filling an empty net does not.
            bool hasOutgoing = IsChanging(t) && onIce != "-";
            numOutgoingSaves[t].Enabled = hasOutgoing;
            lblOutgoingSaves[t].Text = hasOutgoing ? string.Format("Saves of #{0} in this period:", onIce) : "";
            if (!hasOutgoing)
                return;

            var saves = SavesInPeriod(SlotIndex(t, HierarchyOf(t, onIce)));
            // Clamped to 0..999 because a NumericUpDown throws when Value is set outside its
            // range.
            numOutgoingSaves[t].Value = Math.Max(0, Math.Min(saves, (int)numOutgoingSaves[t].Maximum));
        }

        private string PeriodKey()
        {
            // Session settings map the game time to a period number. Numbers below 9 are named by
            // their digits, numbers below 99 become "OVT" and the rest "GWS", which must match the
            // period text of the GoalkeeperSaves entries.
            var period = Session.Current.Settings.GetPeriodFromGametime(GameTime.FromMMSS(txtGametime.Text));
            if (period < 9) return period.ToString();
            return period < 99 ? "OVT" : "GWS";
        }

        private int SavesInPeriod(int slot)
        {
            if (package == null || package.GoalkeeperSaves == null)
                return 0;
            // No entry for the period gives 0 saves.
            var entry = package.GoalkeeperSaves.FirstOrDefault(s => s.period == PeriodKey());
            if (entry == null)
                return 0;
            // The order matches SlotIndex, so the slot indexes this array directly.
            var values = new[] { entry.primaryGkHomeSaves, entry.secondaryGkHomeSaves, entry.emergencyGkHomeSaves,
                entry.primaryGkAwaySaves, entry.secondaryGkAwaySaves, entry.emergencyGkAwaySaves };
            return values[slot];
        }

        private GoalkeeperInfo OutgoingGoalkeeper(int t)
        {
            var onIce = OnIce(t);
            if (!IsChanging(t) || onIce == "-")
                return null;

            var hierarchy = HierarchyOf(t, onIce);
            var slot = SlotIndex(t, hierarchy);
            // When no roster player has the trimmed jersey, a placeholder carrying only the number
            // is returned, so the caller still gets the jersey.
            var goalkeeper = Players(t).FirstOrDefault(p => p.playerJerseyNr != null && p.playerJerseyNr.Trim() == onIce)
                ?? new clsSinglePlayer { playerJerseyNr = onIce, lastName = "", firstName = "" };
            // Goals against are also indexed by slot; a list too short for the slot gives 0.
            var goalsAgainst = package != null && package.GoalsAgainstInThisPeriod != null && package.GoalsAgainstInThisPeriod.Count > slot
                ? package.GoalsAgainstInThisPeriod[slot] : 0;

            return new GoalkeeperInfo
            {
                Goalkeeper = goalkeeper,
                Hierarchy = hierarchy,
                GoalsAgainst = goalsAgainst,
                SavesValue = ((int)numOutgoingSaves[t].Value).ToString()
            };
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            // Checked only on OK; the dialog stays open, and the message stays until the next
            // attempt.
            if (!IsChanging(0) && !IsChanging(1))
            {
                lblMessage.Text = "Choose the new goalkeeper of at least one team.";
                return;
            }
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
