using System.Windows.Forms;
using complement.sync.Heartbeat;

namespace egreplibUI
{
    /// <summary>
    /// Label that shows "Checking" while a check runs, and otherwise the name of the status.
    /// </summary>
    public class TestHeartbeatLabel : Label
    {
        ServiceChecker checker;

        public TestHeartbeatLabel() : base()
        {

            // The checker is always created, but it is subscribed and started only when DesignMode
            // is false.
            checker = new PingChecker
            {
                MainCheckIntervaSecondsl = 15, // check on main interval
                WarnCheckIntervalSeconds = 2, // check every 2s in a warning state
                WarnCount = 1, // 1 warning signals a warning
                ErrorCount = 3 // 3 errors signal an error
            };

            if (!this.DesignMode)
            {
                checker.StatusChanged += (s, e) => SetStatusLabel();     // show in UI
                checker.IsCheckingChange += (s, e) => SetStatusLabel();  // show in UI
                (checker as IntervalChecker)?.Start();                          // let the checking begin
            }
        }

        private void SetStatusLabel()
        {
            // The checking state takes precedence over the status.
            this.Text = checker.IsChecking ? "Checking" : checker.Status.ToString();
        }

        protected override void Dispose(bool disposing)
        {
            // Stop the checking when the label goes away.
            if (disposing)
                (checker as IntervalChecker)?.Stop();
            base.Dispose(disposing);
        }
    }
}
