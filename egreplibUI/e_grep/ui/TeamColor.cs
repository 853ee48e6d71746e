/*
 * Holds a team's text and background colours, set only through the constructor.
 */
using System.Drawing;

namespace e_grep.ui
{
    public class TeamColor
    {
        public TeamColor (Color foreColor, Color backColor)
        {
            ForeColor = foreColor;
            BackColor = backColor;
        }
        public Color ForeColor {get; private set;}
        public Color BackColor {get; private set;}
    }
}
