// Resource class for Icons.resx, written by hand in the shape the resx code generator gives.
// The images the 002 forms read (TimeInputForm, GameOfficialTable); the resx holds blank placeholders.
using System.Drawing;
using System.Globalization;
using System.Resources;

namespace e_grep.ui
{
    internal class Icons
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        internal Icons() { }

        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new ResourceManager("e_grep.ui.Icons", typeof(Icons).Assembly);
                return resourceMan;
            }
        }

        internal static CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static Bitmap Arrow___Down
        {
            get { return (Bitmap)ResourceManager.GetObject("Arrow___Down", resourceCulture); }
        }

        internal static Bitmap Arrow___Up
        {
            get { return (Bitmap)ResourceManager.GetObject("Arrow___Up", resourceCulture); }
        }

        internal static Bitmap Cancel
        {
            get { return (Bitmap)ResourceManager.GetObject("Cancel", resourceCulture); }
        }

        internal static Bitmap Clock
        {
            get { return (Bitmap)ResourceManager.GetObject("Clock", resourceCulture); }
        }

        internal static Bitmap Ok2
        {
            get { return (Bitmap)ResourceManager.GetObject("Ok2", resourceCulture); }
        }

        internal static Bitmap Write
        {
            get { return (Bitmap)ResourceManager.GetObject("Write", resourceCulture); }
        }
    }
}
