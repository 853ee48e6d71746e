using System.IO;
using System.Windows.Forms;
using e_grep.Gamereport;
using LOS6Connector;
using Xunit;

namespace egreplibUI.Tests
{
    /// <summary>
    /// The game report upload dialog's pre-check against a league service on 127.0.0.1, which
    /// losConnection.dat beside the program names.
    /// </summary>
    public class GameReportUploadFormTests
    {
        [Fact]
        public void PreCheck_OfAGameWithRefereeCodes_ShowsTheRefereeConfirmation()
        {
            string connectionFile = Path.Combine(Application.StartupPath, "losConnection.dat");
            using (var server = new LeagueServer())
            {
                server.Answer("/api/CheckGameOkStatusBeforeUpload", "{\"GameDoesExist\":true,\"Status\":0,\"BlueSignature\":\"4711\",\"RedSignature\":\"0815\",\"SmsConfirmationEnabled\":true}");
                File.WriteAllText(connectionFile, "{\"ApiServerUrlPrefix\":\"" + server.BaseUrl + "api\"}");
                try
                {
                    var report = new CompleteGameReport();
                    report.gamedata.gameid = 1002;
                    using (var form = new GameReportUploadForm())
                    {
                        // As the main window does: the pre-check runs before the dialog is shown.
                        form.SetValues(report, "<game/>", "0000", "Test Scorer", 3);
                        form.Show();
                        Application.DoEvents();
                        Assert.True(form.GameIsOk);
                        Assert.True(UiTest.Find<GroupBox>(form, "groupBox2").Visible);
                        Assert.True(UiTest.Find<TextBox>(form, "txtBlueConfirmation").Visible);
                    }
                }
                finally
                {
                    File.Delete(connectionFile);
                }
            }
        }
    }
}
