/*
 * Lets the user compose a team's text and background colors in the preview label lblVorschau. The
 * user can click a predefined swatch, move the red, green and blue sliders, or toggle the
 * black-text check box. The preview label is the state the handlers share: each handler writes to
 * it, and the Home and Away buttons read it to raise their events and to store its RGB components
 * on the matching team in the current session's game report. The constructor only builds the
 * designer layout, so the host calls SetupLanguage and FillColorBoxes to fill in the texts and
 * swatches.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using e_grep;
using e_grep.ui;

namespace egreplibUI
{
    public partial class TeamColorChooser : UserControl
    {
        public TeamColorChooser()
        {
            InitializeComponent();
        }


        /// <summary>
        /// Setup language-specific texts.
        /// </summary>
        public void SetupLanguage()
        {
            btnSet4Home.Text = Language.Current["261"];     // HOME
            btnSet4Away.Text = Language.Current["268"];     // AWAY
            lblVorschau.Text = Language.Current["269"];     // VORSCHAU
            chkFontColor.Text = Language.Current["270"];    // schwarze Schrift
        }

        /// <summary>
        /// Fill color choice panels with predefined colors.
        /// </summary>
        public void FillColorBoxes()
        {
            // Each tuple holds the text color, then the background color, then the swatch label.
            Tuple<Color, Color, string>[] colors = {
                new Tuple<Color, Color, string>(Color.White, Color.SaddleBrown, Language.Current["433"]),  // Braun
                new Tuple<Color, Color, string>(Color.White, Color.Red, Language.Current["434"]),          // Rot
                new Tuple<Color, Color, string>(Color.Black, Color.Orange, Language.Current["435"]),       // Orange
                new Tuple<Color, Color, string>(Color.White, Color.Navy, Language.Current["436"]),         // Dunkelblau
                new Tuple<Color, Color, string>(Color.White, Color.RoyalBlue, Language.Current["437"]),    // Königsblau
                new Tuple<Color, Color, string>(Color.Black, Color.DeepSkyBlue, Language.Current["438"]),  // Himmelblau
                new Tuple<Color, Color, string>(Color.White, Color.DarkGreen, Language.Current["439"]),    // Dunkelgrün
                new Tuple<Color, Color, string>(Color.Black, Color.LawnGreen, Language.Current["440"]),    // Hellgrün
                new Tuple<Color, Color, string>(Color.Black, Color.Yellow, Language.Current["441"]),       // Gelb
                new Tuple<Color, Color, string>(Color.White, Color.Black, Language.Current["442"]),        // Schwarz
                new Tuple<Color, Color, string>(Color.Black, Color.DarkGray, Language.Current["443"]),     // Dunkelgrau
                new Tuple<Color, Color, string>(Color.Black, Color.Snow, Language.Current["444"]),         // Weiß
                new Tuple<Color, Color, string>(Color.Black, Color.Gainsboro, Language.Current["445"]),    // Hellgrau
                new Tuple<Color, Color, string>(Color.Black, Color.LightSalmon, Language.Current["446"]),  // Lachs
                new Tuple<Color, Color, string>(Color.Black, Color.Gold, Language.Current["447"]),         // Gold
            };
            // Clearing first lets repeated calls replace the swatches rather than duplicate them.
            flpColors.Controls.Clear();
            // One font object is shared by all swatch labels.
            Font font = new Font("Tahoma", 8, FontStyle.Bold);
            foreach (Tuple<Color, Color, string> c in colors) {
                // Each swatch takes 92 pixels with its one-pixel margins, so three fit per row of
                // the 280-pixel panel and fifteen colors fill five rows.
                Label btn = new Label {
                    Margin = new System.Windows.Forms.Padding(1), 
                    Width = 90, Height = 20, 
                    Font = font, 
                    ForeColor = c.Item1, 
                    BackColor = c.Item2, 
                    Text = c.Item3, 
                    TextAlign = ContentAlignment.MiddleCenter
                };
                btn.Click += PredefinedColorChosen;
                flpColors.Controls.Add(btn);
            }
        }

        /// <summary>
        /// A predefined color was clicked, set the foreground/background colors.
        /// </summary>
        private void PredefinedColorChosen(object sender, EventArgs e)
        {
            Label clickedLabel = sender as Label;
            // The check ignores any sender that is not a Label.
            if (clickedLabel != null) { 
                lblVorschau.ForeColor = clickedLabel.ForeColor;
                lblVorschau.BackColor = clickedLabel.BackColor;
                // The sliders run from 0 to 255, like the color's byte components, so these
                // assignments stay in range and later slider moves start from the chosen swatch.
                // Setting Value in code does not raise Scroll, so the preview is not recomputed
                // here.
                sliRed.Value = lblVorschau.BackColor.R;
                sliGreen.Value = lblVorschau.BackColor.G;
                sliBlue.Value = lblVorschau.BackColor.B;
            }
        }


        /// <summary>
        /// update preview if the bar slider moved
        /// </summary>
        private void SliderScroll(object sender, EventArgs e)
        {
            // Only the background follows the sliders; with sliders at 255, 165 and 0 the preview
            // becomes that RGB color, and its text color is kept.
            lblVorschau.BackColor = Color.FromArgb(sliRed.Value, sliGreen.Value, sliBlue.Value);
        }
        /// <summary>
        /// update preview if font color check box changed
        /// </summary>
        private void chkFontColor_CheckedChanged_1(object sender, EventArgs e)
        {
            // Overrides any text color taken from a swatch.
            lblVorschau.ForeColor = chkFontColor.Checked ? Color.Black : Color.White;
        }

        public event EventHandler<TeamColorChooserEventArgs> HomeTeamColorChanged;

        private void HomeButtonClicked(object sender, EventArgs e)
        {
            // The event is raised before the session values are written, so handlers still see the
            // old team colors in the session.
            HomeTeamColorChanged?.Invoke(this, new TeamColorChooserEventArgs(lblVorschau.ForeColor, lblVorschau.BackColor));

                // Colors are stored as separate R, G and B components, background first and then
                // foreground.
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGred = lblVorschau.BackColor.R;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGgreen = lblVorschau.BackColor.G;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGblue = lblVorschau.BackColor.B;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGred = lblVorschau.ForeColor.R;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGgreen = lblVorschau.ForeColor.G;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGblue = lblVorschau.ForeColor.B;
        }

        public event EventHandler<TeamColorChooserEventArgs> AwayTeamColorChanged;

        private void AwayButtonClicked(object sender, EventArgs e)
        {
                AwayTeamColorChanged?.Invoke(this, new TeamColorChooserEventArgs(lblVorschau.ForeColor, lblVorschau.BackColor));

                // Same storage as for the home team, applied to the away team.
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGred = lblVorschau.BackColor.R;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGgreen = lblVorschau.BackColor.G;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGblue = lblVorschau.BackColor.B;

                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGred = lblVorschau.ForeColor.R;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGgreen = lblVorschau.ForeColor.G;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGblue = lblVorschau.ForeColor.B;
        }
    }

    /// <summary>
    /// Carries the chosen preview colors; the setters are private, so only the constructor assigns
    /// them.
    /// </summary>
    public class TeamColorChooserEventArgs : EventArgs
    {
        public Color ForeColor { get; private set; }
        public Color BackColor { get; private set; }
        public TeamColorChooserEventArgs(Color foreColor, Color backColor)
        {
            ForeColor = foreColor;
            BackColor = backColor;
        }
    }
}
