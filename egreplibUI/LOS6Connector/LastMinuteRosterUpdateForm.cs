/*
 * Fetches each team's current players from the league web service and lets the user tick those
 * missing from the session roster. SetValues must run before the dialog is shown, because the Load
 * handler reads the session it stores. Load awaits the service call, reads the returned XML into
 * two player lists with GameReportXmlConverter, and fills both checklists. OK, which starts
 * disabled, is enabled only when that succeeds.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using e_grep;
using e_grep.Gamereport;

namespace LOS6Connector
{
    /// <summary>
    /// Dialog of the last-minute roster update. On opening it asks the league web service for the
    /// game's empty report (LOS6WebApi.GetEmptyGameReport), which holds the current players of both
    /// teams, and lists per team those whose playerid is not yet in the session's roster, all ticked. OK
    /// hands the ticked ones back in LastMinutePlayers with IsOK true. The four texts of SetValues
    /// are the OK caption, the Cancel caption, the hint and the window title.
    /// </summary>
    public class LastMinuteRosterUpdateForm : Form
    {
        /// <summary>
        /// Set only by SetValues. While it is null, Load returns at once and OK stays disabled.
        /// </summary>
        private Session _session;

        private Label lblInfo;
        private Label lblHome;
        private Label lblAway;
        private CheckedListBox clbHome;
        private CheckedListBox clbAway;
        private Button btnOK;
        private Button btnCancel;

        public LastMinuteRosterUpdateForm()
        {
            InitializeComponent();
        }

        public int GameId { get; set; }
        public bool IsOK { get; private set; }
        public List<clsSinglePlayer> LastMinutePlayers { get; private set; } = new List<clsSinglePlayer>();

        public void SetValues(string okText, string cancelText, string infoText, string title, Session session)
        {
            btnOK.Text = okText;
            btnCancel.Text = cancelText;
            lblInfo.Text = infoText;
            Text = title;
            _session = session;
            // A null session throws here, after the captions and _session have already been set.
            lblHome.Text = session.Data.Gamereport.HomeTeam.teamName;
            lblAway.Text = session.Data.Gamereport.AwayTeam.teamName;
        }

        private async void LastMinuteRosterUpdateForm_Load(object sender, EventArgs e)
        {
            if (_session == null) return;
            // The caller's hint is kept so it can replace the status text once loading finishes.
            string info = lblInfo.Text;
            lblInfo.Text = "Contacting server...";
            List<clsSinglePlayer> players;
            try
            {
                var report = await new LOS6WebApi(_session).GetEmptyGameReport(GameId, true, true);
                var xdoc = new XmlDocument();
                xdoc.LoadXml(report.XmlData);
                var offered = new GameReportXmlConverter(_session.Settings.GetGameSettings(), "").ReadGameReport(xdoc);
                // The flag is set from the list each player came from, because the merged list is
                // split again by this flag below.
                offered.playersHome.ForEach(p => p.isHomeTeam = true);
                offered.playersAway.ForEach(p => p.isHomeTeam = false);
                players = offered.playersHome.Concat(offered.playersAway).ToList();
            }
            catch (Exception ex)
            {
                // On failure the error replaces the hint and OK stays disabled, so only Cancel
                // closes the dialog.
                lblInfo.Text = "The server returned with an error: " + ex.Message;
                return;
            }
            // Stops if the form was closed while the service call was awaited.
            if (IsDisposed) return;

            FillList(clbHome, players.Where(p => p.isHomeTeam), _session.Data.Gamereport.playersHome);
            FillList(clbAway, players.Where(p => !p.isHomeTeam), _session.Data.Gamereport.playersAway);
            // With no new player on either side, for example 0 + 0 items, the hint gets a second
            // line saying so.
            lblInfo.Text = clbHome.Items.Count + clbAway.Items.Count > 0
                ? info
                : info + Environment.NewLine + "Keine neuen Spieler / No new players";
            btnOK.Enabled = true;
        }

        /// <summary>
        /// Lists, ticked, the offered players whose id the roster does not hold, each id once.
        /// </summary>
        private static void FillList(CheckedListBox list, IEnumerable<clsSinglePlayer> offered, IEnumerable<clsSinglePlayer> roster)
        {
            // Players without an id count neither as roster members nor as offered rows.
            var known = new HashSet<int>(roster.Where(p => p.playerid != null).Select(p => p.playerid.Value));
            list.BeginUpdate();
            list.Items.Clear();
            // known.Add returns false for an id already in the roster or already listed. With
            // roster ids {7, 12} and offered ids 12, 31, 31, only one row for 31 is added.
            foreach (var player in offered.Where(p => p.playerid != null && known.Add(p.playerid.Value)))
                list.Items.Add(new PlayerRow(player), true);
            list.EndUpdate();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // Home players come first, then away, each in list order.
            LastMinutePlayers = clbHome.CheckedItems.Cast<PlayerRow>()
                .Concat(clbAway.CheckedItems.Cast<PlayerRow>())
                .Select(r => r.Player).ToList();
            IsOK = true;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            IsOK = false;
            Close();
        }

        /// <summary>
        /// OK starts disabled and is enabled only by a successful Load.
        /// </summary>
        private void InitializeComponent()
        {
            lblInfo = new Label { Name = "lblInfo", Location = new Point(12, 9), Size = new Size(560, 40) };
            lblHome = new Label { Name = "lblHome", Location = new Point(12, 52), Size = new Size(275, 20), Font = new Font("Tahoma", 9.75F, FontStyle.Bold) };
            lblAway = new Label { Name = "lblAway", Location = new Point(297, 52), Size = new Size(275, 20), Font = new Font("Tahoma", 9.75F, FontStyle.Bold) };
            clbHome = new CheckedListBox { Name = "clbHome", Location = new Point(12, 75), Size = new Size(275, 280), CheckOnClick = true, IntegralHeight = false };
            clbAway = new CheckedListBox { Name = "clbAway", Location = new Point(297, 75), Size = new Size(275, 280), CheckOnClick = true, IntegralHeight = false };
            btnOK = new Button { Name = "btnOK", Text = "OK", Location = new Point(366, 366), Size = new Size(100, 30), Enabled = false };
            btnCancel = new Button { Name = "btnCancel", Text = "Cancel", Location = new Point(472, 366), Size = new Size(100, 30) };
            btnOK.Click += btnOK_Click;
            btnCancel.Click += btnCancel_Click;

            SuspendLayout();
            Font = new Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 0);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Last Minute Roster Update";
            ClientSize = new Size(584, 408);
            Controls.AddRange(new Control[] { lblInfo, lblHome, lblAway, clbHome, clbAway, btnOK, btnCancel });
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            Load += LastMinuteRosterUpdateForm_Load;
            ResumeLayout(false);
        }

        /// <summary>
        /// One line of the lists: jersey number, last and first name.
        /// </summary>
        private class PlayerRow
        {
            public PlayerRow(clsSinglePlayer player) { Player = player; }
            public clsSinglePlayer Player { get; }
            public override string ToString()
            {
                // {0,3} right-aligns the jersey number in three characters, and a null last name
                // prints as empty.
                return string.Format("{0,3}  {1} {2}", Player.playerJerseyNr, (Player.lastName ?? "").ToUpper(), Player.firstName);
            }
        }
    }
}
