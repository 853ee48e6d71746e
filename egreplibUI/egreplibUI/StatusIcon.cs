/*
 * Draws a 16-by-16 service status glyph cut from a horizontal sprite strip, choosing the cell from
 * the current status and from whether a check is running. Status and IsChecking can be set
 * directly, or mirrored from a ServiceChecker assigned to Checker, whose two change events both
 * route to UpdateStatus. Each property invalidates the control only when its value really differs,
 * so OnPaint runs once per visible change.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using complement.sync.Heartbeat;

namespace egreplibUI
{
    public class StatusIcon : Control
    {
        private ServiceChecker checker = null; // 'null' will be blind, but safe, thus 'null' is default to keep it null. 

        #region Properties

        /// <summary>
        /// service status shown by the icon
        /// </summary>
        public ServiceStatus Status
        {
            get { return _status; }
            set
            {
                // if status changed
                if (_status != value) {
                    _status = value;
                    // redraw the icon
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// will be indicated by the checking variant of the status icon
        /// </summary>
        public bool IsChecking
        {
            get { return _isChecking; }
            set
            {
                if (_isChecking != value)
                {
                    _isChecking = value;
                    Invalidate();
                }
            }
        }
        ServiceStatus _status = default(ServiceStatus);
        bool _isChecking = false;


        /// <summary>
        /// connects event to control
        /// </summary>
        public ServiceChecker Checker
        {
            get { return checker; }
            set
            {
                // Unhooking the old checker first stops a replaced checker from still pushing its
                // state into this icon.
                if (checker != value)
                {
                    if (checker != null)
                    {
                        checker.IsCheckingChange -= UpdateStatus;
                        checker.StatusChanged -= UpdateStatus;
                    }
                    checker = value;
                    if (checker != null)
                    {
                        checker.IsCheckingChange += UpdateStatus;
                        checker.StatusChanged += UpdateStatus;
                        // Copies the new checker's state at once, because its events only report
                        // later changes.
                        this.Status = checker.Status;
                        this.IsChecking = checker.IsChecking;
                    }
                }
            }
        }
        /// <summary>
        /// Shared handler for both checker events; it rereads both values, and the setters skip a
        /// redraw for whichever value did not change.
        /// </summary>
        private void UpdateStatus(object sender, EventArgs e)
        {
            if (checker != null)
            {
                this.Status = checker.Status;
                this.IsChecking = checker.IsChecking;
            }
        }
        #endregion

        public StatusIcon()
        {
            // With Opaque and AllPaintingInWmPaint the background is not erased separately, so
            // OnPaint must fill the whole client area itself.
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.Opaque, true);
            this.SetStyle(ControlStyles.ResizeRedraw, true);
            this.SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.FillRectangle(new SolidBrush(this.BackColor), this.ClientRectangle);

            int left;
            // Each status owns two adjacent cells, an even one for idle and the next one for
            // checking. For example, Warning while checking gives left 3, so the source rectangle
            // starts at x 48; any status other than the three named uses cells 6 and 7.
            switch (_status)
            {
                case ServiceStatus.Stable: left = 0; break;
                case ServiceStatus.Warning: left = 2; break;
                case ServiceStatus.Error: left = 4; break;
                default: left = 6; break;
            }

            if (_isChecking) left++;

            e.Graphics.DrawImage(e_grep.ui.Statusicons.statusicons, new Rectangle(0, 0, 16, 16), left * 16, 0, 16, 16, GraphicsUnit.Pixel);
        }
    }
}
