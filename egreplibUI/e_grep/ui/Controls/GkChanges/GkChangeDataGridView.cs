using System.Windows.Forms;

namespace e_grep.ui.Controls.GkChanges
{
    /// <summary>
    /// Grid of goalkeeper changes (time, home keeper, away keeper) on the game summary panel.
    /// </summary>
    public class GkChangeDataGridView : DataGridView
    {
    }
}
