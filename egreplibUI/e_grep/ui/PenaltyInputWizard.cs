/*
 * Lets an operator build a batch of new penalties, one row at a time, from the home and away
 * rosters, a row of penalty-kind buttons and a filterable list of offence codes. The host must
 * call SetRuleset and then assign Session; the Session setter loads the offence list and runs
 * PrepareWizardForInput, which draws the rosters and wires their click events. Clicking players
 * sets the offender and the served-by player, a penalty-kind button sets selectedPenaltyLength,
 * and Enter or a double-click on an offence calls AddPenaltyToList, which builds a NewPenaltyEntry
 * and redraws the grid. OK and Cancel only raise events; the host reads the entries through
 * GetPenalties.
 */
using e_grep.Gamereport;
using e_grep.Infos;
using e_grep.Wizards;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace e_grep.ui
{
    public partial class PenaltyInputWizard : UserControl
    {
        // set members to correct values after the session has been set => see code for Session property!
        private BindingList<InfoData> PenaltyList = null;
        /// <summary>
        /// Master list of offences allowed by the restriction rule. Every filter builds PenaltyList
        /// from it and never changes it, so it can be reassigned to PenaltyList when a filter is
        /// cleared.
        /// </summary>
        private BindingList<InfoData> AllPenaltyList = null;
        /// <summary>
        /// Holds the Tag text of the highlighted penalty-kind button. HighlightPenaltyLengthButton
        /// sets it, and AddPenaltyToList uses it to choose the length, offence and display string.
        /// </summary>
        private String selectedPenaltyLength = "MINOR";
        /// <summary>
        /// Entries collected so far, in the order they were added. The grid is bound to this list,
        /// and GetPenalties returns this same instance.
        /// </summary>
        private List<NewPenaltyEntry> ListOfNewPenalties = new List<NewPenaltyEntry>();
        private clsSinglePlayer selectedOffendingPlayer = null;
        private clsSinglePlayer selectedServedByPlayer = null;
        private Session session;
        /// <summary>
        /// Defaults until SetRuleset overwrites them. They give the lengths of MINOR, MINORREASON
        /// and MAJOR; the other kinds use fixed lengths in AddPenaltyToList.
        /// </summary>
        private int PENALTY_MINOR_SECONDS = 120;
        private int PENALTY_MAJOR_SECONDS = 300;
        private Color homeColor;
        private Color awayColor;
        private String HomeTeamName;
        private String AwayTeamName;
        /// <summary>
        /// Empty menu assigned to both filter text boxes, so a right-click shows no edit menu and
        /// the MouseUp handlers can use the right button to reset the filter.
        /// </summary>
        private ContextMenu emptyMenu = new ContextMenu();

        /// <summary>
        /// Returns the live list rather than a copy, so entries the host removes or changes show up
        /// here too.
        /// </summary>
        public List<NewPenaltyEntry> GetPenalties
        {
            get
            {
                return ListOfNewPenalties;
            }
        }

        /// <summary>
        /// Must run before Session is assigned, because PrepareWizardForInput and the grid row
        /// colours use the two team colours. The minute labels use integer division: 180 seconds
        /// gives "3'", and 90 seconds gives "1'".
        /// </summary>
        public void SetRuleset(GameTime gametime, int minorSeconds, int majorSeconds, Color theHomeColor, Color theAwayColor, string homeTeamname, string awayTeamname)
        {
            this.txtGametimeMMSS.Text = gametime.MMSS;
            PENALTY_MINOR_SECONDS = minorSeconds;
            PENALTY_MAJOR_SECONDS = majorSeconds;
            homeColor = theHomeColor;
            awayColor = theAwayColor;
            // Replaces the whole caption with just the minutes. The button's Tag stays "MINOR", so
            // highlighting and length selection still work.
            this.btnMinor.Text = String.Format("{0}'", minorSeconds / 60);
            this.btnMajor.Text = String.Format("{0}'", majorSeconds / 60);
            HomeTeamName = homeTeamname;
            AwayTeamName = awayTeamname;
        }

        /// <summary>
        /// Replaces normal tab order inside the wizard. The game-time box goes to the MINOR button,
        /// the filter boxes go to the offence list, and any penalty-kind button goes to the IIHF
        /// filter box. Any other active control keeps its focus, because the method returns true
        /// whenever a control is active.
        /// </summary>
        protected override bool ProcessTabKey(bool forward)
        {
            Control control = this.ActiveControl;
            if (control != null)
            {
                if (control == txtGametimeMMSS)
                    btnMinor.Focus();
                if (control == txtPenaltyLongname || control == txtPenaltyShortname)
                    lisPenaltyTypes.Focus();
                if (pPenaltyLengthButtons.Controls.OfType<Button>().Contains(control))
                    txtPenaltyShortname.Focus();

                // Returning true marks Tab as handled, so the base tab navigation runs only when
                // no control is active.
                return true;
            }
            else
                return base.ProcessTabKey(forward);
        }

        /// <summary>
        /// Raised with null event args by the OK and Cancel buttons; the handler reads the result
        /// through GetPenalties.
        /// </summary>
        public event EventHandler<EventArgs> PenaltiesAccepted;
        public event EventHandler<EventArgs> PenaltiesCanceled;

        /// <summary>
        /// The designer wires each button's own Click handler first. The loop below adds a second,
        /// shared handler, so a click runs the button's list preset before highlighting and focus
        /// move.
        /// </summary>
        public PenaltyInputWizard()
        {
            InitializeComponent();
            dgvNewPenalties.SelectionMode = DataGridViewSelectionMode.FullRowSelect;

            // Every penalty-kind button highlights itself when clicked or when it gains focus by
            // keyboard or in code. This is how focusing btnMinor elsewhere also resets
            // selectedPenaltyLength to "MINOR".
            foreach (Button b in pPenaltyLengthButtons.Controls.OfType<Button>())
            {
                b.Click += PenaltyLengthButton_Click;
                b.GotFocus += Button_GotFocus;
            }

            txtPenaltyShortname.GotFocus += TxtPenaltyShortname_GotFocus;
            txtPenaltyLongname.GotFocus += TxtPenaltyLongname_GotFocus;

            lisPenaltyTypes.GotFocus += LisPenaltyTypes_GotFocus;
            lisPenaltyTypes.LostFocus += LisPenaltyTypes_LostFocus;

            // Makes the selected state match the field's initial "MINOR" value.
            HighlightPenaltyLengthButton(btnMinor);

            PenaltyList = new BindingList<InfoData>();
            AllPenaltyList = new BindingList<InfoData>();

            txtPenaltyLongname.ContextMenu = emptyMenu;
            txtPenaltyShortname.ContextMenu = emptyMenu;
        }

        /// <summary>
        /// The setter does nothing when the same session is assigned again. A non-null session
        /// rebuilds the offence lists and restarts the wizard; null only clears the field.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Session Session
        {
            get
            {
                return session;
            }
            set
            {
                if (session != value)
                {
                    session = value;
                    if (session != null)
                    {
                        List<string> restrictedPenaltyList = new List<string>();

                        // If PenaltyRestriction.dat exists next to the executable, only the codes
                        // it lists are offered. Otherwise every code in the session's IIHF names
                        // is allowed.
                        if (File.Exists(Path.Combine(Application.StartupPath, "PenaltyRestriction.dat")))
                        {
                            string fileContent = File.ReadAllText(Path.Combine(Application.StartupPath, "PenaltyRestriction.dat"));

                            // Entries are split on commas only and are not trimmed or upper-cased.
                            // Each one must exactly match an upper-cased iihf value: "MISC,MATCH"
                            // keeps both codes, but "MISC, MATCH" drops MATCH.
                            restrictedPenaltyList = fileContent.Split(',').ToList();
                        }
                        else
                        {
                            restrictedPenaltyList = session.IIHFNames.Penalties.Select(x => x.iihf.ToUpper()).ToList();
                        }

                        // Two separate lists with the same items are built, so later reassignments
                        // of PenaltyList never alias the master list at this point.
                        PenaltyList = new BindingList<InfoData>(session.IIHFNames.Penalties.Where(x => restrictedPenaltyList.Contains(x.iihf.ToUpper())).ToList());
                        AllPenaltyList = new BindingList<InfoData>(session.IIHFNames.Penalties.Where(x => restrictedPenaltyList.Contains(x.iihf.ToUpper())).ToList());
                        // The source is detached before the member names change, so the new list
                        // is bound with the final value and display members. SelectedValue then
                        // returns the iihf code.
                        lisPenaltyTypes.DataSource = null;
                        lisPenaltyTypes.ValueMember = "iihf";
                        lisPenaltyTypes.DisplayMember = "iihf_local";
                        lisPenaltyTypes.DataSource = PenaltyList;

                        // Needs session.Data and session.Settings, and uses the colours from
                        // SetRuleset.
                        PrepareWizardForInput();
                    }
                }
            }
        }

        private void TxtPenaltyLongname_GotFocus(object sender, EventArgs e)
        {
            txtPenaltyLongname.SelectAll();
        }

        private void TxtPenaltyShortname_GotFocus(object sender, EventArgs e)
        {
            txtPenaltyShortname.SelectAll();
        }

        /// <summary>
        /// The grey and white background shows whether the offence list has keyboard focus, so
        /// Enter goes to lisPenaltyTypes_KeyDown.
        /// </summary>
        private void LisPenaltyTypes_LostFocus(object sender, EventArgs e)
        {
            lisPenaltyTypes.BackColor = System.Drawing.Color.LightGray;
        }

        private void LisPenaltyTypes_GotFocus(object sender, EventArgs e)
        {
            lisPenaltyTypes.BackColor = System.Drawing.Color.White;
        }

        private void Button_GotFocus(object sender, EventArgs e)
        {
            HighlightPenaltyLengthButton((Button)sender);
        }

        /// <summary>
        /// Acts as a toggle: passing the player that is already selected clears it, and null always
        /// clears it. A new selection tints the centre panel with that player's team colour and
        /// picks black or white label text by brightness. Clearing leaves the last colour in place.
        /// </summary>
        public void SetSelectedOffendingPlayer(clsSinglePlayer player)
        {
            if (player == null)
            {
                selectedOffendingPlayer = null;
                lblOffendingPlayerName.Text = "";
                return;
            }
            if (selectedOffendingPlayer == player)
            {
                selectedOffendingPlayer = null;
                lblOffendingPlayerName.Text = "";
            }
            else
            {
                selectedOffendingPlayer = player;
                lblOffendingPlayerName.Text = "#" + player.playerJerseyNr + " " + player.lastName.ToUpper() + " " + player.firstName;
                pCenter.BackColor = player.isHomeTeam ? homeColor : awayColor;
                // With 130 as the threshold, white (brightness 255) gets black text, while pure
                // red (125) and pure blue (66) get white text.
                Color f = PerceivedBrightness(pCenter.BackColor) > 130 ? Color.Black : Color.White;
                lblFilterIIHF.ForeColor = f;
                lblFilterLocal.ForeColor = f;
                lblTitle.ForeColor = f;
                lblOffenderText.ForeColor = f;
                lblServedByText.ForeColor = f;
            }
        }

        /// <summary>
        /// Toggles in the same way as SetSelectedOffendingPlayer. Choosing a served-by player from
        /// the other team drops the offender, so both names on one entry always belong to one team.
        /// </summary>
        public void SetSelectedServedByPlayer(clsSinglePlayer player)
        {
            if (player == null)
            {
                selectedServedByPlayer = null;
                lblServedByPlayerName.Text = "";
                return;
            }
            if (selectedServedByPlayer == player)
            {
                selectedServedByPlayer = null;
                lblServedByPlayerName.Text = "";
            }
            else
            {
                if (selectedOffendingPlayer != null && player.isHomeTeam != selectedOffendingPlayer.isHomeTeam)
                {
                    selectedOffendingPlayer = null;
                    lblOffendingPlayerName.Text = "";
                }

                selectedServedByPlayer = player;
                lblServedByPlayerName.Text = "#" + player.playerJerseyNr + " " + player.lastName.ToUpper() + " " + player.firstName;
                pCenter.BackColor = player.isHomeTeam ? homeColor : awayColor;
                Color f = PerceivedBrightness(pCenter.BackColor) > 130 ? Color.Black : Color.White;
                lblFilterIIHF.ForeColor = f;
                lblFilterLocal.ForeColor = f;
                lblTitle.ForeColor = f;
                lblOffenderText.ForeColor = f;
                lblServedByText.ForeColor = f;
            }
        }

        #region STUFF

        /// <summary>
        /// Runs after the button's own preset handler. It highlights the button and moves to the
        /// IIHF filter box, where Enter adds the selected offence.
        /// </summary>
        private void PenaltyLengthButton_Click(object sender, EventArgs e)
        {
            HighlightPenaltyLengthButton((Button)sender);
            txtPenaltyShortname.Focus();
        }
        /// <summary>
        /// Highlights only the given button, using a colour per Tag, and stores its Tag in
        /// selectedPenaltyLength. All the other buttons go back to silver with black text. MINOR,
        /// MINORREASON, MAJOR and MISC set only the back colour, and they rely on that reset to
        /// keep black text.
        /// </summary>
        private void HighlightPenaltyLengthButton(Button selectedButton)
        {
            foreach (Button b in pPenaltyLengthButtons.Controls.OfType<Button>())
            {
                if (b == selectedButton)
                {
                    String penaltyLength = b.Tag.ToString();
                    if (penaltyLength == "MINOR")
                    {
                        b.BackColor = Color.Gold;
                    }
                    else if (penaltyLength == "MINORREASON")
                    {
                        b.BackColor = Color.PaleGoldenrod;
                    }
                    else if (penaltyLength == "MAJOR")
                    {
                        b.BackColor = Color.Yellow;
                    }
                    else if (penaltyLength == "MISC" || penaltyLength == "F-MISC")
                    {
                        b.BackColor = Color.Orange;
                    }
                    else if (penaltyLength == "GAMI" || penaltyLength == "GA-MI" || penaltyLength == "F-GAMI")
                    {
                        b.BackColor = Color.OrangeRed;
                        b.ForeColor = Color.White;
                    }
                    else if (penaltyLength == "MATCH")
                    {
                        b.BackColor = Color.Red;
                        b.ForeColor = Color.Gold;
                    }
                    else if (penaltyLength == "PENS")
                    {
                        b.BackColor = Color.MediumPurple;
                        b.ForeColor = Color.White;
                    }
                    // Every button's Tag is stored, even one that has no colour branch above.
                    selectedPenaltyLength = penaltyLength;
                }
                else
                {
                    b.BackColor = Color.Silver;
                    b.ForeColor = Color.Black;
                }
            }
        }

        /// <summary>
        /// Colours and names the team headers and draws both rosters. Left and right clicks on any
        /// player button feed the offender and served-by selection, and the static texts are loaded
        /// from Language.Current. It ends by focusing MINOR.
        /// </summary>
        private void PrepareWizardForInput()
        {
            lblHomeTeamHeader.BackColor = homeColor;
            lblAwayTeamHeader.BackColor = awayColor;

            lblHomeTeamHeader.ForeColor = PerceivedBrightness(homeColor) > 130 ? Color.Black : Color.White;
            lblAwayTeamHeader.ForeColor = PerceivedBrightness(awayColor) > 130 ? Color.Black : Color.White;

            lblHomeTeamHeader.Text = session.Data.Gamereport.HomeTeam.teamName;
            lblAwayTeamHeader.Text = session.Data.Gamereport.AwayTeam.teamName;

            // With input format "5" the panel shows both button rows, and the second row holds
            // F-MISC and F-GAMI at y=40. Any other value keeps the panel at 40 pixels, so only the
            // first row is visible.
            pPenaltyLengthButtons.Height = session.Settings.INPUT_FORMAT == "5" ? 80 : 40;
            rosterHome.DrawButtons(session.Data.Gamereport.playersHome, this.homeColor, true, true);
            rosterAway.DrawButtons(session.Data.Gamereport.playersAway, this.awayColor, false, true);

            foreach (SinglePlayerButton b in rosterHome.PlayerButtons)
            {
                b.ButtonWasClicked += Button_ButtonWasClicked;
                b.RightButtonWasClicked += Button_RightButtonWasClicked;
            }

            foreach (SinglePlayerButton b in rosterAway.PlayerButtons)
            {
                b.ButtonWasClicked += Button_ButtonWasClicked;
                b.RightButtonWasClicked += Button_RightButtonWasClicked;
            }

            this.lblOffenderText.Text = Language.Current["404"];
            this.lblServedByText.Text = Language.Current["405"];
            this.lblAddWithDoubleclickText.Text = Language.Current["406"];
            this.btnDeleteLine.Text = Language.Current["407"];
            this.lblFilterIIHF.Text = Language.Current["408"];
            this.lblFilterLocal.Text = Language.Current["409"];
            this.lblTitle.Text = Language.Current["410"];
            this.label1.Text = Language.Current["15"];

            btnMinor.Focus();
            btnMinor.Select();  // Select() is needed as well: Focus() alone does not work with ps/2 keyboards

        }

        /// <summary>
        /// A right-click picks the served-by player. If it is the current offender (same team and
        /// jersey number), the offender is cleared first, so one player never holds both roles.
        /// </summary>
        private void Button_RightButtonWasClicked(object sender, SinglePlayerButton.ButtonWasClickedEventArgs e)
        {
            SinglePlayerButton button = (SinglePlayerButton)sender;
            clsSinglePlayer player = (clsSinglePlayer)button.Tag;

            if (selectedOffendingPlayer != null && player.isHomeTeam == selectedOffendingPlayer.isHomeTeam && player.JerseyNumberInt == selectedOffendingPlayer.JerseyNumberInt)
                SetSelectedOffendingPlayer(null);

            SetSelectedServedByPlayer(player);
        }

        /// <summary>
        /// A left-click toggles the offender and always clears the served-by player. Focusing the
        /// MINOR button then resets the penalty kind to MINOR through Button_GotFocus.
        /// </summary>
        private void Button_ButtonWasClicked(object sender, SinglePlayerButton.ButtonWasClickedEventArgs e)
        {
            SinglePlayerButton button = (SinglePlayerButton)sender;
            clsSinglePlayer player = (clsSinglePlayer)button.Tag;
            SetSelectedOffendingPlayer(player);
            SetSelectedServedByPlayer(null);
            foreach (Button b in pPenaltyLengthButtons.Controls.OfType<Button>())
            {
                if (b.Tag.ToString() == "MINOR")
                    b.Focus();
            }
        }

        /// <summary>
        /// Weighted colour brightness from 0 to 255. The weights add up to 1.0, so any grey returns
        /// its own channel value; for example, (200,200,200) gives 200.
        /// </summary>
        private int PerceivedBrightness(Color c)
        {
            return (int)Math.Sqrt(
            c.R * c.R * .241 +
            c.G * c.G * .691 +
            c.B * c.B * .068);
        }

        /// <summary>
        /// Builds one entry from the current state: game time text, selectedPenaltyLength, the
        /// offence list's SelectedValue and the selected players. The offence code comes from
        /// SelectedValue, not from the index argument. Callers make sure at least one player is
        /// selected before calling.
        /// </summary>
        private void AddPenaltyToList(int index)
        {
            // An empty or "0000" time asks for confirmation with No as the default. Answering No
            // returns to the time box and adds nothing.
            if (string.IsNullOrEmpty(txtGametimeMMSS.Text) || txtGametimeMMSS.Text == "0000")
            {
                DialogResult response = MessageBox.Show(
                    "Achtung: Sie möchten eine Strafe zur Spielzeit " + txtGametimeMMSS.Text + " eintragen. " +
                    Environment.NewLine + " Wollen Sie das wirklich?",
                    "Invalide Spielzeit?",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Warning,
                    MessageBoxDefaultButton.Button2);
                if (response == DialogResult.No)
                {
                    txtGametimeMMSS.Focus();
                    return;
                }
            }

            string penaltyOffense = lisPenaltyTypes.SelectedValue.ToString();
            string penaltyReason = "";
            int penaltySeconds = PENALTY_MINOR_SECONDS;
            // Preset for the default branch. The named kinds below overwrite both values.
            string penaltyDisplayString = PENALTY_MINOR_SECONDS == 120 ? "2' minor" : "minor";
            switch (selectedPenaltyLength)
            {
                case "MINOR":
                    penaltySeconds = PENALTY_MINOR_SECONDS;
                    // Non-standard lengths show only minutes, so 180 seconds is shown as "3'".
                    penaltyDisplayString = PENALTY_MINOR_SECONDS == 120 ? "2' minor" : String.Format("{0}'", PENALTY_MINOR_SECONDS / 60);
                    break;
                case "MINORREASON":
                    penaltySeconds = PENALTY_MINOR_SECONDS;
                    // The bench kind always records offence "BENCH" and keeps the chosen list code
                    // as the reason. PenaltyType is then stored as "MINOR".
                    penaltyOffense = "BENCH";
                    penaltyReason = lisPenaltyTypes.SelectedValue.ToString();
                    penaltyDisplayString = PENALTY_MINOR_SECONDS == 120 ? "2' minor" : String.Format("{0}'", PENALTY_MINOR_SECONDS / 60);
                    selectedPenaltyLength = "MINOR";
                    break;
                case "MAJOR":
                    penaltySeconds = PENALTY_MAJOR_SECONDS;
                    penaltyDisplayString = PENALTY_MAJOR_SECONDS == 300 ? "5' MAJOR" : String.Format("{0}'", PENALTY_MAJOR_SECONDS / 60);
                    break;
                case "MISC":
                    // The kinds from here on have fixed lengths that SetRuleset does not change:
                    // 600, 1200, 1500 and 0 seconds. Unlike the other branches, F-MISC and F-GAMI
                    // drop the list code completely.
                    penaltySeconds = 600;
                    penaltyOffense = "MISC";
                    penaltyReason = lisPenaltyTypes.SelectedValue.ToString();
                    penaltyDisplayString = "10' MISC";
                    break;
                case "F-MISC":
                    penaltySeconds = 600;
                    penaltyOffense = "F-MISC";
                    penaltyDisplayString = "10' F-MISC";
                    break;
                case "F-GAMI":
                    penaltySeconds = 1200;
                    penaltyOffense = "F-GAMI";
                    penaltyDisplayString = "20' F-GAMI";
                    break;
                case "GAMI":
                case "GA-MI":
                    penaltySeconds = 1200;
                    penaltyOffense = "GA-MI";
                    penaltyReason = lisPenaltyTypes.SelectedValue.ToString();
                    penaltyDisplayString = "20' GA-MI";
                    break;
                case "MATCH":
                    penaltySeconds = 1500;
                    penaltyOffense = "MATCH";
                    penaltyReason = lisPenaltyTypes.SelectedValue.ToString();
                    penaltyDisplayString = "25' MATCH";
                    break;
                case "PENS":
                    penaltySeconds = 0;
                    penaltyOffense = "PEN-S";
                    penaltyReason = lisPenaltyTypes.SelectedValue.ToString();
                    penaltyDisplayString = "0' PEN-S";
                    break;                
                default:
                    penaltySeconds = PENALTY_MINOR_SECONDS;
                    penaltyDisplayString = PENALTY_MINOR_SECONDS == 120 ? "2' minor" : "minor";
                    break;
            }

            // Gives the first initial with a dot, so a first name starting with "J" becomes "J.".
            // A missing or empty first name gives an empty string instead of failing on Substring.
            string servedByInitial = selectedServedByPlayer != null && !string.IsNullOrEmpty(selectedServedByPlayer.firstName) ? selectedServedByPlayer.firstName.Substring(0, 1) + "." : "";
            string offendingPlayerInitial = selectedOffendingPlayer != null && !string.IsNullOrEmpty(selectedOffendingPlayer.firstName) ? selectedOffendingPlayer.firstName.Substring(0, 1) + "." : "";

            // The offender decides the team and AgainstHomeTeam, with the served-by player as the
            // fallback. The reason is blanked when it equals the offence, so picking MISC under
            // the MISC kind stores offence "MISC" with no reason.
            NewPenaltyEntry npe = new NewPenaltyEntry
            {
                Gametime = GameTime.FromMMSS(txtGametimeMMSS.Text),
                AgainstHomeTeam = selectedOffendingPlayer != null ? selectedOffendingPlayer.isHomeTeam : selectedServedByPlayer.isHomeTeam,
                TeamName = selectedOffendingPlayer != null ? selectedOffendingPlayer.isHomeTeam ? HomeTeamName : AwayTeamName : selectedServedByPlayer.isHomeTeam ? HomeTeamName : AwayTeamName,
                Offence = penaltyOffense,
                OffenceReason = penaltyOffense == penaltyReason ? "" : penaltyReason,
                OffenderJerseyNumber = selectedOffendingPlayer != null ? selectedOffendingPlayer.playerJerseyNr : "",
                OffenderPlayerName = selectedOffendingPlayer != null ? selectedOffendingPlayer.lastName.ToUpper() + " " + offendingPlayerInitial : "",
                PenaltyLengthInSeconds = penaltySeconds,
                DisplayString = penaltyDisplayString,
                ServedByJerseyNumber = selectedServedByPlayer != null ? selectedServedByPlayer.playerJerseyNr : "",
                ServedByPlayerName = selectedServedByPlayer != null ? selectedServedByPlayer.lastName.ToUpper() + " " + servedByInitial : "",
                PenaltyType = selectedPenaltyLength
            };

            // The grid is rebuilt after every change, because a plain List raises no change events
            // for the bound grid.
            ListOfNewPenalties.Add(npe);
            UpdateListOfNewPenalties();

            btnMinor.Focus();
        }

        /// <summary>
        /// Rebinds the grid to ListOfNewPenalties, hides the internal columns and sets localized
        /// headers. It colours each row like its team's header label, then scrolls to the newest
        /// row and selects it. The column names must match the properties of NewPenaltyEntry, or
        /// the indexer lookups fail.
        /// </summary>
        private void UpdateListOfNewPenalties()
        {
            // Setting the source to null first forces the grid to rebuild its columns and rows;
            // assigning the same list again would not refresh it.
            dgvNewPenalties.DataSource = null;
            dgvNewPenalties.DataSource = ListOfNewPenalties;
            dgvNewPenalties.Columns["PenaltyLengthInSeconds"].Visible = false;
            dgvNewPenalties.Columns["AgainstHomeTeam"].Visible = false;
            dgvNewPenalties.Columns["Gametime"].Visible = false;
            dgvNewPenalties.Columns["OffenderJerseyNumber"].Visible = false;
            dgvNewPenalties.Columns["OffenderJerseyNumberAsInteger"].Visible = false;
            dgvNewPenalties.Columns["ServedByJerseyNumber"].Visible = false;
            dgvNewPenalties.Columns["OffenderPlayerName"].Visible = false;
            dgvNewPenalties.Columns["ServedByPlayerName"].Visible = false;
            dgvNewPenalties.Columns["PenaltyType"].Visible = false;
            dgvNewPenalties.Columns["TeamName"].HeaderText = "Team";
            dgvNewPenalties.Columns["DisplayOffenderName"].HeaderText = Language.Current["404"];
            dgvNewPenalties.Columns["DisplayString"].HeaderText = Language.Current["411"];
            dgvNewPenalties.Columns["Offence"].HeaderText = Language.Current["35"];
            dgvNewPenalties.Columns["OffenceReason"].HeaderText = Language.Current["13"];
            dgvNewPenalties.Columns["DisplayServedByName"].HeaderText = Language.Current["405"];
            dgvNewPenalties.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            int max = dgvNewPenalties.Rows.Count;
            // clear all selections and colour the rows by team
            for (int i = 0; i < max; i++)
            {
                dgvNewPenalties.Rows[i].Selected = false;
                // The bound bool is read back through its text form, "True" or "False".
                bool isHomeTeamPenalty = Convert.ToBoolean(dgvNewPenalties.Rows[i].Cells["AgainstHomeTeam"].Value.ToString());
                if (isHomeTeamPenalty)
                {
                    dgvNewPenalties.Rows[i].DefaultCellStyle.BackColor = lblHomeTeamHeader.BackColor;
                    dgvNewPenalties.Rows[i].DefaultCellStyle.ForeColor = lblHomeTeamHeader.ForeColor;
                }
                else
                {
                    dgvNewPenalties.Rows[i].DefaultCellStyle.BackColor = lblAwayTeamHeader.BackColor;
                    dgvNewPenalties.Rows[i].DefaultCellStyle.ForeColor = lblAwayTeamHeader.ForeColor;
                }
            }
            // Selecting the last row makes the newest entry the target of btnDeleteLine. An empty
            // list skips this step, because FirstDisplayedScrollingRowIndex cannot be set with no
            // rows.
            if (max > 0)
            {
                dgvNewPenalties.FirstDisplayedScrollingRowIndex = max - 1;
                dgvNewPenalties.Rows[max - 1].Selected = true;
            }
        }

        #endregion

        #region BUTTONS
        private void lisPenaltyTypes_KeyUp(object sender, KeyEventArgs e)
        {
        }

        /// <summary>
        /// Double-click adds the selected offence when at least one player is chosen; with no
        /// selection it does nothing.
        /// </summary>
        private void lisPenaltyTypes_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            if (lisPenaltyTypes.SelectedIndex < 0)
                return;
            else if (selectedOffendingPlayer == null && selectedServedByPlayer == null)
                MessageBox.Show("Kein Spieler ausgewählt!", "Neue Strafe hinzufügen", MessageBoxButtons.OK,
                    MessageBoxIcon.Exclamation);
            else
                AddPenaltyToList(lisPenaltyTypes.SelectedIndex);
        }
        /// <summary>
        /// The preset buttons below clear the IIHF filter, rebind all entries with a non-empty iihf
        /// code and preselect the matching code. If the code is not in the list, FirstOrDefault
        /// yields null, IndexOf returns -1 and the selection is cleared.
        /// </summary>
        private void btnMisc_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            // The index is looked up in the newly built PenaltyList, because that list is the one
            // bound to the list box below.
            int misc_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "MISC").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = misc_index;
        }
        private void btnGami_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int gami_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "GA-MI").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = gami_index;
        }
        private void btnMatch_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int match_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "MATCH").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = match_index;
        }
        private void btnFMisc_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int fmisc_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "F-MISC").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = fmisc_index;
        }
        
        private void btnFGami_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int fgami_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "F-GAMI").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = fgami_index;
        }

        private void btnPENS_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int pens_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "PEN-S").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = pens_index;
        }

        /// <summary>
        /// A right-click in either filter box empties it and shows the full list again. The empty
        /// context menu keeps the edit menu from appearing.
        /// </summary>
        private void txtPenaltyShortname_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                txtPenaltyShortname.Text = "";
                // Reuses the master list instance itself. This is fine because the filters always
                // build new lists and never change it.
                PenaltyList = AllPenaltyList;
                lisPenaltyTypes.DataSource = PenaltyList;
            }
        }

        private void txtPenaltyLongname_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                txtPenaltyLongname.Text = "";
                PenaltyList = AllPenaltyList;
                lisPenaltyTypes.DataSource = PenaltyList;
            }
        }

        private void txtPenaltyShortname_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Tab)
            {
                lisPenaltyTypes.Focus();
                return;
            }
        }

        private void txtPenaltyLongname_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Tab)
            {
                lisPenaltyTypes.Focus();
                return;
            }
        }

        private void txtGametimeMMSS_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                btnMinor.Focus();
                return;
            }
        }

        /// <summary>
        /// Enter in the IIHF box adds the highlighted offence, provided one is selected and the box
        /// has focus.
        /// </summary>
        private void txtPenaltyShortname_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar == '\r' && lisPenaltyTypes.SelectedIndex >= 0 && txtPenaltyShortname.Focused)
            {
                if (selectedOffendingPlayer == null && selectedServedByPlayer == null)
                    MessageBox.Show("Kein Spieler ausgewählt!", "Neue Strafe hinzufügen", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation);
                else    
                    AddPenaltyToList(lisPenaltyTypes.SelectedIndex);
            }
        }

        private void txtPenaltyLongname_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Enter in the local-name box adds only when the filter has narrowed the list to
            // exactly one offence.
            if (e.KeyChar == '\r' && lisPenaltyTypes.Items.Count == 1 && txtPenaltyLongname.Focused)
            {
                if (selectedOffendingPlayer == null && selectedServedByPlayer == null)
                    MessageBox.Show("Kein Spieler ausgewählt!", "Neue Strafe hinzufügen", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation);
                else
                    AddPenaltyToList(0);

            }
        }

        private void btnClearShort_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            UpdateShortList();
        }

        private void btnClearLong_Click(object sender, EventArgs e)
        {
            txtPenaltyLongname.Text = "";
            UpdateLongList();
        }

        private void txtPenaltyShortname_KeyUp(object sender, KeyEventArgs e)
        {
            UpdateShortList();
        }
        /// <summary>
        /// Keeps the entries whose iihf code contains the typed text, ignoring case: "sl" matches
        /// any code containing "SL". An empty box restores the master list. Because this runs on
        /// every KeyUp, even arrow keys rebind the list and reset its selection.
        /// </summary>
        private void UpdateShortList()
        {
            if (string.IsNullOrEmpty(txtPenaltyShortname.Text))
            {
                PenaltyList = AllPenaltyList;
            }
            else
            {
                PenaltyList = new BindingList<InfoData>(
                    AllPenaltyList
                        .Where(a => ((a.iihf.ToUpper().Contains(txtPenaltyShortname.Text.ToUpper()))))
                        .ToList()
                    );
            }

            lisPenaltyTypes.DataSource = PenaltyList;
        }
        private void txtPenaltyLongname_KeyUp(object sender, KeyEventArgs e)
        {
            UpdateLongList();
        }
        /// <summary>
        /// Works like UpdateShortList but matches on the local field, while the list shows
        /// iihf_local.
        /// </summary>
        private void UpdateLongList()
        {
            if (string.IsNullOrEmpty(txtPenaltyLongname.Text))
            {
                PenaltyList = AllPenaltyList;
            }
            else
            {
                PenaltyList = new BindingList<InfoData>(
                    AllPenaltyList
                        .Where(a => ((a.local.ToUpper().Contains(txtPenaltyLongname.Text.ToUpper()))))
                        .ToList()
                    );
            }
            lisPenaltyTypes.DataSource = PenaltyList;
        }
        /// <summary>
        /// Enter on the list adds the selected offence. Unlike the other add paths, this one needs
        /// an offender; a served-by player alone is rejected.
        /// </summary>
        private void lisPenaltyTypes_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                if (lisPenaltyTypes.SelectedIndex < 0)
                    return;
                else if (selectedOffendingPlayer == null)
                    MessageBox.Show("Kein Spieler ausgewählt!", "Neue Strafe hinzufügen", MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation);
                else
                    AddPenaltyToList(lisPenaltyTypes.SelectedIndex);
            }
        }

        /// <summary>
        /// Only signals the host, which reads GetPenalties. The wizard does not clear or validate
        /// the list here.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            if (PenaltiesAccepted != null)
            {
                PenaltiesAccepted(this, null);
            }
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (PenaltiesCanceled != null)
            {
                PenaltiesCanceled(this, null);
            }
        }

        /// <summary>
        /// Deletes the single selected grid row by matching its bound entry by reference. It does
        /// nothing when no row, or more than one row, is selected.
        /// </summary>
        private void btnDeleteLine_Click(object sender, EventArgs e)
        {
            if (dgvNewPenalties.SelectedRows.Count == 1)
            {
                NewPenaltyEntry toDelete = (NewPenaltyEntry)dgvNewPenalties.SelectedRows[0].DataBoundItem;
                ListOfNewPenalties.Remove(toDelete);
                UpdateListOfNewPenalties();
                btnMinor.Focus();
            }
        }

        /// <summary>
        /// MINOR and MAJOR reset the list to all entries with a non-empty iihf code without
        /// preselecting one, because any offence can carry these lengths.
        /// </summary>
        private void btnMinor_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            lisPenaltyTypes.DataSource = PenaltyList;
        }
        private void btnMajor_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            lisPenaltyTypes.DataSource = PenaltyList;
        }
        
        /// <summary>
        /// Preselects the BENCH entry, using the same lookup as the other preset buttons.
        /// AddPenaltyToList still stores BENCH as the offence and the chosen code as the reason.
        /// </summary>
        private void BtnMinorWithReason_Click(object sender, EventArgs e)
        {
            txtPenaltyShortname.Text = "";
            PenaltyList = new BindingList<InfoData>(AllPenaltyList.Where(a => !string.IsNullOrEmpty(a.iihf)).ToList());
            int bench_index = PenaltyList.IndexOf(AllPenaltyList.Where(a => a.iihf.ToUpper() == "BENCH").FirstOrDefault());
            lisPenaltyTypes.DataSource = PenaltyList;
            lisPenaltyTypes.SelectedIndex = bench_index;
        }
        #endregion
    }
}
