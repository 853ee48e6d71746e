/*
 * Shows the quick-function overlay on a form and checks that it fills the client area, reports the
 * clicked button's name through QuickFunctionClicked and then removes itself. It also checks that
 * QuickFunctions.Close removes an open overlay.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace egreplibUI.Tests
{
    public class QuickFunctionsTests
    {
        [Fact]
        public void AButtonClosesTheOverlayAndNamesItsCommand()
        {
            using (var form = new Form())
            {
                form.Show();
                var joined = new List<Size>();
                // Records the size of each control as it is added, so the overlay's size is
                // captured at the moment it joins the form.
                form.ControlAdded += (s, e) => joined.Add(e.Control.Size);
                var overlay = QuickFunctions.Show(form, new Dictionary<string, string> { { "Save", "Save" }, { "Print", "Print view" } });
                Assert.Equal(new[] { form.ClientSize }, joined);   // covers the client area from the start
                var commands = new List<string>();
                overlay.QuickFunctionClicked += (s, e) => commands.Add(e.ButtonName);
                Assert.Single(form.Controls.OfType<QuickFunctions>());

                ((Button)overlay.Controls.Find("Print", true).Single()).PerformClick();

                Assert.Equal(new[] { "Print" }, commands);
                Assert.Empty(form.Controls.OfType<QuickFunctions>());

                QuickFunctions.Show(form, new Dictionary<string, string> { { "Save", "Save" } });
                QuickFunctions.Close(form);
                Assert.Empty(form.Controls.OfType<QuickFunctions>());
            }
        }
    }
}
