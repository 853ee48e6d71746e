/*
 * Shows game officials and team staff as a grid of editable text boxes, with an optional row for
 * two commercial permit values, and keeps the names in an in-memory list. A caller fills the list
 * with AddGameOfficial, sets showCommercialPermit and the permit values, then calls DrawInterface,
 * which rebuilds every box from that state; ShowOverForm can lay the control over a whole form
 * first. Leaving an edited box runs Textbox_Validated, which parses the text and writes it back
 * into the matching list entry, so the getters see user edits. Close raises Closed, which in the
 * overlay case also detaches and disposes the control.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using e_grep.Gamereport;
namespace e_grep.ui
{
    public class GameOfficialTable : UserControl
    {
        /// <summary>
        /// Raised through OnClosed; the handler that ShowOverForm attaches disposes the control, so
        /// an overlay must not be used after Close.
        /// </summary>
        public event EventHandler Closed;

        public void Close()
        {
            OnClosed();
        }
        
        /// <summary>
        /// Does nothing when no handler is subscribed; a subclass can override it to act before or
        /// instead of raising Closed.
        /// </summary>
        protected virtual void OnClosed()
        {
            if(Closed != null)
                Closed(this, EventArgs.Empty);
        }

        private void CloseButtonClicked(object sender, EventArgs e)
        {
            OnClosed();
        }

        private static bool isAlreadyVisible = false;
        private const int PADDING_X = 0,
            PADDING_Y = 0;
        /// <summary>
        /// Entries are found by functionName with the first match winning, so a duplicate function
        /// name added later is never shown, edited or returned by the getters.
        /// </summary>
        private List<clsGameOfficial> gameOfficials = new List<clsGameOfficial>();
        /// <summary>
        /// When true, Textbox_Validated reparses and reformats a box on every validation, not only
        /// after the user typed in it.
        /// </summary>
        private bool forceValidation = false;

        private IContainer components = null;
        private TableLayoutPanel goffTable;
        private TableLayoutPanel dateTable;
        private Panel pOfficials;
        private Panel pTop;
        private Button btnSaveSupp;
        private Panel pBottom;
        private Panel pAllControls;

        /// <summary>
        /// Creates a new table, covers the whole client area of mainForm with it and returns it;
        /// the caller still has to fill it and call DrawInterface. Once the client area exceeds
        /// 1920 by 600 the inner panel is padded to centre content at that size: a 2400 by 1000
        /// area gives 240 left and right and 200 top and bottom, while smaller areas keep 20.
        /// </summary>
        public static GameOfficialTable ShowOverForm(Form mainForm)
        {
            GameOfficialTable overlay = new GameOfficialTable();
            int paddingLeftRight = 20;
            if ((mainForm.ClientRectangle.Width  > 1920))
                 paddingLeftRight = (mainForm.ClientRectangle.Width - 1920) / 2;

             int paddingTopBottom = 20;
             if ((mainForm.ClientRectangle.Height > 600))
                 paddingTopBottom = (mainForm.ClientRectangle.Height - 600) / 2;

            overlay.pAllControls.Padding = new System.Windows.Forms.Padding(paddingLeftRight, paddingTopBottom, paddingLeftRight, paddingTopBottom);
            // The designer hides the row with the OK button; the overlay shows it so the user has
            // a way to close it.
            overlay.pTop.Visible = true;

            // Sized before it joins the form, so its window is made at full size: under Mono a late
            // notice of the designer size would shrink it again and leave pAllControls at that size.
            overlay.SetBounds(0, 0, mainForm.ClientRectangle.Width, mainForm.ClientRectangle.Height);
            mainForm.Controls.Add(overlay);
            // The padding values are captured once above, so after a resize the overlay follows
            // the form's size but keeps its opening padding.
            EventHandler resize = (sender, e) =>
            {
                overlay.SetBounds(0, 0, mainForm.ClientRectangle.Width, mainForm.ClientRectangle.Height);
                overlay.pAllControls.Padding = new System.Windows.Forms.Padding(paddingLeftRight, paddingTopBottom, paddingLeftRight, paddingTopBottom);
            };
            mainForm.Resize += resize;
            overlay.Visible = true;

            isAlreadyVisible = true;
            overlay.BringToFront();
            overlay.Focus();
            
            // Unhooks the resize handler before disposing, so later form resizes no longer call
            // SetBounds on the disposed overlay.
            overlay.Closed += (sender, e) =>
            {
                mainForm.Resize -= resize;
                mainForm.Controls.Remove(overlay);
                overlay.Visible = false;
                isAlreadyVisible = false;
                overlay.Dispose();
            };
            return overlay;
        }
        public GameOfficialTable()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Returns the live list itself, so entries the caller changes show up at the next
        /// DrawInterface and user edits are visible to the caller.
        /// </summary>
        public List<clsGameOfficial> GetGameOfficials
        {
            get
            {
                return this.gameOfficials;
            }
        }

        /// <summary>
        /// Read only by DrawInterface to show or hide the permit table; changing it has no effect
        /// until DrawInterface runs again.
        /// </summary>
        public bool showCommercialPermit {
            get; set;
        }

        /// <summary>
        /// Null until set or validated; a null value shows as an empty box.
        /// </summary>
        private string commercialPermitHome;
        private string commercialPermitAway;

        /// <summary>
        /// Empty string when no entry has that function; otherwise the upper-cased surname, a space
        /// and the first name, so surname 'abc' and first name 'De' give 'ABC De'.
        /// </summary>
        public string GetSpecificGameOfficialName(string functionName)
        {
            clsGameOfficial gameOfficial = gameOfficials.Where(g => g.functionName == functionName).FirstOrDefault();
            if (gameOfficial == null)
                return "";
            else
                return gameOfficial.personName.ToUpper() + " " + gameOfficial.personFirstName;
        }

        /// <summary>
        /// Never returns null: a missing function yields a fresh entry with only functionName set,
        /// which is not added to the list, so changes made to it are not kept.
        /// </summary>
        public clsGameOfficial GetSpecificGameOfficial(string functionName)
        {
            clsGameOfficial gameOfficial = gameOfficials.Where(g => g.functionName == functionName).FirstOrDefault();
            if (gameOfficial == null)
                return new clsGameOfficial { functionName = functionName };
            else
                return gameOfficial;
        }

        /// <summary>
        /// Clears only the list; the permit values stay, and boxes already drawn keep their text
        /// until DrawInterface runs again.
        /// </summary>
        public void ResetGameOfficials()
        {
            gameOfficials.Clear();
        }

        public void SetForceValidation(bool value)
        {
            forceValidation = value;
        }

        /// <summary>
        /// Only stores the value; the permit box shows it after the next DrawInterface.
        /// </summary>
        public void SetCommercialPermit(string value, bool isHome)
        {
            if(isHome)
            {
                commercialPermitHome = value;
            }
            else
            {
                commercialPermitAway = value;
            }
        }

        public string GetCommercialPermit(bool isHome)
        {
            return isHome ? commercialPermitHome : commercialPermitAway;
        }

        

        public void AddGameOfficial(clsGameOfficial gameOfficial)
        {
            gameOfficials.Add(gameOfficial);
        }

        /// <summary>
        /// Clears both tables and rebuilds them from the current list and permit fields, which
        /// discards anything typed into the old boxes that was not yet validated. Fullscreen
        /// doubles the label font from 7 to 14, the box font from 8 to 16, and the permit row
        /// height from 45 to 90.
        /// </summary>
        public void DrawInterface(bool drawFullscreen = false)
        {
            int labelFontSize = drawFullscreen ? 14 : 7;
            int textboxFontSize = drawFullscreen ? 16 : 8;
            dateTable.Visible = showCommercialPermit;
            if(dateTable.Visible)
            {
                 pBottom.Height = drawFullscreen ? 90 : 45;
            }

            // Maps each function name to the key looked up in Language.Current for its label text;
            // in the officials loop a name missing here is shown as it stands.
            Dictionary<string, int> gameOfficialFunctions = new Dictionary<string, int>
            {
                {"REF1", 153},
                {"LINESMAN1", 155},
                {"GOALJUDGE1", 162},
                {"SCOREKEEPER", 157},
                {"REF2", 154},
                {"LINESMAN2", 156},
                {"GOALJUDGE2", 163},
                {"TIMEKEEPER", 158},
                {"GAMESUPERVISOR", 164},
                {"GAMESUPERVISORAID", 165},
                {"MEDICALSTAFF", 365},
                {"VIDEOGOALJUDGE", 161},
                {"TMANAGERHOME", 166},
                {"HEADCOACHHOME", 168},
                {"ASSCOACHHOME", 170},
                {"TMANAGERAWAY", 167},
                {"HEADCOACHAWAY", 169},
                {"ASSCOACHAWAY", 171},
                {"COMMERCIALPERMITHOME", 397},
                {"COMMERCIALPERMITAWAY", 398},
                {"UNUSED", 399}
            };

            goffTable.Controls.Clear();
            // The table fills its four columns row by row, so each group of four names is one row
            // and the twenty entries fill the five rows; the 'UNUSED' slots become blank cells
            // that keep the away staff on their own row.
            List<string> officialFunctions = new List<string>
            {
                "REF1", "LINESMAN1", "GOALJUDGE1", "SCOREKEEPER", 
                "REF2", "LINESMAN2", "GOALJUDGE2", "TIMEKEEPER", 
                "GAMESUPERVISOR", "GAMESUPERVISORAID", "MEDICALSTAFF", "VIDEOGOALJUDGE",
                "TMANAGERHOME", "HEADCOACHHOME", "ASSCOACHHOME", "UNUSED",
                "TMANAGERAWAY", "HEADCOACHAWAY", "ASSCOACHAWAY", "UNUSED"
                
            };

            dateTable.Controls.Clear();
            List<string> permitFunctions = new List<string>
            {
                "COMMERCIALPERMITHOME", "COMMERCIALPERMITAWAY"
            };

            // When both entries carry the same surname and first name, the video goal judge is
            // blanked in the list itself, not just on screen, so the getters also return it empty.
            clsGameOfficial videoGoalJudge = gameOfficials.Where(g => g.functionName == "VIDEOGOALJUDGE").FirstOrDefault();
            clsGameOfficial medicalstaff = gameOfficials.Where(g => g.functionName == "MEDICALSTAFF").FirstOrDefault();
            if(videoGoalJudge != null && medicalstaff != null && videoGoalJudge.personName == medicalstaff.personName && videoGoalJudge.personFirstName == medicalstaff.personFirstName)
            {
                videoGoalJudge.personName = "";
                videoGoalJudge.personFirstName = "";
                videoGoalJudge.goffNr = "";
                videoGoalJudge.personNationOlympic = "";
                videoGoalJudge.fullPersonName = "";
            }

            foreach (string entry in officialFunctions)
            {
                if(entry != "UNUSED")
                {
                // With no matching entry a placeholder with empty names is drawn but not added;
                // Textbox_Validated adds the entry once the user types in that box.
                clsGameOfficial gameOfficial = gameOfficials.Where(g => g.functionName == entry).FirstOrDefault();
                if (gameOfficial == null)
                {
                    gameOfficial = new clsGameOfficial();
                    gameOfficial.functionName = entry;
                    gameOfficial.personName = "";
                    gameOfficial.personFirstName = "";
                }

                Panel rPanel = new Panel { Dock = DockStyle.Fill, Margin = new Padding(0), Padding = new Padding(0) };
                Label label = new Label { Text = gameOfficialFunctions.ContainsKey(gameOfficial.functionName) ? Language.Current[gameOfficialFunctions[gameOfficial.functionName].ToString()] : gameOfficial.functionName,
                    TextAlign = ContentAlignment.MiddleLeft, Font = new Font("Tahoma", labelFontSize), Dock = DockStyle.Top, Margin = new Padding(0), Padding = new Padding(0), AutoSize = true};

                // Trimming turns a placeholder's spaces into an empty box; Tag carries the
                // function name that the validated handlers use to find the entry.
                TextBox textBox = new TextBox {
                    Text = string.Format("{0} {1} {2}", gameOfficial.personName.ToUpper(), gameOfficial.personFirstName, gameOfficial.goffNr).Trim(),
                    Font = new Font("Tahoma", textboxFontSize, FontStyle.Bold),
                    Tag = gameOfficial.functionName, Dock = DockStyle.Fill,
                    Margin = new Padding(0),
                    Padding = new Padding(0) };

                // This box gets no handler, so text typed for the game supervisor aid never
                // reaches the list.
                if (gameOfficial.functionName != "GAMESUPERVISORAID")
                    textBox.Validated += Textbox_Validated;

                // The box is added before the label: the later-added label is docked first and
                // takes the top, and the filling box gets the space below it.
                rPanel.Controls.Add(textBox);
                rPanel.Controls.Add(label);

                this.goffTable.Controls.Add(rPanel);
                }
                else
                {
                    // The blank label takes the cell so the next panel lands in the following
                    // cell.
                    goffTable.Controls.Add(new Label { Text = "" });
                }
            }

            foreach (string entry in permitFunctions)
            {
                if(entry != "UNUSED")
                {
                    // The entry found here only supplies the Tag; the box text comes from the
                    // permit fields, not from the list.
                    clsGameOfficial gameOfficial = gameOfficials.Where(g => g.functionName == entry).FirstOrDefault();
                    if (gameOfficial == null)
                    {
                        gameOfficial = new clsGameOfficial();
                        gameOfficial.functionName = entry;
                        gameOfficial.personName = "";
                        gameOfficial.personFirstName = "";
                    }

                    Panel rPanel = new Panel { Dock = DockStyle.Fill, Margin = new Padding(0), Padding = new Padding(0) };
                    // Each name in permitFunctions must be a key of gameOfficialFunctions, since
                    // this indexes the dictionary directly.
                    Label label = new Label { Text = Language.Current[gameOfficialFunctions[entry].ToString()],
                        TextAlign = ContentAlignment.MiddleLeft, Font = new Font("Tahoma", labelFontSize), Dock = DockStyle.Top, Margin = new Padding(0), Padding = new Padding(0), AutoSize = true};

                    TextBox textBox = new TextBox
                    {
                        Text = entry == "COMMERCIALPERMITHOME" ? commercialPermitHome : commercialPermitAway,
                        Font = new Font("Tahoma", textboxFontSize, FontStyle.Bold),
                        Tag = gameOfficial.functionName,
                        Dock = DockStyle.Fill,
                        Margin = new Padding(0),
                        Padding = new Padding(0)
                    };

                    // Permit edits go to the two string fields, never to the gameOfficials list.
                    textBox.Validated += CustomValue_Validated;

                    rPanel.Controls.Add(textBox);
                    rPanel.Controls.Add(label);

                    this.dateTable.Controls.Add(rPanel);
                }
                else
                {
                    dateTable.Controls.Add(new Label { Text = "" });
                }
            }
        }

        /// <summary>
        /// Copies the box text into the permit field named by its Tag on every validation, whether
        /// or not the text changed; any other Tag is ignored.
        /// </summary>
        private void CustomValue_Validated(object sender, EventArgs e)
        {
            TextBox textbox = (TextBox)sender;
            string functionName = textbox.Tag.ToString();

            if (functionName == "COMMERCIALPERMITHOME")
                commercialPermitHome = textbox.Text;
            if (functionName == "COMMERCIALPERMITAWAY")
                commercialPermitAway = textbox.Text;
        }

        /// <summary>
        /// Modified is cleared so a repeat validation without new typing is skipped. A function
        /// missing from the list is added first, so the list only grows for boxes the user edits.
        /// If the parser returns null the entry keeps its old values, and the box is still
        /// rewritten from the entry, replacing the unparsed input with the previous value.
        /// </summary>
        private void Textbox_Validated(object sender, EventArgs e)
        {
            TextBox textBox = sender as TextBox;

            // some times the validated event gets fired, even tough no modification has taken place
            if (!textBox.Modified && !forceValidation)
                return;
            else
                textBox.Modified = false;
            string function = textBox.Tag.ToString();
            clsGameOfficial official = gameOfficials.Where(g => g.functionName == function).FirstOrDefault();

            if (official == null)
            {
                official = new clsGameOfficial { functionName = function };
                gameOfficials.Add(official);
            }

            if (official != null)
            {
                GameOfficialParser goff_parser = GameOfficialParser.Create();
                clsGameOfficial parsed = goff_parser.ParseGameOfficial(textBox.Text);
                if (parsed != null)
                {
                    official.personName = parsed.personName;
                    official.personFirstName = parsed.personFirstName;
                    official.goffNr = parsed.goffNr;
                    official.functionName = function;
                }
                textBox.Text = goff_parser.FormatGameOfficial(official);
            }
        }

        /// <summary>
        /// Clicking the button takes focus, so the focused box is validated before this runs; Close
        /// itself only raises Closed.
        /// </summary>
        private void btnSaveSupp_Click(object sender, EventArgs e)
        {
            Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// pOfficials is added before pBottom and pTop, so the top and bottom panels are docked
        /// first and the officials grid fills what remains between them.
        /// </summary>
        private void InitializeComponent()
        {
            this.goffTable = new TableLayoutPanel();
            this.dateTable = new TableLayoutPanel();
            this.pOfficials = new Panel();
            this.pTop = new Panel();
            this.btnSaveSupp = new Button();
            this.pBottom = new Panel();
            this.pAllControls = new Panel();
            this.pOfficials.SuspendLayout();
            this.pTop.SuspendLayout();
            this.pBottom.SuspendLayout();
            this.pAllControls.SuspendLayout();
            this.SuspendLayout();
            // 
            // goffTable
            // 
            this.goffTable.BackColor = Color.LightGray;
            this.goffTable.ColumnCount = 4;
            this.goffTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25F));
            this.goffTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25F));
            this.goffTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25F));
            this.goffTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25F));
            this.goffTable.Dock = DockStyle.Fill;
            this.goffTable.Location = new Point(0, 0);
            this.goffTable.Margin = new Padding(0);
            this.goffTable.Name = "goffTable";
            this.goffTable.RowCount = 5;
            this.goffTable.RowStyles.Add(new RowStyle(SizeType.Percent, 20F));
            this.goffTable.RowStyles.Add(new RowStyle(SizeType.Percent, 20F));
            this.goffTable.RowStyles.Add(new RowStyle(SizeType.Percent, 20F));
            this.goffTable.RowStyles.Add(new RowStyle(SizeType.Percent, 20F));
            this.goffTable.RowStyles.Add(new RowStyle(SizeType.Percent, 20F));
            this.goffTable.Size = new Size(952, 149);
            this.goffTable.TabIndex = 0;
            // 
            // dateTable
            // 
            this.dateTable.BackColor = Color.LightGray;
            this.dateTable.ColumnCount = 2;
            this.dateTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.dateTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.dateTable.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 20F));
            this.dateTable.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 20F));
            this.dateTable.Dock = DockStyle.Fill;
            this.dateTable.Location = new Point(0, 0);
            this.dateTable.Margin = new Padding(0);
            this.dateTable.Name = "dateTable";
            this.dateTable.RowCount = 1;
            this.dateTable.RowStyles.Add(new RowStyle());
            this.dateTable.Size = new Size(952, 41);
            this.dateTable.TabIndex = 1;
            // 
            // pOfficials
            // 
            this.pOfficials.Controls.Add(this.goffTable);
            this.pOfficials.Dock = DockStyle.Fill;
            this.pOfficials.Location = new Point(0, 52);
            this.pOfficials.Margin = new Padding(0);
            this.pOfficials.Name = "pOfficials";
            this.pOfficials.Size = new Size(952, 149);
            this.pOfficials.TabIndex = 0;
            // 
            // pTop
            // 
            this.pTop.Controls.Add(this.btnSaveSupp);
            this.pTop.Dock = DockStyle.Top;
            this.pTop.Location = new Point(0, 0);
            this.pTop.Name = "pTop";
            this.pTop.Size = new Size(952, 52);
            this.pTop.TabIndex = 0;
            this.pTop.Visible = false;
            // 
            // btnSaveSupp
            // 
            this.btnSaveSupp.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            this.btnSaveSupp.Image = Icons.Ok2;
            this.btnSaveSupp.Location = new Point(832, 3);
            this.btnSaveSupp.Name = "btnSaveSupp";
            this.btnSaveSupp.Size = new Size(117, 42);
            this.btnSaveSupp.TabIndex = 8;
            this.btnSaveSupp.Text = "OK";
            this.btnSaveSupp.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.btnSaveSupp.UseVisualStyleBackColor = true;
            this.btnSaveSupp.Click += new EventHandler(this.btnSaveSupp_Click);
            // 
            // pBottom
            // 
            this.pBottom.Controls.Add(this.dateTable);
            this.pBottom.Dock = DockStyle.Bottom;
            this.pBottom.Location = new Point(0, 201);
            this.pBottom.Name = "pBottom";
            this.pBottom.Size = new Size(952, 41);
            this.pBottom.TabIndex = 9;
            // 
            // pAllControls
            // 
            this.pAllControls.Controls.Add(this.pOfficials);
            this.pAllControls.Controls.Add(this.pBottom);
            this.pAllControls.Controls.Add(this.pTop);
            this.pAllControls.Dock = DockStyle.Fill;
            this.pAllControls.Location = new Point(0, 0);
            this.pAllControls.Name = "pAllControls";
            this.pAllControls.Size = new Size(952, 242);
            this.pAllControls.TabIndex = 9;
            // 
            // GameOfficialTable
            // 
            this.AutoScaleDimensions = new SizeF(7F, 16F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.pAllControls);
            this.Font = new Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.Margin = new Padding(0, 0, 0, 3);
            this.Name = "GameOfficialTable";
            this.Size = new Size(952, 242);
            this.pOfficials.ResumeLayout(false);
            this.pTop.ResumeLayout(false);
            this.pBottom.ResumeLayout(false);
            this.pAllControls.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
