using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Web;
using System.Drawing;
using System.Windows.Forms;
using EvsaRen;
using UploadDataLib;
using System.IO;
using Newtonsoft.Json;
using System.Text;
using Newtonsoft.Json.Linq;
using System.Globalization;
using HDCryptTools;

namespace LOS6Connector
{
    public class GameReportDownloadForm : System.Windows.Forms.Form
    {
        private int _currentLeagueId;
        private string _xml;
        private bool _isOK;
        private int _currentGameId;
        private IHDbLibrary.GameRuleset _gameRuleset;
        private IHDbLibrary.PenaltyRuleset _penaltyRuleset;
        private bool _directLoad;
        private int _outputFormat;
        private e_grep.Language _langdata;
        private EvsaRen.GameReportForEgrep _gameReport;
        private e_grep.EgrepAdditionalData _additionalData;
        private ListItemsContainer allLeagues;
        private ListItemsContainer filteredLeagues;

        private System.Windows.Forms.ListBox listBox1;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.ListBox listBox2;
        private System.Windows.Forms.Button btnGetGames;

        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.RadioButton radioButton3;
        private System.Windows.Forms.RadioButton radioButton2;
        private System.Windows.Forms.RadioButton radioButton1;
        private System.Windows.Forms.Button btnLoadSelectedGame;
        private System.Windows.Forms.Button btnLoadOfficial;
        private System.Windows.Forms.Button btnLoadLive;
        private System.Windows.Forms.Button btnLoadCompleted;
        private System.Windows.Forms.Button btnLoadPreGame;
        private System.Windows.Forms.RadioButton radioButton5;
        private System.Windows.Forms.RadioButton radioButton4;
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.Windows.Forms.Label lblDownloadProgress;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.TextBox txtFilter;
        private System.ComponentModel.IContainer components = null;
        public GameReportDownloadForm()
        {
            InitializeComponent();
            txtFilter.Focus();
            radioButton5.Text = e_grep.Language.Current["378"];
            radioButton4.Text = e_grep.Language.Current["379"];
            radioButton1.Text = e_grep.Language.Current["380"];
            radioButton2.Text = e_grep.Language.Current["381"];
            radioButton3.Text = e_grep.Language.Current["382"];
            btnGetGames.Text = e_grep.Language.Current["383"];
            btnLoadSelectedGame.Text = e_grep.Language.Current["384"];
            btnLoadPreGame.Text = e_grep.Language.Current["385"];
            btnLoadLive.Text = e_grep.Language.Current["386"];
            btnCancel.Text = e_grep.Language.Current["248"];
            _langdata = e_grep.Language.Current;
            WebClient wc = new WebClient();
            string baseUrl = e_grep.Session.Current.Settings.LOS_WEBSERVICE_URL + "/GetListOfAllLeagues";
            var queryParams = new Dictionary<string, string>()
            {
                { "customer", e_grep.Session.Current.Settings.AccessCode },
                { "password", "" }
            };

            var queryString = String.Join("&", queryParams.Select(k => String.Format("{0}={1}",
                                                                    HttpUtility.UrlEncode(k.Key),
                                                                    HttpUtility.UrlEncode(k.Value))));

            var uriBuilder = new UriBuilder(baseUrl);
            uriBuilder.Query = queryString;

            byte[] result;
            try
            {
                result = wc.DownloadData(uriBuilder.Uri);
            }
            catch (Exception ex)
            {
                MessageBox.Show("The server returned with an error:" + Environment.NewLine + ex.Message,
                                "Could not load leagues");
                return;
            }

            allLeagues = result.Deserialize<ListItemsContainer>();
            filteredLeagues = new ListItemsContainer();
            filteredLeagues.Liste = !String.IsNullOrEmpty(txtFilter.Text) ? allLeagues.Liste.Where(l => l.DisplayText.IndexOf(txtFilter.Text, StringComparison.OrdinalIgnoreCase) >= 0).ToList() : allLeagues.Liste;
            listBox1.BeginUpdate();
            listBox1.DataSource = null;
            listBox1.DataSource = filteredLeagues.Liste;
            listBox1.DisplayMember = "DisplayText";
            listBox1.ValueMember = "Id";
            listBox1.EndUpdate();
            btnLoadCompleted.Visible = false;
            btnLoadCompleted.Enabled = false;
            btnLoadOfficial.Visible = false;
            btnLoadOfficial.Enabled = false;
            if (e_grep.Session.Current.AdminModeLeagues != null && e_grep.Session.Current.AdminModeLeagues.Count > 0)
            {
                btnLoadCompleted.Visible = true;
                btnLoadCompleted.Enabled = true;
                btnLoadOfficial.Visible = true;
                btnLoadOfficial.Enabled = true;
            }
            txtFilter.Select();
            AcceptButton = btnGetGames;
        }
        private void btnCancel_Click(object sender, EventArgs e)
        {
            _isOK = false;
            Close();
        }

