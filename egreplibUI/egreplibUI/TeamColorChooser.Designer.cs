namespace egreplibUI
{
    partial class TeamColorChooser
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(TeamColorChooser));
            this.flpColors = new System.Windows.Forms.FlowLayoutPanel();
            this.btnSet4Away = new System.Windows.Forms.Button();
            this.btnSet4Home = new System.Windows.Forms.Button();
            this.chkFontColor = new System.Windows.Forms.CheckBox();
            this.lblVorschau = new System.Windows.Forms.Label();
            this.sliBlue = new System.Windows.Forms.TrackBar();
            this.sliGreen = new System.Windows.Forms.TrackBar();
            this.sliRed = new System.Windows.Forms.TrackBar();
            ((System.ComponentModel.ISupportInitialize)(this.sliBlue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.sliGreen)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.sliRed)).BeginInit();
            this.SuspendLayout();
            // 
            // flpColors
            // 
            this.flpColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.flpColors.Location = new System.Drawing.Point(183, 4);
            this.flpColors.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.flpColors.Name = "flpColors";
            this.flpColors.Size = new System.Drawing.Size(280, 113);
            this.flpColors.TabIndex = 18;
            // 
            // btnSet4Away
            // 
            this.btnSet4Away.Image = ((System.Drawing.Image)(resources.GetObject("btnSet4Away.Image")));
            this.btnSet4Away.Location = new System.Drawing.Point(469, 78);
            this.btnSet4Away.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnSet4Away.Name = "btnSet4Away";
            this.btnSet4Away.Size = new System.Drawing.Size(158, 39);
            this.btnSet4Away.TabIndex = 17;
            this.btnSet4Away.Text = "AWAY";
            this.btnSet4Away.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSet4Away.UseVisualStyleBackColor = true;
            this.btnSet4Away.Click += new System.EventHandler(this.AwayButtonClicked);
            // 
            // btnSet4Home
            // 
            this.btnSet4Home.Image = ((System.Drawing.Image)(resources.GetObject("btnSet4Home.Image")));
            this.btnSet4Home.Location = new System.Drawing.Point(469, 4);
            this.btnSet4Home.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnSet4Home.Name = "btnSet4Home";
            this.btnSet4Home.Size = new System.Drawing.Size(159, 39);
            this.btnSet4Home.TabIndex = 16;
            this.btnSet4Home.Text = "HOME";
            this.btnSet4Home.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnSet4Home.UseVisualStyleBackColor = true;
            this.btnSet4Home.Click += new System.EventHandler(this.HomeButtonClicked);
            // 
            // chkFontColor
            // 
            this.chkFontColor.AutoSize = true;
            this.chkFontColor.Checked = true;
            this.chkFontColor.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkFontColor.Location = new System.Drawing.Point(25, 129);
            this.chkFontColor.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.chkFontColor.Name = "chkFontColor";
            this.chkFontColor.Size = new System.Drawing.Size(122, 20);
            this.chkFontColor.TabIndex = 15;
            this.chkFontColor.Text = "schwarze Schrift";
            this.chkFontColor.UseVisualStyleBackColor = true;
            this.chkFontColor.CheckedChanged += new System.EventHandler(this.chkFontColor_CheckedChanged_1);
            // 
            // lblVorschau
            // 
            this.lblVorschau.BackColor = System.Drawing.Color.White;
            this.lblVorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblVorschau.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.lblVorschau.ForeColor = System.Drawing.Color.Black;
            this.lblVorschau.Location = new System.Drawing.Point(183, 122);
            this.lblVorschau.Name = "lblVorschau";
            this.lblVorschau.Size = new System.Drawing.Size(280, 38);
            this.lblVorschau.TabIndex = 14;
            this.lblVorschau.Text = "VORSCHAU";
            this.lblVorschau.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // sliBlue
            // 
            this.sliBlue.BackColor = System.Drawing.Color.White;
            this.sliBlue.Location = new System.Drawing.Point(124, 4);
            this.sliBlue.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.sliBlue.Maximum = 255;
            this.sliBlue.Name = "sliBlue";
            this.sliBlue.Orientation = System.Windows.Forms.Orientation.Vertical;
            this.sliBlue.Size = new System.Drawing.Size(45, 113);
            this.sliBlue.TabIndex = 13;
            this.sliBlue.TickFrequency = 32;
            this.sliBlue.TickStyle = System.Windows.Forms.TickStyle.Both;
            this.sliBlue.Scroll += new System.EventHandler(this.SliderScroll);
            // 
            // sliGreen
            // 
            this.sliGreen.BackColor = System.Drawing.Color.White;
            this.sliGreen.Location = new System.Drawing.Point(64, 4);
            this.sliGreen.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.sliGreen.Maximum = 255;
            this.sliGreen.Name = "sliGreen";
            this.sliGreen.Orientation = System.Windows.Forms.Orientation.Vertical;
            this.sliGreen.Size = new System.Drawing.Size(45, 113);
            this.sliGreen.TabIndex = 12;
            this.sliGreen.TickFrequency = 32;
            this.sliGreen.TickStyle = System.Windows.Forms.TickStyle.Both;
            this.sliGreen.Scroll += new System.EventHandler(this.SliderScroll);
            // 
            // sliRed
            // 
            this.sliRed.BackColor = System.Drawing.Color.White;
            this.sliRed.Location = new System.Drawing.Point(5, 4);
            this.sliRed.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.sliRed.Maximum = 255;
            this.sliRed.Name = "sliRed";
            this.sliRed.Orientation = System.Windows.Forms.Orientation.Vertical;
            this.sliRed.Size = new System.Drawing.Size(45, 113);
            this.sliRed.TabIndex = 11;
            this.sliRed.TickFrequency = 32;
            this.sliRed.TickStyle = System.Windows.Forms.TickStyle.Both;
            this.sliRed.Scroll += new System.EventHandler(this.SliderScroll);
            // 
            // TeamColorChooser
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.flpColors);
            this.Controls.Add(this.btnSet4Away);
            this.Controls.Add(this.btnSet4Home);
            this.Controls.Add(this.chkFontColor);
            this.Controls.Add(this.lblVorschau);
            this.Controls.Add(this.sliBlue);
            this.Controls.Add(this.sliGreen);
            this.Controls.Add(this.sliRed);
            this.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.Name = "TeamColorChooser";
            this.Size = new System.Drawing.Size(636, 180);
            ((System.ComponentModel.ISupportInitialize)(this.sliBlue)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.sliGreen)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.sliRed)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal System.Windows.Forms.FlowLayoutPanel flpColors;
        internal System.Windows.Forms.Button btnSet4Away;
        internal System.Windows.Forms.Button btnSet4Home;
        internal System.Windows.Forms.CheckBox chkFontColor;
        internal System.Windows.Forms.Label lblVorschau;
        internal System.Windows.Forms.TrackBar sliBlue;
        internal System.Windows.Forms.TrackBar sliGreen;
        internal System.Windows.Forms.TrackBar sliRed;
    }
}
