using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace e_grep.ui.Controls
{
    /// <summary>
    /// Header bar above a team's grids: the short code ("TEAM A:") on the left, and the team name,
    /// which the scorer types in, in the team colours on the rest of the bar.
    /// </summary>
    public class TeamHeader : UserControl
    {
        private readonly Label lblShortcode;
        private readonly TextBox txtTeamname;

        // The designer's default short codes and the language codes of their captions.
        private static readonly Dictionary<string, string> ShortcodeLanguageCodes = new Dictionary<string, string>
        {
            { "TEAM A:", "52" },
            { "TEAM B:", "53" }
        };

        public TeamHeader()
        {
            lblShortcode = new Label
            {
                Dock = DockStyle.Left,
                AutoSize = true,
                TextAlign = ContentAlignment.MiddleLeft,
                Padding = new Padding(2, 0, 4, 0)
            };
            txtTeamname = new TextBox
            {
                Dock = DockStyle.Fill,
                BorderStyle = BorderStyle.None
            };

            Controls.Add(txtTeamname);
            Controls.Add(lblShortcode);
        }

        public string Teamname
        {
            get { return txtTeamname.Text; }
            set { txtTeamname.Text = value ?? ""; }
        }

        public string TeamShortcode
        {
            get { return lblShortcode.Text; }
            set { lblShortcode.Text = value ?? ""; }
        }

        public Color TeamForeColor
        {
            get { return txtTeamname.ForeColor; }
            set { txtTeamname.ForeColor = value; }
        }

        public Color TeamBackColor
        {
            get { return txtTeamname.BackColor; }
            set { txtTeamname.BackColor = value; }
        }

        /// <summary>
        /// Translates the default short codes; a short code set to anything else is kept, and so is
        /// a caption whose code the language file lacks.
        /// </summary>
        public void InitMultiLanguage(Language langData)
        {
            string code;
            if (!ShortcodeLanguageCodes.TryGetValue(TeamShortcode, out code))
                return;

            try
            {
                TeamShortcode = langData[code].ToUpper() + ":";
            }
            catch (KeyNotFoundException)
            {
            }
        }
    }
}
