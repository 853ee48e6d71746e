using System.Collections.Generic;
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
                var overlay = QuickFunctions.Show(form, new Dictionary<string, string> { { "Save", "Save" }, { "Print", "Print view" } });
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
