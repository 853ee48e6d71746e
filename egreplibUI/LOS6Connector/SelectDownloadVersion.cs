using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace LOS6Connector
{
    /// <summary>
    /// Dialog that offers, per team, the regular lineup (Tag 0) and, when one exists, the saved
    /// lineup (Tag 1). Call SetValues before showing it and read the two properties after it
    /// closes.
    /// </summary>
    public class SelectDownloadVersion : System.Windows.Forms.Form
    {
        #region controls
        internal Panel pTop;
        internal Label lblAway;
        internal Label lblHome;
        internal Label lblInfo;
        internal Panel pBottom;
        internal Button btnOK;
        internal SplitContainer SplitContainer1;
        internal FlowLayoutPanel flpHome;
        internal FlowLayoutPanel flpAway;
        private System.ComponentModel.IContainer components = null;
        #endregion

        #region constructor
        /// <summary>
        /// Constructor of the SelectDownloadVersion-form
        /// </summary>
        public SelectDownloadVersion()
        {
            InitializeComponent();
        }
        #endregion

        #region functions
        /// <summary>
        /// Displays Gameinformation.
        /// </summary>
        /// <param name="lineupData">
        /// Contains HomeTeam- and Guestteamname and gameinformation.
        /// </param>
        public void SetValues(LineupData lineupData, string regularLineupText, string savedLineupText, string infotext)
        {
            lblHome.Text = lineupData.HomeTeamLongname;    //Set Label - Display hometeamname
            lblAway.Text = lineupData.AwayTeamLongname;    //Set Label - Display guestteamname
            lblInfo.Text = infotext;                       //Set Label - Display info

            RadioButton rb = new RadioButton();            //Initialize radiobutton-object
            rb.Text = regularLineupText;                   //Set Name of the radiobutton
            // The getters compare Tag with 0, so the regular button must keep Tag 0 and the saved
            // one any other number.
            rb.Tag = 0;                                    //Set tag of the radiobutton to faster find the right choice later on
            rb.TextAlign = ContentAlignment.MiddleCenter;  //Set the align of the radiobutton text to middle/center
            rb.AutoSize = false;                           //Set if the radiobutton has its default auto size to false
            // With the designer width of 238 this gives Floor(226.1) = 226 pixels, so the button
            // stays inside the panel.
            rb.Width = Convert.ToInt32(Math.Floor(flpHome.Width * .95));    //Adjust the dimensions of the button
            // 40 pixels also fit the two text lines of the saved-version button.
            rb.Height = 40;                                //Adjust the dimensions of the button
            rb.Appearance = Appearance.Button;             //Define the display as button
            rb.Checked = true;                             //Check the first radiobutton to be set, so the first is always checked and we don't have to worry, if another button than the first is checked
            // Buttons in one container form one radio group, so the home and away choices stay
            // independent. Moving both into one container would let one choice uncheck the other.
            flpHome.Controls.Add(rb);                      //Add the radiobutton to the flow layout panel for the hometeam

            if (lineupData.SavedVersionHomeTimestamp.HasValue)                     //Only add the second radiobutton, if a saved lineup exists
            {
                rb = new RadioButton();                
                // The weekday name follows the current culture.
                rb.Text = savedLineupText + Environment.NewLine + lineupData.SavedVersionHomeTimestamp.Value.ToString("dddd dd.MM.yyyy HH:mm:ss");   //show the second following radiobutton with the timestamp of saving
                rb.Tag = 1;
                rb.TextAlign = ContentAlignment.MiddleCenter;
                rb.AutoSize = false;
                rb.Width = Convert.ToInt32(Math.Floor(flpHome.Width * .95));
                rb.Height = 40;
                rb.Appearance = Appearance.Button;
                rb.Checked = false;
                flpHome.Controls.Add(rb);
            }


            rb = new RadioButton();
            rb.Text = regularLineupText;
            rb.Tag = 0;
            rb.TextAlign = ContentAlignment.MiddleCenter;
            rb.AutoSize = false;
            rb.Width = Convert.ToInt32(Math.Floor(flpAway.Width * .95));   //Reduce the width a little bit, if you don't want a horizontal scrolling bar, add about 10 to pBottom.Size, if you do want a horizontal scrolling bar
            rb.Height = 40;
            rb.Appearance = Appearance.Button;
            rb.Checked = true;
            flpAway.Controls.Add(rb);

            if (lineupData.SavedVersionAwayTimestamp.HasValue)      //Only add the second radiobutton, if a saved lineup exists
            {
                rb = new RadioButton();
                rb.Text = savedLineupText + Environment.NewLine + lineupData.SavedVersionAwayTimestamp.Value.ToString("dddd dd.MM.yyyy HH:mm:ss");   //show the second following radiobutton with the timestamp of saving
                rb.Tag = 1;
                rb.TextAlign = ContentAlignment.MiddleCenter;
                rb.AutoSize = false;
                rb.Width = Convert.ToInt32(Math.Floor(flpAway.Width * .95));
                rb.Height = 40;
                rb.Appearance = Appearance.Button;
                rb.Checked = false;
                flpAway.Controls.Add(rb);
            }
        }


        /// <summary>
        /// Checks what radiobutton has been selected for the hometeam and returns it.
        /// </summary>
        /// <returns>
        /// Returns true, when the first radiobutton, which is the regular lineup, is checked, otherwise it returns false, meaning the second radiobutton, which is the saved one, is checked
        /// </returns>
        public bool IsRegularLineupHomeSelected
        {
            get
            {
                // SetValues must have run first: until then the panel holds no button, so nothing
                // is found and Tag cannot be read. With no saved version only the Tag 0 button
                // exists, so this returns true.
                RadioButton selectedrb = flpHome.Controls.OfType<RadioButton>().Where(b => b.Checked == true).FirstOrDefault();
                return Convert.ToInt32(selectedrb.Tag) == 0;
            }
        }

        /// <summary>
        /// Checks what radiobutton has been selected for the awayteam and returns it.
        /// </summary>
        /// <returns>
        /// Returns true, when the first radiobutton, which is the regular lineup, is checked, otherwise it returns false, meaning the second radiobutton, which is the saved one, is checked
        /// </returns>
        public bool IsRegularLineupAwaySelected
        {
            get
            {
                // Same precondition as the home getter.
                RadioButton selectedrb = flpAway.Controls.OfType<RadioButton>().Where(b => b.Checked == true).FirstOrDefault();
                return Convert.ToInt32(selectedrb.Tag) == 0;
            }
        }
        #endregion

        #region eventlisteners
        /// <summary>
        /// Closes the form
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // Only closes the dialog; the caller reads the choice from the properties afterwards.
            Close();
        }
        #endregion

        #region designer
        /// <summary>
        /// Releases the designer components; the child controls are disposed by the base form.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SelectDownloadVersion));
            pTop = new Panel();
            lblAway = new Label();
            lblHome = new Label();
            lblInfo = new Label();
            pBottom = new Panel();
            btnOK = new Button();
            SplitContainer1 = new SplitContainer();
            flpHome = new FlowLayoutPanel();
            flpAway = new FlowLayoutPanel();
            pTop.SuspendLayout();
            pBottom.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).BeginInit();
            SplitContainer1.Panel1.SuspendLayout();
            SplitContainer1.Panel2.SuspendLayout();
            SplitContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pTop
            // 
            pTop.Controls.Add(lblAway);
            pTop.Controls.Add(lblHome);
            pTop.Controls.Add(lblInfo);
            pTop.Dock = DockStyle.Top;
            pTop.Location = new Point(0, 0);
            pTop.Margin = new Padding(3, 4, 3, 4);
            pTop.Name = "pTop";
            pTop.Size = new Size(486, 91);
            pTop.TabIndex = 2;
            // 
            // lblAway
            // 
            lblAway.BorderStyle = BorderStyle.Fixed3D;
            lblAway.Dock = DockStyle.Right;
            lblAway.Font = new Font("Tahoma", 8.25f, FontStyle.Bold, GraphicsUnit.Point, 0);
            lblAway.Location = new Point(243, 48);
            lblAway.Name = "lblAway";
            lblAway.Size = new Size(243, 43);
            lblAway.TabIndex = 2;
            lblAway.Text = "GAST";
            lblAway.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // lblHome
            // 
            lblHome.BorderStyle = BorderStyle.Fixed3D;
            lblHome.Dock = DockStyle.Left;
            lblHome.Font = new Font("Tahoma", 8.25f, FontStyle.Bold, GraphicsUnit.Point, 0);
            lblHome.Location = new Point(0, 48);
            lblHome.Name = "lblHome";
            lblHome.Size = new Size(237, 43);
            lblHome.TabIndex = 1;
            lblHome.Text = "HEIM";
            lblHome.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // lblInfo
            // 
            lblInfo.Dock = DockStyle.Top;
            lblInfo.Location = new Point(0, 0);
            lblInfo.Name = "lblInfo";
            lblInfo.Size = new Size(486, 48);
            lblInfo.TabIndex = 0;
            lblInfo.Text = "Es wurden bereits vorhandene Aufstellungen am Server hinterlegt. Bitte wählen Sie die gewünschte Aufstellung.";
            lblInfo.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // pBottom
            // 
            pBottom.Controls.Add(btnOK);
            pBottom.Dock = DockStyle.Bottom;
            pBottom.Location = new Point(0, 308);
            pBottom.Margin = new Padding(3, 4, 3, 4);
            pBottom.Name = "pBottom";
            pBottom.Size = new Size(486, 43);
            pBottom.TabIndex = 3;
            // 
            // btnOK
            // 
            btnOK.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            btnOK.Image = (Image)resources.GetObject("btnOK.Image");
            btnOK.Location = new Point(344, 4);
            btnOK.Margin = new Padding(3, 4, 3, 4);
            btnOK.Name = "btnOK";
            btnOK.Size = new Size(130, 31);
            btnOK.TabIndex = 0;
            btnOK.Text = "OK";
            btnOK.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnOK.UseVisualStyleBackColor = true;
            btnOK.Click += new EventHandler(btnOK_Click);
            // 
            // SplitContainer1
            // 
            SplitContainer1.Dock = DockStyle.Fill;
            SplitContainer1.Location = new Point(0, 91);
            SplitContainer1.Margin = new Padding(3, 4, 3, 4);
            SplitContainer1.Name = "SplitContainer1";
            SplitContainer1.Panel1.Controls.Add(flpHome);
            SplitContainer1.Panel2.Controls.Add(flpAway);
            SplitContainer1.Size = new Size(486, 217);
            SplitContainer1.SplitterDistance = 238;
            SplitContainer1.SplitterWidth = 5;
            SplitContainer1.TabIndex = 4;
            // 
            // flpHome
            // 
            flpHome.Dock = DockStyle.Fill;
            flpHome.FlowDirection = FlowDirection.TopDown;
            flpHome.Location = new Point(0, 0);
            flpHome.Margin = new Padding(3, 4, 3, 4);
            flpHome.Name = "flpHome";
            flpHome.Size = new Size(238, 217);
            flpHome.TabIndex = 0;
            // 
            // flpAway
            // 
            flpAway.Dock = DockStyle.Fill;
            flpAway.FlowDirection = FlowDirection.TopDown;
            flpAway.Location = new Point(0, 0);
            flpAway.Margin = new Padding(3, 4, 3, 4);
            flpAway.Name = "flpAway";
            flpAway.Size = new Size(243, 217);
            flpAway.TabIndex = 1;
            // 
            // SelectDownloadVersion
            // 
            this.AutoScaleDimensions = new SizeF(7f, 16f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(486, 351);
            this.Controls.Add(SplitContainer1);
            this.Controls.Add(pBottom);
            this.Controls.Add(pTop);
            this.Font = new Font("Tahoma", 9.75f, FontStyle.Regular, GraphicsUnit.Point, 0);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Margin = new Padding(3, 4, 3, 4);
            this.Name = "SelectDownloadVersion";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "SelectDownloadVersion";
            pTop.ResumeLayout(false);
            pBottom.ResumeLayout(false);
            SplitContainer1.Panel1.ResumeLayout(false);
            SplitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).EndInit();
            SplitContainer1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
