/*
 * Shows the reachability of a service as a colored label with a matching status icon, both driven
 * by one PingChecker that the control creates and owns. The label is updated from the checker's
 * StatusChanged event, while the icon subscribes on its own through its Checker property. The
 * checker is stopped and disposed when the control's window handle is destroyed.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using complement.sync.Heartbeat;

namespace egreplibUI
{
    public partial class StatusIndicator : UserControl
    {
        /// <summary>
        /// Stays null at design time, so the handlers read it through null checks.
        /// </summary>
        ServiceChecker checker;

        public StatusIndicator()
        {
            InitializeComponent();
            // Both design-time tests must fail before a checker is made, so the form designer
            // never starts real checks.
            if (!DesignMode && System.ComponentModel.LicenseManager.UsageMode != System.ComponentModel.LicenseUsageMode.Designtime)
            {
                checker = new PingChecker
                {
                    MainCheckIntervaSecondsl = 5,
                    WarnCheckIntervalSeconds = 3
                };
                checker.StatusChanged += Checker_StatusChanged;
                checker.IsCheckingChange += Checker_IsCheckingChange;
                (checker as IntervalChecker)?.Start();
                statusIcon1.Checker = checker;
            }
        }

        private void Checker_IsCheckingChange(object sender, EventArgs e)
        {
            bool isChecking = checker?.IsChecking ?? false;
        }

        private void Checker_StatusChanged(object sender, EventArgs e)
        {
            // A null checker maps to Undefined and falls to the gray UNDEFINED branch, as does any
            // status not named below.
            ServiceStatus status = checker?.Status ?? ServiceStatus.Undefined;
            if( status == ServiceStatus.Stable) {
                lblStatus.BackColor = SystemColors.Control;
                lblStatus.ForeColor = Color.Black;
                lblStatus.Text = "ONLINE";  }
            else if( status == ServiceStatus.Warning) {
                lblStatus.BackColor = Color.Yellow;
                lblStatus.ForeColor = Color.Black;
                lblStatus.Text = "UNSTABLE";
            }
            else if( status == ServiceStatus.Error) {
                lblStatus.BackColor = Color.Red;
                lblStatus.ForeColor = Color.White;
                lblStatus.Text = "OFFLINE";
            }
            else {
                lblStatus.BackColor = Color.DarkGray;
                lblStatus.ForeColor = Color.Black;
                lblStatus.Text = "UNDEFINED";
            }
        }

        protected override void OnHandleDestroyed(EventArgs e)
        {
            base.OnHandleDestroyed(e);
            // Clearing the field after Dispose lets a later handle destruction pass without
            // disposing the checker twice.
            if (checker != null)
            {
                (checker as IntervalChecker)?.Stop();
                checker.Dispose();
                checker = null;
            }
        }

        private void lblStatus_Click(object sender, EventArgs e)
        {

        }
    }
}
