namespace e_grep.ui.Controls.Summary
{
    partial class GameSummaryPanel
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(GameSummaryPanel));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pGkRecords = new System.Windows.Forms.Panel();
            this.lblTalveno = new System.Windows.Forms.Label();
            this.pTimeout = new System.Windows.Forms.Panel();
            this.txtTOB2 = new System.Windows.Forms.TextBox();
            this.txtTOA2 = new System.Windows.Forms.TextBox();
            this.Label9 = new System.Windows.Forms.Label();
            this.Label10 = new System.Windows.Forms.Label();
            this.txtTOA = new System.Windows.Forms.TextBox();
            this.txtTOB = new System.Windows.Forms.TextBox();
            this.dgvGKrecords = new System.Windows.Forms.DataGridView();
            this.DataGridViewTextBoxColumn37 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn38 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn39 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn40 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn41 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn42 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pGkRecordsTop = new System.Windows.Forms.Panel();
            this.Label21 = new System.Windows.Forms.Label();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.lblLivescoreLog = new System.Windows.Forms.Label();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.dgvSaves = new GoalkeeperSavesDatagridView();
            this.DataGridViewTextBoxColumn31 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn32 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn33 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn34 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn35 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn36 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pSavesTop = new System.Windows.Forms.Panel();
            this.btnLockGkSaves = new System.Windows.Forms.Button();
            this.Label20 = new System.Windows.Forms.Label();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.dgvGameSummary = new System.Windows.Forms.DataGridView();
            this.Column31 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column32 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column33 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column34 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column35 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column36 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pGameSummaryTop = new System.Windows.Forms.Panel();
            this.Label19 = new System.Windows.Forms.Label();
            this.Label22 = new System.Windows.Forms.Label();
            this.gboxQuickSoG = new System.Windows.Forms.GroupBox();
            this.flpQuickSogPeriodButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.Label41 = new System.Windows.Forms.Label();
            this.Label39 = new System.Windows.Forms.Label();
            this.numSogAway = new System.Windows.Forms.NumericUpDown();
            this.numSogHome = new System.Windows.Forms.NumericUpDown();
            this.btnGkChangeWizard = new System.Windows.Forms.Button();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvGKchanges = new e_grep.ui.Controls.GkChanges.GkChangeDataGridView();
            this.DataGridViewTextBoxColumn44 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn43 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DataGridViewTextBoxColumn46 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pGkRecords.SuspendLayout();
            this.pTimeout.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGKrecords)).BeginInit();
            this.pGkRecordsTop.SuspendLayout();
            this.GroupBox1.SuspendLayout();
            this.Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvSaves)).BeginInit();
            this.pSavesTop.SuspendLayout();
            this.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGameSummary)).BeginInit();
            this.pGameSummaryTop.SuspendLayout();
            this.gboxQuickSoG.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numSogAway)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numSogHome)).BeginInit();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGKchanges)).BeginInit();
            this.panel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pGkRecords
            // 
            this.pGkRecords.Controls.Add(this.lblTalveno);
            this.pGkRecords.Controls.Add(this.pTimeout);
            this.pGkRecords.Controls.Add(this.dgvGKrecords);
            this.pGkRecords.Controls.Add(this.pGkRecordsTop);
            this.pGkRecords.Location = new System.Drawing.Point(644, 0);
            this.pGkRecords.Name = "pGkRecords";
            this.pGkRecords.Size = new System.Drawing.Size(221, 198);
            this.pGkRecords.TabIndex = 33;
            // 
            // lblTalveno
            // 
            this.lblTalveno.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTalveno.Image = ((System.Drawing.Image)(resources.GetObject("lblTalveno.Image")));
            this.lblTalveno.Location = new System.Drawing.Point(0, 164);
            this.lblTalveno.Name = "lblTalveno";
            this.lblTalveno.Size = new System.Drawing.Size(221, 27);
            this.lblTalveno.TabIndex = 30;
            // 
            // pTimeout
            // 
            this.pTimeout.Controls.Add(this.txtTOB2);
            this.pTimeout.Controls.Add(this.txtTOA2);
            this.pTimeout.Controls.Add(this.Label9);
            this.pTimeout.Controls.Add(this.Label10);
            this.pTimeout.Controls.Add(this.txtTOA);
            this.pTimeout.Controls.Add(this.txtTOB);
            this.pTimeout.Dock = System.Windows.Forms.DockStyle.Top;
            this.pTimeout.Location = new System.Drawing.Point(0, 114);
            this.pTimeout.Name = "pTimeout";
            this.pTimeout.Size = new System.Drawing.Size(221, 50);
            this.pTimeout.TabIndex = 31;
            // 
            // txtTOB2
            // 
            this.txtTOB2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtTOB2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTOB2.Location = new System.Drawing.Point(175, 25);
            this.txtTOB2.Name = "txtTOB2";
            this.txtTOB2.Size = new System.Drawing.Size(38, 21);
            this.txtTOB2.TabIndex = 24;
            this.txtTOB2.Click += new System.EventHandler(this.txtTOB2_Click);
            // 
            // txtTOA2
            // 
            this.txtTOA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtTOA2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTOA2.Location = new System.Drawing.Point(70, 25);
            this.txtTOA2.Name = "txtTOA2";
            this.txtTOA2.Size = new System.Drawing.Size(38, 21);
            this.txtTOA2.TabIndex = 23;
            this.txtTOA2.Click += new System.EventHandler(this.txtTOA2_Click);
            // 
            // Label9
            // 
            this.Label9.AutoSize = true;
            this.Label9.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label9.Location = new System.Drawing.Point(3, 6);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(59, 13);
            this.Label9.TabIndex = 17;
            this.Label9.Text = "Timeout A:";
            // 
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label10.Location = new System.Drawing.Point(115, 6);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(58, 13);
            this.Label10.TabIndex = 18;
            this.Label10.Text = "Timeout B:";
            // 
            // txtTOA
            // 
            this.txtTOA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtTOA.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTOA.Location = new System.Drawing.Point(70, 3);
            this.txtTOA.Name = "txtTOA";
            this.txtTOA.Size = new System.Drawing.Size(38, 21);
            this.txtTOA.TabIndex = 21;
            this.txtTOA.Click += new System.EventHandler(this.txtTOA_Click);
            this.txtTOA.TextChanged += new System.EventHandler(this.OnTimeoutTextboxChanged);
            this.txtTOA.Enter += new System.EventHandler(this.txtTOA_Enter);
            // 
            // txtTOB
            // 
            this.txtTOB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtTOB.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTOB.Location = new System.Drawing.Point(175, 3);
            this.txtTOB.Name = "txtTOB";
            this.txtTOB.Size = new System.Drawing.Size(38, 21);
            this.txtTOB.TabIndex = 22;
            this.txtTOB.Click += new System.EventHandler(this.txtTOB_Click);
            this.txtTOB.TextChanged += new System.EventHandler(this.OnTimeoutTextboxChanged);
            this.txtTOB.Enter += new System.EventHandler(this.txtTOB_Enter);
            // 
            // dgvGKrecords
            // 
            this.dgvGKrecords.AllowUserToAddRows = false;
            this.dgvGKrecords.AllowUserToDeleteRows = false;
            this.dgvGKrecords.AllowUserToResizeRows = false;
            this.dgvGKrecords.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvGKrecords.BackgroundColor = System.Drawing.Color.White;
            this.dgvGKrecords.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvGKrecords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvGKrecords.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.DataGridViewTextBoxColumn37,
            this.DataGridViewTextBoxColumn38,
            this.DataGridViewTextBoxColumn39,
            this.DataGridViewTextBoxColumn40,
            this.DataGridViewTextBoxColumn41,
            this.DataGridViewTextBoxColumn42});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvGKrecords.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvGKrecords.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvGKrecords.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvGKrecords.Location = new System.Drawing.Point(0, 21);
            this.dgvGKrecords.MultiSelect = false;
            this.dgvGKrecords.Name = "dgvGKrecords";
            this.dgvGKrecords.RowHeadersVisible = false;
            this.dgvGKrecords.Size = new System.Drawing.Size(221, 93);
            this.dgvGKrecords.TabIndex = 9;
            this.dgvGKrecords.MouseUp += new System.Windows.Forms.MouseEventHandler(this.dgvGKrecords_MouseUp);
            // 
            // DataGridViewTextBoxColumn37
            // 
            this.DataGridViewTextBoxColumn37.HeaderText = "GKA";
            this.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37";
            this.DataGridViewTextBoxColumn37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn37.ToolTipText = "Goalkeeper A";
            // 
            // DataGridViewTextBoxColumn38
            // 
            this.DataGridViewTextBoxColumn38.HeaderText = "MIP";
            this.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38";
            this.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn38.ToolTipText = "Minutes in play [mmss]";
            // 
            // DataGridViewTextBoxColumn39
            // 
            this.DataGridViewTextBoxColumn39.HeaderText = "GA";
            this.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39";
            this.DataGridViewTextBoxColumn39.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn39.ToolTipText = "Goals against";
            // 
            // DataGridViewTextBoxColumn40
            // 
            this.DataGridViewTextBoxColumn40.HeaderText = "GKB";
            this.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40";
            this.DataGridViewTextBoxColumn40.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn40.ToolTipText = "Goalkeeper B";
            // 
            // DataGridViewTextBoxColumn41
            // 
            this.DataGridViewTextBoxColumn41.HeaderText = "MIP";
            this.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41";
            this.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn41.ToolTipText = "Minutes in play [mmss]";
            // 
            // DataGridViewTextBoxColumn42
            // 
            this.DataGridViewTextBoxColumn42.HeaderText = "GA";
            this.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42";
            this.DataGridViewTextBoxColumn42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn42.ToolTipText = "Goals against";
            // 
            // pGkRecordsTop
            // 
            this.pGkRecordsTop.Controls.Add(this.Label21);
            this.pGkRecordsTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pGkRecordsTop.Location = new System.Drawing.Point(0, 0);
            this.pGkRecordsTop.Name = "pGkRecordsTop";
            this.pGkRecordsTop.Size = new System.Drawing.Size(221, 21);
            this.pGkRecordsTop.TabIndex = 32;
            // 
            // Label21
            // 
            this.Label21.Dock = System.Windows.Forms.DockStyle.Left;
            this.Label21.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label21.Location = new System.Drawing.Point(0, 0);
            this.Label21.Name = "Label21";
            this.Label21.Size = new System.Drawing.Size(188, 21);
            this.Label21.TabIndex = 13;
            this.Label21.Text = "Goalkeepers records";
            this.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.lblLivescoreLog);
            this.GroupBox1.Location = new System.Drawing.Point(1030, 3);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(205, 91);
            this.GroupBox1.TabIndex = 34;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Livescore";
            // 
            // lblLivescoreLog
            // 
            this.lblLivescoreLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblLivescoreLog.Location = new System.Drawing.Point(3, 16);
            this.lblLivescoreLog.Name = "lblLivescoreLog";
            this.lblLivescoreLog.Size = new System.Drawing.Size(199, 72);
            this.lblLivescoreLog.TabIndex = 0;
            // 
            // Panel3
            // 
            this.Panel3.Controls.Add(this.dgvSaves);
            this.Panel3.Controls.Add(this.pSavesTop);
            this.Panel3.Location = new System.Drawing.Point(385, 3);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(253, 183);
            this.Panel3.TabIndex = 35;
            // 
            // dgvSaves
            // 
            this.dgvSaves.AllowUserToAddRows = false;
            this.dgvSaves.AllowUserToDeleteRows = false;
            this.dgvSaves.AllowUserToResizeRows = false;
            this.dgvSaves.AssignedGoalkeepers = null;
            this.dgvSaves.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvSaves.BackgroundColor = System.Drawing.Color.White;
            this.dgvSaves.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvSaves.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvSaves.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.DataGridViewTextBoxColumn31,
            this.DataGridViewTextBoxColumn32,
            this.DataGridViewTextBoxColumn33,
            this.DataGridViewTextBoxColumn34,
            this.DataGridViewTextBoxColumn35,
            this.DataGridViewTextBoxColumn36});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvSaves.DefaultCellStyle = dataGridViewCellStyle2;
            this.dgvSaves.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvSaves.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvSaves.Location = new System.Drawing.Point(0, 18);
            this.dgvSaves.MultiSelect = false;
            this.dgvSaves.Name = "dgvSaves";
            this.dgvSaves.RowHeadersVisible = false;
            this.dgvSaves.Size = new System.Drawing.Size(253, 165);
            this.dgvSaves.TabIndex = 8;
            this.dgvSaves.MouseUp += new System.Windows.Forms.MouseEventHandler(this.dgvSaves_MouseUp);
            // 
            // DataGridViewTextBoxColumn31
            // 
            this.DataGridViewTextBoxColumn31.HeaderText = "GKA1";
            this.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31";
            this.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn31.ToolTipText = "Goalkeeper A1";
            // 
            // DataGridViewTextBoxColumn32
            // 
            this.DataGridViewTextBoxColumn32.HeaderText = "GKA2";
            this.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32";
            this.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn32.ToolTipText = "Goalkeeper A2";
            // 
            // DataGridViewTextBoxColumn33
            // 
            this.DataGridViewTextBoxColumn33.HeaderText = "EGA";
            this.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33";
            this.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn33.ToolTipText = "Emergency Goalkeeper A";
            // 
            // DataGridViewTextBoxColumn34
            // 
            this.DataGridViewTextBoxColumn34.HeaderText = "GKB1";
            this.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34";
            this.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn34.ToolTipText = "Goalkeeper B1";
            // 
            // DataGridViewTextBoxColumn35
            // 
            this.DataGridViewTextBoxColumn35.HeaderText = "GKB2";
            this.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35";
            this.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn35.ToolTipText = "Goalkeeper B2";
            // 
            // DataGridViewTextBoxColumn36
            // 
            this.DataGridViewTextBoxColumn36.HeaderText = "EGB";
            this.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36";
            this.DataGridViewTextBoxColumn36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn36.ToolTipText = "Emergency Goalkeeper B";
            // 
            // pSavesTop
            // 
            this.pSavesTop.Controls.Add(this.btnLockGkSaves);
            this.pSavesTop.Controls.Add(this.Label20);
            this.pSavesTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pSavesTop.Location = new System.Drawing.Point(0, 0);
            this.pSavesTop.Name = "pSavesTop";
            this.pSavesTop.Size = new System.Drawing.Size(253, 18);
            this.pSavesTop.TabIndex = 13;
            // 
            // btnLockGkSaves
            // 
            this.btnLockGkSaves.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnLockGkSaves.FlatAppearance.BorderSize = 0;
            this.btnLockGkSaves.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow;
            this.btnLockGkSaves.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnLockGkSaves.ImageIndex = 10;
            this.btnLockGkSaves.Location = new System.Drawing.Point(203, 0);
            this.btnLockGkSaves.Name = "btnLockGkSaves";
            this.btnLockGkSaves.Size = new System.Drawing.Size(50, 18);
            this.btnLockGkSaves.TabIndex = 13;
            this.btnLockGkSaves.UseVisualStyleBackColor = true;
            // 
            // Label20
            // 
            this.Label20.Dock = System.Windows.Forms.DockStyle.Left;
            this.Label20.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label20.Location = new System.Drawing.Point(0, 0);
            this.Label20.Name = "Label20";
            this.Label20.Size = new System.Drawing.Size(170, 18);
            this.Label20.TabIndex = 12;
            this.Label20.Text = "Saves";
            this.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel1
            // 
            this.Panel1.Controls.Add(this.dgvGameSummary);
            this.Panel1.Controls.Add(this.pGameSummaryTop);
            this.Panel1.Location = new System.Drawing.Point(3, 3);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(376, 183);
            this.Panel1.TabIndex = 35;
            // 
            // dgvGameSummary
            // 
            this.dgvGameSummary.AllowUserToAddRows = false;
            this.dgvGameSummary.AllowUserToDeleteRows = false;
            this.dgvGameSummary.AllowUserToResizeRows = false;
            this.dgvGameSummary.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvGameSummary.BackgroundColor = System.Drawing.Color.White;
            this.dgvGameSummary.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvGameSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvGameSummary.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column31,
            this.Column32,
            this.Column33,
            this.Column34,
            this.Column35,
            this.Column36});
            this.dgvGameSummary.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvGameSummary.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvGameSummary.Location = new System.Drawing.Point(0, 18);
            this.dgvGameSummary.MultiSelect = false;
            this.dgvGameSummary.Name = "dgvGameSummary";
            this.dgvGameSummary.RowHeadersVisible = false;
            this.dgvGameSummary.Size = new System.Drawing.Size(376, 165);
            this.dgvGameSummary.TabIndex = 2;
            // 
            // Column31
            // 
            this.Column31.HeaderText = "Period";
            this.Column31.Name = "Column31";
            this.Column31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column31.ToolTipText = "Period";
            // 
            // Column32
            // 
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Column32.DefaultCellStyle = dataGridViewCellStyle3;
            this.Column32.HeaderText = "G A:B";
            this.Column32.Name = "Column32";
            this.Column32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column32.ToolTipText = "Goals A:B";
            // 
            // Column33
            // 
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Column33.DefaultCellStyle = dataGridViewCellStyle4;
            this.Column33.HeaderText = "SOG A:B";
            this.Column33.Name = "Column33";
            this.Column33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column33.ToolTipText = "Shots on goal A:B";
            // 
            // Column34
            // 
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Column34.DefaultCellStyle = dataGridViewCellStyle5;
            this.Column34.HeaderText = "PIM A:B";
            this.Column34.Name = "Column34";
            this.Column34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column34.ToolTipText = "Penalties in minutes A:B";
            // 
            // Column35
            // 
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Column35.DefaultCellStyle = dataGridViewCellStyle6;
            this.Column35.HeaderText = "PPGF A:B";
            this.Column35.Name = "Column35";
            this.Column35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column35.ToolTipText = "PowerPlay goals for A:B";
            // 
            // Column36
            // 
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.Column36.DefaultCellStyle = dataGridViewCellStyle7;
            this.Column36.HeaderText = "SHGF A:B";
            this.Column36.Name = "Column36";
            this.Column36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column36.ToolTipText = "Short-handed goals for A:B";
            // 
            // pGameSummaryTop
            // 
            this.pGameSummaryTop.Controls.Add(this.Label19);
            this.pGameSummaryTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pGameSummaryTop.Location = new System.Drawing.Point(0, 0);
            this.pGameSummaryTop.Name = "pGameSummaryTop";
            this.pGameSummaryTop.Size = new System.Drawing.Size(376, 18);
            this.pGameSummaryTop.TabIndex = 12;
            // 
            // Label19
            // 
            this.Label19.Dock = System.Windows.Forms.DockStyle.Left;
            this.Label19.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label19.Location = new System.Drawing.Point(0, 0);
            this.Label19.Name = "Label19";
            this.Label19.Size = new System.Drawing.Size(236, 18);
            this.Label19.TabIndex = 11;
            this.Label19.Text = "Game summary";
            this.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label22
            // 
            this.Label22.Dock = System.Windows.Forms.DockStyle.Left;
            this.Label22.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label22.Location = new System.Drawing.Point(0, 0);
            this.Label22.Name = "Label22";
            this.Label22.Size = new System.Drawing.Size(150, 21);
            this.Label22.TabIndex = 37;
            this.Label22.Text = "Goalkeepers changes";
            this.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // gboxQuickSoG
            // 
            this.gboxQuickSoG.Controls.Add(this.flpQuickSogPeriodButtons);
            this.gboxQuickSoG.Controls.Add(this.Label41);
            this.gboxQuickSoG.Controls.Add(this.Label39);
            this.gboxQuickSoG.Controls.Add(this.numSogAway);
            this.gboxQuickSoG.Controls.Add(this.numSogHome);
            this.gboxQuickSoG.Location = new System.Drawing.Point(1033, 94);
            this.gboxQuickSoG.Name = "gboxQuickSoG";
            this.gboxQuickSoG.Size = new System.Drawing.Size(202, 104);
            this.gboxQuickSoG.TabIndex = 38;
            this.gboxQuickSoG.TabStop = false;
            this.gboxQuickSoG.Text = "Quick SoG";
            // 
            // flpQuickSogPeriodButtons
            // 
            this.flpQuickSogPeriodButtons.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flpQuickSogPeriodButtons.Location = new System.Drawing.Point(3, 65);
            this.flpQuickSogPeriodButtons.Name = "flpQuickSogPeriodButtons";
            this.flpQuickSogPeriodButtons.Size = new System.Drawing.Size(196, 36);
            this.flpQuickSogPeriodButtons.TabIndex = 6;
            // 
            // Label41
            // 
            this.Label41.AutoSize = true;
            this.Label41.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label41.ForeColor = System.Drawing.Color.Gray;
            this.Label41.Location = new System.Drawing.Point(74, 16);
            this.Label41.Name = "Label41";
            this.Label41.Size = new System.Drawing.Size(43, 13);
            this.Label41.TabIndex = 5;
            this.Label41.Text = "TEAM B";
            // 
            // Label39
            // 
            this.Label39.AutoSize = true;
            this.Label39.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label39.ForeColor = System.Drawing.Color.Gray;
            this.Label39.Location = new System.Drawing.Point(6, 16);
            this.Label39.Name = "Label39";
            this.Label39.Size = new System.Drawing.Size(44, 13);
            this.Label39.TabIndex = 4;
            this.Label39.Text = "TEAM A";
            // 
            // numSogAway
            // 
            this.numSogAway.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numSogAway.Location = new System.Drawing.Point(70, 31);
            this.numSogAway.Maximum = new decimal(new int[] {
            99,
            0,
            0,
            0});
            this.numSogAway.Name = "numSogAway";
            this.numSogAway.Size = new System.Drawing.Size(60, 30);
            this.numSogAway.TabIndex = 1;
            this.numSogAway.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // numSogHome
            // 
            this.numSogHome.Font = new System.Drawing.Font("Tahoma", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numSogHome.Location = new System.Drawing.Point(3, 31);
            this.numSogHome.Maximum = new decimal(new int[] {
            99,
            0,
            0,
            0});
            this.numSogHome.Name = "numSogHome";
            this.numSogHome.Size = new System.Drawing.Size(60, 30);
            this.numSogHome.TabIndex = 0;
            this.numSogHome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btnGkChangeWizard
            // 
            this.btnGkChangeWizard.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnGkChangeWizard.ImageKey = "User (2).png";
            this.btnGkChangeWizard.Location = new System.Drawing.Point(0, 159);
            this.btnGkChangeWizard.Margin = new System.Windows.Forms.Padding(3, 3, 3, 8);
            this.btnGkChangeWizard.Name = "btnGkChangeWizard";
            this.btnGkChangeWizard.Size = new System.Drawing.Size(153, 39);
            this.btnGkChangeWizard.TabIndex = 39;
            this.btnGkChangeWizard.Text = "Goalkeeper change";
            this.btnGkChangeWizard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnGkChangeWizard.UseVisualStyleBackColor = true;
            this.btnGkChangeWizard.Click += new System.EventHandler(this.btnGkChangeWizard_Click);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvGKchanges);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.btnGkChangeWizard);
            this.panel2.Location = new System.Drawing.Point(871, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(153, 198);
            this.panel2.TabIndex = 40;
            // 
            // dgvGKchanges
            // 
            this.dgvGKchanges.AllowUserToAddRows = false;
            this.dgvGKchanges.AllowUserToDeleteRows = false;
            this.dgvGKchanges.AllowUserToResizeRows = false;
            this.dgvGKchanges.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvGKchanges.BackgroundColor = System.Drawing.Color.White;
            this.dgvGKchanges.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvGKchanges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvGKchanges.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.DataGridViewTextBoxColumn44,
            this.DataGridViewTextBoxColumn43,
            this.DataGridViewTextBoxColumn46});
            dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle8.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvGKchanges.DefaultCellStyle = dataGridViewCellStyle8;
            this.dgvGKchanges.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvGKchanges.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvGKchanges.Location = new System.Drawing.Point(0, 21);
            this.dgvGKchanges.MultiSelect = false;
            this.dgvGKchanges.Name = "dgvGKchanges";
            this.dgvGKchanges.RowHeadersVisible = false;
            this.dgvGKchanges.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvGKchanges.Size = new System.Drawing.Size(153, 138);
            this.dgvGKchanges.TabIndex = 36;
            // 
            // DataGridViewTextBoxColumn44
            // 
            this.DataGridViewTextBoxColumn44.HeaderText = "Time";
            this.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44";
            this.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn44.ToolTipText = "Time [mmss]";
            // 
            // DataGridViewTextBoxColumn43
            // 
            this.DataGridViewTextBoxColumn43.HeaderText = "GKA";
            this.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43";
            this.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn43.ToolTipText = "Goalkeeper A";
            // 
            // DataGridViewTextBoxColumn46
            // 
            this.DataGridViewTextBoxColumn46.HeaderText = "GKB";
            this.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46";
            this.DataGridViewTextBoxColumn46.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.DataGridViewTextBoxColumn46.ToolTipText = "Goalkeeper B";
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.Label22);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(153, 21);
            this.panel4.TabIndex = 40;
            // 
            // GameSummaryPanel
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.gboxQuickSoG);
            this.Controls.Add(this.Panel3);
            this.Controls.Add(this.Panel1);
            this.Controls.Add(this.pGkRecords);
            this.Name = "GameSummaryPanel";
            this.Size = new System.Drawing.Size(1261, 204);
            this.pGkRecords.ResumeLayout(false);
            this.pTimeout.ResumeLayout(false);
            this.pTimeout.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvGKrecords)).EndInit();
            this.pGkRecordsTop.ResumeLayout(false);
            this.GroupBox1.ResumeLayout(false);
            this.Panel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvSaves)).EndInit();
            this.pSavesTop.ResumeLayout(false);
            this.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvGameSummary)).EndInit();
            this.pGameSummaryTop.ResumeLayout(false);
            this.gboxQuickSoG.ResumeLayout(false);
            this.gboxQuickSoG.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numSogAway)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numSogHome)).EndInit();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvGKchanges)).EndInit();
            this.panel4.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        internal System.Windows.Forms.Panel pGkRecords;
        internal System.Windows.Forms.DataGridView dgvGKrecords;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn37;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn38;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn39;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn40;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn41;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn42;
        internal System.Windows.Forms.Panel pGkRecordsTop;
        internal System.Windows.Forms.Label Label21;
        internal System.Windows.Forms.Panel pTimeout;
        internal System.Windows.Forms.Label Label9;
        internal System.Windows.Forms.Label Label10;
        internal System.Windows.Forms.TextBox txtTOA;
        internal System.Windows.Forms.TextBox txtTOB;
        internal System.Windows.Forms.Label lblTalveno;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.Label lblLivescoreLog;
        internal System.Windows.Forms.Panel Panel3;
        internal GoalkeeperSavesDatagridView dgvSaves;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn31;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn32;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn33;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn34;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn35;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn36;
        internal System.Windows.Forms.Panel pSavesTop;
        internal System.Windows.Forms.Button btnLockGkSaves;
        internal System.Windows.Forms.Label Label20;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.DataGridView dgvGameSummary;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column31;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column32;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column33;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column34;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column35;
        internal System.Windows.Forms.DataGridViewTextBoxColumn Column36;
        internal System.Windows.Forms.Panel pGameSummaryTop;
        internal System.Windows.Forms.Label Label19;
        internal e_grep.ui.Controls.GkChanges.GkChangeDataGridView dgvGKchanges;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn44;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn43;
        internal System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn46;
        internal System.Windows.Forms.Label Label22;
        internal System.Windows.Forms.GroupBox gboxQuickSoG;
        internal System.Windows.Forms.Label Label41;
        internal System.Windows.Forms.Label Label39;
        internal System.Windows.Forms.NumericUpDown numSogAway;
        internal System.Windows.Forms.NumericUpDown numSogHome;
        internal System.Windows.Forms.Button btnGkChangeWizard;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.FlowLayoutPanel flpQuickSogPeriodButtons;
        internal System.Windows.Forms.TextBox txtTOB2;
        internal System.Windows.Forms.TextBox txtTOA2;
    }
}
