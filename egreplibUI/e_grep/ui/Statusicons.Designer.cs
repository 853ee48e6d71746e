// Resource class for Statusicons.resx, written by hand in the shape the resx code generator gives.
// The status frames StatusIcon draws; the resx holds a blank placeholder strip.
using System.Drawing;
using System.Globalization;
using System.Resources;

namespace e_grep.ui
{
    internal class Statusicons
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        internal Statusicons() { }

        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new ResourceManager("e_grep.ui.Statusicons", typeof(Statusicons).Assembly);
                return resourceMan;
            }
        }

        internal static CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        /// <summary>A strip of eight 16x16 frames, 128x16: 0 Stable, 1 Stable+checking, 2 Warning,
        /// 3 Warning+checking, 4 Error, 5 Error+checking, 6 other, 7 other+checking (StatusIcon.OnPaint).</summary>
        internal static Bitmap statusicons
        {
            get { return (Bitmap)ResourceManager.GetObject("statusicons", resourceCulture); }
        }
    }
}
