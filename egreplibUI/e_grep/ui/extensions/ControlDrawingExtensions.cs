using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace e_grep.ui.extensions
{
    /// <summary>
    /// Stops and restarts the repainting of a control while many of its children change. On
    /// Windows this is WM_SETREDRAW; under Mono, which has no user32, layout is suspended instead.
    /// </summary>
    public static class ControlDrawingExtensions
    {
        private const int WM_SETREDRAW = 0x000B;

        private static readonly bool IsMono = Type.GetType("Mono.Runtime") != null;

        [DllImport("user32.dll")]
        private static extern IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);

        public static void SuspendDrawing(this Control control)
        {
            if (IsMono || !control.IsHandleCreated)
            {
                control.SuspendLayout();
                return;
            }

            SendMessage(control.Handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero);
        }

        /// <summary>
        /// With redraw set, the control and its children are painted again at once.
        /// </summary>
        public static void ResumeDrawing(this Control control, bool redraw)
        {
            if (IsMono || !control.IsHandleCreated)
                control.ResumeLayout(true);
            else
                SendMessage(control.Handle, WM_SETREDRAW, new IntPtr(1), IntPtr.Zero);

            if (redraw)
                control.Refresh();
        }
    }
}
