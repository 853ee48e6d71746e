/*
 * Runs the status indicator against the static PingChecker.DefaultTarget and checks the text and
 * colour of its lblStatus label while the target is missing, down, up and stopped. Each test saves
 * the target and restores it in finally, because the target is shared across tests. The second
 * test listens on a free local port, so starting and stopping the listener switches the host on
 * and off.
 */
using System.Drawing;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using complement.sync.Heartbeat;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>The online indicator against a host on 127.0.0.1 that the test starts and stops.</summary>
    public class StatusIndicatorTests
    {
        private static Label ShowIndicator(Form form)
        {
            var indicator = new StatusIndicator();
            form.Controls.Add(indicator);
            form.Show();
            return UiTest.Find<Label>(indicator, "lblStatus");
        }

        [Fact]
        public void StatusIndicator_ShowsUndefinedWithoutAHostToCheck()
        {
            string savedTarget = PingChecker.DefaultTarget;
            // A null target gives the indicator nothing to check, and the label shows this as
            // UNDEFINED.
            PingChecker.DefaultTarget = null;
            try
            {
                using (var form = new Form())
                {
                    var label = ShowIndicator(form);
                    Assert.True(UiTest.PumpUntil(() => label.Text == "UNDEFINED", 5), label.Text);
                }
            }
            finally
            {
                PingChecker.DefaultTarget = savedTarget;
            }
        }

        [Fact]
        public void StatusIndicator_ShowsOnlineWhileTheHostAnswersAndOfflineOtherwise()
        {
            int port = UiTest.FreePort();
            string savedTarget = PingChecker.DefaultTarget;
            PingChecker.DefaultTarget = "127.0.0.1:" + port;
            var host = new TcpListener(IPAddress.Loopback, port);
            try
            {
                using (var form = new Form())
                {
                    var label = ShowIndicator(form);

                    // Nothing listens on the port yet, so the first state the label reaches is
                    // OFFLINE on red.
                    Assert.True(UiTest.PumpUntil(() => label.Text == "OFFLINE", 15), "host down: " + label.Text);
                    Assert.Equal(Color.Red, label.BackColor);

                    host.Start();
                    Assert.True(UiTest.PumpUntil(() => label.Text == "ONLINE", 15), "host up: " + label.Text);
                    Assert.Equal(SystemColors.Control, label.BackColor);

                    host.Stop();
                    // After the host stops, the label passes through UNSTABLE before it settles on
                    // OFFLINE, so the test waits for each state in turn.
                    Assert.True(UiTest.PumpUntil(() => label.Text == "UNSTABLE", 15), "host stopped: " + label.Text);
                    Assert.True(UiTest.PumpUntil(() => label.Text == "OFFLINE", 15), "host still down: " + label.Text);
                }
            }
            finally
            {
                host.Stop();
                PingChecker.DefaultTarget = savedTarget;
            }
        }
    }
}
