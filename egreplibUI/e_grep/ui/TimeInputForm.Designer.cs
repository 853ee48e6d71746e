namespace e_grep.ui
{
    partial class TimeInputForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.lblHeader = new System.Windows.Forms.Label();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.txtRelativeTime = new System.Windows.Forms.TextBox();
            this.lblRelativeUpcount = new System.Windows.Forms.Label();
            this.lblRelativeDowncount = new System.Windows.Forms.Label();
            this.lblRelativeArrowRight = new System.Windows.Forms.Label();
            this.lblRelativeArrowLeft = new System.Windows.Forms.Label();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.lisPeriod = new System.Windows.Forms.ListBox();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.label10 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.txtAbsoluteUp = new System.Windows.Forms.TextBox();
            this.lblAbsoluteUpcount = new System.Windows.Forms.Label();
            this.btnAutoFillLivetime = new System.Windows.Forms.Button();
            this.btnAutoFill = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.lblInfozeile = new System.Windows.Forms.Label();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblHeader
            // 
            this.lblHeader.BackColor = System.Drawing.Color.Silver;
            this.lblHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblHeader.Location = new System.Drawing.Point(0, 0);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new System.Drawing.Size(594, 34);
            this.lblHeader.TabIndex = 1;
            this.lblHeader.Text = "Zeiteingabe-Assistent / Time-Input Wizard";
            this.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.txtRelativeTime);
            this.GroupBox1.Controls.Add(this.lblRelativeUpcount);
            this.GroupBox1.Controls.Add(this.lblRelativeDowncount);
            this.GroupBox1.Controls.Add(this.lblRelativeArrowRight);
            this.GroupBox1.Controls.Add(this.lblRelativeArrowLeft);
            this.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left;
            this.GroupBox1.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupBox1.Location = new System.Drawing.Point(0, 34);
            this.GroupBox1.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Padding = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox1.Size = new System.Drawing.Size(147, 197);
            this.GroupBox1.TabIndex = 2;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "relative Zeit";
            // 
            // txtRelativeTime
            // 
            this.txtRelativeTime.BackColor = System.Drawing.Color.LightYellow;
            this.txtRelativeTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtRelativeTime.Font = new System.Drawing.Font("Arial", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtRelativeTime.Location = new System.Drawing.Point(23, 51);
            this.txtRelativeTime.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtRelativeTime.Name = "txtRelativeTime";
            this.txtRelativeTime.Size = new System.Drawing.Size(100, 39);
            this.txtRelativeTime.TabIndex = 1;
            this.txtRelativeTime.Text = "0000";
            this.txtRelativeTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.txtRelativeTime.TextChanged += new System.EventHandler(this.txtRelativeTime_TextChanged);
            // 
            // lblRelativeUpcount
            // 
            this.lblRelativeUpcount.ForeColor = System.Drawing.Color.Gray;
            this.lblRelativeUpcount.Location = new System.Drawing.Point(23, 34);
            this.lblRelativeUpcount.Name = "lblRelativeUpcount";
            this.lblRelativeUpcount.Size = new System.Drawing.Size(100, 16);
            this.lblRelativeUpcount.TabIndex = 2;
            this.lblRelativeUpcount.Text = "aufwärts";
            this.lblRelativeUpcount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblRelativeDowncount
            // 
            this.lblRelativeDowncount.ForeColor = System.Drawing.Color.Gray;
            this.lblRelativeDowncount.Location = new System.Drawing.Point(23, 90);
            this.lblRelativeDowncount.Name = "lblRelativeDowncount";
            this.lblRelativeDowncount.Size = new System.Drawing.Size(100, 16);
            this.lblRelativeDowncount.TabIndex = 3;
            this.lblRelativeDowncount.Text = "abwärts";
            this.lblRelativeDowncount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblRelativeArrowRight
            // 
            this.lblRelativeArrowRight.Image = Icons.Arrow___Up;
            this.lblRelativeArrowRight.Location = new System.Drawing.Point(124, 51);
            this.lblRelativeArrowRight.Name = "lblRelativeArrowRight";
            this.lblRelativeArrowRight.Size = new System.Drawing.Size(23, 39);
            this.lblRelativeArrowRight.TabIndex = 5;
            // 
            // lblRelativeArrowLeft
            // 
            this.lblRelativeArrowLeft.Image = Icons.Arrow___Down;
            this.lblRelativeArrowLeft.Location = new System.Drawing.Point(3, 50);
            this.lblRelativeArrowLeft.Name = "lblRelativeArrowLeft";
            this.lblRelativeArrowLeft.Size = new System.Drawing.Size(22, 40);
            this.lblRelativeArrowLeft.TabIndex = 7;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.lisPeriod);
            this.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left;
            this.GroupBox2.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupBox2.Location = new System.Drawing.Point(147, 34);
            this.GroupBox2.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Padding = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox2.Size = new System.Drawing.Size(119, 197);
            this.GroupBox2.TabIndex = 3;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "Spielabschnitt";
            // 
            // lisPeriod
            // 
            this.lisPeriod.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lisPeriod.Font = new System.Drawing.Font("Arial", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lisPeriod.FormattingEnabled = true;
            this.lisPeriod.ItemHeight = 24;
            this.lisPeriod.Items.AddRange(new object[] {
            "1",
            "2",
            "3",
            "OT-1",
            "OT-2",
            "OT-3"});
            this.lisPeriod.Location = new System.Drawing.Point(3, 20);
            this.lisPeriod.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.lisPeriod.Name = "lisPeriod";
            this.lisPeriod.Size = new System.Drawing.Size(113, 173);
            this.lisPeriod.TabIndex = 1;
            this.lisPeriod.SelectedIndexChanged += new System.EventHandler(this.lisPeriod_SelectedIndexChanged);
            // 
            // GroupBox3
            // 
            this.GroupBox3.Controls.Add(this.label10);
            this.GroupBox3.Controls.Add(this.label8);
            this.GroupBox3.Controls.Add(this.txtAbsoluteUp);
            this.GroupBox3.Controls.Add(this.lblAbsoluteUpcount);
            this.GroupBox3.Dock = System.Windows.Forms.DockStyle.Left;
            this.GroupBox3.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupBox3.Location = new System.Drawing.Point(266, 34);
            this.GroupBox3.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Padding = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.GroupBox3.Size = new System.Drawing.Size(153, 197);
            this.GroupBox3.TabIndex = 4;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "absolute Zeit";
            // 
            // label10
            // 
            this.label10.Image = Icons.Arrow___Up;
            this.label10.Location = new System.Drawing.Point(128, 51);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(20, 39);
            this.label10.TabIndex = 8;
            // 
            // label8
            // 
            this.label8.Image = Icons.Arrow___Up;
            this.label8.Location = new System.Drawing.Point(6, 51);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(20, 39);
            this.label8.TabIndex = 7;
            // 
            // txtAbsoluteUp
            // 
            this.txtAbsoluteUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtAbsoluteUp.Font = new System.Drawing.Font("Arial", 20.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtAbsoluteUp.Location = new System.Drawing.Point(27, 51);
            this.txtAbsoluteUp.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.txtAbsoluteUp.Name = "txtAbsoluteUp";
            this.txtAbsoluteUp.Size = new System.Drawing.Size(100, 39);
            this.txtAbsoluteUp.TabIndex = 2;
            this.txtAbsoluteUp.Text = "0000";
            this.txtAbsoluteUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // lblAbsoluteUpcount
            // 
            this.lblAbsoluteUpcount.ForeColor = System.Drawing.Color.Gray;
            this.lblAbsoluteUpcount.Location = new System.Drawing.Point(27, 34);
            this.lblAbsoluteUpcount.Name = "lblAbsoluteUpcount";
            this.lblAbsoluteUpcount.Size = new System.Drawing.Size(100, 16);
            this.lblAbsoluteUpcount.TabIndex = 6;
            this.lblAbsoluteUpcount.Text = "aufwärts";
            this.lblAbsoluteUpcount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnAutoFillLivetime
            // 
            this.btnAutoFillLivetime.BackColor = System.Drawing.Color.LightCoral;
            this.btnAutoFillLivetime.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnAutoFillLivetime.ForeColor = System.Drawing.Color.Black;
            this.btnAutoFillLivetime.Image = Icons.Clock;
            this.btnAutoFillLivetime.Location = new System.Drawing.Point(448, 127);
            this.btnAutoFillLivetime.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnAutoFillLivetime.Name = "btnAutoFillLivetime";
            this.btnAutoFillLivetime.Size = new System.Drawing.Size(135, 49);
            this.btnAutoFillLivetime.TabIndex = 29;
            this.btnAutoFillLivetime.Text = "Auto Fill Live Time [F8]";
            this.btnAutoFillLivetime.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAutoFillLivetime.UseVisualStyleBackColor = false;
            this.btnAutoFillLivetime.Click += new System.EventHandler(this.btnAutoFillLivetime_Click);
            // 
            // btnAutoFill
            // 
            this.btnAutoFill.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.btnAutoFill.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnAutoFill.ForeColor = System.Drawing.Color.White;
            this.btnAutoFill.Image = Icons.Write;
            this.btnAutoFill.Location = new System.Drawing.Point(448, 85);
            this.btnAutoFill.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnAutoFill.Name = "btnAutoFill";
            this.btnAutoFill.Size = new System.Drawing.Size(135, 39);
            this.btnAutoFill.TabIndex = 28;
            this.btnAutoFill.Text = "Auto Fill [F9]";
            this.btnAutoFill.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAutoFill.UseVisualStyleBackColor = false;
            this.btnAutoFill.Visible = false;
            this.btnAutoFill.Click += new System.EventHandler(this.btnAutoFill_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCancel.Image = Icons.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(448, 184);
            this.btnCancel.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(135, 36);
            this.btnCancel.TabIndex = 27;
            this.btnCancel.Text = "Abbruch";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            this.btnOK.BackColor = System.Drawing.Color.Green;
            this.btnOK.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnOK.ForeColor = System.Drawing.Color.White;
            this.btnOK.Image = Icons.Ok2;
            this.btnOK.Location = new System.Drawing.Point(447, 38);
            this.btnOK.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(135, 39);
            this.btnOK.TabIndex = 26;
            this.btnOK.Text = "OK";
            this.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOK.UseVisualStyleBackColor = false;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // lblInfozeile
            // 
            this.lblInfozeile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblInfozeile.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblInfozeile.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblInfozeile.Location = new System.Drawing.Point(0, 231);
            this.lblInfozeile.Name = "lblInfozeile";
            this.lblInfozeile.Size = new System.Drawing.Size(594, 27);
            this.lblInfozeile.TabIndex = 30;
            this.lblInfozeile.Text = "Zeit im GELBEN Feld eingeben  |  ENTER/ESC = OK ";
            this.lblInfozeile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // TimeInputForm
            // 
            this.AcceptButton = this.btnOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(594, 258);
            this.Controls.Add(this.btnAutoFillLivetime);
            this.Controls.Add(this.btnAutoFill);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.lblHeader);
            this.Controls.Add(this.lblInfozeile);
            this.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.Name = "TimeInputForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "TimeInputForm";
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.TimeInputForm_KeyUp);
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox3.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblHeader;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.TextBox txtRelativeTime;
        internal System.Windows.Forms.Label lblRelativeUpcount;
        internal System.Windows.Forms.Label lblRelativeDowncount;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal System.Windows.Forms.ListBox lisPeriod;
        internal System.Windows.Forms.GroupBox GroupBox3;
        internal System.Windows.Forms.TextBox txtAbsoluteUp;
        internal System.Windows.Forms.Label lblAbsoluteUpcount;
        internal System.Windows.Forms.Button btnAutoFillLivetime;
        internal System.Windows.Forms.Button btnAutoFill;
        internal System.Windows.Forms.Button btnCancel;
        internal System.Windows.Forms.Button btnOK;
        internal System.Windows.Forms.Label lblInfozeile;
        private System.Windows.Forms.Label lblRelativeArrowLeft;
        private System.Windows.Forms.Label lblRelativeArrowRight;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label8;
    }
}
