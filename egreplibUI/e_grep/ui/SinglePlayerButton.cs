/*
 * Shows one player as two lines of button text, which is rebuilt from three string properties each
 * time one of them changes. Clicks that reach the base Click path raise ButtonWasClicked; a
 * right-button release inside the button raises RightButtonWasClicked.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace e_grep.ui
{
    /// <summary>
    /// Roster button for one player: shows jersey, name and position. A left click (or Space/Enter)
    /// raises ButtonWasClicked, a right click raises RightButtonWasClicked. Tag holds the player.
    /// </summary>
    public class SinglePlayerButton : Button
    {
        /// <summary>
        /// These args carry no data; handlers identify the button through the sender.
        /// </summary>
        public class ButtonWasClickedEventArgs : EventArgs
        {
        }

        public event EventHandler<ButtonWasClickedEventArgs> ButtonWasClicked;
        public event EventHandler<ButtonWasClickedEventArgs> RightButtonWasClicked;

        private string jerseyNumber = "";
        private string playerName = "";
        private string playerPositionAsString = "";

        public SinglePlayerButton()
        {
            Size = new Size(132, 46);
            Margin = new Padding(2);
            TextAlign = ContentAlignment.MiddleLeft;
            UseVisualStyleBackColor = true;
        }

        /// <summary>
        /// Null becomes an empty string, and every setter rebuilds Text at once, so the order in
        /// which the properties are set does not matter.
        /// </summary>
        public string JerseyNumber { get { return jerseyNumber; } set { jerseyNumber = value ?? ""; UpdateText(); } }
        public string PlayerName { get { return playerName; } set { playerName = value ?? ""; UpdateText(); } }
        public string PlayerPositionAsString { get { return playerPositionAsString; } set { playerPositionAsString = value ?? ""; UpdateText(); } }
        /// <summary>
        /// PlayerId does not appear in Text and does not rebuild it.
        /// </summary>
        public int PlayerId { get; set; }

        private void UpdateText()
        {
            // Example: "#30 (G)" above "MUELLER H.".
            var position = string.IsNullOrEmpty(playerPositionAsString) ? "" : " (" + playerPositionAsString + ")";
            Text = "#" + jerseyNumber + position + Environment.NewLine + playerName;
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            ButtonWasClicked?.Invoke(this, new ButtonWasClickedEventArgs());
        }

        protected override void OnMouseUp(MouseEventArgs mevent)
        {
            base.OnMouseUp(mevent);
            // The bounds check means that pressing the right button and releasing it outside the
            // button raises nothing.
            if (mevent.Button == MouseButtons.Right && ClientRectangle.Contains(mevent.Location))
                RightButtonWasClicked?.Invoke(this, new ButtonWasClickedEventArgs());
        }
    }
}