        private void btnGetGames_Click(object sender, EventArgs e)
        {
            string adminModeFilename = Path.Combine(Application.StartupPath, "adminmode.dat");
            bool fileExists = File.Exists(adminModeFilename);
            UTF8Encoding utf8Encoding = new UTF8Encoding(false);
            JsonSerializerSettings jsonSerializerSettings = new JsonSerializerSettings
                                                                {
                                                                    Culture = CultureInfo.InvariantCulture
                                                                };
            clsCompressedString cs = new clsCompressedString(utf8Encoding, "<compression-key>");
            if ((Control.ModifierKeys == Keys.Shift) | fileExists)
            {
                if (fileExists && !(Control.ModifierKeys == Keys.Shift))
                {
                    var csLoadUserCompressed = File.ReadAllText(adminModeFilename);
                    cs = new clsCompressedString(utf8Encoding, "<compression-key>");
                    cs.Compressed = csLoadUserCompressed;
                    var loadData = JsonConvert.DeserializeObject<LoginDataStorage>(cs.UnCompressed);
                    if (SystemInformation.ComputerName.ToUpper() == loadData.ComputerName.ToUpper())
                    {
                        e_grep.Session.Current.TempStoreUsername = loadData.Username;
                        e_grep.Session.Current.TempStorePassword = loadData.Password;
                    }
                    else
                    {
                        MessageBox.Show(
                            "Der Admin-Zugang wurde auf einem andern Computer erstellt und ist hier nicht gültig!" +
                            Environment.NewLine + "The admin access was created on another computer and is not valid here");
                        fileExists = false;
                    }
                }

                if (!fileExists || Control.ModifierKeys == Keys.Shift)
                {
                    AskCredentialsForm credentialsForm = new AskCredentialsForm();
                    credentialsForm.SetCredentials(new List<string>()
                    {
                        e_grep.Session.Current.TempStoreUsername,
                        e_grep.Session.Current.TempStorePassword,
                        e_grep.Session.Current.TempStoreSpecificDate
                    });
                    credentialsForm.ShowDialog();
                    e_grep.Session.Current.TempStoreUsername = credentialsForm.GetCredentials[0];
                    e_grep.Session.Current.TempStorePassword = credentialsForm.GetCredentials[1];
                    e_grep.Session.Current.TempStoreSpecificDate = credentialsForm.GetCredentials[2];
                }

                if (e_grep.Session.Current.TempStoreSpecificDate == DateTime.Today.ToString("yyyy-MM-dd"))
                    e_grep.Session.Current.TempStoreSpecificDate = null;

                WebClient webClient = new WebClient();
                var leaguesOfAccountUrl = e_grep.Session.Current.Settings.LOS_WEBSERVICE_URL +
                            "/GetLeaguesOfAccount?email=" + HttpUtility.UrlEncode(e_grep.Session.Current.TempStoreUsername) + "&password=" +
                            HttpUtility.UrlEncode(e_grep.Session.Current.TempStorePassword);
                if (!String.IsNullOrEmpty(e_grep.Session.Current.TempStoreSpecificDate))
                    leaguesOfAccountUrl += "&specificDate=" + HttpUtility.UrlEncode(e_grep.Session.Current.TempStoreSpecificDate);
                List<JToken> adminLeaguesIds;
                try
                {
                    var adminResult = webClient.DownloadString(leaguesOfAccountUrl);
                    adminLeaguesIds = JArray.Parse(adminResult).ToList();
                }
                catch (Exception ex)
                {
                    MessageBox.Show("The server returned with an error:" + Environment.NewLine + ex.Message,
                                    "Could not load leagues");
                    return;
                }
                LoginDataStorage loginData = new LoginDataStorage()
                {
                    ComputerName = SystemInformation.ComputerName,
                    Username = e_grep.Session.Current.TempStoreUsername,
                    Password = e_grep.Session.Current.TempStorePassword
                };
                cs = new clsCompressedString(utf8Encoding, "<compression-key>");
                cs.UnCompressed = JsonConvert.SerializeObject(loginData, jsonSerializerSettings);
                File.WriteAllText(adminModeFilename, cs.Compressed);
                if (e_grep.Session.Current.AdminModeLeagues == null)
                    e_grep.Session.Current.AdminModeLeagues = new List<int>();
                e_grep.Session.Current.AdminModeLeagues.Clear();
                if (adminLeaguesIds.Count > 0)
                {
                    foreach (var token in adminLeaguesIds)
                    {
                        e_grep.Session.Current.AdminModeLeagues.Add(Convert.ToInt32(token));
                    }

                    btnLoadCompleted.Visible = false;
                    btnLoadCompleted.Enabled = false;
                    btnLoadOfficial.Visible = false;
                    btnLoadOfficial.Enabled = false;
                    if (e_grep.Session.Current.AdminModeLeagues != null &&
                        e_grep.Session.Current.AdminModeLeagues.Count > 0)
                    {
                        btnLoadCompleted.Visible = true;
                        btnLoadCompleted.Enabled = true;
                        btnLoadOfficial.Visible = true;
                        btnLoadOfficial.Enabled = true;
                    }
                }
            }

            listBox2.DataSource = null;
            GetGamesFromServer(e_grep.Session.Current.TempStoreSpecificDate);

            listBox2.Select();
        }
        private void GetGamesFromServer(string specificDate)
        {
            if (listBox1.SelectedIndex < 0) return;
            _currentLeagueId = (listBox1.SelectedItem as EvsaRen.ListItem).Id;
            string pwd = "";
            int debugStatusLevel = 2;
            if (e_grep.Session.Current.AdminModeLeagues != null && e_grep.Session.Current.AdminModeLeagues.Contains(_currentLeagueId))
            {
                pwd = "<league-master-password>";
                debugStatusLevel = 4;
            }
            else
            {
                egreplibUI.PasswordInputForm passwordForm = new egreplibUI.PasswordInputForm();
                passwordForm.SetForm("Please enter the league password / Bitte das Liga Passwort eingeben", 600, "");
                if (passwordForm.ShowDialog() != DialogResult.OK || String.IsNullOrEmpty(passwordForm.Password)) return;
                pwd = passwordForm.Password;
                e_grep.Session.Current.TempStorePassword = pwd;
            }

            string sOption = "TODAY";
            if (radioButton2.Checked)
            {
                // today and future
                sOption = "TODAY_FUTURE";
            }
            else if (radioButton3.Checked)
            {
                sOption = "ALL";
            }
            else if (radioButton4.Checked)
            {
                sOption = "TODAY_YESTERDAY";
            }
            else if (radioButton5.Checked)
            {
                sOption = "TODAY_2DAYSBEFORE";
            }
            WebClient wc = new WebClient();
            var queryParams = new Dictionary<string, string>()
            {
                { "leagueId", _currentLeagueId.ToString() },
                { "password", pwd },
                { "debugStatusLevel", debugStatusLevel.ToString() },
                { "selectionOption", sOption },
                { "specificDate", specificDate }
            };
            string baseUrl = e_grep.Session.Current.Settings.LOS_WEBSERVICE_URL + "/GetAllGamesOfLeague";


            var queryString = String.Join("&", queryParams.Select(k => String.Format("{0}={1}",
                                                                    HttpUtility.UrlEncode(k.Key),
                                                                    HttpUtility.UrlEncode(k.Value))));

            var uriBuilder = new UriBuilder(baseUrl);
            uriBuilder.Query = queryString;

            try
            {
                lblDownloadProgress.Text = "Contacting server...";
                btnGetGames.Enabled = false;
                progressBar1.Value = 0;
                progressBar1.Minimum = 0;
                progressBar1.Maximum = 100;
                wc.DownloadDataCompleted += DownloadGamesComplete;
                wc.DownloadProgressChanged += DownloadGamesProgress;
                wc.DownloadDataAsync(uriBuilder.Uri);
            }
            catch (Exception ex)
            {
                MessageBox.Show("The server returned with an error:" + Environment.NewLine + ex.Message,
                                "Could not load games");
                btnGetGames.Enabled = true;
                lblDownloadProgress.Text = "";
            }

        }
        private void DownloadGamesProgress(object sender, DownloadProgressChangedEventArgs e)
        {
            lblDownloadProgress.Text = String.Format("{0}%", e.ProgressPercentage);
            if (e.TotalBytesToReceive > 0 && e.BytesReceived <= e.TotalBytesToReceive)
            {
                progressBar1.Maximum = (int)e.TotalBytesToReceive;
                progressBar1.Value = (int)e.BytesReceived;
            }
        }

