using System.Windows.Forms;

namespace LibEgrep
{
    public static class DataGridViewCellExtensions
    {
        /// <summary>
        /// The cell value as a whole number; empty, missing or non-numeric values give 0.
        /// </summary>
        public static int ToInt32OrDefault(this DataGridViewCell cell)
        {
            int result;
            if (cell == null || cell.Value == null || !int.TryParse(cell.Value.ToString().Trim(), out result))
                return 0;
            return result;
        }
    }
}
