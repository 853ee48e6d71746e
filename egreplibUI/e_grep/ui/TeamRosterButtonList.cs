/*
 * Fills a flowing panel, painted in the team's colour, with one SinglePlayerButton for each
 * participating player, in jersey number order. PlayerButtons holds the same buttons for callers.
 * Each DrawButtons call replaces both the panel's buttons and that list, and can append a team
 * official button at the end.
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
    public class TeamRosterButtonList : UserControl
    {
        private bool isHomeTeam = false;
        /// <summary>
        /// Null until the first DrawButtons; each call assigns a new list, so a reference kept from
        /// an earlier call still holds the old buttons.
        /// </summary>
        public List<SinglePlayerButton> PlayerButtons;

        private IContainer components = null;
        private FlowLayoutPanel flpPlayerButtons;

        public TeamRosterButtonList()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Players not participating or with a negative JerseyNumberInt are left out, and the rest
        /// are sorted by that number, so numbers 12, 3 and -1 give buttons 3 then 12. Each shown
        /// player needs a non-empty firstName and a playerid value, since the initial and PlayerId
        /// read them; surname 'abc' and first name 'def' give 'ABC D.'.
        /// </summary>
        public void DrawButtons(List<clsSinglePlayer> players, Color teamColor, bool isHome, bool addTeamOfficial)
        {
            PlayerButtons = new List<SinglePlayerButton>();
            isHomeTeam = isHome;

            flpPlayerButtons.BackColor = teamColor;

            flpPlayerButtons.Controls.Clear();

            foreach (clsSinglePlayer sp in players.Where(p => p.IsParticipating && p.JerseyNumberInt >= 0).OrderBy(p => p.JerseyNumberInt))
            {
                SinglePlayerButton spButton = new SinglePlayerButton
                {
                    JerseyNumber = sp.playerJerseyNr,
                    PlayerName =  sp.lastName.ToUpper() + " " + sp.firstName.Substring(0,1) + ".",
                    PlayerId = sp.playerid.Value,
                    PlayerPositionAsString = sp.positionAsString,
                    Tag = sp
                };

                PlayerButtons.Add(spButton);
                flpPlayerButtons.Controls.Add(spButton);
            }

            // The team official button has PlayerId 0 and jersey 'TO', and its Tag holds a
            // stand-alone player object with isHomeTeam taken from isHome, so handlers reading Tag
            // can tell it apart.
            if(addTeamOfficial)
            {
                SinglePlayerButton spButton = new SinglePlayerButton
                {
                    JerseyNumber = "TO",
                    PlayerName = "TEAM OFFICIAL",
                    PlayerId = 0,
                    PlayerPositionAsString = "TO",
                    Tag = new clsSinglePlayer { lastName = "<Team-Official>", firstName = " ", playerid = 0, isHomeTeam = isHome, playerJerseyNr = "TO" }
                };

                PlayerButtons.Add(spButton);
                flpPlayerButtons.Controls.Add(spButton);
            }
        }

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
            this.flpPlayerButtons = new FlowLayoutPanel();
            this.SuspendLayout();
            // 
            // flpPlayerButtons
            // 
            this.flpPlayerButtons.BackColor = Color.White;
            this.flpPlayerButtons.Dock = DockStyle.Fill;
            this.flpPlayerButtons.Location = new Point(0, 0);
            this.flpPlayerButtons.Margin = new Padding(3, 4, 3, 4);
            this.flpPlayerButtons.Name = "flpPlayerButtons";
            this.flpPlayerButtons.Size = new Size(280, 580);
            this.flpPlayerButtons.TabIndex = 0;
            // 
            // TeamRosterButtonList
            // 
            this.AutoScaleDimensions = new SizeF(7F, 16F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.flpPlayerButtons);
            this.Font = new Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.Margin = new Padding(3, 4, 3, 4);
            this.Name = "TeamRosterButtonList";
            this.Size = new Size(280, 580);
            this.ResumeLayout(false);
        }
    }
}
