/*
 * Runs the game summary user control: four grids (per-period summary, goalkeeper saves, goalkeeper
 * records, goalkeeper changes), two quick shots-on-goal counters and the timeout boxes. The grid
 * cells themselves are the state. Goals, penalties and rosters are pulled from the host by raising
 * events whose handlers fill the event args, and several callers return early when no handler is
 * attached. The goalkeeper-change grid is the single timeline of who stood in goal when, and the
 * code derives from it the per-period keeper sets, playing time, goals against and which save
 * column a save belongs to. SetupAndClear must build the fixed grid rows before anything indexes
 * them; SetGameReport then loads a stored report, and the Get... and Write...ToXml methods read
 * the grids back out.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using LibEgrep;
using e_grep.model;
using e_grep.Gamereport;
using e_grep.model.Exceptions;
using e_grep.Timing;
using System.Xml;

namespace e_grep.ui.Controls.Summary
{
    /// <summary>
    /// This panel displays all important game data: timeouts, saves, scorings, goalkeeper records and livescore information
    /// </summary>
	public partial class GameSummaryPanel : UserControl
    {
        #region Events
		/// <summary>
		/// Raised whenever the control needs the current goals and penalties; the handler fills
		/// Goals and Penalties on the args, which the raiser hands back to the caller.
		/// </summary>
		public event EventHandler<FetchGoalsAndPenaltiesEventArgs> FetchGoalsAndPenalties;
        /// <summary>
        /// Asks the host for both rosters; HomePlayers and AwayPlayers are searched for goalkeeper
        /// roles by position "G", lineup line and jersey number.
        /// </summary>
        public event EventHandler<FetchRostersEventArgs> FetchRosters;
        /// <summary>
        /// Tells the host about a game time the user just picked, from the timeout boxes and the
        /// goalkeeper change wizard.
        /// </summary>
        public event EventHandler<ChangeLivetimeEventArgs> ChangeLivetime;
        /// <summary>
        /// Carries the text log built by ForceWriteGameActionsToGkSaves after an import has
        /// rewritten the saves grid.
        /// </summary>
        public event EventHandler<ImportSavesFromEgaEventArgs> ImportSavesFromEga;

        /// <summary>
        /// Pull-style raise: returns the args after the handlers ran so the caller can read what
        /// they filled in, or null when no handler is attached. The other three Raise methods
        /// follow the same pattern.
        /// </summary>
        private FetchGoalsAndPenaltiesEventArgs RaiseFetchGoalsAndPenalties()
        {
            // The local copy keeps the null check and the call on the same delegate even if a
            // handler unsubscribes in between.
            var theEvent = FetchGoalsAndPenalties;
            if (theEvent != null)
            {
                var args = new FetchGoalsAndPenaltiesEventArgs();
                theEvent(this, args);
                return args;
            }
            return null;
        }

        private FetchRostersEventArgs RaiseFetchRosters()
        {
            var theEvent = FetchRosters;
            if (theEvent != null)
            {
                var args = new FetchRostersEventArgs();
                theEvent(this, args);
                return args;
            }
            return null;
        }

        /// <summary>
        /// The game time travels in the args; callers of this method do not read the returned args.
        /// </summary>
        private ChangeLivetimeEventArgs RaiseChangeLivetime(GameTime gametime)
        {
            var theEvent = ChangeLivetime;
            if (theEvent != null)
            {
                var args = new ChangeLivetimeEventArgs() { Gametime = gametime };
                theEvent(this, args);
                return args;
            }
            return null;
        }

        private ImportSavesFromEgaEventArgs RaiseImportSavesFromEga(List<string> log)
        {
            var theEvent = ImportSavesFromEga;
            if (theEvent != null)
            {
                var args = new ImportSavesFromEgaEventArgs { Log = log };
                theEvent(this, args);
                return args;
            }
            return null;
        }
        #endregion

        /// <summary>
        /// Wires grid events that the designer code does not set up.
        /// </summary>
        public GameSummaryPanel()
        {
            // Must run first, because every grid field used below is created there.
            InitializeComponent();

            // subscribe to dirty state change, that's required to commit the datagridviewcombobox changes into a command object --> undo/redo functionality
            dgvSaves.CurrentCellDirtyStateChanged += new EventHandler(HandleCellDirtyStateChange);
            // Each grid commits its edit as soon as a cell turns dirty, through the same handler.
            dgvGKrecords.CurrentCellDirtyStateChanged += new EventHandler(HandleCellDirtyStateChange);
            dgvGKchanges.CurrentCellDirtyStateChanged += new EventHandler(HandleCellDirtyStateChange);
            // A click on any summary cell goes to HandleShotsOnGoalEntry, which ignores every
            // column except the shots-on-goal column 2.
            dgvGameSummary.CellMouseClick += HandleShotsOnGoalEntry;
            dgvGameSummary.CurrentCellDirtyStateChanged += new EventHandler(HandleCellDirtyStateChange);

            // Runs after InitializeComponent so it reaches the designer-made columns; columns
            // added later are not touched.
            MakeGridsUnsortable();
        }

        /// <summary>
        /// Each flag rebuilds one grid from scratch, discarding its rows and values. The grids have
        /// no rows until this runs, so the fixed-row indexing elsewhere (rows 0-6 of summary and
        /// saves, 0-2 of records, row 0 of changes) depends on it having been called with those
        /// flags.
        /// </summary>
        public void SetupAndClear(bool setupGkSaves, bool setupGkRecords, bool setupGkChanges, bool setupGamesummary)
        {
            if (setupGamesummary)
                SetupGameSummaryTable();

            if (setupGkSaves)
                SetupGkSavesTable();

            if (setupGkRecords)
                SetupGkRecordsTable();

            if (setupGkChanges)
                SetupGkChangesTable();
        }

        /// <summary>
        /// Labels and tooltips come from the language table by string key. Columns are addressed by
        /// index, so reordering grid columns in the designer would put tooltips on the wrong
        /// columns; key "80" serves both the changes header and the wizard button.
        /// </summary>
        public void InitMultiLanguage(Language langData)
        {
            Label19.Text = langData["77"];
            Label20.Text = langData["78"];
            Label21.Text = langData["79"];
            Label22.Text = langData["80"];
            btnGkChangeWizard.Text = langData["80"];
            Label9.Text = langData["83"];
            Label10.Text = langData["84"];
            gboxQuickSoG.Text = langData["274"];

            dgvGameSummary.Columns[0].ToolTipText = langData["85a"];     //period
            dgvGameSummary.Columns[1].ToolTipText = langData["86a"];     //goals
            dgvGameSummary.Columns[2].ToolTipText = langData["87a"];     //shots
            dgvGameSummary.Columns[3].ToolTipText = langData["88a"];     //penalties
            dgvGameSummary.Columns[4].ToolTipText = langData["89a"];     //PP goals
            dgvGameSummary.Columns[5].ToolTipText = langData["90a"];     //SH goals

            dgvSaves.Columns[0].ToolTipText = langData["91a"];          //gk1a
            dgvSaves.Columns[1].ToolTipText = langData["92a"];          //gk2a
            dgvSaves.Columns[2].ToolTipText = langData["93a"];          //ega
            dgvSaves.Columns[3].ToolTipText = langData["94a"];          //gk1b
            dgvSaves.Columns[4].ToolTipText = langData["95a"];          //gk2b
            dgvSaves.Columns[5].ToolTipText = langData["96a"];          //egb

            dgvGKrecords.Columns[0].ToolTipText = langData["97a"];      //number
            dgvGKrecords.Columns[1].ToolTipText = langData["98a"];      //time
            dgvGKrecords.Columns[2].ToolTipText = langData["99a"];      //goals allowed
            dgvGKrecords.Columns[3].ToolTipText = langData["100a"];     //number
            dgvGKrecords.Columns[4].ToolTipText = langData["98a"];      //time
            dgvGKrecords.Columns[5].ToolTipText = langData["99a"];      //goals allowed

            dgvGKchanges.Columns[0].ToolTipText = langData["15a"];      //time
            dgvGKchanges.Columns[1].ToolTipText = langData["97a"];      //number a
            dgvGKchanges.Columns[2].ToolTipText = langData["100a"];     //number b
        }

        /// <summary>
        /// Result of GetGoalkeepersOnIcePerPeriodData: how many distinct keepers a side had in a
        /// period and the jersey of the latest keeper to enter up to that period.
        /// </summary>
        private class GoalkeepersOnIcePerPeriodObject
        {
            public int NumberOfGoalkeepers { get; set; }
            public string JerseyNumberOfLastGoalkeeper { get; set; }
        }

        #region GETTER AND SETTER

        /// <summary>
        /// returns a list of goalkeeper changes with game time and number of goalkeepers on ice
        /// </summary>
        /// <returns></returns>
        public List<clsGKchange> GetGKChanges()
        {
			// Reads the change grid in row order, without sorting; callers sort by game time
			// themselves. Rows with an empty time cell are skipped, so blank trailing rows never
			// produce changes.
			List<clsGKchange> changes = new List<clsGKchange>();
            for (int i = 0; i < dgvGKchanges.RowCount; i++)
            {
                // Writing "" back into the cell, not just reading it, means later ToString and
                // Trim calls on this grid's cells do not meet null; other methods call this only
                // for that side effect.
                if (dgvGKchanges[0, i].Value == null) dgvGKchanges[0, i].Value = "";
                if (dgvGKchanges[0, i].Value.ToString() != "")
                {
                    if (dgvGKchanges[1, i].Value == null) dgvGKchanges[1, i].Value = "";
                    if (dgvGKchanges[2, i].Value == null) dgvGKchanges[2, i].Value = "";

					// Jersey text is trimmed, so " 30" and "30" compare equal downstream; the "-"
					// marker for no keeper passes through unchanged.
					changes.Add(new clsGKchange { gametime = (GameTime)GameTime.MMSSToSec(dgvGKchanges[0, i].Value.ToString() ?? ""),
						jerseyNrHome = dgvGKchanges[1, i].Value.ToString().Trim(),
						jerseyNrAway = dgvGKchanges[2, i].Value.ToString().Trim()});
                }
            }

            return changes;
        }

        /// <summary>
        /// Each entry has every non-digit removed before conversion, so "12:34" and "1234" are read
        /// alike; the result has one element per input string, empty ones included.
        /// </summary>
        public int[] TimeoutsToSeconds(List<string> timeouts)
        {
            return timeouts.Select(s => GameTime.MMSSToSec(RemoveNonDigits(s), 0)).ToArray();
        }

        /// <summary>
        /// assigns shotsOnGoalPeriod to teams
        /// </summary>
        public void SaveShotsOnGoalAndTimeouts(clsTeam homeTeam, clsTeam awayTeam)
        {
            // Both timeout boxes of a side are stored, so arrayOfTimeouts gets two entries here
            // even when the second box is hidden or empty.
            homeTeam.arrayOfTimeouts = TimeoutsToSeconds(new List<string>(){txtTOA.Text, txtTOA2.Text});
            awayTeam.arrayOfTimeouts = TimeoutsToSeconds(new List<string>(){txtTOB.Text, txtTOB2.Text});

            // Rows 0-5 are periods 1-4, OVT and GWS; TOTAL row 6 is left alone. A null cell is
            // written back as "0:0" so the parsing below does not fail on a period nobody touched.
            for (int i = 0; i <= 5; i++)
            {
                if (dgvGameSummary[2, i].Value == null)
                    dgvGameSummary[2, i].Value = "0:0";
            }

            // Each cell holds "home:away"; position 0 gives the home count and 1 the away count,
            // e.g. "12:7" gives 12 and 7.
            homeTeam.shotsOnGoalPer1 = GetShotPos(dgvGameSummary[2, 0].Value.ToString(), 0);
            awayTeam.shotsOnGoalPer1 = GetShotPos(dgvGameSummary[2, 0].Value.ToString(), 1);
            homeTeam.shotsOnGoalPer2 = GetShotPos(dgvGameSummary[2, 1].Value.ToString(), 0);
            awayTeam.shotsOnGoalPer2 = GetShotPos(dgvGameSummary[2, 1].Value.ToString(), 1);
            homeTeam.shotsOnGoalPer3 = GetShotPos(dgvGameSummary[2, 2].Value.ToString(), 0);
            awayTeam.shotsOnGoalPer3 = GetShotPos(dgvGameSummary[2, 2].Value.ToString(), 1);
            homeTeam.shotsOnGoalPer4 = GetShotPos(dgvGameSummary[2, 3].Value.ToString(), 0);
            awayTeam.shotsOnGoalPer4 = GetShotPos(dgvGameSummary[2, 3].Value.ToString(), 1);
            homeTeam.shotsOnGoalPerOVT = GetShotPos(dgvGameSummary[2, 4].Value.ToString(), 0);
            awayTeam.shotsOnGoalPerOVT = GetShotPos(dgvGameSummary[2, 4].Value.ToString(), 1);
            homeTeam.shotsOnGoalGWS = GetShotPos(dgvGameSummary[2, 5].Value.ToString(), 0);
            awayTeam.shotsOnGoalGWS = GetShotPos(dgvGameSummary[2, 5].Value.ToString(), 1);
        }

        /// <summary>
        /// position is either 0 for goals home and 1 goals away
        /// </summary>
        /// <param name="result"></param>
        /// <param name="position"></param>
        /// <returns></returns>
        private static int GetShotPos(string result, int position)
        {
            // No defaulting: text without a colon or with a non-numeric part, e.g. "12" asked for
            // position 1 or "12:x", throws.
            return int.Parse(result.Split(':')[position]);
        }

        /// <summary>
        /// returns the jersey number of the current goalkeeper at a defined gametime
        /// </summary>
        /// <param name="requestedTime">GameTime object of the requested gametime</param>
        /// <returns>String of the jersey number</returns>
        public string GetTheGoalkeeperOnIceAtGameTime(bool gkIsHome, GameTime requestedTime)
        {
            // Takes the latest change at or before the requested time whose jersey for the side is
            // not blank, so a change at exactly the requested second already counts. Returns null
            // when no change qualifies; a "-" entry is not filtered here and can come back as the
            // result.
            if (!gkIsHome)
            {
                return GetGKChanges().Where(g => g.gametime.Seconds <= requestedTime.Seconds && !string.IsNullOrEmpty(g.jerseyNrAway) && g.jerseyNrAway.Trim() != "").OrderByDescending(g => g.gametime.Seconds).Select(g => g.jerseyNrAway).FirstOrDefault();
            }
            else
            {
                return GetGKChanges().Where(g => g.gametime.Seconds <= requestedTime.Seconds && !string.IsNullOrEmpty(g.jerseyNrHome) && g.jerseyNrHome.Trim() != "").OrderByDescending(g => g.gametime.Seconds).Select(g => g.jerseyNrHome).FirstOrDefault();
            }
        }

		/// <summary>
		/// Copies goalkeeper numbers from the records and saves grids into the rosters. Every
		/// player's counters are zeroed first, so anyone not matched below ends with 0; only the
		/// primary and secondary rows of each side are read.
		/// </summary>
		public void SaveGkStats(TeamRoster playersHome, TeamRoster playersAway)
        {
			foreach (var p in playersHome.Concat(playersAway))
            {
                p.goalsAgainst = 0;
                p.shotsAgainst = 0;
            }

			// Records row 0 is the primary slot; columns 0-2 are home jersey, time and goals
			// against, 3-5 the same for away. A jersey not in the roster leaves gk null and the
			// block is skipped.
			var gk = (dgvGKrecords[0, 0].Value != null) ? playersHome.GetPlayerByJersey(dgvGKrecords[0, 0].Value.ToString()) : null;
            if (gk != null)
            {
                gk.goalsAgainst = dgvGKrecords[2, 0].ToInt32OrDefault();
                // Shots against are goals against plus the keeper's total saves from row 6 of the
                // saves grid, e.g. 3 goals and 25 saves give 28; saves column 0 belongs to the
                // home primary, matching this records row.
                gk.shotsAgainst = gk.goalsAgainst + dgvSaves[0, 6].ToInt32OrDefault();
                // The same values are also written to the first roster entry carrying the keeper's
                // playerid; First throws if none does.
                playersHome.Where(p => p.playerid == gk.playerid).First().goalsAgainst = gk.goalsAgainst;
                playersHome.Where(p => p.playerid == gk.playerid).First().shotsAgainst = gk.shotsAgainst;
            }

            gk = (dgvGKrecords[0, 1].Value != null) ? playersHome.GetPlayerByJersey(dgvGKrecords[0, 1].Value.ToString()) : null;
            if (gk != null)
            {
                gk.goalsAgainst = dgvGKrecords[2, 1].ToInt32OrDefault();
                // Home secondary: records row 1 pairs with saves column 1.
                gk.shotsAgainst = gk.goalsAgainst + dgvSaves[1, 6].ToInt32OrDefault();
				playersHome.Where(p => p.playerid == gk.playerid).First().goalsAgainst = gk.goalsAgainst;
				playersHome.Where(p => p.playerid == gk.playerid).First().shotsAgainst = gk.shotsAgainst;
            }

			gk = (dgvGKrecords[3, 0].Value != null) ? playersAway.GetPlayerByJersey(dgvGKrecords[3, 0].Value.ToString()) : null;
            if (gk != null)
            {
                gk.goalsAgainst = dgvGKrecords[5, 0].ToInt32OrDefault();
                // Away primary: goals against from records column 5, saves from column 3.
                gk.shotsAgainst = gk.goalsAgainst + dgvSaves[3, 6].ToInt32OrDefault();
				playersAway.Where(p => p.playerid == gk.playerid).First().goalsAgainst = gk.goalsAgainst;
				playersAway.Where(p => p.playerid == gk.playerid).First().shotsAgainst = gk.shotsAgainst;
            }

			gk = (dgvGKrecords[3, 1].Value != null) ? playersAway.GetPlayerByJersey(dgvGKrecords[3, 1].Value.ToString()) : null;
            if (gk != null)
            {
                gk.goalsAgainst = dgvGKrecords[5, 1].ToInt32OrDefault();
                // Away secondary: records row 1 of the away half pairs with saves column 4.
                gk.shotsAgainst = gk.goalsAgainst + dgvSaves[4, 6].ToInt32OrDefault();
				playersAway.Where(p => p.playerid == gk.playerid).First().goalsAgainst = gk.goalsAgainst;
				playersAway.Where(p => p.playerid == gk.playerid).First().shotsAgainst = gk.shotsAgainst;
            }
        }

		/// <summary>
		/// Turns the records grid into objects, one per filled jersey cell, all home entries first,
		/// then away.
		/// </summary>
		public List<clsGkRecord> GetGkRecords()
        {
			List<clsGkRecord> gkRecordsList = new List<clsGkRecord>();

            // Null cells are replaced with "" in the grid so the checks and ToString calls below
            // cannot meet null.
            for (int i = 0; i < dgvGKrecords.RowCount; i++)
            {
                for (int j = 0; j < dgvGKrecords.ColumnCount; j++)
                    if (dgvGKrecords[j, i].Value == null) dgvGKrecords[j, i].Value = "";
            }

            // Columns 0 and 3 hold the jersey for home and away; time and goals against sit one
            // and two columns to the right.
            foreach (var hc in new int[] { 0, 3 })
            {
                for (int i = 0; i < dgvGKrecords.RowCount; i++)
                {
                    // Only string cell values count as filled. Once a jersey is present, jersey
                    // and goals against must parse as integers or int.Parse throws, e.g. an empty
                    // goals-against cell next to a filled jersey.
                    if (!string.IsNullOrEmpty(dgvGKrecords[hc, i].Value as string))
                    {
						clsGkRecord gkr = new clsGkRecord
                        {
                            isHome = hc == 0,
                            goalKeeper = int.Parse(dgvGKrecords[hc, i].Value.ToString()),
                            secondsPlayed = GameTime.MMSSToSec(dgvGKrecords[hc + 1, i].Value.ToString()),
                            goalsAgainst = int.Parse(dgvGKrecords[hc + 2, i].Value.ToString())
                        };

                        gkRecordsList.Add(gkr);
                    }
                }
            }

            return gkRecordsList;
        }

        /// <summary>
        /// Yields seven entries labelled 1-4, OVT, GWS and TOTAL in grid row order; empty or
        /// non-numeric cells become 0 through GetSafeInt.
        /// </summary>
        public List<clsGkSave> GetGkSaves()
        {
            List<clsGkSave> gkSavesList = new List<clsGkSave>();
            try
            {
                for (int i = 0; i <= 6; i++)
                {
                    var save = new clsGkSave();
                    // The row index becomes the period label, e.g. row 2 gives "3"; rows 4-6 get
                    // the fixed labels below.
                    if (i < 4) save.period = (i + 1).ToString();
                    else if (i == 4) save.period = "OVT";
                    else if (i == 5) save.period = "GWS";
                    else if (i == 6) save.period = "TOTAL";

                    // Columns 0-2 are home primary, secondary and emergency saves; 3-5 the same
                    // for away.
                    save.primaryGkHomeSaves = GetSafeInt(dgvSaves, 0, i);
                    save.secondaryGkHomeSaves = GetSafeInt(dgvSaves, 1, i);
                    save.emergencyGkHomeSaves = GetSafeInt(dgvSaves, 2, i);

                    save.primaryGkAwaySaves = GetSafeInt(dgvSaves, 3, i);
                    save.secondaryGkAwaySaves = GetSafeInt(dgvSaves, 4, i);
                    save.emergencyGkAwaySaves = GetSafeInt(dgvSaves, 5, i);

                    gkSavesList.Add(save);
                }
            }
            catch (Exception)
            {
            }

            return gkSavesList;
        }

        /// <summary>
        /// Ignores the clock: takes the latest change in the whole list with a non-empty jersey for
        /// the side, so "-" can be returned; null when no change names anyone.
        /// </summary>
        public string FindCurrentGoalkeeperNumber(bool homeTeam)
        {
            return GetGKChanges()
                .OrderByDescending(ch => ch.gametime.Seconds)
                .Select(ch => homeTeam ? ch.jerseyNrHome : ch.jerseyNrAway)
                .FirstOrDefault(j => !string.IsNullOrEmpty(j));
        }

        /// <summary>
        /// A null text keeps the current message while the colours still change.
        /// </summary>
        public void SetLiveScoreLog(string text, Color foreColor, Color backColor)
        {
            if (text != null)
                lblLivescoreLog.Text = text;
            lblLivescoreLog.ForeColor = foreColor;
            lblLivescoreLog.BackColor = backColor;
        }

        /// <summary>
        /// Rebuilds the saves grid from an imported action list: each SAVE adds one to the
        /// defending keeper's column in the action's period row, and TOTAL is re-summed. Goals and
        /// faceoffs are only written to the log.
        /// </summary>
        public void ForceWriteGameActionsToGkSaves(List<EvsaRen.GameAction> liste)
        {
            // Every cell, TOTAL row included, is set to "0" first, so the reset happens even when
            // no roster handler is attached and the method returns below.
            for (int i = 0; i < dgvSaves.ColumnCount; i++)
            {
                for (int j = 0; j < dgvSaves.RowCount; j++)
                {
                    dgvSaves[i, j].Value = "0";
                }
            }

			// Only the side effect is used: null cells of the changes grid become "".
			GetGKChanges();
			var data = RaiseFetchRosters();
			if(data == null)
                return;

			// The log starts with the action count and the local import time, followed by a
			// separator line.
			var importLog = new List<string> { string.Format("Imported {0} action(s) from EGA @ {1}", liste.Count, DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss")), "-------------------------------------------------" };

			var homeGkPrim = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 1 && p.JerseyNumberInt > 0);
			var homeGkSec = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 2 && p.JerseyNumberInt > 0);
			var awayGkPrim = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 1 && p.JerseyNumberInt > 0);
			var awayGkSec = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 2 && p.JerseyNumberInt > 0);

			foreach (var entry in liste)
            {
                // Actions are matched by exact run-time type with GetType, so subclasses of
                // ShotAction or FaceoffAction fall through and are ignored. Both "GOAL!" and
                // "GOAL" subtypes count as goals.
                if (entry.GetType() == typeof(EvsaRen.ShotAction) && (entry.ActionSubType == "GOAL!" || entry.ActionSubType == "GOAL"))
                {
                    if (entry.Team == EvsaRen.TeamSide.AWAY)
                        importLog.Add(string.Format("{0}/{1}:GOAL scored by #{2} from team {3}.", entry.Period, entry.GametimeMMSS, entry.PlayerNr, Session.Current.Data.Gamereport.AwayTeam.teamName));
                    else importLog.Add(string.Format("{0}/{1}:GOAL scored by #{2} from team {3}.", entry.Period, entry.GametimeMMSS, entry.PlayerNr, Session.Current.Data.Gamereport.HomeTeam.teamName));
                }
                else if (entry.GetType() == typeof(EvsaRen.ShotAction) && entry.ActionSubType == "SAVE")
                {
                    int newRow = -1, newCol = -1;
                    string gk = "";
                    // Saves are attributed by game time in seconds, looked up against the
                    // goalkeeper-change grid.
                    int gametime = GameTime.FromMMSS(entry.GametimeMMSS).Seconds;
                    // A save stamped exactly on a period boundary, second 0 included, is looked up
                    // one second later, e.g. with 1200-second periods a save at 1200 is looked up
                    // at 1201.
                    if ((gametime % Session.Current.Data.Gamereport.gamedata.periodLengthSec) == 0)
                    {
                        gametime += 1;
                    }
                    // A missing period defaults to 1; the row then follows GetRowForPeriod, e.g.
                    // period 11 lands in row 4.
                    int period = entry.Period ?? 1;
                    newRow = GetRowForPeriod(period);

                    // An away shot was saved by the home keeper, so the home keeper on ice picks
                    // one of columns 0-2; a jersey matching neither the roster primary nor
                    // secondary goes to the emergency column 2.
                    if (entry.Team == EvsaRen.TeamSide.AWAY)
                    {
                        var numberFromChange = GetTheGoalkeeperOnIceAtGameTime(true, GameTime.FromSeconds(gametime));
                        if (homeGkPrim != null && homeGkPrim.playerJerseyNr == numberFromChange)
                        {
                            newCol = 0;
                            gk = "#" + homeGkPrim.playerJerseyNr + " " + homeGkPrim.lastName + " " + homeGkPrim.firstName + " [PRIMARY]";
                        }
                        else if (homeGkSec != null && homeGkSec.playerJerseyNr == numberFromChange)
                        {
                            newCol = 1;
                            gk = "#" + homeGkSec.playerJerseyNr + " " + homeGkSec.lastName + " " + homeGkSec.firstName + " [SECONDARY]";
                        }
                        else
                        {
                            gk = "EMERGENCY"; newCol = 2;
                        }
						importLog.Add(string.Format("{0}/{1}:SHOT SAVE taken by #{2} from team {3}, saved by {4}.", period, entry.GametimeMMSS, entry.PlayerNr, Session.Current.Data.Gamereport.AwayTeam.teamName, gk));
					}

                    // A home shot mirrors this for the away keeper in columns 3-5.
                    if (entry.Team == EvsaRen.TeamSide.HOME)
                    {
						var numberFromChange = GetTheGoalkeeperOnIceAtGameTime(false, GameTime.FromSeconds(gametime));
						if (awayGkPrim != null && awayGkPrim.playerJerseyNr == numberFromChange)
                        {
                            newCol = 3;
                            gk = "#" + awayGkPrim.playerJerseyNr + " " + awayGkPrim.lastName + " " + awayGkPrim.firstName + " [PRIMARY]";
                        }
						else if (awayGkSec != null && awayGkSec.playerJerseyNr == numberFromChange)
                        {
                            newCol = 4;
                            gk = "#" + awayGkSec.playerJerseyNr + " " + awayGkSec.lastName + " " + awayGkSec.firstName + " [SECONDARY]";
                        }
                        else { newCol = 5; gk = "EMERGENCY"; }
						importLog.Add(string.Format("{0}/{1}:SHOT SAVE taken by #{2} from team {3}, saved by {4}.", period, entry.GametimeMMSS, entry.PlayerNr, Session.Current.Data.Gamereport.HomeTeam.teamName, gk));
					}

                    // The cell was set to "0" at the start and only incremented since, so its text
                    // parses.
                    var currentValue = Convert.ToInt32(dgvSaves[newCol, newRow].Value.ToString());
                    dgvSaves[newCol, newRow].Value = (currentValue + 1).ToString();
                }
                else if (entry.GetType() == typeof(EvsaRen.FaceoffAction))
                {
                    if (entry.Team == EvsaRen.TeamSide.HOME) importLog.Add(string.Format("{0}/{1}:FACEOFF #{2} vs. #{3}, won by {4}", entry.Period, entry.GametimeMMSS, entry.PlayerNr, entry.OpponentPlayerNr, Session.Current.Data.Gamereport.HomeTeam.teamName));
                    else importLog.Add(string.Format("{0}/{1}:FACEOFF #{2} vs. #{3}, won by {4}", entry.Period, entry.GametimeMMSS, entry.PlayerNr, entry.OpponentPlayerNr, Session.Current.Data.Gamereport.AwayTeam.teamName));
                }
            }

            // TOTAL row 6 is recomputed per column from rows 0 to RowCount-2, i.e. rows 0-5 with
            // the usual seven rows, so the total never counts itself.
            for (int j = 0; j < dgvSaves.ColumnCount; j++)
            {
                var sum = Enumerable
                    .Range(0, dgvSaves.RowCount - 1)
                    .Select(row => Convert.ToInt32(dgvSaves[j, row].Value.ToString()))
                    .Sum();
                dgvSaves[j, 6].Value = sum.ToString();
            }

            // The finished log goes to the host; nothing in this control reads it.
            RaiseImportSavesFromEga(importLog);
        }
        #endregion

        #region Panel Wrapper
        /// <summary>
        /// Team colours are stored on the quick shots-on-goal counters; the shots dialog and the
        /// goalkeeper-change package read them back from here.
        /// </summary>
        public Color ColorHomeFG { get { return numSogHome.ForeColor; } set { numSogHome.ForeColor = value; } }
        public Color ColorHomeBG { get { return numSogHome.BackColor; } set { numSogHome.BackColor = value; } }
        public Color ColorAwayFG { get { return numSogAway.ForeColor; } set { numSogAway.ForeColor = value; } }
        public Color ColorAwayBG { get { return numSogAway.BackColor; } set { numSogAway.BackColor = value; } }

        public void IncreaseSogHome()
        {
            // Adds one up to the control's Maximum, 99 in the designer; at 99 the value stays 99.
            numSogHome.Value = numSogHome.Value < numSogHome.Maximum ? numSogHome.Value += 1 : numSogHome.Maximum;
        }

        public void IncreaseSogAway()
        {
            numSogAway.Value = numSogAway.Value < numSogAway.Maximum ? numSogAway.Value += 1 : numSogAway.Maximum;
        }
        #endregion

        #region Timeout
        /// <summary>
        /// Only the first timeout box of each side is exposed; the second boxes are read by
        /// SaveShotsOnGoalAndTimeouts and filled by SetGameReport.
        /// </summary>
        public string TimeoutHome { get { return txtTOA.Text; } }
        public string TimeoutAway { get { return txtTOB.Text; } }

        public event EventHandler TimeoutHomeChanged;
        public event EventHandler TimeoutAwayChanged;

        /// <summary>
        /// Shared TextChanged handler of txtTOA and txtTOB; any sender other than txtTOA raises the
        /// away event.
        /// </summary>
        void OnTimeoutTextboxChanged(object sender, EventArgs e)
        {
            var theEvent = sender == txtTOA ? TimeoutHomeChanged : TimeoutAwayChanged;
            if (theEvent != null)
                theEvent(this, EventArgs.Empty);
        }

        #endregion

        #region Calculation
        /// <summary>
        /// Does nothing when no handler supplies goals and penalties.
        /// </summary>
        public void Recalculate()
        {
            var args = RaiseFetchGoalsAndPenalties();
            if (args == null)
                return;
            RecalcGameSummary(args.Goals, args.Penalties);
        }

        /// <summary>
        /// Rewrites goals, power-play goals, short-handed goals and penalty minutes per period, the
        /// shots total, and then repaints each period row of the saves grid.
        /// </summary>
        private void RecalcGameSummary(List<clsGoal> goals, List<clsPenalty> penalties)
        {
            CalcGoalsPerPeriod(goals, 1);
            // Column 4 counts goals with positive gameStrength and column 5 those with negative;
            // goals at strength 0 appear only in column 1.
            CalcGoalsPerPeriod(goals.Where(g => g.gameStrength > 0), 4);
            CalcGoalsPerPeriod(goals.Where(g => g.gameStrength < 0), 5);
                
            CalcPenaltyMinutesPerPeriod(penalties);

            // The per-period shot cells are read as they stand; only their total is recalculated.
            CalcTotalShotsOnGoal();

            // Period numbers of the six rows: 11 for overtime and 99 for the shootout, which
            // GetRowForPeriod maps to rows 4 and 5.
            var periods = new List<int> { 1, 2, 3, 4, 11, 99 };
            foreach (int prd in periods)
            {
                // Each period's keepers come from the change grid; drawing the row is left to the
                // saves grid itself.
                var gkstats = CalculateAllGoalkeepersInThisPeriod(prd);
                int row = GetRowForPeriod(prd);

                dgvSaves.RepaintGkSavesForPeriodRow(gkstats, row);
            }
        }

        /// <summary>
        /// Writes "home:away" goal counts into one summary column. E.g. two home goals and one away
        /// goal in period 1 plus one home goal in period 3 give row 0 "2:1", row 2 "1:0", other
        /// rows "0:0" and TOTAL "3:1".
        /// </summary>
        private void CalcGoalsPerPeriod(IEnumerable<clsGoal> goals, int column)
        {
            var settings = Session.Current.Settings;

            // clear rows
            for (int row = 0; row < 6; row++)
                dgvGameSummary[column, row].Value = "0:0";

            // Goals are grouped by the period their game time falls in, as the session settings
            // decide, and each period is mapped to its grid row.
            var rowTotals = goals
                .Select(g => new { Period = settings.GetPeriodFromGametime((GameTime)g.gametime), IsHome = g.scoredByHomeTeam })
                .GroupBy(g => g.Period)
                .Select(g => new { Row = GetRowForPeriod(g.Key), HomeCount = g.Count(goal => goal.IsHome), AwayCount = g.Count(goal => !goal.IsHome) });

            foreach (var row in rowTotals)
            {
                dgvGameSummary[column, row.Row].Value = string.Format("{0}:{1}", row.HomeCount, row.AwayCount);
            }

            // TOTAL counts every goal passed in, independent of the per-period rows.
            var homeCount = goals.Count(g => g.scoredByHomeTeam);
            var awayCount = goals.Count(g => !g.scoredByHomeTeam);
            dgvGameSummary[column, 6].Value = string.Format("{0}:{1}", homeCount, awayCount); // write total hits
        }

        /// <summary>
        /// Fills column 3 with penalty minutes per period as "home:away" and a TOTAL; rows 0-5 are
        /// reset to "0:0" first.
        /// </summary>
        private void CalcPenaltyMinutesPerPeriod(IEnumerable<clsPenalty> penalties)
        {
            var settings = Session.Current.Settings;

            // clear rows
            for (int row = 0; row < 6; row++)
                dgvGameSummary[3, row].Value = "0:0";

            // Minutes use integer division of the length in seconds, e.g. 120 s gives 2 and 90 s
            // gives 1, then are summed per side and period.
            var rowTotals = penalties
                .Select(g => new { Period = settings.GetPeriodFromGametime((GameTime)g.gametime), IsHome = g.isHomeTeam, Minutes = g.penaltyLengthSeconds / 60 })
                .GroupBy(g => g.Period)
                .Select(g => new { Row = GetRowForPeriod(g.Key), HomeCount = g.Where(pen => pen.IsHome).Sum(p => p.Minutes), AwayCount = g.Where(pen => !pen.IsHome).Sum(p => p.Minutes) });

            foreach (var row in rowTotals)
            {
                dgvGameSummary[3, row.Row].Value = string.Format("{0}:{1}", row.HomeCount, row.AwayCount);
            }

            // The total is the sum of the per-period sums; the rowTotals query is evaluated again here.
            var homeCount = rowTotals.Sum(p => p.HomeCount);
            var awayCount = rowTotals.Sum(p => p.AwayCount);
            dgvGameSummary[3, 6].Value = string.Format("{0}:{1}", homeCount,awayCount); // write total hits
        }

        /// <summary>
        /// SaveShotsOnGoalAndTimeouts fills two scratch teams only to reach their shotsOnGoalTotal;
        /// as a side effect null shot cells in rows 0-5 become "0:0". The scratch teams are then
        /// discarded.
        /// </summary>
        private void CalcTotalShotsOnGoal()
        {
            var team1 = new clsTeam();
            var team2 = new clsTeam();
            SaveShotsOnGoalAndTimeouts(team1, team2);

            dgvGameSummary[2, 6].Value = string.Format("{0}:{1}", team1.shotsOnGoalTotal, team2.shotsOnGoalTotal); // write total hits
        }

        /// <summary>
        /// Returns the jerseys a side had in goal during one period, found by replaying the changes
        /// in time order. A keeper still on at the end of a period is carried into the next
        /// period's set; "-" means no keeper and ends the carry-over without adding an entry.
        /// </summary>
        private HashSet<string> CalculateGoalkeepersPerPeriod(bool calcForHome, int period)
        {
            var gkChanges = GetGKChanges();
            var settings = Session.Current.Settings;

            // filledRows counts the period rows already closed; the lists end up with exactly one
            // set per row 0-5.
            int filledRows = 0;
            string lastHomeGk = null;
            string lastAwayGk = null;

            HashSet<string> resultHomeGkList = new HashSet<string>();
            HashSet<string> resultAwayGkList = new HashSet<string>();

            List<HashSet<string>> periodHomeGkList = new List<HashSet<string>>();
            List<HashSet<string>> periodAwayGkList = new List<HashSet<string>>();

            // Both sides are replayed in the same loop, although only one side's set is returned.
            foreach (var gkChange in gkChanges.OrderBy(c => c.gametime.Seconds))
            {
                // Row of the period this change falls in, via the session settings and
                // GetRowForPeriod.
                var changeRow = GetRowForPeriod(settings.GetPeriodFromGametime(gkChange.gametime));

                // period change
                if (changeRow != filledRows)
                {
                    // A change in a later row closes every row before it; each new row starts with
                    // the keeper still on ice. With 1200-second periods, #30 from 0000 and #1 at
                    // 1500 give period 1 {30}, period 2 {30, 1} and period 3 {1}.
                    while (filledRows < changeRow)
                    {
                        periodHomeGkList.Add(resultHomeGkList);
                        periodAwayGkList.Add(resultAwayGkList);

                        resultHomeGkList = new HashSet<string>();
                        if (lastHomeGk != null)
                            resultHomeGkList.Add(lastHomeGk);

                        resultAwayGkList = new HashSet<string>();
                        if (lastAwayGk != null)
                            resultAwayGkList.Add(lastAwayGk);

                        filledRows++;
                    }
                }

                // An empty cell, or a repeat of the current keeper, changes nothing, so the same
                // jersey twice in a row is not added again.
                if (!string.IsNullOrEmpty(gkChange.jerseyNrHome)
                    && gkChange.jerseyNrHome != lastHomeGk)
                {
                    if (gkChange.jerseyNrHome != "-")
                    {
                        resultHomeGkList.Add(gkChange.jerseyNrHome);
                        
                        if (filledRows > 0 && lastHomeGk != null) // handle special case when the GK change is placed exactly at period change time (make sure, that the GK from prev. period is not automatically assigned to current period)
                        {
                            // The second before the change decides: if it lies in an earlier row,
                            // the change opened this period, and the keeper carried over into it
                            // is removed because he never played in it.
                            var prevRow = GetRowForPeriod(settings.GetPeriodFromGametime((GameTime)(gkChange.gametime.Seconds - 1)));
                            if (filledRows != prevRow)
                                resultHomeGkList.Remove(lastHomeGk);
                        }

                        lastHomeGk = gkChange.jerseyNrHome;
                    }      
                    else lastHomeGk = null;
                }

                // The away side follows the same rules with its own state.
                if (!string.IsNullOrEmpty(gkChange.jerseyNrAway)
                    && gkChange.jerseyNrAway != lastAwayGk)
                {
                    if (gkChange.jerseyNrAway != "-")
                    {
                        resultAwayGkList.Add(gkChange.jerseyNrAway);
                        
                        if (filledRows > 0 && lastAwayGk != null) // handle special case when the GK change is placed exactly at period change time (make sure, that the GK from prev. period is not automatically assigned to current period)
                        {
                            var prevRow = GetRowForPeriod(settings.GetPeriodFromGametime((GameTime)(gkChange.gametime.Seconds - 1)));
                            if (filledRows != prevRow)
                                resultAwayGkList.Remove(lastAwayGk);
                        }

                        lastAwayGk = gkChange.jerseyNrAway;
                    }            
                    else lastAwayGk = null;
                }
            }

            // fill up remaining list elements
            while (filledRows < 6)
            {
                // Closes the remaining rows up to six, so when the last change is in period 1 the
                // later rows, OVT and GWS included, still get a set holding the keeper on ice.
                periodHomeGkList.Add(resultHomeGkList);
                periodAwayGkList.Add(resultAwayGkList);

                resultHomeGkList = new HashSet<string>();
                if (lastHomeGk != null)
                    resultHomeGkList.Add(lastHomeGk);

                resultAwayGkList = new HashSet<string>();
                if (lastAwayGk != null)
                    resultAwayGkList.Add(lastAwayGk);

                filledRows++;
            }
          
            // Period numbers map to list indexes; any other value, e.g. 5, falls back to index 0,
            // period 1.
            int offset = 0;
            switch (period)
            {
                case 1: offset = 0; break;
                case 2: offset = 1; break;
                case 3: offset = 2; break;
                case 4: offset = 3; break;
                case 11: offset = 4; break;
                case 99: offset = 5; break;
            }

            return calcForHome ? periodHomeGkList[offset] : periodAwayGkList[offset];
        }

        /// <summary>
        /// The count comes from the period's set. The last keeper is taken separately from the
        /// change list as the latest non-blank, non-"-" jersey whose period number is not above the
        /// requested one, so for period 2 a change made in period 1 still qualifies.
        /// </summary>
        private GoalkeepersOnIcePerPeriodObject GetGoalkeepersOnIcePerPeriodData(bool calcForHome, int period)
        {
            var gkChanges = GetGKChanges();
            var settings = Session.Current.Settings;
            var list = CalculateGoalkeepersPerPeriod(calcForHome, period);

            var returnObject = new GoalkeepersOnIcePerPeriodObject() { NumberOfGoalkeepers = list.Count, JerseyNumberOfLastGoalkeeper = null };

            // Trim on the jersey text is safe because GetGKChanges stored "" for null cells.
            foreach (var jerseyNumber in gkChanges.OrderByDescending(l => l.gametime.Seconds)
                .Where(g => !string.IsNullOrEmpty(calcForHome ? g.jerseyNrHome.Trim() : g.jerseyNrAway.Trim())
                    && (calcForHome ? g.jerseyNrHome.Trim() : g.jerseyNrAway.Trim()) != "-" 
                    && settings.GetPeriodFromGametime(g.gametime) <= period)
                .Select(g => calcForHome ? g.jerseyNrHome : g.jerseyNrAway))
            {
                // Only the first match in descending time order is used; the loop stops there.
                if (string.IsNullOrEmpty(returnObject.JerseyNumberOfLastGoalkeeper))
                {
                    returnObject.JerseyNumberOfLastGoalkeeper = jerseyNumber;
                    break;
                }
            }

            return returnObject;
        }

        /// <summary>
        /// Maps period numbers to grid rows: below 9 the row is period minus one (1-4 give 0-3),
        /// 9-98 give row 4 (overtime 11), and 99 or more give row 5.
        /// </summary>
        private int GetRowForPeriod(int period)
        {
            // periods: 1,2,3,4,OVT,SO
            // rows:    0,1,2,3,4,5
            if (period < 9) return period - 1;
            else if (period < 99) return 4;
            else return 5;
        }

        /// <summary>
        /// Maps summary row labels back to period numbers, accepting both OT/OVT and SO/GWS; any
        /// other label, e.g. "TOTAL", throws KeyNotFoundException.
        /// </summary>
        private int GetPeriodFromGameSummary(string text)
        {
            var periods = new Dictionary<string, int> { { "1", 1 }, { "2", 2 }, { "3", 3 }, { "4", 4 }, { "OT", 11 }, { "OVT", 11 }, { "SO", 99 }, { "GWS", 99 } };
            return periods[text];
        }
        #endregion

        #region serialization
        /// <summary>
        /// Writes six period elements, each with periodnr (1-4, OVT, GWS) and the shots text
        /// "home:away" as it stands; TOTAL is not written. Null cells are set to "0:0" in the grid
        /// first.
        /// </summary>
        public void WriteShotsOnGoalToXml(XmlWriter Xw)
        {
            Xw.WriteStartElement("shotsongoal");
            for (int i = 0; i <= 5; i++)
            {
                Xw.WriteStartElement("period");
                if (dgvGameSummary[2, i].Value == null)
                    dgvGameSummary[2, i].Value = "0:0";

                Xw.WriteStartElement("periodnr");
                switch (i)
                {
                    case 0:
                    case 1:
                    case 2:
                    case 3:
                        Xw.WriteValue((i + 1).ToString()); break;
                    case 4:
                        Xw.WriteValue("OVT"); break;
                    case 5:
                        Xw.WriteValue("GWS"); break;
                }
                Xw.WriteEndElement();

                Xw.WriteStartElement("shots");
                Xw.WriteValue(dgvGameSummary[2, i].Value.ToString());
                Xw.WriteEndElement();

                Xw.WriteEndElement();
            }
            Xw.WriteEndElement();
        }

        /// <summary>
        /// Only rows with a time and both jersey cells filled are written, so a row naming a keeper
        /// for one side only is left out of the XML.
        /// </summary>
        public void WriteGkChangesToXml(XmlWriter Xw)
        {
            Xw.WriteStartElement("GKchanges");
            for (int i = 0; i < dgvGKchanges.RowCount; i++)
            {
                if (dgvGKchanges[0, i].Value != null && dgvGKchanges[1, i].Value != null && dgvGKchanges[2, i].Value != null
                    && !string.IsNullOrEmpty(dgvGKchanges[1, i].Value.ToString()) && !string.IsNullOrEmpty(dgvGKchanges[2, i].Value.ToString()))
                {
                    Xw.WriteStartElement("GKchange");

                    Xw.WriteStartElement("time");
                    // The time is stored as digits only, e.g. "12:34" becomes "1234".
                    Xw.WriteValue(RemoveNonDigits(dgvGKchanges[0, i].Value.ToString()));
                    Xw.WriteEndElement();

                    Xw.WriteStartElement("gkA");
                    if (dgvGKchanges[1, i].Value == null) dgvGKchanges[1, i].Value = "";
                    Xw.WriteValue(dgvGKchanges[1, i].Value.ToString().Trim());
                    Xw.WriteEndElement();

                    Xw.WriteStartElement("gkB");
                    if (dgvGKchanges[2, i].Value == null) dgvGKchanges[2, i].Value = "";
                    Xw.WriteValue(dgvGKchanges[2, i].Value.ToString().Trim());
                    Xw.WriteEndElement();

                    Xw.WriteEndElement();
                }
            }
            Xw.WriteEndElement();
        }

        /// <summary>
        /// Writes seven period elements, TOTAL included: line holds the label and gka1 to egb the
        /// six save columns, with null cells first set to "0" in the grid.
        /// </summary>
        public void WriteGkSavesToXml(XmlWriter Xw)
        {
            Xw.WriteStartElement("saves");
            for (int i = 0; i <= 6; i++)
            {
                Xw.WriteStartElement("period");

                Xw.WriteStartElement("line");
                switch (i)
                {
                    case 0:
                    case 1:
                    case 2:
                    case 3:
                        Xw.WriteValue((i + 1).ToString()); break;
                    case 4:
                        Xw.WriteValue("OVT"); break;
                    case 5:
                        Xw.WriteValue("GWS"); break;
                    case 6:
                        Xw.WriteValue("TOTAL"); break;
                }
                Xw.WriteEndElement();

                Xw.WriteStartElement("gka1");
                if (dgvSaves[0, i].Value == null) dgvSaves[0, i].Value = "0";
                Xw.WriteValue(dgvSaves[0, i].Value);
                Xw.WriteEndElement();

                Xw.WriteStartElement("gka2");
                if (dgvSaves[1, i].Value == null) dgvSaves[1, i].Value = "0";
                Xw.WriteValue(dgvSaves[1, i].Value);
                Xw.WriteEndElement();

                Xw.WriteStartElement("ega");
                if (dgvSaves[2, i].Value == null) dgvSaves[2, i].Value = "0";
                Xw.WriteValue(dgvSaves[2, i].Value);
                Xw.WriteEndElement();

                Xw.WriteStartElement("gkb1");
                if (dgvSaves[3, i].Value == null) dgvSaves[3, i].Value = "0";
                Xw.WriteValue(dgvSaves[3, i].Value);
                Xw.WriteEndElement();

                Xw.WriteStartElement("gkb2");
                if (dgvSaves[4, i].Value == null) dgvSaves[4, i].Value = "0";
                Xw.WriteValue(dgvSaves[4, i].Value);
                Xw.WriteEndElement();

                Xw.WriteStartElement("egb");
                if (dgvSaves[5, i].Value == null) dgvSaves[5, i].Value = "0";
                Xw.WriteValue(dgvSaves[5, i].Value);
                Xw.WriteEndElement();

                Xw.WriteEndElement();
            }
            Xw.WriteEndElement();
        }

        /// <summary>
        /// Only the first timeout of each side gets an element here.
        /// </summary>
        public void WriteTimeoutsToXml(XmlWriter Xw)
        {
            Xw.WriteStartElement("timeouta");
            Xw.WriteValue(txtTOA.Text);
            Xw.WriteEndElement();
            Xw.WriteStartElement("timeoutb");
            Xw.WriteValue(txtTOB.Text);
            Xw.WriteEndElement();
        }

        /// <summary>
        /// Checks the change grid against the allowed jersey lists and returns one localized
        /// message per problem. Bad cells are painted yellow and good ones reset to white, so a
        /// repeated check clears old marks.
        /// </summary>
        public List<string> CheckForCorrectGkNumbers(List<string> homeGks, List<string> awayGks, Language langData)
        {
            var resultList = new List<string>();
            //---check gk-change-list ------------------
            for (int row = 0; row < dgvGKchanges.RowCount; row++)
            {
                // Cell values are trimmed in place, so the grid is normalized as a side effect of
                // checking.
                if (dgvGKchanges[0, row].Value != null) dgvGKchanges[0, row].Value = dgvGKchanges[0, row].Value.ToString().Trim();
                if (dgvGKchanges[1, row].Value != null) dgvGKchanges[1, row].Value = dgvGKchanges[1, row].Value.ToString().Trim();
                if (dgvGKchanges[2, row].Value != null) dgvGKchanges[2, row].Value = dgvGKchanges[2, row].Value.ToString().Trim();

                // Rows without a time are neither checked nor recoloured.
                if (dgvGKchanges[0, row].Value == null || string.IsNullOrEmpty(dgvGKchanges[0, row].Value.ToString())) continue;

                // A non-empty jersey passes if it is "-" or appears in the side's list; anything
                // else adds a message with its 1-based row number.
                if (dgvGKchanges[1, row].Value != null && !string.IsNullOrEmpty(dgvGKchanges[1, row].Value.ToString()) && (dgvGKchanges[1, row].Value as string != "-") && !homeGks.Contains(dgvGKchanges[1, row].Value))
                {
                    resultList.Add(string.Format("{0} {1} {2}: {3}", langData["80"], langData["426"], row + 1, langData["423"]));
                    dgvGKchanges[1, row].Style.BackColor = System.Drawing.Color.Yellow;
                }
                else
                {
                    dgvGKchanges[1, row].Style.BackColor = System.Drawing.Color.White;
                }

                if (dgvGKchanges[2, row].Value != null && !string.IsNullOrEmpty(dgvGKchanges[2, row].Value.ToString()) && (dgvGKchanges[2, row].Value as string != "-") && !awayGks.Contains(dgvGKchanges[2, row].Value))
                {
                    resultList.Add(string.Format("{0} {1} {2}: {3}", langData["80"], langData["426"], row + 1, langData["423"]));
                    dgvGKchanges[2, row].Style.BackColor = System.Drawing.Color.Yellow;
                }
                else
                {
                    dgvGKchanges[2, row].Style.BackColor = System.Drawing.Color.White;
                }   
            }

            // The first row must name a keeper for both sides, whatever its time cell holds; each
            // blank side adds its own message for row 1.
            if (dgvGKchanges[1, 0].Value == null || string.IsNullOrEmpty(dgvGKchanges[1, 0].Value.ToString()))
            {
                resultList.Add(string.Format("{0} {1} {2}: {3}", langData["80"], langData["426"], 1, langData["423"]));
                dgvGKchanges[1, 0].Style.BackColor = System.Drawing.Color.Yellow;
            }

            if (dgvGKchanges[2, 0].Value == null || string.IsNullOrEmpty(dgvGKchanges[2, 0].Value.ToString()))
            {
                resultList.Add(string.Format("{0} {1} {2}: {3}", langData["80"], langData["426"], 1, langData["423"]));
                dgvGKchanges[2, 0].Style.BackColor = System.Drawing.Color.Yellow;
            }

            return resultList;
        }

        /// <summary>
        /// Text of the TOTAL row's shots cell, or "0:0" when it is empty.
        /// </summary>
        public string TotalShotsOnGoal { get { return dgvGameSummary[2, 6].Value?.ToString() ?? "0:0"; } }

        /// <summary>
        /// Records are rebuilt through GetGkRecords, so unparseable cells throw here too; home
        /// entries become GKrecordA, away entries GKrecordB, with seconds turned back into mmss
        /// text.
        /// </summary>
        public void WriteGkRecordsToXml(XmlWriter Xw)
        {
            Xw.WriteStartElement("GKrecords");

            var gkdata = GetGkRecords();
            foreach (var rec in gkdata)
            {
                if (rec.isHome)
                    Xw.WriteStartElement("GKrecordA");
                else Xw.WriteStartElement("GKrecordB");

                Xw.WriteElementString("goalkeeper", rec.goalKeeper.ToString());
                Xw.WriteElementString("time", GameTime.SecToMMSS(rec.secondsPlayed));
                Xw.WriteElementString("ga", rec.goalsAgainst.ToString());

                Xw.WriteEndElement();
            }
            Xw.WriteEndElement();
        }
        #endregion

        /// <summary>
        /// Writes the period's shot pair into column 2 of its row, e.g. period 11 with 14 and 9
        /// sets row 4 to "14:9".
        /// </summary>
        public void SetSogPerPeriodForBothTeams(int period, int sogHome, int sogAway)
        {
            var row = GetRowForPeriod(period);
            dgvGameSummary[2, row].Value = string.Format("{0}:{1}", sogHome, sogAway);
        }

        /// <summary>
        /// Derives each keeper's playing time and goals against from the change grid and the goals,
        /// puts them into the primary, secondary or emergency slot by roster role and writes the
        /// records grid. Nothing happens without a goals handler, and nothing is written without a
        /// roster handler.
        /// </summary>
        public void CalculateAndSetGkRecords()
        {
            var gkChanges = GetGKChanges();
            // The goals event is raised twice, once for the null check and once for the data.
            if (RaiseFetchGoalsAndPenalties() == null)
                return;

            var goals = RaiseFetchGoalsAndPenalties().Goals;
            var settings = Session.Current.Settings;

            // find last gametime --> either last goal or end of game time depending on which happened later
            var lastGoal = goals.OrderByDescending(g => g.gametime).Select(g => (int?)g.gametime).FirstOrDefault();
            if (lastGoal == null)
                lastGoal = 0;

            // Regulation in seconds, e.g. 20-minute periods, no added seconds and 3 periods give
            // 3600; with 5 overtime minutes endOfOvt is 3900. An overtime goal at 3750 moves the
            // end to 3750.
            int regulationTime = ((settings.PERIOD_LENGTH * 60) + settings.PERIOD_LENGTH_ADDSEC) * settings.PERIOD_NUM;
            int endOfOvt = regulationTime + (settings.OVT_LENGTH * 60);
            // With a shootout configured, goals at or after endOfOvt count against no keeper.
            bool shootout = settings.GWS_SHOTS > 0;
           
            if (lastGoal < regulationTime) lastGoal = regulationTime;

            // create preliminary list of all goalkeepers
            var resultList = new List<clsGkRecord>();
            string gkCurrentlyOn = "";
            int previousTime = 0;
            // Home changes with a non-blank jersey, oldest first. Each change credits the outgoing
            // keeper with the seconds since he came on, and "-" takes him off without a
            // replacement. E.g. #30 at 0 and #1 at 2400 with the end at 3600 give #30 2400 s and
            // #1 1200 s.
            foreach (var rec in gkChanges.Where(g => !string.IsNullOrEmpty(g.jerseyNrHome.Trim())).OrderBy(g => g.gametime.Seconds))
            {
                if (!string.IsNullOrEmpty(gkCurrentlyOn))
                {
                    var item = resultList.Where(l => l.isHome && l.goalKeeper.ToString() == gkCurrentlyOn).FirstOrDefault();
                    if (item == null)
                    {
                        // The jersey goes through Convert.ToInt32, so a non-numeric jersey throws
                        // here.
                        resultList.Add(new clsGkRecord { isHome = true, goalKeeper = Convert.ToInt32(gkCurrentlyOn), secondsPlayed = rec.gametime.Seconds - previousTime, goalsAgainst = 0 });
                    }
                    else
                    {
                        item.secondsPlayed += rec.gametime.Seconds - previousTime;
                    }

                    gkCurrentlyOn = rec.jerseyNrHome.Trim() == "-" ? "" : rec.jerseyNrHome;
                }
                else
                    gkCurrentlyOn = rec.jerseyNrHome.Trim() == "-" ? "" : rec.jerseyNrHome;

                // previousTime only moves when a keeper comes on, so a stretch without keeper
                // after "-" is credited to nobody.
                if (!string.IsNullOrEmpty(gkCurrentlyOn))
                    previousTime = rec.gametime.Seconds;
            }

            // The keeper still on at the end gets the time from his last entry to the end, added
            // to any earlier stint.
            var lastRecord = resultList.Where(l => l.isHome && !string.IsNullOrEmpty(gkCurrentlyOn) && l.goalKeeper.ToString() == gkCurrentlyOn).FirstOrDefault();
            if (lastRecord == null && !string.IsNullOrEmpty(gkCurrentlyOn))
            {
                resultList.Add(new clsGkRecord { isHome = true, goalKeeper = Convert.ToInt32(gkCurrentlyOn), secondsPlayed = (int)lastGoal - previousTime, goalsAgainst = 0 });
            }
            else if (lastRecord != null)
            {
                lastRecord.secondsPlayed += (int)lastGoal - previousTime;
            }

            // The away pass repeats the home logic with fresh state.
            gkCurrentlyOn = "";
            previousTime = 0;
            foreach (var rec in gkChanges.Where(g => !string.IsNullOrEmpty(g.jerseyNrAway.Trim())).OrderBy(g => g.gametime.Seconds))
            {
                if (!string.IsNullOrEmpty(gkCurrentlyOn))
                {
                    var item = resultList.Where(l => !l.isHome && l.goalKeeper.ToString() == gkCurrentlyOn).FirstOrDefault();
                    if (item == null)
                    {
                        resultList.Add(new clsGkRecord { isHome = false, goalKeeper = Convert.ToInt32(gkCurrentlyOn), secondsPlayed = rec.gametime.Seconds - previousTime, goalsAgainst = 0 });
                    }
                    else
                    {
                        item.secondsPlayed += rec.gametime.Seconds - previousTime;
                    }

                    gkCurrentlyOn = rec.jerseyNrAway.Trim() == "-" ? "" : rec.jerseyNrAway;
                }
                else
                    gkCurrentlyOn = rec.jerseyNrAway.Trim() == "-" ? "" : rec.jerseyNrAway;
                // Here previousTime moves on every change, "-" included; the credited times come
                // out the same because a stretch without keeper is never added to anyone.
                previousTime = rec.gametime.Seconds;
            }

            lastRecord = resultList.Where(l => !l.isHome && !string.IsNullOrEmpty(gkCurrentlyOn) && l.goalKeeper.ToString() == gkCurrentlyOn).FirstOrDefault();
            if (lastRecord == null && !string.IsNullOrEmpty(gkCurrentlyOn))
            {
                resultList.Add(new clsGkRecord { isHome = false, goalKeeper = Convert.ToInt32(gkCurrentlyOn), secondsPlayed = (int)lastGoal - previousTime, goalsAgainst = 0 });
            }
            else if (lastRecord != null)
            {
                lastRecord.secondsPlayed += (int)lastGoal - previousTime;
            }

            // count goals against
            foreach (var goal in goals)
            {
                // Home goals count against the away keeper and away goals against the home keeper,
                // empty-net goals skipped. The keeper is the one named by the last change strictly
                // before the goal, so a change at the goal's own second does not take that goal.
                if (goal.scoredByHomeTeam && !goal.isEmptyNet)
                {
                    var theKeeper = GoalkeeperJerseyNumberOnIceAtGametime(GameTime.FromSeconds(goal.gametime), false);
                    if (!string.IsNullOrEmpty(theKeeper))
                    {
                        var item = resultList.Where(l => !l.isHome && l.goalKeeper.ToString() == theKeeper).FirstOrDefault();
                        if (item != null && (!shootout || (shootout && goal.gametime < endOfOvt))) item.goalsAgainst++;
                    }
                }

                if (!goal.scoredByHomeTeam && !goal.isEmptyNet)
                {
                    var theKeeper = GoalkeeperJerseyNumberOnIceAtGametime(GameTime.FromSeconds(goal.gametime), true);
                    if (!string.IsNullOrEmpty(theKeeper))
                    {
                        var item = resultList.Where(l => l.isHome && l.goalKeeper.ToString() == theKeeper).FirstOrDefault();

                        // don't count "goals" shot in shoot-out
                        if (item != null && (!shootout || (shootout && goal.gametime < endOfOvt))) item.goalsAgainst++;
                    }
                }
            }

            // calc slots
            var data = RaiseFetchRosters();
            if (data == null)
                return;

            int slot = 0;
            var homeGkPrim = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 1 && p.JerseyNumberInt > 0);
            var homeGkSec = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 2 && p.JerseyNumberInt > 0);
            var awayGkPrim = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 1 && p.JerseyNumberInt > 0);
            var awayGkSec = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && p.LineupLine == 2 && p.JerseyNumberInt > 0);

            // Slots become record rows: the roster's primary keeper is slot 0, the secondary slot
            // 1, anyone else slot 2. Only the first record per slot is kept, so a second
            // non-roster keeper of a side is dropped.
            var recordsHome = new Dictionary<int, clsGkRecord>();
            var recordsAway = new Dictionary<int, clsGkRecord>();
            foreach (var gkr in resultList)
            {
                if (gkr.isHome)
                {
                    if (homeGkPrim != null && gkr.goalKeeper == homeGkPrim.JerseyNumberInt)
                    {
                        slot = 0;
                    }
                    else if (homeGkSec != null && gkr.goalKeeper == homeGkSec.JerseyNumberInt)
                    {
                        slot = 1;
                    }
                    else slot = 2;

                    if (!recordsHome.ContainsKey(slot)) recordsHome.Add(slot, gkr);
                }
                else // GkHome == false
                {
                    if (awayGkPrim != null && gkr.goalKeeper == awayGkPrim.JerseyNumberInt)
                    {
                        slot = 0;
                    }
                    else if (awayGkSec != null && gkr.goalKeeper == awayGkSec.JerseyNumberInt)
                    {
                        slot = 1;
                    }
                    else slot = 2;

                    if (!recordsAway.ContainsKey(slot)) recordsAway.Add(slot, gkr);
                }
            }
            // SetGkRecords blanks the grid before writing, so empty slots show nothing.
            SetGkRecords(recordsHome, recordsAway);
        }

        /// <summary>
        /// Loads a stored report into the grids: changes, recomputed records, shots per period,
        /// saves, timeouts and the quick-SOG buttons. The fixed rows must already exist, so
        /// SetupAndClear has to run first.
        /// </summary>
        public void SetGameReport(CompleteGameReport cgr)
        {
            SetGkChanges(cgr.gkChanges);

            // Records are recomputed from the changes just written rather than taken from the
            // report.
            CalculateAndSetGkRecords();

            dgvGameSummary[2, 0].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalPer1, cgr.AwayTeam.shotsOnGoalPer1);
            dgvGameSummary[2, 1].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalPer2, cgr.AwayTeam.shotsOnGoalPer2);
            dgvGameSummary[2, 2].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalPer3, cgr.AwayTeam.shotsOnGoalPer3);
            dgvGameSummary[2, 3].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalPer4, cgr.AwayTeam.shotsOnGoalPer4);
            dgvGameSummary[2, 4].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalPerOVT, cgr.AwayTeam.shotsOnGoalPerOVT);
            dgvGameSummary[2, 5].Value = string.Format("{0}:{1}", cgr.HomeTeam.shotsOnGoalGWS, cgr.AwayTeam.shotsOnGoalGWS);
            
            // A period whose shots read "0:0" shows zero saves as blank cells, while periods with
            // shots show 0 explicitly; a missing saves entry blanks the whole row.
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "1").FirstOrDefault(), 0, dgvGameSummary[2, 0].Value.ToString() == "0:0");
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "2").FirstOrDefault(), 1, dgvGameSummary[2, 1].Value.ToString() == "0:0");
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "3").FirstOrDefault(), 2, dgvGameSummary[2, 2].Value.ToString() == "0:0");
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "4").FirstOrDefault(), 3, dgvGameSummary[2, 3].Value.ToString() == "0:0");
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "OVT").FirstOrDefault(), 4, dgvGameSummary[2, 4].Value.ToString() == "0:0");
            WriteGkSaveEntryToGridLine(cgr.gkSaves.Where(x => x.period == "GWS").FirstOrDefault(), 5, dgvGameSummary[2, 5].Value.ToString() == "0:0");

            // TOTAL is recomputed from the period rows rather than taken from the report.
            CalcAndWriteGkSavesSum();

            // A time formatted as "0000" is shown as an empty box, so a timeout at second 0 cannot
            // be displayed; the second timeout comes from arrayOfTimeouts[1] when present, else 0
            // and therefore blank.
            txtTOA.Text = GameTime.SecToMMSS(cgr.HomeTeam.timeoutTakenAt);
            txtTOB.Text = GameTime.SecToMMSS(cgr.AwayTeam.timeoutTakenAt);
            if (txtTOA.Text == "0000") txtTOA.Text = "";
            if (txtTOB.Text == "0000") txtTOB.Text = "";
            txtTOA2.Text = GameTime.SecToMMSS(cgr.HomeTeam.arrayOfTimeouts.Length > 1 ? cgr.HomeTeam.arrayOfTimeouts[1] : 0);
            txtTOB2.Text = GameTime.SecToMMSS(cgr.AwayTeam.arrayOfTimeouts.Length > 1 ? cgr.AwayTeam.arrayOfTimeouts[1] : 0);
            if (txtTOA2.Text == "0000") txtTOA2.Text = "";
            if (txtTOB2.Text == "0000") txtTOB2.Text = "";

            // The quick-SOG buttons are rebuilt on every load: one per configured period plus OT,
            // all sharing one click handler that reads the button's Tag.
            flpQuickSogPeriodButtons.Controls.Clear();
            for (int i = 1; i <= Session.Current.Settings.PERIOD_NUM; i++)
            {
                var btn = CreateSogAssignmentButton(i.ToString());
                btn.Click += new System.EventHandler(HandleSogAssignmentButtonClick);
                flpQuickSogPeriodButtons.Controls.Add(btn);
            }

            var otBtn = CreateSogAssignmentButton("OT");
            otBtn.Click += new System.EventHandler(HandleSogAssignmentButtonClick);
            flpQuickSogPeriodButtons.Controls.Add(otBtn);
        }

        /// <summary>
        /// Sums rows 0-5 of each saves column, empty or non-numeric cells counting as 0, and writes
        /// the sums into TOTAL row 6 with zeros shown as "0".
        /// </summary>
        private void CalcAndWriteGkSavesSum()
        {
            var list = GetGkSaves();

            var total = new clsGkSave();
            total.period = "TOTAL";

            total.primaryGkHomeSaves = list.Where(s => s.period != "TOTAL").Sum(g => g.primaryGkHomeSaves);
            total.secondaryGkHomeSaves = list.Where(s => s.period != "TOTAL").Sum(g => g.secondaryGkHomeSaves);
            total.emergencyGkHomeSaves = list.Where(s => s.period != "TOTAL").Sum(g => g.emergencyGkHomeSaves);
            total.primaryGkAwaySaves = list.Where(s => s.period != "TOTAL").Sum(g => g.primaryGkAwaySaves);
            total.secondaryGkAwaySaves = list.Where(s => s.period != "TOTAL").Sum(g => g.secondaryGkAwaySaves);
            total.emergencyGkAwaySaves = list.Where(s => s.period != "TOTAL").Sum(g => g.emergencyGkAwaySaves);

            var totalObj = list.Where(x => x.period == "TOTAL").FirstOrDefault();
            if (totalObj == null) { list.Add(total); }
            else
            {
                totalObj = total;
            }

            WriteGkSaveEntryToGridLine(total, 6, false);
        }

        /// <summary>
        /// Copies the two counters as "home:away" into the shots cell of the button's period, then
        /// opens the shots/saves dialog for that row. Tags "1"-"4" and "OT" select rows 0-4; any
        /// other tag, e.g. "5" with five periods, falls back to row 0.
        /// </summary>
        private void HandleSogAssignmentButtonClick(object sender, EventArgs e)
        {
            string result = string.Format("{0}:{1}", numSogHome.Value, numSogAway.Value);
            var btn = (Button)sender;
            int gridRow = 0;
            switch (btn.Tag.ToString())
            {
                case "1": gridRow = 0; break;
                case "2": gridRow = 1; break;
                case "3": gridRow = 2; break;
                case "4": gridRow = 3; break;
                case "OT": gridRow = 4; break;
                default: gridRow = 0; break;
            }
            this.dgvGameSummary[2, gridRow].Value = result;
            HandleShotsOnGoalEntry_Internal(2, gridRow, result);
        }

        /// <summary>
        /// Tag holds the same text as the label; HandleSogAssignmentButtonClick reads it to find
        /// the grid row.
        /// </summary>
        public Button CreateSogAssignmentButton(string text)
        {
            var btn = new Button();
            btn.Text = text;
            btn.Tag = text;
            btn.Font = new System.Drawing.Font("Tahoma", 11, System.Drawing.FontStyle.Bold);
            btn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            btn.AutoSize = false;
            btn.Size = new System.Drawing.Size(40, 27);
            btn.Margin = new Padding(1, 10, 1, 1);
            return btn;
        }

        /// <summary>
        /// Writes changes in the given order without sorting, adding rows when the list is longer
        /// than the grid. Entries with both jerseys empty are dropped, except the first, which
        /// keeps the opening row; rows past the list's end keep what they held.
        /// </summary>
        public void SetGkChanges(IEnumerable<clsGKchange> changes)
        {
            var list = new List<clsGKchange>();
            
            int i = -1;
            foreach (var c in changes)
            {
                i++;

                if (i != 0 && string.IsNullOrEmpty(c.jerseyNrHome) && string.IsNullOrEmpty(c.jerseyNrAway))
                    continue; // skip "all empty" items, except the initial one

                list.Add(c);
            }
            foreach (var l in list.Select((ch, index) => new { GkChange = ch, Index = index}))
            {
                var row = l.Index;
                var change = l.GkChange;
                if (row >= dgvGKchanges.RowCount) // add row if not existing
                    dgvGKchanges.Rows.Add();
                
                // The time cell gets mmss text, the format GetGKChanges parses back.
                dgvGKchanges[0, row].Value = GameTime.SecToMMSS((int)change.gametime);
                dgvGKchanges[1, row].Value = change.jerseyNrHome;
                dgvGKchanges[2, row].Value = change.jerseyNrAway;

            }
        }

		/// <summary>
		/// Keys are slots 0-2 and serve as row indexes; all eighteen cells are blanked first so
		/// unused slots show nothing.
		/// </summary>
		public void SetGkRecords(Dictionary<int, clsGkRecord> listeHome, Dictionary<int, clsGkRecord> listeAway)
        {
            for (int i = 0; i <= 5; i++)
                for (int j = 0; j <= 2; j++)
                    dgvGKrecords[i, j].Value = "";

            foreach (var entry in listeHome)
            {
                dgvGKrecords[0, entry.Key].Value = entry.Value.goalKeeper.ToString();
                // Seconds played are shown as mmss text through GameTime.
                dgvGKrecords[1, entry.Key].Value = GameTime.FromSeconds(entry.Value.secondsPlayed).ToMMSS();
                dgvGKrecords[2, entry.Key].Value = entry.Value.goalsAgainst.ToString();
            }
            
            foreach (var entry in listeAway)
            {
                dgvGKrecords[3, entry.Key].Value = entry.Value.goalKeeper.ToString();
                dgvGKrecords[4, entry.Key].Value = GameTime.FromSeconds(entry.Value.secondsPlayed).ToMMSS();
                dgvGKrecords[5, entry.Key].Value = entry.Value.goalsAgainst.ToString();
            }
        }

        /// <summary>
        /// A null entry blanks the whole row; with replaceZeros each zero count is shown blank
        /// instead of "0".
        /// </summary>
        private void WriteGkSaveEntryToGridLine(clsGkSave saveEntry, int gridLine, bool replaceZeros)
        {
            dgvSaves[0, gridLine].Value = (saveEntry == null || (saveEntry.primaryGkHomeSaves == 0 && replaceZeros) ? "" : saveEntry.primaryGkHomeSaves.ToString());
            dgvSaves[1, gridLine].Value = (saveEntry == null || (saveEntry.secondaryGkHomeSaves == 0 && replaceZeros) ? "" : saveEntry.secondaryGkHomeSaves.ToString());
            dgvSaves[2, gridLine].Value = (saveEntry == null || (saveEntry.emergencyGkHomeSaves == 0 && replaceZeros) ? "" : saveEntry.emergencyGkHomeSaves.ToString());

            dgvSaves[3, gridLine].Value = (saveEntry == null || (saveEntry.primaryGkAwaySaves == 0 && replaceZeros) ? "" : saveEntry.primaryGkAwaySaves.ToString());
            dgvSaves[4, gridLine].Value = (saveEntry == null || (saveEntry.secondaryGkAwaySaves == 0 && replaceZeros) ? "" : saveEntry.secondaryGkAwaySaves.ToString());
            dgvSaves[5, gridLine].Value = (saveEntry == null || (saveEntry.emergencyGkAwaySaves == 0 && replaceZeros) ? "" : saveEntry.emergencyGkAwaySaves.ToString());
        }

        #region HELPER METHODS

        /// <summary>
        /// removes all non-digits from a string
        /// </summary>
        private static string RemoveNonDigits(string s)
        {
            // E.g. "12:34" becomes "1234", and text without digits becomes "".
            return new string(s.Where(c => char.IsDigit(c)).ToArray());
        }

        /// <summary>
        /// Returns a safe integer value from DataGridView.
        /// Empty cells or non numeric values are interpreted as "0".
        /// </summary>
        /// <param name="dgv"></param>
        /// <param name="col"></param>
        /// <param name="row"></param>
        /// <returns></returns>
        private static int GetSafeInt(DataGridView dgv, int col, int row, int defaultValue = 0)
        {
            // Indexes beyond the grid also return defaultValue instead of throwing.
            if (col >= dgv.ColumnCount || row >= dgv.RowCount)
                return defaultValue; 
            var text = dgv[col, row].Value?.ToString()?.Trim();
            try 
            { 
                return string.IsNullOrEmpty(text) ? defaultValue : int.Parse(text); 
            }
            catch (Exception) 
            { 
                return defaultValue; 
            }
        }

        #endregion

        #region Quick SOG Button & Handling
        /// <summary>
        /// Opens the shots/saves dialog when a shots-on-goal cell is clicked. A header click has
        /// row or column -1, which makes the indexer throw; the catch turns that into a no-op.
        /// </summary>
        private void HandleShotsOnGoalEntry(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                dgvGameSummary.CurrentCell = dgvGameSummary[e.ColumnIndex, e.RowIndex];
                // Any other column ends here, after the current cell has already been moved.
                if (dgvGameSummary.CurrentCell != null && dgvGameSummary.CurrentCell.ColumnIndex != 2)
                    return;

                // ensure the currentCell's value is not null!
                if (dgvGameSummary.CurrentCell.Value == null)
                    dgvGameSummary.CurrentCell.Value = "0:0";

                HandleShotsOnGoalEntry_Internal(e.ColumnIndex, e.RowIndex, dgvGameSummary.CurrentCell.Value.ToString());
            }
            catch 
            {
                // ignore the exception here
            }

        }

        /// <summary>
        /// Edits one period row's shots through ShotsOnGoalToSavesForm and, on valid input, writes
        /// the shot pair and the six save counts for that row. Only column 2 and rows 0-5 qualify,
        /// so TOTAL cannot be edited this way.
        /// </summary>
        public void HandleShotsOnGoalEntry_Internal(int columnIndex, int rowIndex, string currentCellValue)
        {
            if (columnIndex == 2 && rowIndex < 6)
            {
                var frm = new ShotsOnGoalToSavesForm();
                frm.SetupMultiLanguage();
                if (string.IsNullOrEmpty(currentCellValue))
                    currentCellValue = "0:0";


                // The dialog is placed from this control's screen position: a quarter of the
                // summary grid's width to the right and 25 pixels up.
                frm.Left = this.PointToScreen(this.Location).X + (dgvGameSummary.Width / 4);
                frm.Top = this.PointToScreen(this.Location).Y - 25;

                // The column 0 label gives the period, e.g. "OVT" becomes 11, which drives the
                // keeper lookup and the empty-net counts handed to the dialog.
                var text = dgvGameSummary[0, rowIndex].Value.ToString(); // this is the period key (1, 2, 3, 4, OT, SO etc)
                var period = GetPeriodFromGameSummary(text);
                // The dialog gets the six keeper slots of the period in saves-column order, with
                // their current saves and goals against.
                var gkStatus = CalculateAllGoalkeepersInThisPeriod(period);
                var periodTitle = "SHOTS ON GOAL PER TEAM" + Environment.NewLine + "PERIOD " + text;
                var shotsAgainstTitle = "SHOTS AGAINST";

                frm.InitializeForm(periodTitle, shotsAgainstTitle, currentCellValue, 
                    new TeamColor(ColorHomeFG, ColorHomeBG), new TeamColor(ColorAwayFG, ColorAwayBG), 
                    gkStatus, GetAllEmptyNetGoalsInPeriod(true, period), GetAllEmptyNetGoalsInPeriod(false, period), period);
                frm.ShowDialog();

                if (frm.ValuesAreOk())
                {
                    dgvGameSummary[columnIndex, rowIndex].Value = frm.SogString();
                    if (dgvGameSummary.IsCurrentCellInEditMode) dgvGameSummary.RefreshEdit(); // Mono keeps the editor's old text otherwise and writes it back on leaving
                    // GetSaves is read in saves-column order, home primary to away emergency; in
                    // the GWS row every save is stored as "0" whatever the dialog returned.
                    var entryInSavesList = frm.GetSaves();

                    for (int i = 0; i < 6; i++)
                    {
                        dgvSaves[i, rowIndex].Value = entryInSavesList[i].ToString();
                        if (rowIndex != 5)
                        {
                            // write saves info from shot on goals window into datagridview
                            dgvSaves[i, rowIndex].Value = entryInSavesList[i].ToString();
                        }
                        else
                        {
                            // store GWS entry always as "0"
                            dgvSaves[i, rowIndex].Value = "0";
                        }
                    }
                }

                // The TOTAL row is re-summed even when the dialog was not confirmed.
                CalcAndWriteGkSavesSum();
            }
        }

        /// <summary>
        /// Builds six GoalkeeperInfo entries in saves-column order: home primary, secondary,
        /// emergency, then the same for away. A slot is filled only if a roster player of that role
        /// is in the period's keeper set; otherwise it has no goalkeeper, no saves and zero counts.
        /// </summary>
        private List<GoalkeeperInfo> CalculateAllGoalkeepersInThisPeriod(int currentPeriod)
        {
            var gkStatus = new List<GoalkeeperInfo>(6);
            var homeGkListe = CalculateGoalkeepersPerPeriod(true, currentPeriod);
            var awayGkListe = CalculateGoalkeepersPerPeriod(false, currentPeriod);
            var data = RaiseFetchRosters();
            var homeGkPeriodObject = GetGoalkeepersOnIcePerPeriodData(true, currentPeriod);
            var awayGkPeriodObject = GetGoalkeepersOnIcePerPeriodData(false, currentPeriod);
            GoalkeeperInfo values;

            // home primary
            var homeGkPrim = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && homeGkListe.Contains(p.playerJerseyNr) && p.LineupLine == 1);
            if (homeGkPrim == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.PRIMARY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                // Goals against are counted only below period 99, so in the shootout they stay 0;
                // saves come from the grid cell for this role and period, and the flag marks
                // whether he is the side's latest keeper up to this period.
                values = new GoalkeeperInfo() { Goalkeeper = homeGkPrim, Hierarchy = GoalKeeperHierarchy.PRIMARY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(homeGkPrim.playerJerseyNr, true, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.PRIMARY, true, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = homeGkPeriodObject.JerseyNumberOfLastGoalkeeper == homeGkPrim.playerJerseyNr };
            }
            gkStatus.Add(values);

            // home secondary
            var homeGkSec = data.HomePlayers.FirstOrDefault(p => p.positionAsString == "G" && homeGkListe.Contains(p.playerJerseyNr) && p.LineupLine == 2);
            if (homeGkSec == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.SECONDARY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                values = new GoalkeeperInfo() { Goalkeeper = homeGkSec, Hierarchy = GoalKeeperHierarchy.SECONDARY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(homeGkSec.playerJerseyNr, true, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.SECONDARY, true, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = homeGkPeriodObject.JerseyNumberOfLastGoalkeeper == homeGkSec.playerJerseyNr };
            }
            gkStatus.Add(values);

            // home emergency
            var homeSkEmerg = data.HomePlayers.FirstOrDefault(p => p.positionAsString != "G" && homeGkListe.Contains(p.playerJerseyNr) && homeGkListe.Contains(p.playerJerseyNr));
            // The emergency keeper is the first roster player not listed as "G" whose jersey is in
            // the period's keeper set.
            if (homeSkEmerg == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.EMERGENCY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                values = new GoalkeeperInfo() { Goalkeeper = homeSkEmerg, Hierarchy = GoalKeeperHierarchy.EMERGENCY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(homeSkEmerg.playerJerseyNr, true, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.EMERGENCY, true, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = homeGkPeriodObject.JerseyNumberOfLastGoalkeeper == homeSkEmerg.playerJerseyNr };
            }
            gkStatus.Add(values);

            // away primary
            var awayGkPrim = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && awayGkListe.Contains(p.playerJerseyNr) && p.LineupLine == 1);
            if (awayGkPrim == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.PRIMARY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                values = new GoalkeeperInfo() { Goalkeeper = awayGkPrim, Hierarchy = GoalKeeperHierarchy.PRIMARY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(awayGkPrim.playerJerseyNr, false, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.PRIMARY, false, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = awayGkPeriodObject.JerseyNumberOfLastGoalkeeper == awayGkPrim.playerJerseyNr };
            }
            gkStatus.Add(values);

            // away secondary
            var awayGkSec = data.AwayPlayers.FirstOrDefault(p => p.positionAsString == "G" && awayGkListe.Contains(p.playerJerseyNr) && p.LineupLine == 2);
            if (awayGkSec == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.SECONDARY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                values = new GoalkeeperInfo() { Goalkeeper = awayGkSec, Hierarchy = GoalKeeperHierarchy.SECONDARY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(awayGkSec.playerJerseyNr, false, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.SECONDARY, false, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = awayGkPeriodObject.JerseyNumberOfLastGoalkeeper == awayGkSec.playerJerseyNr };
            }
            gkStatus.Add(values);

            // away emergency
            var awaySkEmerg = data.AwayPlayers.FirstOrDefault(p => p.positionAsString != "G" && awayGkListe.Contains(p.playerJerseyNr) && awayGkListe.Contains(p.playerJerseyNr));
            if (awaySkEmerg == null)
            {
                values = new GoalkeeperInfo() { Goalkeeper = null, Hierarchy = GoalKeeperHierarchy.EMERGENCY, GoalsAgainst = 0, SavesValue = null, ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = false };
            }
            else
            {
                values = new GoalkeeperInfo() { Goalkeeper = awaySkEmerg, Hierarchy = GoalKeeperHierarchy.EMERGENCY, GoalsAgainst = (currentPeriod < 99 ? CalculateAllGoalsAgainstGoalkeeperInPeriod(awaySkEmerg.playerJerseyNr, false, currentPeriod) : 0), SavesValue = GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy.EMERGENCY, false, currentPeriod), ShotsAgainst = 0, IsLastPlayingGoalkeeperInPeriod = awayGkPeriodObject.JerseyNumberOfLastGoalkeeper == awaySkEmerg.playerJerseyNr };
            }
            gkStatus.Add(values);

            return gkStatus;
        }

        /// <summary>
        /// Column index is 0-2 for primary, secondary and emergency, plus 3 for away; rows follow
        /// the period with 11-98 in row 4 and 99 in row 5, any other value in row 0. Returns the
        /// cell text, or null for an empty cell.
        /// </summary>
        private string GetAllSavesOfGoalkeeperInPeriodFromGrid(GoalKeeperHierarchy hierarchy, bool isHomeTeam, int period)
        {
            var indexer = 0;
            if (hierarchy == GoalKeeperHierarchy.SECONDARY) indexer = 1;
            else if (hierarchy == GoalKeeperHierarchy.EMERGENCY) indexer = 2;

            if (!isHomeTeam) indexer += 3;

            int row = 0;
            if (period == 1)
            {
                row = 0;
            }
            else if (period == 2)
            {
                row = 1;
            }
            else if (period == 3)
            {
                row = 2;
            }
            else if (period == 4)
            {
                row = 3;
            }
            else if (period >= 11 && period <= 98)
            {
                row = 4;
            }
            else if (period == 99)
            {
                row = 5;
            }

            return dgvSaves[indexer, row].Value != null ? dgvSaves[indexer, row].Value.ToString() : null;
        }

        /// <summary>
        /// Counts the opponent's non-empty-net goals in the given period at which this jersey was
        /// the side's keeper, judged by the last change strictly before the goal. The goal time is
        /// read from its mmss text.
        /// </summary>
        private int CalculateAllGoalsAgainstGoalkeeperInPeriod(string jerseyNr, bool isHomeTeam, int period)
        {
            int tempResult = 0;
            var settings = Session.Current.Settings;
            var goalsAgainstTeam = RaiseFetchGoalsAndPenalties().Goals.Where(g => g.scoredByHomeTeam == !isHomeTeam && !g.isEmptyNet).ToList();
            foreach (var goal in goalsAgainstTeam)
            {
                GameTime gametime = GameTime.FromMMSS(goal.GameTimeMMSS);
                var gkNr = GoalkeeperJerseyNumberOnIceAtGametime(gametime, isHomeTeam);
                if (jerseyNr == gkNr && period == settings.GetPeriodFromGametime(gametime)) tempResult++;
            }
            return tempResult;
        }

        /// <summary>
        /// Counts the opponent's empty-net goals in the given period; the dialog receives these
        /// apart from goals against.
        /// </summary>
        private int GetAllEmptyNetGoalsInPeriod(bool isHomeTeam, int period)
        {
            var settings = Session.Current.Settings;
            return RaiseFetchGoalsAndPenalties().Goals.Where(g => g.scoredByHomeTeam == !isHomeTeam && g.isEmptyNet && settings.GetPeriodFromGametime((GameTime)g.gametime) == period).Count();
        }

        /// <summary>
        /// Commits a pending edit as soon as the cell turns dirty, so a value chosen in an editing
        /// control reaches the cell without leaving it.
        /// </summary>
        private void HandleCellDirtyStateChange(object sender, EventArgs e)
        {
            var grid = (DataGridView)sender;
            grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
        }

        private void MakeGridsUnsortable()
        {
            // ensure, that the user cannot sort the DataGridView
            var grids = new DataGridView[] { dgvGameSummary, dgvSaves, dgvGKrecords, dgvGKchanges };
            foreach (var grid in grids)
            {
                foreach (var column in grid.Columns.OfType<DataGridViewColumn>())
                    column.SortMode = DataGridViewColumnSortMode.NotSortable;
            }
        }

        /// <summary>
        /// Seven fixed rows matching the summary grid: periods 1-4, OVT, GWS and TOTAL. Rows for
        /// periods 2-4 are hidden when fewer periods are configured, e.g. PERIOD_NUM 3 hides only
        /// the period 4 row; OVT, GWS and TOTAL stay visible.
        /// </summary>
        private void SetupGkSavesTable()
        {
            dgvSaves.Rows.Clear();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows.Add();
            dgvSaves.Rows[1].Visible = Session.Current.Settings.PERIOD_NUM > 1;
            dgvSaves.Rows[2].Visible = Session.Current.Settings.PERIOD_NUM > 2;
            dgvSaves.Rows[3].Visible = Session.Current.Settings.PERIOD_NUM > 3;
        }

        /// <summary>
        /// Three rows, one per slot: primary, secondary and emergency keeper.
        /// </summary>
        private void SetupGkRecordsTable()
        {
            dgvGKrecords.Rows.Clear();
            dgvGKrecords.Rows.Add();
            dgvGKrecords.Rows.Add();
            dgvGKrecords.Rows.Add();
        }

        /// <summary>
        /// Five rows, the first preset to "0000" so the opening keepers can be entered at game
        /// start; SetGkChanges adds rows when more are needed.
        /// </summary>
        private void SetupGkChangesTable()
        {
            dgvGKchanges.Rows.Clear();
            dgvGKchanges.Rows.Add(new object[] { "0000" });
            dgvGKchanges.Rows.Add();
            dgvGKchanges.Rows.Add();
            dgvGKchanges.Rows.Add();
            dgvGKchanges.Rows.Add();
            if (dgvGKchanges.IsCurrentCellInEditMode) dgvGKchanges.RefreshEdit(); // Mono keeps the editor's old text otherwise and writes it back on leaving
        }

        /// <summary>
        /// The column 0 labels are the keys GetPeriodFromGameSummary reads back. Rows for periods
        /// 2-4 are hidden by the same rule as in the saves grid.
        /// </summary>
        private void SetupGameSummaryTable()
        {
            dgvGameSummary.Rows.Clear();
            dgvGameSummary.Rows.Add(new object[] { "1" });
            dgvGameSummary.Rows.Add(new object[] { "2" });
            dgvGameSummary.Rows.Add(new object[] { "3" });
            dgvGameSummary.Rows.Add(new object[] { "4" });
            dgvGameSummary.Rows.Add(new object[] { "OVT" });
            dgvGameSummary.Rows.Add(new object[] { "GWS" });
            dgvGameSummary.Rows.Add(new object[] { "TOTAL" });
            for (int i = 1; i <= 3; i++) dgvGameSummary.Rows[i].Visible = Session.Current.Settings.PERIOD_NUM > i;
            if (dgvGameSummary.IsCurrentCellInEditMode) dgvGameSummary.RefreshEdit(); // Mono keeps the editor's old text otherwise and writes it back on leaving
        }
        #endregion
        #region Goalkeeper Change Wizzard
        //
        // GOALKEEPER CHANGE WIZZARD
        //
        private void btnGkChangeWizard_Click(object sender, EventArgs e)
        {
            // A FetchRosters handler must be attached here; the returned args are used directly.
            var data = RaiseFetchRosters();
            HandleGoalkeeperChangeRequest(data.HomePlayers, data.AwayPlayers, Session.Current.Settings);
        }

        /// <summary>
        /// Runs the goalkeeper change wizard and applies its result: appends the change, books the
        /// outgoing keepers' saves for that period, repaints the saves row and recomputes the
        /// records. A cancelled wizard changes nothing.
        /// </summary>
        private void HandleGoalkeeperChangeRequest(List<clsSinglePlayer> playersHome, List<clsSinglePlayer> playersAway, EgrepSettings settings)
        {
            var gkcForm = new GoalkeeperChangeWizardForm();

            // initialize callback
            gkcForm.FetchGoalkeeperDataPackage += GkcForm_FetchGoalkeeperDataPackage;

            // init form values
            gkcForm.SetValues("Torhüter-Wechsel / Goalkeeper Change", GameTime.SecToMMSS(settings.SETT_LAST_LIVETIME_SEK));

            // set form location
            gkcForm.Left = dgvGKchanges.PointToScreen(dgvGKchanges.Location).X - gkcForm.Width - 10;
            gkcForm.Top = dgvGKchanges.PointToScreen(dgvGKchanges.Location).Y - 150;

            var gkcDialogResult = gkcForm.ShowDialog();
            if (gkcDialogResult == DialogResult.Cancel)
                return; // user canceled the goalkeeper change form

            // The change time comes from the wizard's mmss text and is also sent to the host as
            // the new live time.
            var newChange = new clsGKchange();
            newChange.gametime = GameTime.FromMMSS(gkcForm.GametimeMMSS);
            newChange.jerseyNrHome = gkcForm.GoalkeeperHome;
            newChange.jerseyNrAway = gkcForm.GoalkeeperAway;

            RaiseChangeLivetime(GameTime.FromMMSS(gkcForm.GametimeMMSS));

            // The new change is appended to the current list and the grid rewritten without
            // sorting, so it appears after the existing filled rows.
            var changes = GetGKChanges();
            changes.Add(newChange);
            SetGkChanges(changes);

            int savesColumn = 0;
            // Period and row follow the change time, so the outgoing keepers' saves land in the
            // period where the change happened.
            int period = settings.GetPeriodFromGametime(GameTime.FromMMSS(gkcForm.GametimeMMSS));
            int row = GetRowForPeriod(period);

            // The outgoing keeper's saves for the change's period go into the saves column for his
            // role. savesColumn holds a column index: 0-2 for home and 3-5 for away.
            if (gkcForm.LastGoalkeeperHome != null && gkcForm.LastGoalkeeperHome.Goalkeeper != null)
            {
                if (gkcForm.LastGoalkeeperHome.Hierarchy == GoalKeeperHierarchy.PRIMARY) { savesColumn = 0; }
                if (gkcForm.LastGoalkeeperHome.Hierarchy == GoalKeeperHierarchy.SECONDARY) { savesColumn = 1; }
                if (gkcForm.LastGoalkeeperHome.Hierarchy == GoalKeeperHierarchy.EMERGENCY) { savesColumn = 2; }

                dgvSaves[savesColumn, row].Value = gkcForm.LastGoalkeeperHome.SavesValue;
            }

            if (gkcForm.LastGoalkeeperAway != null && gkcForm.LastGoalkeeperAway.Goalkeeper != null)
            {
                if (gkcForm.LastGoalkeeperAway.Hierarchy == GoalKeeperHierarchy.PRIMARY) { savesColumn = 3; }
                if (gkcForm.LastGoalkeeperAway.Hierarchy == GoalKeeperHierarchy.SECONDARY) { savesColumn = 4; }
                if (gkcForm.LastGoalkeeperAway.Hierarchy == GoalKeeperHierarchy.EMERGENCY) { savesColumn = 5; }

                dgvSaves[savesColumn, row].Value = gkcForm.LastGoalkeeperAway.SavesValue;
            }

            // The saves row is repainted with the period's keepers as they stand after the change.
            var gkStatus = CalculateAllGoalkeepersInThisPeriod(period);
            dgvSaves.RepaintGkSavesForPeriodRow(gkStatus, row);

            CalculateAndSetGkRecords();
        }

        // fetch data from MainForm
        private void GkcForm_FetchGoalkeeperDataPackage(object sender, FetchGoalkeeperDataPackageEventArgs e)
        {
            // Answers the wizard's request for its data package; both a roster handler and a goals
            // handler must be attached.
            var data = RaiseFetchRosters();

            var homeGk1 = data.HomePlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 1 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var homeGk2 = data.HomePlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 2 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var awayGk1 = data.AwayPlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 1 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var awayGk2 = data.AwayPlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 2 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();

            // The keeper on ice is the latest change strictly before the requested time with a
            // non-blank jersey for that side; "-" counts as such an entry and is also the default
            // when none exists.
            var currentGkOnIce = GetGKChanges().OrderByDescending(c => c.gametime.Seconds).Where(c => c.gametime.Seconds < e.Gametime.Seconds);
            var homeGkCurrentlyOn = "-"; var awayGkCurrentlyOn = "-";
            var homeGkCurrentlyOnAssigned = false; var awayGkCurrentlyOnAssigned = false;
            foreach (var item in currentGkOnIce)
            {
                if (!homeGkCurrentlyOnAssigned)
                {
                    if (!string.IsNullOrEmpty(item.jerseyNrHome.Trim())) { homeGkCurrentlyOn = item.jerseyNrHome.Trim(); homeGkCurrentlyOnAssigned = true; };
                }
                if (!awayGkCurrentlyOnAssigned)
                {
                    if (!string.IsNullOrEmpty(item.jerseyNrAway.Trim())) { awayGkCurrentlyOn = item.jerseyNrAway.Trim(); awayGkCurrentlyOnAssigned = true; };
                }
            }

            var settings = Session.Current.Settings;
            var period = settings.GetPeriodFromGametime(e.Gametime);
            var gkStatus = CalculateAllGoalkeepersInThisPeriod(period);
            // The host's live time is set back to the last stored live time, which is also what
            // the package's time field carries, not e.Gametime.
            RaiseChangeLivetime(GameTime.FromSeconds(settings.SETT_LAST_LIVETIME_SEK));
            // GoalsAgainstInThisPeriod holds six values in CalculateAllGoalkeepersInThisPeriod
            // order: home primary, secondary, emergency, then away.
            e.DataPackage = new GoalkeeperChangeDataPackage()
            {
                GametimeMMSS = GameTime.SecToMMSS(settings.SETT_LAST_LIVETIME_SEK),
                GkHome1 = homeGk1,
                GkHome2 = homeGk2,
                GkAway1 = awayGk1,
                GkAway2 = awayGk2,
                Title = "Torhüter-Wechsel / Goalkeeper Change",
                ShotsOnGoalHome = (int)this.numSogHome.Value,
                ShotsOnGoalAway = (int)this.numSogAway.Value,
                HomeColor = new TeamColor(this.ColorHomeFG, this.ColorHomeBG),
                AwayColor = new TeamColor(this.ColorAwayFG, this.ColorAwayBG),
                GoalkeeperOnIceHome = homeGkCurrentlyOn,
                GoalkeeperOnIceAway = awayGkCurrentlyOn,
                PlayersHome = data.HomePlayers,
                PlayersAway = data.AwayPlayers,
                GoalkeeperSaves = this.GetGkSaves(),
                Goals = RaiseFetchGoalsAndPenalties().Goals,
                GoalsAgainstInThisPeriod = gkStatus.Select(l => l.GoalsAgainst).ToList()
            };
        }

        /// <summary>
        /// Builds the same package as the wizard callback for any game time, without touching the
        /// host's live time; GametimeMMSS still holds the last live time, not requestedGametime.
        /// </summary>
        public GoalkeeperChangeDataPackage GetGoalkeeperDataPackageForGametime(GameTime requestedGametime)
        {
            var data = RaiseFetchRosters();

            var homeGkPrim = data.HomePlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 1 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var homeGkSec = data.HomePlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 2 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var awayGkPrim = data.AwayPlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 1 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();
            var awayGkSec = data.AwayPlayers.Where(x => x.JerseyNumberInt > 0 && x.LineupLine == 2 && x.positionAsString == "G").Select(x => x.playerJerseyNr).FirstOrDefault();

            var currentGkOnIce = GetGKChanges().OrderByDescending(c => c.gametime.Seconds).Where(c => c.gametime.Seconds < requestedGametime.Seconds);
            var homeGkCurrentlyOn = "-"; var awayGkCurrentlyOn = "-";
            var homeGkCurrentlyOnAssigned = false; var awayGkCurrentlyOnAssigned = false;
            foreach (var item in currentGkOnIce)
            {
                if (!homeGkCurrentlyOnAssigned)
                {
                    if (!string.IsNullOrEmpty(item.jerseyNrHome.Trim())) { homeGkCurrentlyOn = item.jerseyNrHome.Trim(); homeGkCurrentlyOnAssigned = true; };
                }
                if (!awayGkCurrentlyOnAssigned)
                {
                    if (!string.IsNullOrEmpty(item.jerseyNrAway.Trim())) { awayGkCurrentlyOn = item.jerseyNrAway.Trim(); awayGkCurrentlyOnAssigned = true; };
                }
            }

            var settings = Session.Current.Settings;
            var period = settings.GetPeriodFromGametime(requestedGametime);
            var gkStatus = CalculateAllGoalkeepersInThisPeriod(period);
            var dataPackage = new GoalkeeperChangeDataPackage()
            {
                GametimeMMSS = GameTime.SecToMMSS(settings.SETT_LAST_LIVETIME_SEK),
                GkHome1 = homeGkPrim,
                GkHome2 = homeGkSec,
                GkAway1 = awayGkPrim,
                GkAway2 = awayGkSec,
                Title = "Torhüter-Wechsel / Goalkeeper Change",
                ShotsOnGoalHome = (int)this.numSogHome.Value,
                ShotsOnGoalAway = (int)this.numSogAway.Value,
                HomeColor = new TeamColor(this.ColorHomeFG, this.ColorHomeBG),
                AwayColor = new TeamColor(this.ColorAwayFG, this.ColorAwayBG),
                GoalkeeperOnIceHome = homeGkCurrentlyOn,
                GoalkeeperOnIceAway = awayGkCurrentlyOn,
                PlayersHome = data.HomePlayers,
                PlayersAway = data.AwayPlayers,
                GoalkeeperSaves = this.GetGkSaves(),
                Goals = RaiseFetchGoalsAndPenalties().Goals,
                GoalsAgainstInThisPeriod = gkStatus.Select(l => l.GoalsAgainst).ToList()
            };

            return dataPackage;
        }

        /// <summary>
        /// Strict less-than: a change stamped at the same second as searchTime is not yet in
        /// effect, unlike GetTheGoalkeeperOnIceAtGameTime. The result can be "-", or null when no
        /// change precedes the time.
        /// </summary>
        private string GoalkeeperJerseyNumberOnIceAtGametime(GameTime searchTime, bool isHomeTeam)
        {
            return GetGKChanges().Where(x => x.gametime.Seconds < searchTime.Seconds && !string.IsNullOrEmpty(isHomeTeam ? x.jerseyNrHome : x.jerseyNrAway)).OrderByDescending(x => x.gametime.Seconds).Select(x => isHomeTeam ? x.jerseyNrHome : x.jerseyNrAway).FirstOrDefault();
        }

        private void txtTOA_Enter(object sender, EventArgs e)
        {

        }

        private void txtTOB_Enter(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// occurs when textbox for timeout gets clicked. Pops up time input form.
        /// </summary>
        private void txtTOA_Click(object sender, EventArgs e)
        {
            // With the time wizard on, an empty box is prefilled with the last live time and
            // TimeWizard.AbsoluteGametime is set from the box before TimeInputForm opens; the box
            // takes the wizard's time only if the form returns GAMETIME.
            if (Session.Current.Settings.SETT_TIME_WIZARD)
            {
                if (string.IsNullOrEmpty(this.txtTOA.Text))
                    this.txtTOA.Text = GameTime.FromSeconds(Session.Current.Settings.SETT_LAST_LIVETIME_SEK).MMSS;

                TimeWizard.AbsoluteGametime = GameTime.FromMMSS(this.txtTOA.Text);

                var tf = new TimeInputForm();
                tf.SetupMultiLanguage();
                tf.SetFormValues();
                tf.ShowDialog();
                if (tf.ReturnValue == TimeInputFormReturnValue.GAMETIME) this.txtTOA.Text = TimeWizard.AbsoluteGametime.MMSS;
            }

            // The box's text goes to the host as live time whether or not the wizard ran.
            this.RaiseChangeLivetime((GameTime)txtTOA.Text);
        }

        private void txtTOB_Click(object sender, EventArgs e)
        {
            // Same flow as txtTOA_Click, for the first away timeout.
            if (Session.Current.Settings.SETT_TIME_WIZARD)
            {
                if (string.IsNullOrEmpty(this.txtTOB.Text))
                    this.txtTOB.Text = GameTime.FromSeconds(Session.Current.Settings.SETT_LAST_LIVETIME_SEK).MMSS;

                TimeWizard.AbsoluteGametime = GameTime.FromMMSS(this.txtTOB.Text);

                var tf = new TimeInputForm();
                tf.SetupMultiLanguage();
                tf.SetFormValues();
                tf.ShowDialog();
                if (tf.ReturnValue == TimeInputFormReturnValue.GAMETIME) this.txtTOB.Text = TimeWizard.AbsoluteGametime.MMSS;
            }
            this.RaiseChangeLivetime((GameTime)txtTOB.Text);
        }
        #endregion

        private void dgvGKrecords_MouseUp(object sender, MouseEventArgs e)
        {
            // A right click recomputes the whole records grid from the changes and goals,
            // replacing manual edits.
            if (e.Button == MouseButtons.Right)
            {
                CalculateAndSetGkRecords();
            }
        }

        private void dgvSaves_MouseUp(object sender, MouseEventArgs e)
        {
            // A right click re-sums the TOTAL row of the saves grid.
            if (e.Button == MouseButtons.Right)
            {
                CalcAndWriteGkSavesSum();
            }
        }

        private void txtTOA2_Click(object sender, EventArgs e)
        {
            // Same flow as txtTOA_Click, for the second home timeout.
            if (Session.Current.Settings.SETT_TIME_WIZARD)
            {
                if (string.IsNullOrEmpty(this.txtTOA2.Text))
                    this.txtTOA2.Text = GameTime.FromSeconds(Session.Current.Settings.SETT_LAST_LIVETIME_SEK).MMSS;

                TimeWizard.AbsoluteGametime = GameTime.FromMMSS(this.txtTOA2.Text);

                var tf = new TimeInputForm();
                tf.SetupMultiLanguage();
                tf.SetFormValues();
                tf.ShowDialog();
                if (tf.ReturnValue == TimeInputFormReturnValue.GAMETIME) this.txtTOA2.Text = TimeWizard.AbsoluteGametime.MMSS;
            }

            this.RaiseChangeLivetime((GameTime)txtTOA2.Text);
        }

        private void txtTOB2_Click(object sender, EventArgs e)
        {
            // Same flow as txtTOA_Click, for the second away timeout.
            if (Session.Current.Settings.SETT_TIME_WIZARD)
            {
                if (string.IsNullOrEmpty(this.txtTOB2.Text))
                    this.txtTOB2.Text = GameTime.FromSeconds(Session.Current.Settings.SETT_LAST_LIVETIME_SEK).MMSS;

                TimeWizard.AbsoluteGametime = GameTime.FromMMSS(this.txtTOB2.Text);

                var tf = new TimeInputForm();
                tf.SetupMultiLanguage();
                tf.SetFormValues();
                tf.ShowDialog();
                if (tf.ReturnValue == TimeInputFormReturnValue.GAMETIME) this.txtTOB2.Text = TimeWizard.AbsoluteGametime.MMSS;
            }
            this.RaiseChangeLivetime((GameTime)txtTOB2.Text);
        }

        /// <summary>
        /// Two timeouts show the second pair of boxes and grow the panel to 50 pixels; any other
        /// count, 0 or 3 included, falls back to the single-timeout layout of 28 pixels. Hidden
        /// boxes keep their text.
        /// </summary>
        public void SetTimeoutVisibility(int numberOfTimeouts = 1) // different rule sets have different numbers of timeouts, so the control needs to be adapted
        {
            if (numberOfTimeouts == 2)
            {
                pTimeout.Height = 50;
                txtTOA2.Visible = true;
                txtTOB2.Visible = true;
            }
            else if (numberOfTimeouts == 1)
            {
                pTimeout.Height = 28;
                txtTOA2.Visible = false;
                txtTOB2.Visible = false;
            }
            else
            {
                pTimeout.Height = 28;
                txtTOA2.Visible = false;
                txtTOB2.Visible = false;
            }
        }
    }
}
