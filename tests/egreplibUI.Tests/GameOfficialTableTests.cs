using System.Linq;
using System.Windows.Forms;
using e_grep.ui;
using Xunit;

namespace egreplibUI.Tests
{
    public class GameOfficialTableTests
    {
        private static readonly string[] Codes = "153 154 155 156 157 158 161 162 163 164 165 166 167 168 169 170 171 365 397 398".Split(' ');

        [Fact]
        public void TypedOfficialsAreParsedAndKept_PermitsPerTeamShownWhenAsked()
        {
            UiTest.CurrentSession(Codes);
            using (var host = new Form())
            {
                var table = new GameOfficialTable { Dock = DockStyle.Fill };
                host.Controls.Add(table);
                host.Show();
                table.showCommercialPermit = true;
                table.SetCommercialPermit("CP-1", true);
                table.SetCommercialPermit("CP-2", false);
                table.DrawInterface();
                TextBox Box(string function) => Boxes(table).Single(b => (string)b.Tag == function);
                void Type(string function, string text)
                {
                    var box = Box(function);
                    box.Focus();
                    box.Text = text;
                    box.Modified = true;
                    Box("TIMEKEEPER").Focus();   // leaving the box validates it
                    Application.DoEvents();
                }

                Assert.True(UiTest.Find<TableLayoutPanel>(table, "dateTable").Visible);
                Assert.Equal("CP-1", Box("COMMERCIALPERMITHOME").Text);
                Assert.Equal("CP-2", Box("COMMERCIALPERMITAWAY").Text);
                Type("COMMERCIALPERMITAWAY", "CP-9");
                Assert.Equal("CP-9", table.GetCommercialPermit(false));
                Assert.Equal("CP-1", table.GetCommercialPermit(true));

                Type("REF1", "  Muster   Hans Peter  1234 ");
                Type("LINESMAN1", "R2D2 Unit");          // not a name: nothing kept
                Type("GAMESUPERVISORAID", "Aid Anna");   // box not wired: nothing kept
                Assert.Equal("Muster Hans Peter 1234", Box("REF1").Text);
                Assert.Equal("", Box("LINESMAN1").Text);
                Assert.Equal(new[] { "REF1 Muster|Hans Peter|1234", "LINESMAN1 ||" },
                    table.GetGameOfficials.Select(g => g.functionName + " " + g.personName + "|" + g.personFirstName + "|" + g.goffNr));

                table.showCommercialPermit = false;
                table.DrawInterface();
                Assert.Equal("MUSTER Hans Peter 1234", Box("REF1").Text);
                Assert.False(UiTest.Find<TableLayoutPanel>(table, "dateTable").Visible);
            }
        }

        [Fact]
        public void TheOverlayCoversTheFormFromTheStartAndLeavesOnClose()
        {
            using (var host = new Form())
            {
                host.Show();
                var joined = new System.Collections.Generic.List<System.Drawing.Size>();
                host.ControlAdded += (s, e) => joined.Add(e.Control.Size);
                var overlay = GameOfficialTable.ShowOverForm(host);
                Assert.Equal(new[] { host.ClientSize }, joined);
                overlay.Close();
                Assert.Empty(host.Controls.OfType<GameOfficialTable>());
            }
        }

        private static System.Collections.Generic.IEnumerable<TextBox> Boxes(Control c)
        {
            return c.Controls.Cast<Control>().SelectMany(k => k is TextBox t ? new[] { t } : Boxes(k));
        }
    }
}
