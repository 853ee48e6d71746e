/*
 * Checks a game against the league server and then uploads its report. SetValues reads
 * losConnection.dat for the API prefix, sends a GET to CheckGameOkStatusBeforeUpload, and uses the
 * JSON reply to set the status label, whether Upload is enabled, and which referee code boxes and
 * SMS panel are visible. It also keeps the report, XML, live time and user in fields for the click
 * handler. On Upload, btnDoUpload_Click calls DoLiveScoring. That method binary-serializes the
 * report, posts it with the XML and referee codes to DoGameReportUpload, returns the reply's
 * Status and leaves SmsReturnCode in a field that the handler reads next. SavePlayerRosterForGame
 * posts roster XML to a separate endpoint, and every server call reads the connection file again.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Specialized;
using System.Drawing;
using System.IO;
using System.Net;
using System.Resources;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;
using Newtonsoft.Json.Linq;

namespace LOS6Connector
{
	/// <summary>
	/// Dialog that checks a game on the league server, then uploads its report. SetValues must run
	/// before the dialog is shown, because it also sets which controls are visible and whether
	/// Upload is enabled.
	/// </summary>
	public class GameReportUploadForm : Form
	{
	    /// <summary>
	    /// These four fields are filled only by SetValues and passed unchanged to DoLiveScoring on
	    /// each Upload click. They stay null or zero until SetValues runs.
	    /// </summary>
	    private CompleteGameReport _cgr = null;
	    private string _cgrXML = null;
	    private int _myGameId;
	    private string _livetime = null;
	    private string _currentUser = null;
	    /// <summary>
	    /// DoLiveScoring writes this from the reply's SmsReturnCode, and btnDoUpload_Click reads it
	    /// right after the call returns. An empty value means there is no code to show or log.
	    /// </summary>
	    private string _smsReturnCode = null;
		private GroupBox groupBox1;
		private Button btnDoUpload;
		private Label lblGameInfo1;
		private Label lblGameInfo2;
		private Button btnClose;
		private Panel panel1;
		private ListBox lisInfo;
		/// <summary>
		/// After SetValues, this is true only when the pre-check reply was parsed and the server
		/// reported that the game exists.
		/// </summary>
		public bool GameIsOk { get; set; }
		private GroupBox groupBox2;
		private Panel pSMSConfirmation;
		private Label label1;
		private TextBox txtRedConfirmation;
		private TextBox txtBlueConfirmation;
		private Label lblSMSConfirmation;
		private Label label2;
		private System.ComponentModel.IContainer components = null;

		public GameReportUploadForm()
		{
		    InitializeComponent();
		}

	    /// <summary>
	    /// The connection file is read and the team ids are converted before the try. A missing or
	    /// malformed losConnection.dat, or a team id that Convert cannot turn into an int, throws
	    /// to the caller instead of showing the server message.
	    /// </summary>
	    public void SetValues(CompleteGameReport savedata, string xmlstring, string livetime, string user, int status)
	    {
	        this._cgr = savedata;
	        this._cgrXML = xmlstring;

            // A null savedata or gamedata throws here, before any control is touched.
            this._myGameId = savedata.gamedata.gameid;
            this._livetime = livetime;
            this._currentUser = user;

	        int homeTeamId = Convert.ToInt32(savedata.HomeTeam.teamid);
	        int awayTeamId = Convert.ToInt32(savedata.AwayTeam.teamid);

            // Serves only the single GET pre-check below.
            var wc = new WebClient();
            string losConnectionJson = System.IO.File.ReadAllText(System.IO.Path.Combine(Application.StartupPath, "losConnection.dat"));
            LosConnectionData losConnectionData = JsonConvert.DeserializeObject<LosConnectionData>(losConnectionJson);

	        try
	        {
	            // Example: with game 12, home 3 and away 5 the query is
	            // "?gameId=12&homeId=3&awayId=5" after the prefix. All three are ints, so the URL
	            // needs no encoding.
	            var downloadString = wc.DownloadString(string.Format("{0}/CheckGameOkStatusBeforeUpload?gameId={1}&homeId={2}&awayId={3}", losConnectionData.ApiServerUrlPrefix, _myGameId, homeTeamId, awayTeamId));
	            // A reply that is not valid JSON, or any HTTP error from DownloadString, throws
	            // and ends in the catch below.
	            var egrepUploadPreCheckData = JsonConvert.DeserializeObject<EgrepUploadPreCheckData>(downloadString);

	            // GameIsOk is false when the server does not know the game. If the request throws,
	            // GameIsOk is never assigned and keeps its previous value, which is false on a new
	            // instance.
	            if (!egrepUploadPreCheckData.GameDoesExist)
	            {
	                GameIsOk = false;
	                return;
	            }

	            // This line is built from the local report, not from the server reply, so names
	            // show as they were saved.
	            this.lblGameInfo1.Text = string.Format("Game: {0}, {1} vs. {2}", savedata.gamedata.gamename, savedata.HomeTeam.teamName, savedata.AwayTeam.teamName);
	            // There is no default case. For any other status, the label keeps its earlier text
	            // and Upload keeps its current Enabled state, which the designer leaves true.
	            switch (egrepUploadPreCheckData.Status)
	            {
	                case 0:
	                    this.lblGameInfo2.ForeColor = Color.Black;
                        this.lblGameInfo2.Text = string.Format("Status: {0}", "NOT STARTED");
	                    btnDoUpload.Enabled = true;
	                    break;
	                case 1:
                        this.lblGameInfo2.ForeColor = Color.Red;
                        this.lblGameInfo2.Text = string.Format("Status: {0}", "LIVE");
	                    btnDoUpload.Enabled = true;
	                    break;
	                case 2:
                        this.lblGameInfo2.ForeColor = Color.Navy;
                        this.lblGameInfo2.Text = string.Format("Status: {0}", "FINAL");
	                    btnDoUpload.Enabled = false;
	                    break;
	                case 3:
                        this.lblGameInfo2.ForeColor = Color.Blue;
                        this.lblGameInfo2.Text = string.Format("Status: {0}", "COMPLETED");
	                    btnDoUpload.Enabled = true;
	                    break;
                    case 4:
                        this.lblGameInfo2.ForeColor = Color.Orange;
                        this.lblGameInfo2.Text = string.Format("Status: {0}", "CONFIRMED");
                        // A confirmed game can be uploaded again only under calculation ruleset 2.
                        this.btnDoUpload.Enabled = egrepUploadPreCheckData.GameUploadCalculationRulesetId == 2;
	                    break;
	            }

                // Clear codes and the SMS result left over from an earlier call.
                lblSMSConfirmation.BackColor = SystemColors.Control;
                txtBlueConfirmation.Text = "";
                txtRedConfirmation.Text = "";
                lblSMSConfirmation.Text = "";

	            // A referee box appears only when the server holds a signature for that side. The
	            // whole group hides when neither side has one.
	            bool hasBlueSignature = !String.IsNullOrEmpty(egrepUploadPreCheckData.BlueSignature);
	            bool hasRedSignature = !String.IsNullOrEmpty(egrepUploadPreCheckData.RedSignature);
	            this.txtBlueConfirmation.Visible = hasBlueSignature;
	            this.txtRedConfirmation.Visible = hasRedSignature;
	            this.groupBox2.Visible = hasBlueSignature || hasRedSignature;
	            // A null flag counts as SMS confirmation being off.
	            this.pSMSConfirmation.Visible = egrepUploadPreCheckData.SmsConfirmationEnabled != null && egrepUploadPreCheckData.SmsConfirmationEnabled.Value;

	            var overtimeShootoutOk = true;
	            // A drawn score is blocked only when the server already records overtime or
	            // shootout play. Example: a 3:3 score with one overtime disables Upload, even when
	            // the status had enabled it.
	            if (egrepUploadPreCheckData.NumberOfOvertimes > 0 || egrepUploadPreCheckData.NumberOfShootoutShots > 0)
	                overtimeShootoutOk = false;
                if (savedata.HomeTeam.goalsTotal == savedata.AwayTeam.goalsTotal && !overtimeShootoutOk)
	            {
	                // The warning goes on a new line after the status text, so both stay visible
	                // in the label.
	                this.lblGameInfo2.Text += Environment.NewLine;
	                this.lblGameInfo2.Text += string.Format("Upload with score {0}:{1} and Overtime/Shootout NOT allowed!", savedata.HomeTeam.goalsTotal, savedata.AwayTeam.goalsTotal);
	                this.btnDoUpload.Enabled = false;
	            }

	            // This is set even when the status or score checks above disabled Upload. It means
	            // the game exists, not that upload is allowed.
	            GameIsOk = true;
	        }
	        catch (Exception ex)
	        {
                // Any exception in the try ends here, including failures while filling labels from
                // the report, not only network errors. Upload is disabled because the game could
                // not be checked.
                this.lblGameInfo2.Text += string.Format("Could not reach server for upload, please check your firewall and/or internet connection");
	            this.btnDoUpload.Enabled = false;
	        }
	    }

		/// <summary>
		/// Sends status 3 with the current referee code boxes, then turns DoLiveScoring's result
		/// string into a log line and updates the status label. Example: a reply Status "3" with
		/// SmsReturnCode "ab12" logs the code as AB12, shows "ab12" on a yellow label, switches the
		/// status label to COMPLETED and leaves Upload enabled.
		/// </summary>
		private void btnDoUpload_Click(object sender, EventArgs e)
		{
			AddLog("Uploading game report...");

            // The upload runs on the UI thread and blocks. Upload is disabled and DoEvents
            // repaints the form first, so the button cannot be clicked again while the request is
            // in progress.
            this.btnDoUpload.Enabled = false;
            // DoLiveScoring sets this only after it parses a response. Resetting it here keeps an
            // old code from being shown after a failed upload.
            this._smsReturnCode = "";
            this.lblSMSConfirmation.BackColor = SystemColors.Control;
            Application.DoEvents();

            // DoLiveScoring catches its own network and parse errors. It lets serialization errors
            // through, and those would escape this handler with Upload still disabled.
            string retval = DoLiveScoring(_cgr, _cgrXML, _livetime, _currentUser, 3, this.txtBlueConfirmation.Text, this.txtRedConfirmation.Text);
            // This runs on failure too. Because the code was reset above, a failed call leaves the
            // label empty with the normal background.
            lblSMSConfirmation.Text = this._smsReturnCode;
            if (!String.IsNullOrEmpty(this._smsReturnCode))
                lblSMSConfirmation.BackColor = Color.Yellow;

            // "1" and "3" mean success and "4" means confirmed. "-3" comes from a local failure,
            // and any other value is treated as an error.
            if (retval.Equals("1"))
            {
                AddLog("Upload complete, thank you.");
            }
            else if (retval.Equals("3") && String.IsNullOrEmpty(this._smsReturnCode))
            {
                AddLog("Upload complete, thank you!");
            }
            else if (retval.Equals("3") && !String.IsNullOrEmpty(this._smsReturnCode))
            {
                AddLog("Upload complete, the game official can confirm via phone/SMS to +43 676 000 000 000 with this code: " + this._smsReturnCode.ToUpper());
            }
            else if (retval.Equals("4"))
            {
                AddLog("Upload complete, game is confirmed. Thank you.");
            }
            else
            {
                AddLog("Upload error, please try again or contact officials.");
            }
            // Only a confirmed game keeps Upload disabled. Every other result allows another try.
            if (!retval.Equals("4"))
            {
                this.btnDoUpload.Enabled = true;
            }

            // These two blocks run after the log line and override the status label that SetValues
            // set. The label then matches the server's answer to this upload.
            if (retval.Equals("3"))
            {
                this.lblGameInfo2.ForeColor = Color.Blue;
                this.lblGameInfo2.Text = string.Format("Status: {0}", "COMPLETED");
                this.btnDoUpload.Enabled = true;
            }

            if (retval.Equals("4"))
            {
                this.lblGameInfo2.ForeColor = Color.Orange;
                this.lblGameInfo2.Text = string.Format("Status: {0}", "CONFIRMED");
                this.btnDoUpload.Enabled = false;
            }

		}




        /// <summary>
        /// Posts roster XML, team side and game id as form fields and returns the reply body
        /// decoded as UTF-8. Any failure returns the exception message instead, so the result is a
        /// string either way and callers must judge it by its content.
        /// </summary>
        public string SavePlayerRosterForGame(string xmlstring, bool isHomeTeam, int gameId)
        {
            try
            {
                string losConnectionJson = System.IO.File.ReadAllText(System.IO.Path.Combine(Application.StartupPath, "losConnection.dat"));
                LosConnectionData losConnectionData = JsonConvert.DeserializeObject<LosConnectionData>(losConnectionJson);

                // isHomeTeam is sent as "1" or "0".
                using (var client = new WebClient())
                {
                    System.Collections.Specialized.NameValueCollection values = new System.Collections.Specialized.NameValueCollection()
                    {
                          {"xmlstring", xmlstring }
                        , {"isHomeTeam", isHomeTeam ? "1":"0" }
                        , {"gameId", gameId.ToString() }
                    };

                    // UploadValues sends the collection as a form-encoded POST, so the XML needs
                    // no manual encoding here, unlike in DoLiveScoring.
                    byte[] response = client.UploadValues(losConnectionData.ApiServerUrlPrefix + "/SavePlayerRosterForGame", values);
                    return Encoding.UTF8.GetString(response);
                }
            }
            catch (Exception ex)
            {
                return ex.Message;
            }
        }

		/// <summary>
		/// Returns the server's Status as a string, or "-3" for any failure inside the try.
		/// Serialization sits outside the try, so its exceptions reach the caller. _smsReturnCode
		/// changes only when a reply is parsed.
		/// </summary>
		public string DoLiveScoring(
            CompleteGameReport savedata, 
            string xmlstring, 
            string livetime, 
            string user, 
            int status,
		    string redCode = "",
            string blueCode = ""
            )
		{
            #region Serialize the report
            byte[] serializedReport;
            // BinaryFormatter needs CompleteGameReport, and every type it reaches, to be marked
            // [Serializable]. ToArray still works after Close on a MemoryStream.
            using (MemoryStream output = new MemoryStream())
            {
                BinaryFormatter writer = new BinaryFormatter();
                writer.Serialize(output, savedata);
                output.Close();
                serializedReport = output.ToArray();
            }
            #endregion

            #region Post the upload and read the status
            try
            {
                string losConnectionJson = System.IO.File.ReadAllText(System.IO.Path.Combine(Application.StartupPath, "losConnection.dat"));
                LosConnectionData losConnectionData = JsonConvert.DeserializeObject<LosConnectionData>(losConnectionJson);
                
                string url = losConnectionData.ApiServerUrlPrefix + "/DoGameReportUpload";

                WebRequest request = WebRequest.Create(url);
                request.Method = "POST";

                // The binary payload is URL-encoded twice: first as bytes, then again as a form
                // value. Example: byte 0x00 becomes "%00", then "%2500". The server sees "%00"
                // after form decoding.
                serializedReport = WebUtility.UrlEncodeToBytes(serializedReport, 0, serializedReport.Length);
                // UrlEncodeToBytes outputs only ASCII bytes, so decoding them as UTF-8 yields
                // exactly those characters.
                var serializedReportText = Encoding.UTF8.GetString(serializedReport);

                var encodedSerializedReport = WebUtility.UrlEncode(serializedReportText);
                // Every text value is URL-encoded, while gameId and status are ints sent as
                // digits. egrepVersion carries gamedata.createdBy. Example: a user "a b" is sent
                // as "a+b".
                string formData = string.Format("gameId={0}&serializedData={1}&status={2}&uploadUsername={3}&uploadedFileString={4}&egrepVersion={5}&blueCode={6}&redCode={7}&jsonEnabled=1", savedata.gamedata.gameid, WebUtility.UrlEncode(xmlstring), status, WebUtility.UrlEncode(user), encodedSerializedReport, WebUtility.UrlEncode(savedata.gamedata.createdBy), WebUtility.UrlEncode(this.txtBlueConfirmation.Text), WebUtility.UrlEncode(this.txtRedConfirmation.Text));
                // ContentLength must be the byte count. Here it equals the string length because
                // every part is ASCII after percent-encoding.
                byte[] byteArray = Encoding.UTF8.GetBytes(formData);

                // Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded";
                // Set the ContentLength property of the WebRequest.
                request.ContentLength = byteArray.Length;
                // Get the request stream.
                Stream s = request.GetRequestStream();
                // Write the data to the request stream.
                s.Write(byteArray, 0, byteArray.Length);
                // Close the Stream object.
                s.Close();

                // Get the response.
                WebResponse response = request.GetResponse();
                s = response.GetResponseStream();
                StreamReader sr = new StreamReader(s);
                // The whole body is read before parsing, and StreamReader decodes it as UTF-8 by
                // default.
                string thePage = sr.ReadToEnd();

                // Clean up the streams and the response.
                sr.Close();
                s.Close();
                response.Close();

                // A response without Status or SmsReturnCode throws here and ends as "-3", even if
                // the upload itself succeeded.
                JObject parse = JObject.Parse(thePage);
                // ToString on a JValue gives the bare value, so a numeric 3 and the string "3"
                // both become "3". btnDoUpload_Click compares against that form.
                var returnStatus = parse["Status"].ToString();
                this._smsReturnCode = parse["SmsReturnCode"].ToString();

                return returnStatus;
            }
            catch (Exception)
            {
                // Network errors, HTTP error statuses raised by GetResponse, a missing or
                // malformed connection file and bad JSON all end here.
                return "-3";
            }
            #endregion
		}


        public string DoLiveScoringV2(
                CompleteGameReport savedata,
                string xmlstring,
                string livetime,
                string user,
                int status,
                string redCode = "",
                string blueCode = ""
            )
        {
            return string.Empty;
        }


		private void UploadProgress(object sender, System.Net.UploadProgressChangedEventArgs e)
		{
		    
		}

		private void UploadCompleted( object sender, System.Net.UploadDataCompletedEventArgs e )
		{

		}


		/// <summary>
		/// Each entry is prefixed with the local time in long time format, and entries are only
		/// ever appended, so the list grows for the life of the dialog.
		/// </summary>
		private void AddLog(string txt)
		{
            this.lisInfo.Items.Add(string.Format("{0}: {1}", DateTime.Now.ToLongTimeString(), txt));
            // Selecting the last entry scrolls the list to the newest message.
            this.lisInfo.SelectedIndex = this.lisInfo.Items.Count - 1;
		}

		private void btnClose_Click(object sender, EventArgs e)
		{
			Close();
		}

        private string GetString(byte[] bytes)
        {
            // The bytes are reinterpreted as UTF-16 code units in machine byte order. An odd
            // length throws, because the copy is one byte longer than the char array.
            char[] chars = new char[bytes.Length / sizeof(char)];
            System.Buffer.BlockCopy(bytes, 0, chars, 0, bytes.Length);
            return new string(chars);
        }

		/// <summary>
		/// components holds designer-created non-control components. The child controls are
		/// disposed through base.Dispose via the Controls collection.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// The layout puts the info group on the left, the referee group at 234 pixels docked
		/// right, and the button panel at the bottom. Both code boxes mask input with '*', and the
		/// SMS panel starts hidden until SetValues shows it.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(GameReportUploadForm));
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.lisInfo = new System.Windows.Forms.ListBox();
			this.lblGameInfo2 = new System.Windows.Forms.Label();
			this.lblGameInfo1 = new System.Windows.Forms.Label();
			this.btnDoUpload = new System.Windows.Forms.Button();
			this.btnClose = new System.Windows.Forms.Button();
			this.panel1 = new System.Windows.Forms.Panel();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.pSMSConfirmation = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.lblSMSConfirmation = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.txtRedConfirmation = new System.Windows.Forms.TextBox();
			this.txtBlueConfirmation = new System.Windows.Forms.TextBox();
			this.groupBox1.SuspendLayout();
			this.panel1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.pSMSConfirmation.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.lisInfo);
			this.groupBox1.Controls.Add(this.lblGameInfo2);
			this.groupBox1.Controls.Add(this.lblGameInfo1);
			this.groupBox1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.groupBox1.Location = new System.Drawing.Point(0, 0);
			this.groupBox1.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Padding = new System.Windows.Forms.Padding(3, 4, 3, 4);
			this.groupBox1.Size = new System.Drawing.Size(750, 250);
			this.groupBox1.TabIndex = 0;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Info";
			// 
			// lisInfo
			// 
			this.lisInfo.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lisInfo.FormattingEnabled = true;
            this.lisInfo.ItemHeight = 16;
			this.lisInfo.Location = new System.Drawing.Point(3, 82);
			this.lisInfo.Name = "lisInfo";
			this.lisInfo.Size = new System.Drawing.Size(744, 164);
			this.lisInfo.TabIndex = 2;
			// 
			// lblGameInfo2
			// 
			this.lblGameInfo2.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblGameInfo2.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.lblGameInfo2.Location = new System.Drawing.Point(3, 48);
			this.lblGameInfo2.Name = "lblGameInfo2";
			this.lblGameInfo2.Size = new System.Drawing.Size(744, 34);
			this.lblGameInfo2.TabIndex = 1;
			// 
			// lblGameInfo1
			// 
			this.lblGameInfo1.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblGameInfo1.Location = new System.Drawing.Point(3, 20);
			this.lblGameInfo1.Name = "lblGameInfo1";
			this.lblGameInfo1.Size = new System.Drawing.Size(744, 28);
			this.lblGameInfo1.TabIndex = 0;
			// 
			// btnDoUpload
			// 
			this.btnDoUpload.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.btnDoUpload.Image = ((System.Drawing.Image)(resources.GetObject("btnDoUpload.Image")));
			this.btnDoUpload.Location = new System.Drawing.Point(756, 6);
			this.btnDoUpload.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
			this.btnDoUpload.Name = "btnDoUpload";
			this.btnDoUpload.Size = new System.Drawing.Size(225, 27);
			this.btnDoUpload.TabIndex = 1;
			this.btnDoUpload.Text = "Upload";
			this.btnDoUpload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnDoUpload.UseVisualStyleBackColor = true;
			this.btnDoUpload.Click += new System.EventHandler(this.btnDoUpload_Click);
			// 
			// btnClose
			// 
			this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.btnClose.Image = ((System.Drawing.Image)(resources.GetObject("btnClose.Image")));
			this.btnClose.Location = new System.Drawing.Point(12, 6);
			this.btnClose.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
			this.btnClose.Name = "btnClose";
			this.btnClose.Size = new System.Drawing.Size(115, 27);
			this.btnClose.TabIndex = 2;
			this.btnClose.Text = "Close";
			this.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnClose.UseVisualStyleBackColor = true;
			this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.btnClose);
			this.panel1.Controls.Add(this.btnDoUpload);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel1.Location = new System.Drawing.Point(0, 250);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(984, 37);
			this.panel1.TabIndex = 3;
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.pSMSConfirmation);
			this.groupBox2.Controls.Add(this.txtRedConfirmation);
			this.groupBox2.Controls.Add(this.txtBlueConfirmation);
			this.groupBox2.Dock = System.Windows.Forms.DockStyle.Right;
			this.groupBox2.Location = new System.Drawing.Point(750, 0);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(234, 250);
			this.groupBox2.TabIndex = 4;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Referee Confirmation";
			// 
			// pSMSConfirmation
			// 
			this.pSMSConfirmation.Controls.Add(this.label2);
			this.pSMSConfirmation.Controls.Add(this.lblSMSConfirmation);
			this.pSMSConfirmation.Controls.Add(this.label1);
			this.pSMSConfirmation.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.pSMSConfirmation.Location = new System.Drawing.Point(3, 163);
			this.pSMSConfirmation.Name = "pSMSConfirmation";
			this.pSMSConfirmation.Size = new System.Drawing.Size(228, 84);
			this.pSMSConfirmation.TabIndex = 4;
			this.pSMSConfirmation.Visible = false;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Location = new System.Drawing.Point(0, 18);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(228, 18);
			this.label2.TabIndex = 5;
			this.label2.Text = " +43 676 000 000 000";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// lblSMSConfirmation
			// 
			this.lblSMSConfirmation.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lblSMSConfirmation.Font = new System.Drawing.Font("Tahoma", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.lblSMSConfirmation.Location = new System.Drawing.Point(0, 43);
			this.lblSMSConfirmation.Name = "lblSMSConfirmation";
			this.lblSMSConfirmation.Size = new System.Drawing.Size(228, 41);
			this.lblSMSConfirmation.TabIndex = 4;
			this.lblSMSConfirmation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// label1
			// 
			this.label1.Dock = System.Windows.Forms.DockStyle.Top;
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(228, 18);
			this.label1.TabIndex = 3;
			this.label1.Text = "Send SMS Confirmation Code to:";
			this.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// txtRedConfirmation
			// 
			this.txtRedConfirmation.BackColor = System.Drawing.Color.LightCoral;
			this.txtRedConfirmation.Font = new System.Drawing.Font("Tahoma", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtRedConfirmation.Location = new System.Drawing.Point(7, 74);
			this.txtRedConfirmation.Name = "txtRedConfirmation";
			this.txtRedConfirmation.PasswordChar = '*';
			this.txtRedConfirmation.Size = new System.Drawing.Size(215, 33);
			this.txtRedConfirmation.TabIndex = 1;
			this.txtRedConfirmation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBlueConfirmation
			// 
			this.txtBlueConfirmation.BackColor = System.Drawing.Color.LightSkyBlue;
			this.txtBlueConfirmation.Font = new System.Drawing.Font("Tahoma", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtBlueConfirmation.Location = new System.Drawing.Point(7, 23);
			this.txtBlueConfirmation.Name = "txtBlueConfirmation";
			this.txtBlueConfirmation.PasswordChar = '*';
			this.txtBlueConfirmation.Size = new System.Drawing.Size(215, 33);
			this.txtBlueConfirmation.TabIndex = 0;
			this.txtBlueConfirmation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// GameReportUploadForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 16F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(984, 287);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.panel1);
			this.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
			this.Name = "GameReportUploadForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "GameReport Upload";
			this.groupBox1.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.groupBox2.ResumeLayout(false);
			this.groupBox2.PerformLayout();
			this.pSMSConfirmation.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
