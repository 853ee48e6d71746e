namespace e_grep.ui
{
    partial class PenaltyInputWizard
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PenaltyInputWizard));
            this.panel1 = new System.Windows.Forms.Panel();
            this.rosterHome = new e_grep.ui.TeamRosterButtonList();
            this.lblHomeTeamHeader = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.rosterAway = new e_grep.ui.TeamRosterButtonList();
            this.lblAwayTeamHeader = new System.Windows.Forms.Label();
            this.pCenter = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnClearLong = new System.Windows.Forms.Button();
            this.btnClearShort = new System.Windows.Forms.Button();
            this.lisPenaltyTypes = new System.Windows.Forms.ListBox();
            this.txtPenaltyShortname = new System.Windows.Forms.TextBox();
            this.txtPenaltyLongname = new System.Windows.Forms.TextBox();
            this.lblFilterLocal = new System.Windows.Forms.Label();
            this.lblFilterIIHF = new System.Windows.Forms.Label();
            this.pPenaltyLengthButtons = new System.Windows.Forms.Panel();
            this.btnFGami = new System.Windows.Forms.Button();
            this.btnFMisc = new System.Windows.Forms.Button();
            this.btnMinorWithReason = new System.Windows.Forms.Button();
            this.btnPENS = new System.Windows.Forms.Button();
            this.btnMinor = new System.Windows.Forms.Button();
            this.btnMatch = new System.Windows.Forms.Button();
            this.btnMajor = new System.Windows.Forms.Button();
            this.btnGami = new System.Windows.Forms.Button();
            this.btnMisc = new System.Windows.Forms.Button();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblServedByPlayerName = new System.Windows.Forms.Label();
            this.txtGametimeMMSS = new System.Windows.Forms.TextBox();
            this.lblOffendingPlayerName = new System.Windows.Forms.Label();
            this.lblServedByText = new System.Windows.Forms.Label();
            this.lblOffenderText = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.lblTitle = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.dgvNewPenalties = new System.Windows.Forms.DataGridView();
            this.lblAddWithDoubleclickText = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnDeleteLine = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.pCenter.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pPenaltyLengthButtons.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel6.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNewPenalties)).BeginInit();
            this.panel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.rosterHome);
            this.panel1.Controls.Add(this.lblHomeTeamHeader);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(298, 472);
            this.panel1.TabIndex = 2;
            // 
            // rosterHome
            // 
            this.rosterHome.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rosterHome.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rosterHome.Location = new System.Drawing.Point(0, 29);
            this.rosterHome.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.rosterHome.Name = "rosterHome";
            this.rosterHome.Size = new System.Drawing.Size(298, 443);
            this.rosterHome.TabIndex = 1;
            // 
            // lblHomeTeamHeader
            // 
            this.lblHomeTeamHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblHomeTeamHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHomeTeamHeader.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblHomeTeamHeader.Location = new System.Drawing.Point(0, 0);
            this.lblHomeTeamHeader.Name = "lblHomeTeamHeader";
            this.lblHomeTeamHeader.Size = new System.Drawing.Size(298, 29);
            this.lblHomeTeamHeader.TabIndex = 1;
            this.lblHomeTeamHeader.Text = "HOME";
            this.lblHomeTeamHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.rosterAway);
            this.panel2.Controls.Add(this.lblAwayTeamHeader);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel2.Location = new System.Drawing.Point(952, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(298, 472);
            this.panel2.TabIndex = 3;
            // 
            // rosterAway
            // 
            this.rosterAway.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rosterAway.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rosterAway.Location = new System.Drawing.Point(0, 29);
            this.rosterAway.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.rosterAway.Name = "rosterAway";
            this.rosterAway.Size = new System.Drawing.Size(298, 443);
            this.rosterAway.TabIndex = 1;
            // 
            // lblAwayTeamHeader
            // 
            this.lblAwayTeamHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblAwayTeamHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAwayTeamHeader.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAwayTeamHeader.Location = new System.Drawing.Point(0, 0);
            this.lblAwayTeamHeader.Name = "lblAwayTeamHeader";
            this.lblAwayTeamHeader.Size = new System.Drawing.Size(298, 29);
            this.lblAwayTeamHeader.TabIndex = 1;
            this.lblAwayTeamHeader.Text = "AWAY";
            this.lblAwayTeamHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pCenter
            // 
            this.pCenter.Controls.Add(this.panel5);
            this.pCenter.Controls.Add(this.pPenaltyLengthButtons);
            this.pCenter.Controls.Add(this.panel4);
            this.pCenter.Controls.Add(this.lblTitle);
            this.pCenter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pCenter.Location = new System.Drawing.Point(298, 0);
            this.pCenter.Name = "pCenter";
            this.pCenter.Size = new System.Drawing.Size(654, 472);
            this.pCenter.TabIndex = 4;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.btnClearLong);
            this.panel5.Controls.Add(this.btnClearShort);
            this.panel5.Controls.Add(this.lisPenaltyTypes);
            this.panel5.Controls.Add(this.txtPenaltyShortname);
            this.panel5.Controls.Add(this.txtPenaltyLongname);
            this.panel5.Controls.Add(this.lblFilterLocal);
            this.panel5.Controls.Add(this.lblFilterIIHF);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(0, 221);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(654, 251);
            this.panel5.TabIndex = 18;
            // 
            // btnClearLong
            // 
            this.btnClearLong.Location = new System.Drawing.Point(553, 18);
            this.btnClearLong.Name = "btnClearLong";
            this.btnClearLong.Size = new System.Drawing.Size(22, 31);
            this.btnClearLong.TabIndex = 13;
            this.btnClearLong.Text = "X";
            this.btnClearLong.UseVisualStyleBackColor = true;
            this.btnClearLong.Click += new System.EventHandler(this.btnClearLong_Click);
            // 
            // btnClearShort
            // 
            this.btnClearShort.Location = new System.Drawing.Point(203, 17);
            this.btnClearShort.Name = "btnClearShort";
            this.btnClearShort.Size = new System.Drawing.Size(22, 32);
            this.btnClearShort.TabIndex = 11;
            this.btnClearShort.Text = "X";
            this.btnClearShort.UseVisualStyleBackColor = true;
            this.btnClearShort.Click += new System.EventHandler(this.btnClearShort_Click);
            // 
            // lisPenaltyTypes
            // 
            this.lisPenaltyTypes.BackColor = System.Drawing.Color.LightGray;
            this.lisPenaltyTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lisPenaltyTypes.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lisPenaltyTypes.Font = new System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lisPenaltyTypes.FormattingEnabled = true;
            this.lisPenaltyTypes.IntegralHeight = false;
            this.lisPenaltyTypes.ItemHeight = 18;
            this.lisPenaltyTypes.Location = new System.Drawing.Point(0, 90);
            this.lisPenaltyTypes.Name = "lisPenaltyTypes";
            this.lisPenaltyTypes.Size = new System.Drawing.Size(654, 161);
            this.lisPenaltyTypes.TabIndex = 9;
            this.lisPenaltyTypes.KeyDown += new System.Windows.Forms.KeyEventHandler(this.lisPenaltyTypes_KeyDown);
            this.lisPenaltyTypes.KeyUp += new System.Windows.Forms.KeyEventHandler(this.lisPenaltyTypes_KeyUp);
            this.lisPenaltyTypes.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lisPenaltyTypes_MouseDoubleClick);
            // 
            // txtPenaltyShortname
            // 
            this.txtPenaltyShortname.Font = new System.Drawing.Font("Courier New", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtPenaltyShortname.Location = new System.Drawing.Point(3, 18);
            this.txtPenaltyShortname.Name = "txtPenaltyShortname";
            this.txtPenaltyShortname.Size = new System.Drawing.Size(194, 31);
            this.txtPenaltyShortname.TabIndex = 10;
            this.txtPenaltyShortname.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtPenaltyShortname_KeyDown);
            this.txtPenaltyShortname.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtPenaltyShortname_KeyPress);
            this.txtPenaltyShortname.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtPenaltyShortname_KeyUp);
            this.txtPenaltyShortname.MouseUp += new System.Windows.Forms.MouseEventHandler(this.txtPenaltyShortname_MouseUp);
            // 
            // txtPenaltyLongname
            // 
            this.txtPenaltyLongname.Font = new System.Drawing.Font("Courier New", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtPenaltyLongname.Location = new System.Drawing.Point(317, 18);
            this.txtPenaltyLongname.Name = "txtPenaltyLongname";
            this.txtPenaltyLongname.Size = new System.Drawing.Size(224, 31);
            this.txtPenaltyLongname.TabIndex = 12;
            this.txtPenaltyLongname.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtPenaltyLongname_KeyDown);
            this.txtPenaltyLongname.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtPenaltyLongname_KeyPress);
            this.txtPenaltyLongname.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtPenaltyLongname_KeyUp);
            this.txtPenaltyLongname.MouseUp += new System.Windows.Forms.MouseEventHandler(this.txtPenaltyLongname_MouseUp);
            // 
            // lblFilterLocal
            // 
            this.lblFilterLocal.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFilterLocal.Location = new System.Drawing.Point(315, 3);
            this.lblFilterLocal.Name = "lblFilterLocal";
            this.lblFilterLocal.Size = new System.Drawing.Size(226, 16);
            this.lblFilterLocal.TabIndex = 13;
            this.lblFilterLocal.Text = "Filter Strafbezeichnung";
            // 
            // lblFilterIIHF
            // 
            this.lblFilterIIHF.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFilterIIHF.Location = new System.Drawing.Point(0, 3);
            this.lblFilterIIHF.Name = "lblFilterIIHF";
            this.lblFilterIIHF.Size = new System.Drawing.Size(197, 17);
            this.lblFilterIIHF.TabIndex = 12;
            this.lblFilterIIHF.Text = "Filter IIHF Kürzel";
            // 
            // pPenaltyLengthButtons
            // 
            this.pPenaltyLengthButtons.Controls.Add(this.btnFGami);
            this.pPenaltyLengthButtons.Controls.Add(this.btnFMisc);
            this.pPenaltyLengthButtons.Controls.Add(this.btnMinorWithReason);
            this.pPenaltyLengthButtons.Controls.Add(this.btnPENS);
            this.pPenaltyLengthButtons.Controls.Add(this.btnMinor);
            this.pPenaltyLengthButtons.Controls.Add(this.btnMatch);
            this.pPenaltyLengthButtons.Controls.Add(this.btnMajor);
            this.pPenaltyLengthButtons.Controls.Add(this.btnGami);
            this.pPenaltyLengthButtons.Controls.Add(this.btnMisc);
            this.pPenaltyLengthButtons.Dock = System.Windows.Forms.DockStyle.Top;
            this.pPenaltyLengthButtons.Location = new System.Drawing.Point(0, 141);
            this.pPenaltyLengthButtons.Name = "pPenaltyLengthButtons";
            this.pPenaltyLengthButtons.Size = new System.Drawing.Size(654, 80);
            this.pPenaltyLengthButtons.TabIndex = 8;
            // 
            // btnFGami
            // 
            this.btnFGami.BackColor = System.Drawing.Color.Silver;
            this.btnFGami.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnFGami.ForeColor = System.Drawing.Color.Black;
            this.btnFGami.Location = new System.Drawing.Point(354, 40);
            this.btnFGami.Name = "btnFGami";
            this.btnFGami.Size = new System.Drawing.Size(100, 34);
            this.btnFGami.TabIndex = 11;
            this.btnFGami.Tag = "F-GAMI";
            this.btnFGami.Text = "20\' F-GAMI";
            this.btnFGami.UseVisualStyleBackColor = false;
            this.btnFGami.Click += new System.EventHandler(this.btnFGami_Click);
            // 
            // btnFMisc
            // 
            this.btnFMisc.BackColor = System.Drawing.Color.Silver;
            this.btnFMisc.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnFMisc.ForeColor = System.Drawing.Color.Black;
            this.btnFMisc.Location = new System.Drawing.Point(266, 40);
            this.btnFMisc.Name = "btnFMisc";
            this.btnFMisc.Size = new System.Drawing.Size(85, 34);
            this.btnFMisc.TabIndex = 10;
            this.btnFMisc.Tag = "F-MISC";
            this.btnFMisc.Text = "10\' F-MISC";
            this.btnFMisc.UseVisualStyleBackColor = false;
            this.btnFMisc.Click += new System.EventHandler(this.btnFMisc_Click);
            // 
            // btnMinorWithReason
            // 
            this.btnMinorWithReason.BackColor = System.Drawing.Color.Silver;
            this.btnMinorWithReason.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMinorWithReason.ForeColor = System.Drawing.Color.Black;
            this.btnMinorWithReason.Location = new System.Drawing.Point(85, 3);
            this.btnMinorWithReason.Name = "btnMinorWithReason";
            this.btnMinorWithReason.Size = new System.Drawing.Size(85, 34);
            this.btnMinorWithReason.TabIndex = 9;
            this.btnMinorWithReason.Tag = "MINORREASON";
            this.btnMinorWithReason.Text = "2\' BENCH";
            this.btnMinorWithReason.UseVisualStyleBackColor = false;
            this.btnMinorWithReason.Click += new System.EventHandler(this.BtnMinorWithReason_Click);
            // 
            // btnPENS
            // 
            this.btnPENS.BackColor = System.Drawing.Color.Silver;
            this.btnPENS.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnPENS.ForeColor = System.Drawing.Color.Black;
            this.btnPENS.Location = new System.Drawing.Point(566, 3);
            this.btnPENS.Name = "btnPENS";
            this.btnPENS.Size = new System.Drawing.Size(85, 34);
            this.btnPENS.TabIndex = 8;
            this.btnPENS.Tag = "PENS";
            this.btnPENS.Text = "0\' PEN-S";
            this.btnPENS.UseVisualStyleBackColor = false;
            this.btnPENS.Click += new System.EventHandler(this.btnPENS_Click);
            // 
            // btnMinor
            // 
            this.btnMinor.BackColor = System.Drawing.Color.Silver;
            this.btnMinor.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMinor.ForeColor = System.Drawing.Color.Black;
            this.btnMinor.Location = new System.Drawing.Point(3, 3);
            this.btnMinor.Name = "btnMinor";
            this.btnMinor.Size = new System.Drawing.Size(80, 34);
            this.btnMinor.TabIndex = 1;
            this.btnMinor.Tag = "MINOR";
            this.btnMinor.Text = "2\' MINOR";
            this.btnMinor.UseVisualStyleBackColor = false;
            this.btnMinor.Click += new System.EventHandler(this.btnMinor_Click);
            // 
            // btnMatch
            // 
            this.btnMatch.BackColor = System.Drawing.Color.Silver;
            this.btnMatch.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMatch.ForeColor = System.Drawing.Color.Black;
            this.btnMatch.Location = new System.Drawing.Point(457, 3);
            this.btnMatch.Name = "btnMatch";
            this.btnMatch.Size = new System.Drawing.Size(100, 34);
            this.btnMatch.TabIndex = 7;
            this.btnMatch.Tag = "MATCH";
            this.btnMatch.Text = "25\' MATCH";
            this.btnMatch.UseVisualStyleBackColor = false;
            this.btnMatch.Click += new System.EventHandler(this.btnMatch_Click);
            // 
            // btnMajor
            // 
            this.btnMajor.BackColor = System.Drawing.Color.Silver;
            this.btnMajor.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMajor.ForeColor = System.Drawing.Color.Black;
            this.btnMajor.Location = new System.Drawing.Point(181, 3);
            this.btnMajor.Name = "btnMajor";
            this.btnMajor.Size = new System.Drawing.Size(80, 34);
            this.btnMajor.TabIndex = 4;
            this.btnMajor.Tag = "MAJOR";
            this.btnMajor.Text = "5\' MAJOR";
            this.btnMajor.UseVisualStyleBackColor = false;
            this.btnMajor.Click += new System.EventHandler(this.btnMajor_Click);
            // 
            // btnGami
            // 
            this.btnGami.BackColor = System.Drawing.Color.Silver;
            this.btnGami.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnGami.ForeColor = System.Drawing.Color.Black;
            this.btnGami.Location = new System.Drawing.Point(354, 3);
            this.btnGami.Name = "btnGami";
            this.btnGami.Size = new System.Drawing.Size(100, 34);
            this.btnGami.TabIndex = 6;
            this.btnGami.Tag = "GA-MI";
            this.btnGami.Text = "20\' GA-MI";
            this.btnGami.UseVisualStyleBackColor = false;
            this.btnGami.Click += new System.EventHandler(this.btnGami_Click);
            // 
            // btnMisc
            // 
            this.btnMisc.BackColor = System.Drawing.Color.Silver;
            this.btnMisc.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMisc.ForeColor = System.Drawing.Color.Black;
            this.btnMisc.Location = new System.Drawing.Point(266, 3);
            this.btnMisc.Name = "btnMisc";
            this.btnMisc.Size = new System.Drawing.Size(85, 34);
            this.btnMisc.TabIndex = 5;
            this.btnMisc.Tag = "MISC";
            this.btnMisc.Text = "10\' MISC";
            this.btnMisc.UseVisualStyleBackColor = false;
            this.btnMisc.Click += new System.EventHandler(this.btnMisc_Click);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.lblServedByPlayerName);
            this.panel4.Controls.Add(this.txtGametimeMMSS);
            this.panel4.Controls.Add(this.lblOffendingPlayerName);
            this.panel4.Controls.Add(this.lblServedByText);
            this.panel4.Controls.Add(this.lblOffenderText);
            this.panel4.Controls.Add(this.label1);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 29);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(654, 112);
            this.panel4.TabIndex = 17;
            // 
            // lblServedByPlayerName
            // 
            this.lblServedByPlayerName.BackColor = System.Drawing.Color.Silver;
            this.lblServedByPlayerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblServedByPlayerName.Font = new System.Drawing.Font("Tahoma", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblServedByPlayerName.Location = new System.Drawing.Point(90, 71);
            this.lblServedByPlayerName.Name = "lblServedByPlayerName";
            this.lblServedByPlayerName.Size = new System.Drawing.Size(558, 30);
            this.lblServedByPlayerName.TabIndex = 17;
            this.lblServedByPlayerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // txtGametimeMMSS
            // 
            this.txtGametimeMMSS.BackColor = System.Drawing.SystemColors.Control;
            this.txtGametimeMMSS.Enabled = false;
            this.txtGametimeMMSS.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtGametimeMMSS.Location = new System.Drawing.Point(6, 21);
            this.txtGametimeMMSS.Name = "txtGametimeMMSS";
            this.txtGametimeMMSS.Size = new System.Drawing.Size(80, 30);
            this.txtGametimeMMSS.TabIndex = 0;
            this.txtGametimeMMSS.Text = "0000";
            this.txtGametimeMMSS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtGametimeMMSS.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtGametimeMMSS_KeyUp);
            // 
            // lblOffendingPlayerName
            // 
            this.lblOffendingPlayerName.BackColor = System.Drawing.Color.Silver;
            this.lblOffendingPlayerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblOffendingPlayerName.Font = new System.Drawing.Font("Tahoma", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOffendingPlayerName.Location = new System.Drawing.Point(90, 21);
            this.lblOffendingPlayerName.Name = "lblOffendingPlayerName";
            this.lblOffendingPlayerName.Size = new System.Drawing.Size(558, 30);
            this.lblOffendingPlayerName.TabIndex = 14;
            this.lblOffendingPlayerName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblServedByText
            // 
            this.lblServedByText.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblServedByText.Location = new System.Drawing.Point(92, 56);
            this.lblServedByText.Name = "lblServedByText";
            this.lblServedByText.Size = new System.Drawing.Size(556, 16);
            this.lblServedByText.TabIndex = 18;
            this.lblServedByText.Text = "Abgesessen von / Served by (Rechte Maustaste)";
            this.lblServedByText.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblOffenderText
            // 
            this.lblOffenderText.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOffenderText.Location = new System.Drawing.Point(92, 6);
            this.lblOffenderText.Name = "lblOffenderText";
            this.lblOffenderText.Size = new System.Drawing.Size(556, 16);
            this.lblOffenderText.TabIndex = 16;
            this.lblOffenderText.Text = "Bestrafter Spieler / Offender (Linke Maustaste)";
            this.lblOffenderText.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.Location = new System.Drawing.Point(5, 7);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(78, 16);
            this.label1.TabIndex = 15;
            this.label1.Text = "Spielzeit";
            this.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblTitle
            // 
            this.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitle.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTitle.Location = new System.Drawing.Point(0, 0);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Size = new System.Drawing.Size(654, 29);
            this.lblTitle.TabIndex = 1;
            this.lblTitle.Text = "STRAFEN ASSISTENT";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.dgvNewPenalties);
            this.panel6.Controls.Add(this.lblAddWithDoubleclickText);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(1250, 147);
            this.panel6.TabIndex = 14;
            // 
            // dgvNewPenalties
            // 
            this.dgvNewPenalties.AllowUserToAddRows = false;
            this.dgvNewPenalties.AllowUserToDeleteRows = false;
            this.dgvNewPenalties.AllowUserToResizeRows = false;
            this.dgvNewPenalties.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvNewPenalties.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgvNewPenalties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvNewPenalties.DefaultCellStyle = dataGridViewCellStyle2;
            this.dgvNewPenalties.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvNewPenalties.Location = new System.Drawing.Point(0, 21);
            this.dgvNewPenalties.Name = "dgvNewPenalties";
            this.dgvNewPenalties.ReadOnly = true;
            this.dgvNewPenalties.RowHeadersVisible = false;
            this.dgvNewPenalties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvNewPenalties.Size = new System.Drawing.Size(1250, 126);
            this.dgvNewPenalties.TabIndex = 15;
            // 
            // lblAddWithDoubleclickText
            // 
            this.lblAddWithDoubleclickText.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblAddWithDoubleclickText.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAddWithDoubleclickText.Location = new System.Drawing.Point(0, 0);
            this.lblAddWithDoubleclickText.Name = "lblAddWithDoubleclickText";
            this.lblAddWithDoubleclickText.Size = new System.Drawing.Size(1250, 21);
            this.lblAddWithDoubleclickText.TabIndex = 13;
            this.lblAddWithDoubleclickText.Text = "Strafen mit Doppelklick/ENTER hinzufügen";
            this.lblAddWithDoubleclickText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel6);
            this.panel3.Controls.Add(this.btnCancel);
            this.panel3.Controls.Add(this.btnDeleteLine);
            this.panel3.Controls.Add(this.btnOK);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 472);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1250, 188);
            this.panel3.TabIndex = 16;
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
            this.btnCancel.Location = new System.Drawing.Point(3, 153);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(252, 32);
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnDeleteLine
            // 
            this.btnDeleteLine.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDeleteLine.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnDeleteLine.Image = ((System.Drawing.Image)(resources.GetObject("btnDeleteLine.Image")));
            this.btnDeleteLine.Location = new System.Drawing.Point(473, 153);
            this.btnDeleteLine.Name = "btnDeleteLine";
            this.btnDeleteLine.Size = new System.Drawing.Size(252, 32);
            this.btnDeleteLine.TabIndex = 0;
            this.btnDeleteLine.TabStop = false;
            this.btnDeleteLine.Text = "Lösche aktuelle Zeile";
            this.btnDeleteLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnDeleteLine.UseVisualStyleBackColor = true;
            this.btnDeleteLine.Click += new System.EventHandler(this.btnDeleteLine_Click);
            // 
            // btnOK
            // 
            this.btnOK.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.btnOK.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnOK.Image = ((System.Drawing.Image)(resources.GetObject("btnOK.Image")));
            this.btnOK.Location = new System.Drawing.Point(995, 153);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(252, 32);
            this.btnOK.TabIndex = 0;
            this.btnOK.Text = "OK [Esc]";
            this.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // PenaltyInputWizard
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pCenter);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.panel3);
            this.Name = "PenaltyInputWizard";
            this.Size = new System.Drawing.Size(1250, 660);
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.pCenter.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.pPenaltyLengthButtons.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel6.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvNewPenalties)).EndInit();
            this.panel3.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private TeamRosterButtonList rosterHome;
        private TeamRosterButtonList rosterAway;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lblHomeTeamHeader;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblAwayTeamHeader;
        private System.Windows.Forms.Panel pCenter;
        private System.Windows.Forms.Label lblTitle;
        private System.Windows.Forms.TextBox txtGametimeMMSS;
        private System.Windows.Forms.Button btnMinor;
        private System.Windows.Forms.Button btnMatch;
        private System.Windows.Forms.Button btnGami;
        private System.Windows.Forms.Button btnMisc;
        private System.Windows.Forms.Button btnMajor;
        private System.Windows.Forms.Panel pPenaltyLengthButtons;
        private System.Windows.Forms.ListBox lisPenaltyTypes;
        private System.Windows.Forms.TextBox txtPenaltyLongname;
        private System.Windows.Forms.TextBox txtPenaltyShortname;
        private System.Windows.Forms.Label lblFilterIIHF;
        private System.Windows.Forms.Label lblFilterLocal;
        private System.Windows.Forms.Label lblOffendingPlayerName;
        private System.Windows.Forms.DataGridView dgvNewPenalties;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnClearLong;
        private System.Windows.Forms.Button btnClearShort;
        private System.Windows.Forms.Label lblServedByPlayerName;
        private System.Windows.Forms.Label lblOffenderText;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label lblServedByText;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.Button btnDeleteLine;
        private System.Windows.Forms.Label lblAddWithDoubleclickText;
        private System.Windows.Forms.Button btnPENS;
        private System.Windows.Forms.Button btnMinorWithReason;
        private System.Windows.Forms.Button btnFGami;
        private System.Windows.Forms.Button btnFMisc;
    }
}