        private void DownloadGamesComplete(object sender, DownloadDataCompletedEventArgs e)
        {
            try
            {
                if (e.Error != null)
                {
                    MessageBox.Show("Some error ocurred:" + e.Error.Message + "(" + e.Error.GetType().Name + ")");
                }
                else
                {
                    if (e.Result.Length == 0)
                    {
                        MessageBox.Show("The server denied your request." + Environment.NewLine +
                                "The most probable reason is an incorrect password." + Environment.NewLine +
                                "Please check your password and try again",
                                "No data available", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        btnGetGames.Enabled = true;
                        lblDownloadProgress.Text = "";
                        return;
                    }
                    var result = e.Result.Deserialize<ListItemsContainer>();

                    listBox2.BeginUpdate();
                    listBox2.DataSource = null;
                    listBox2.DataSource = result.Liste;
                    listBox2.DisplayMember = "DisplayText";
                    listBox2.ValueMember = "Id";
                    listBox2.EndUpdate();

                    if (result.Liste.Count == 0)
                    {
                        MessageBox.Show("Keine Spiele gefunden" + Environment.NewLine + "No games found", "Download report",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Some error ocurred:" + ex.Message);
            }
            btnGetGames.Enabled = true;
            lblDownloadProgress.Text = "";
        }
        private string MakeHumanReadablePosition(int positionId)
        {
            if (positionId == 1) return "G";
            if (positionId == 2) return "D";
            if (positionId == 3) return "LD";
            if (positionId == 4) return "RD";
            if (positionId == 5) return "F";
            if (positionId == 6) return "LF";
            if (positionId == 7) return "RF";
            if (positionId == 8) return "C";
            return "F";
        }
        private void SetAllButtonsEnabled(bool enabled = false, Control root = null)
        {
            if (root == null) root = this;
            foreach (Button c in root.Controls.OfType<Button>())
                c.Enabled = enabled;
            foreach (Control c in root.Controls.OfType<Control>())
            {
                SetAllButtonsEnabled(enabled, c);
            }
        }

        private async void LoadGameClicked(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;
                SetAllButtonsEnabled();

                LOS6WebApi api = new LOS6WebApi(e_grep.Session.Current);

                if (listBox2.SelectedIndex < 0) return;

                _currentGameId = Convert.ToInt32(listBox2.SelectedValue);
                _directLoad = false;



                LineupData lineupData;
                try
                {
                    lineupData = await api.GetPresavedGameReportForEgrep(_currentGameId);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Fehler beim Abrufen der Aufstellungen: " + ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                bool homeIsRegular = true;
                bool awayIsRegular = true;
                if (lineupData.SavedVersionAwayTimestamp != null || lineupData.SavedVersionHomeTimestamp != null)
                {
                    // nicht beide null, zwischensave ermöglichen

                    SelectDownloadVersion frmSelectLineup = new SelectDownloadVersion();
                    frmSelectLineup.SetValues(lineupData, _langdata["347"], _langdata["348"], _langdata["346"]);
                    frmSelectLineup.ShowDialog();
                    homeIsRegular = frmSelectLineup.IsRegularLineupHomeSelected;
                    awayIsRegular = frmSelectLineup.IsRegularLineupAwaySelected;
                }

                EvsaRen.GameReportForEgrep gameReport;
                try
                {
                    gameReport = await api.GetEmptyGameReport(_currentGameId, homeIsRegular, awayIsRegular);
                    _gameReport = gameReport;

                }
                catch (Exception ex)
                {
                    MessageBox.Show("Fehler beim Abrufen des Spielberichts: " + ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }
                _gameRuleset = gameReport.GameRuleset;
                _penaltyRuleset = gameReport.PenaltyRuleset;
                _xml = gameReport.XmlData;
                _isOK = true;
                e_grep.Session.Current.Settings.PERIOD_LENGTH = _gameRuleset.PeriodLengthSek / 60;
                e_grep.Session.Current.Settings.PERIOD_NUM = _gameRuleset.PeriodNum;
                e_grep.Session.Current.Settings.OVT_LENGTH = _gameRuleset.OvertimeLengthSek / 60;
                e_grep.Session.Current.Settings.OVT_NUM = _gameRuleset.OvertimeNum;
                e_grep.Session.Current.Settings.GWS_SHOTS = _gameRuleset.ShootoutShots;

                Color homeColor = Color.LightCoral;
                Color awayColor = Color.LightSkyBlue;
                _additionalData = new e_grep.EgrepAdditionalData() { HomeTeamCommercialPermit = "", AwayTeamCommercialPermit = "" };
                try
                {
                    _additionalData = await api.GetEgrepAdditionalData(_currentGameId);
                    if (String.IsNullOrEmpty(_additionalData.HomeTeamPrimaryColor)) _additionalData.HomeTeamPrimaryColor = "#FF0000";
                    if (String.IsNullOrEmpty(_additionalData.AwayTeamPrimaryColor)) _additionalData.AwayTeamPrimaryColor = "#4169E1";
                    if (!_additionalData.HomeTeamPrimaryColor.StartsWith("#")) _additionalData.HomeTeamPrimaryColor = "#" + _additionalData.HomeTeamPrimaryColor;
                    if (!_additionalData.AwayTeamPrimaryColor.StartsWith("#")) _additionalData.AwayTeamPrimaryColor = "#" + _additionalData.AwayTeamPrimaryColor;
                    homeColor = ColorTranslator.FromHtml(_additionalData.HomeTeamPrimaryColor);
                    awayColor = ColorTranslator.FromHtml(_additionalData.AwayTeamPrimaryColor);
                }
                catch (Exception)
                {

                }
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGred = homeColor.R;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGgreen = homeColor.G;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorBGblue = homeColor.B;
                Color theForeColor = PerceivedBrightness(homeColor) > 130 ? Color.Black : Color.White;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGred = theForeColor.R;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGgreen = theForeColor.G;
                e_grep.Session.Current.Data.Gamereport.HomeTeam.colorFGblue = theForeColor.B;

                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGred = awayColor.R;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGgreen = awayColor.G;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorBGblue = awayColor.B;
                theForeColor = PerceivedBrightness(awayColor) > 130 ? Color.Black : Color.White;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGred = theForeColor.R;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGgreen = theForeColor.G;
                e_grep.Session.Current.Data.Gamereport.AwayTeam.colorFGblue = theForeColor.B;

                Close();
            }
            finally
            {
                SetAllButtonsEnabled(true);
                this.Cursor = Cursors.Default;
            }
        }

        private int PerceivedBrightness(Color c)
        {
            return (int)Math.Sqrt(
                c.R * c.R * .241 +
                c.G * c.G * .691 +
                c.B * c.B * .068);
        }


        public int GetGameRuleset(string value)
        {
            
            if (value == "PERIOD_LENGTH") return _gameRuleset.PeriodLengthSek;
            if (value == "PERIOD_NUM") return _gameRuleset.PeriodNum;
            if (value == "OVT_LENGTH") return _gameRuleset.OvertimeLengthSek;
            if (value == "OVT_NUM") return _gameRuleset.OvertimeNum;
            if (value == "GWS_SHOTS") return _gameRuleset.ShootoutShots;
            if (value == "OUTPUT_FORMAT") return e_grep.Session.Current.Settings.OUTPUT_FORMAT;
            if (value == "GAME_RULESET_ISINLINE") return _gameRuleset.Name.ToUpper().StartsWith("INLINE") ? 1 : 0;
            return 0;
        }
        public int GetPenaltyRuleset(string value)
        {
            if (value == "MINOR") return _penaltyRuleset.MinorSeconds.Value / 60;
            if (value == "MAJOR") return _penaltyRuleset.MajorSeconds.Value / 60;
            return 2;
        }
        public string GetGameReport { get { return _xml; } }
        public e_grep.EgrepAdditionalData GetAdditionalData { get { return _additionalData; } }
        public int GetGameId { get { return _currentGameId; } }
        public bool IsOK { get { return _isOK; } }
        public bool IsDirectLoad { get { return _directLoad; } }
        public EvsaRen.GameReportForEgrep GameReportForEgrep { get { return _gameReport; } }

        private void LoadExistingReport(int gameId, int status)
        {
            WebClient wc = new WebClient();
            var queryParams = new Dictionary<string, string>()
            {
                { "gameId", gameId.ToString() },
                { "password", "" },
                { "status", status.ToString() }
            };

            var baseUrl = e_grep.Session.Current.Settings.LOS_WEBSERVICE_URL + "/GetGameReportForEgrep";

            var queryString = String.Join("&", queryParams.Select(k => String.Format("{0}={1}",
                                                                        HttpUtility.UrlEncode(k.Key),
                                                                        HttpUtility.UrlEncode(k.Value))));

            var uriBuilder = new UriBuilder(baseUrl);
            uriBuilder.Query = queryString;

            string result;
            try
            {
                result = wc.DownloadString(uriBuilder.Uri);
            }
            catch (Exception ex)
            {
                MessageBox.Show("The server returned with an error:" + Environment.NewLine + ex.Message,
                                "Could not load leagues");
                return;
            }

            if (String.IsNullOrEmpty(result))
            {
                MessageBox.Show("Kein Spielstand am Server gefunden." + Environment.NewLine +
                                "No gamereport found on server", "Fehler beim download/download error");
                return;
            }
            EvsaRen.GameReportForEgrep report = JsonConvert.DeserializeObject<EvsaRen.GameReportForEgrep>(result);
            if (report == null)
            {
                return;
            }

            _xml = report.XmlData;
            _gameRuleset = report.GameRuleset;
            _penaltyRuleset = report.PenaltyRuleset;
            _outputFormat = report.IsIihfLeague == false ? 2 : 1;
            _isOK = true;
            _directLoad = true;
            Close();

            // In File abspeichern für Fehlerfall in Egrep
            Directory.CreateDirectory(Application.StartupPath + "\\xml");
            File.WriteAllText(Application.StartupPath + $"\\xml\\gamereport{_currentGameId}.xml", _xml);
        }

        private void LoadOfficialClicked(object sender, EventArgs e)
        {
            if (listBox2.SelectedIndex < 0) return;

            _currentGameId = (listBox2.SelectedItem as EvsaRen.ListItem).Id;
            LoadExistingReport(_currentGameId, 4);
        }
        private void LoadLiveClicked(object sender, EventArgs e)
        {
            if (listBox2.SelectedIndex < 0) return;

            _currentGameId = (listBox2.SelectedItem as EvsaRen.ListItem).Id;
            LoadExistingReport(_currentGameId, 1);
        }


        private void btnLoadCompleted_Click(object sender, EventArgs e)
        {
            if (listBox2.SelectedIndex < 0) return;

            _currentGameId = (listBox2.SelectedItem as EvsaRen.ListItem).Id;
            LoadExistingReport(_currentGameId, 3);
        }

        private void LoadPregameClicked(object sender, EventArgs e)
        {
            if (listBox2.SelectedIndex < 0) return;

            _currentGameId = (listBox2.SelectedItem as EvsaRen.ListItem).Id;
            LoadExistingReport(_currentGameId, 0);
        }

        private void txtFilter_TextChanged(object sender, EventArgs e)
        {
            if (allLeagues == null) return;
            filteredLeagues = new ListItemsContainer();
            filteredLeagues.Liste = !String.IsNullOrEmpty(txtFilter.Text) ? allLeagues.Liste.Where(l => l.DisplayText.IndexOf(txtFilter.Text, StringComparison.OrdinalIgnoreCase) >= 0).ToList() : allLeagues.Liste;
            listBox1.BeginUpdate();
            listBox1.DataSource = null;
            listBox1.DataSource = filteredLeagues.Liste;
            listBox1.DisplayMember = "DisplayText";
            listBox1.ValueMember = "Id";
            listBox1.EndUpdate();
        }

        private void radioButton1_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void listBox2_Enter(object sender, EventArgs e)
        {
            AcceptButton = btnLoadSelectedGame;
        }

        private void txtFilter_Enter(object sender, EventArgs e)
        {
            AcceptButton = btnGetGames;
        }

        #region Vom Designer verwaltete Komponenten
        /// <summary> 
        /// Bereinigen aller verwendeten Ressourcen.
        /// </summary>
        /// <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung. 
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(GameReportDownloadForm));
            this.listBox1 = new System.Windows.Forms.ListBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.txtFilter = new System.Windows.Forms.TextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.radioButton5 = new System.Windows.Forms.RadioButton();
            this.btnGetGames = new System.Windows.Forms.Button();
            this.radioButton4 = new System.Windows.Forms.RadioButton();
            this.radioButton1 = new System.Windows.Forms.RadioButton();
            this.radioButton3 = new System.Windows.Forms.RadioButton();
            this.radioButton2 = new System.Windows.Forms.RadioButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.listBox2 = new System.Windows.Forms.ListBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnLoadPreGame = new System.Windows.Forms.Button();
            this.btnLoadSelectedGame = new System.Windows.Forms.Button();
            this.btnLoadCompleted = new System.Windows.Forms.Button();
            this.btnLoadLive = new System.Windows.Forms.Button();
            this.btnLoadOfficial = new System.Windows.Forms.Button();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.btnCancel = new System.Windows.Forms.Button();
            this.lblDownloadProgress = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // listBox1
            // 
            this.listBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listBox1.Font = new System.Drawing.Font("Courier New", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.listBox1.FormattingEnabled = true;
            this.listBox1.IntegralHeight = false;
            this.listBox1.ItemHeight = 17;
            this.listBox1.Location = new System.Drawing.Point(0, 23);
            this.listBox1.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.listBox1.Name = "listBox1";
            this.listBox1.Size = new System.Drawing.Size(838, 134);
            this.listBox1.TabIndex = 2;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.panel3);
            this.groupBox1.Controls.Add(this.panel2);
            this.groupBox1.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox1.Location = new System.Drawing.Point(0, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(1032, 179);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Leagues / Ligen";
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.listBox1);
            this.panel3.Controls.Add(this.txtFilter);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 19);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(838, 157);
            this.panel3.TabIndex = 9;
            // 
            // txtFilter
            // 
            this.txtFilter.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtFilter.Location = new System.Drawing.Point(0, 0);
            this.txtFilter.Name = "txtFilter";
            this.txtFilter.Size = new System.Drawing.Size(838, 23);
            this.txtFilter.TabIndex = 0;
            this.txtFilter.TextChanged += new System.EventHandler(this.txtFilter_TextChanged);
            this.txtFilter.Enter += new System.EventHandler(this.txtFilter_Enter);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.radioButton5);
            this.panel2.Controls.Add(this.btnGetGames);
            this.panel2.Controls.Add(this.radioButton4);
            this.panel2.Controls.Add(this.radioButton1);
            this.panel2.Controls.Add(this.radioButton3);
            this.panel2.Controls.Add(this.radioButton2);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel2.Location = new System.Drawing.Point(841, 19);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(188, 157);
            this.panel2.TabIndex = 8;
            // 
            // radioButton5
            // 
            this.radioButton5.AutoSize = true;
            this.radioButton5.Location = new System.Drawing.Point(12, 3);
            this.radioButton5.Name = "radioButton5";
            this.radioButton5.Size = new System.Drawing.Size(164, 20);
            this.radioButton5.TabIndex = 7;
            this.radioButton5.Text = "today and 2 days before";
            this.radioButton5.UseVisualStyleBackColor = true;
            // 
            // btnGetGames
            // 
            this.btnGetGames.Image = ((System.Drawing.Image)(resources.GetObject("btnGetGames.Image")));
            this.btnGetGames.Location = new System.Drawing.Point(12, 116);
            this.btnGetGames.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnGetGames.Name = "btnGetGames";
            this.btnGetGames.Size = new System.Drawing.Size(169, 36);
            this.btnGetGames.TabIndex = 0;
            this.btnGetGames.Text = "Get Games";
            this.btnGetGames.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnGetGames.UseVisualStyleBackColor = true;
            this.btnGetGames.Click += new System.EventHandler(this.btnGetGames_Click);
            // 
            // radioButton4
            // 
            this.radioButton4.AutoSize = true;
            this.radioButton4.Location = new System.Drawing.Point(12, 24);
            this.radioButton4.Name = "radioButton4";
            this.radioButton4.Size = new System.Drawing.Size(141, 20);
            this.radioButton4.TabIndex = 6;
            this.radioButton4.Text = "today and yesterday";
            this.radioButton4.UseVisualStyleBackColor = true;
            // 
            // radioButton1
            // 
            this.radioButton1.AutoSize = true;
            this.radioButton1.Checked = true;
            this.radioButton1.Location = new System.Drawing.Point(12, 45);
            this.radioButton1.Name = "radioButton1";
            this.radioButton1.Size = new System.Drawing.Size(84, 20);
            this.radioButton1.TabIndex = 3;
            this.radioButton1.TabStop = true;
            this.radioButton1.Text = "today only";
            this.radioButton1.UseVisualStyleBackColor = true;
            this.radioButton1.CheckedChanged += new System.EventHandler(this.radioButton1_CheckedChanged);
            // 
            // radioButton3
            // 
            this.radioButton3.AutoSize = true;
            this.radioButton3.Location = new System.Drawing.Point(12, 89);
            this.radioButton3.Name = "radioButton3";
            this.radioButton3.Size = new System.Drawing.Size(39, 20);
            this.radioButton3.TabIndex = 5;
            this.radioButton3.Text = "all";
            this.radioButton3.UseVisualStyleBackColor = true;
            // 
            // radioButton2
            // 
            this.radioButton2.AutoSize = true;
            this.radioButton2.Location = new System.Drawing.Point(12, 67);
            this.radioButton2.Name = "radioButton2";
            this.radioButton2.Size = new System.Drawing.Size(120, 20);
            this.radioButton2.TabIndex = 4;
            this.radioButton2.Text = "today and future";
            this.radioButton2.UseVisualStyleBackColor = true;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.listBox2);
            this.groupBox2.Controls.Add(this.panel1);
            this.groupBox2.Controls.Add(this.progressBar1);
            this.groupBox2.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox2.Location = new System.Drawing.Point(0, 179);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(1032, 237);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Games / Spiele";
            // 
            // listBox2
            // 
            this.listBox2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listBox2.Font = new System.Drawing.Font("Courier New", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.listBox2.FormattingEnabled = true;
            this.listBox2.HorizontalScrollbar = true;
            this.listBox2.IntegralHeight = false;
            this.listBox2.ItemHeight = 17;
            this.listBox2.Location = new System.Drawing.Point(3, 42);
            this.listBox2.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.listBox2.Name = "listBox2";
            this.listBox2.Size = new System.Drawing.Size(1026, 150);
            this.listBox2.TabIndex = 4;
            this.listBox2.Enter += new System.EventHandler(this.listBox2_Enter);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnLoadPreGame);
            this.panel1.Controls.Add(this.btnLoadSelectedGame);
            this.panel1.Controls.Add(this.btnLoadCompleted);
            this.panel1.Controls.Add(this.btnLoadLive);
            this.panel1.Controls.Add(this.btnLoadOfficial);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(3, 192);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1026, 42);
            this.panel1.TabIndex = 3;
            // 
            // btnLoadPreGame
            // 
            this.btnLoadPreGame.Image = ((System.Drawing.Image)(resources.GetObject("btnLoadPreGame.Image")));
            this.btnLoadPreGame.Location = new System.Drawing.Point(4, 2);
            this.btnLoadPreGame.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnLoadPreGame.Name = "btnLoadPreGame";
            this.btnLoadPreGame.Size = new System.Drawing.Size(160, 36);
            this.btnLoadPreGame.TabIndex = 5;
            this.btnLoadPreGame.Text = "Load Pre-Game";
            this.btnLoadPreGame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnLoadPreGame.UseVisualStyleBackColor = true;
            this.btnLoadPreGame.Click += new System.EventHandler(this.LoadPregameClicked);
            // 
            // btnLoadSelectedGame
            // 
            this.btnLoadSelectedGame.Image = ((System.Drawing.Image)(resources.GetObject("btnLoadSelectedGame.Image")));
            this.btnLoadSelectedGame.Location = new System.Drawing.Point(850, 2);
            this.btnLoadSelectedGame.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnLoadSelectedGame.Name = "btnLoadSelectedGame";
            this.btnLoadSelectedGame.Size = new System.Drawing.Size(169, 36);
            this.btnLoadSelectedGame.TabIndex = 3;
            this.btnLoadSelectedGame.Text = "Load Selected Game";
            this.btnLoadSelectedGame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnLoadSelectedGame.UseVisualStyleBackColor = true;
            this.btnLoadSelectedGame.Click += new System.EventHandler(this.LoadGameClicked);
            // 
            // btnLoadCompleted
            // 
            this.btnLoadCompleted.Image = ((System.Drawing.Image)(resources.GetObject("btnLoadCompleted.Image")));
            this.btnLoadCompleted.Location = new System.Drawing.Point(336, 2);
            this.btnLoadCompleted.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnLoadCompleted.Name = "btnLoadCompleted";
            this.btnLoadCompleted.Size = new System.Drawing.Size(160, 36);
            this.btnLoadCompleted.TabIndex = 6;
            this.btnLoadCompleted.Text = "Load Completed";
            this.btnLoadCompleted.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnLoadCompleted.UseVisualStyleBackColor = true;
            this.btnLoadCompleted.Visible = false;
            this.btnLoadCompleted.Click += new System.EventHandler(this.btnLoadCompleted_Click);
            // 
            // btnLoadLive
            // 
            this.btnLoadLive.Image = ((System.Drawing.Image)(resources.GetObject("btnLoadLive.Image")));
            this.btnLoadLive.Location = new System.Drawing.Point(170, 2);
            this.btnLoadLive.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnLoadLive.Name = "btnLoadLive";
            this.btnLoadLive.Size = new System.Drawing.Size(160, 36);
            this.btnLoadLive.TabIndex = 4;
            this.btnLoadLive.Text = "Load Live";
            this.btnLoadLive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnLoadLive.UseVisualStyleBackColor = true;
            this.btnLoadLive.Click += new System.EventHandler(this.LoadLiveClicked);
            // 
            // btnLoadOfficial
            // 
            this.btnLoadOfficial.Image = ((System.Drawing.Image)(resources.GetObject("btnLoadOfficial.Image")));
            this.btnLoadOfficial.Location = new System.Drawing.Point(502, 2);
            this.btnLoadOfficial.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnLoadOfficial.Name = "btnLoadOfficial";
            this.btnLoadOfficial.Size = new System.Drawing.Size(160, 36);
            this.btnLoadOfficial.TabIndex = 5;
            this.btnLoadOfficial.Text = "Load Official";
            this.btnLoadOfficial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnLoadOfficial.UseVisualStyleBackColor = true;
            this.btnLoadOfficial.Visible = false;
            this.btnLoadOfficial.Click += new System.EventHandler(this.LoadOfficialClicked);
            // 
            // progressBar1
            // 
            this.progressBar1.Dock = System.Windows.Forms.DockStyle.Top;
            this.progressBar1.Location = new System.Drawing.Point(3, 19);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(1026, 23);
            this.progressBar1.TabIndex = 7;
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
            this.btnCancel.Location = new System.Drawing.Point(853, 423);
            this.btnCancel.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(169, 36);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // lblDownloadProgress
            // 
            this.lblDownloadProgress.Location = new System.Drawing.Point(4, 419);
            this.lblDownloadProgress.Name = "lblDownloadProgress";
            this.lblDownloadProgress.Size = new System.Drawing.Size(181, 23);
            this.lblDownloadProgress.TabIndex = 2;
            this.lblDownloadProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // GameReportDownloadForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(1032, 467);
            this.Controls.Add(this.lblDownloadProgress);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.groupBox1);
            this.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.Name = "GameReportDownloadForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Gamereport download";
            this.groupBox1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private class GameZeile
        {
            public int Id { get; set; }
            public string DisplayText { get; set; }
        }
        private class GameZeileInfo
        {
            public IHDbLibrary.Game Game { get; set; }
            public string DivisionName { get; set; }
        }
        private class LoginDataStorage
        {
            public string ComputerName { get; set; }
            public string Username { get; set; }
            public string Password { get; set; }

        }
        
        #endregion
    }
}
