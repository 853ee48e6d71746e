using System;
using System.Collections.Generic;
using e_grep.Gamereport;

namespace e_grep
{
    /// <summary>
    /// Program settings: read from the settings file by SettingsReader, then changed at run time
    /// by the forms (period rules, live time, upload flags).
    /// </summary>
    public class EgrepSettings
    {
        public EgrepSettings()
        {
            TeamTableSettings = new List<EgrepTableColumnSetting>();
            GoalPenaltyColumns = new List<EgrepTableColumnSetting>();
            SETT_BENCH_MINOR_PENALTIES = new List<string>();
        }

        #region Customer
        public string CustomerName { get; set; }
        public string AccessCode { get; set; }
        public DateTime? EstablishedSince { get; set; }
        #endregion

        #region Formats
        /// <summary>
        /// Compared with "5" by the input code.
        /// </summary>
        public string INPUT_FORMAT { get; set; }
        public bool IS_DEB { get; set; }
        /// <summary>
        /// 1 IIHF old style, 2 IIHF, 4 DEB, 5 inline.
        /// </summary>
        public int OUTPUT_FORMAT { get; set; }
        /// <summary>
        /// Folder under templates that holds the print templates.
        /// </summary>
        public string OUTPUT_DESIGN { get; set; }
        public string EGREP_LANGUAGE { get; set; }
        #endregion

        #region Code lists
        /// <summary>
        /// Relative to the startup folder.
        /// </summary>
        public string PENALTY_FILE_PATH { get; set; }
        public string GOAL_FILE_PATH { get; set; }
        public int SHOW_PRESENT_ONLY { get; set; }
        public int SHOW_PENALTY_LOCAL { get; set; }
        public int SHOW_GOAL_LOCAL { get; set; }
        public List<string> SETT_BENCH_MINOR_PENALTIES { get; set; }
        #endregion

        #region Period rules
        public int PERIOD_NUM { get; set; }
        /// <summary>
        /// Minutes.
        /// </summary>
        public int PERIOD_LENGTH { get; set; }
        /// <summary>
        /// Seconds added to each period.
        /// </summary>
        public int PERIOD_LENGTH_ADDSEC { get; set; }
        public int OVT_NUM { get; set; }
        /// <summary>
        /// Minutes.
        /// </summary>
        public int OVT_LENGTH { get; set; }
        public int GWS_SHOTS { get; set; }
        public int SETT_MINOR_MINUTES { get; set; }
        public int SETT_MAJOR_MINUTES { get; set; }
        public int GAME_RULESET_ISINLINE { get; set; }
        public int PLAYFIELD_LONGSIDE_METERS { get; set; } = 60;
        public int PLAYFIELD_SHORTSIDE_METERS { get; set; } = 30;
        #endregion

        #region Input
        public bool SETT_TIME_UPCOUNT { get; set; } = true;
        public bool SETT_TIME_WIZARD { get; set; } = true;
        public int SETT_NOGOALIE_MODE { get; set; }
        public bool SETT_ALLOW_WSTB { get; set; }
        public bool SETT_SERIALIZE_DATA { get; set; }
        public bool SETT_SCOREKEEPER_MANDATORY { get; set; }
        public bool SETT_PENALTYWIZARD { get; set; }
        public bool SETT_SMSCODE { get; set; }
        public int SETT_INPUTBOXES { get; set; }
        public bool SETT_INPUTBOXES_LIVECHECK { get; set; }
        public bool SETT_SHOW_TCF { get; set; }
        public string SETT_DEFAULT_EVENT { get; set; } = "";
        public string SETT_DEFAULT_VENUE { get; set; } = "";
        public string SETT_LACGRP { get; set; }
        public int SETT_MIN_PLAYERS { get; set; } = 22;
        public List<EgrepTableColumnSetting> TeamTableSettings { get; private set; }
        public List<EgrepTableColumnSetting> GoalPenaltyColumns { get; private set; }
        #endregion

        #region Servers
        public string SFS_LOCAL_USER { get; set; }
        public string SFS_LOCAL_DB { get; set; }
        public string SFS_LOCAL_PASSWD { get; set; }
        public string SFS_LOCAL_PORT { get; set; }
        public string SFS_REMOTE_SERVER { get; set; }
        public string SFS_REMOTE_USER { get; set; }
        public string SFS_REMOTE_DB { get; set; }
        public string SFS_REMOTE_PASSWD { get; set; }
        public string SFS_REMOTE_PORT { get; set; }
        public string SETT_LIVESCORE_SERVER { get; set; }
        public string SETT_LIVESCORE_CUSTOMER { get; set; }
        public string SETT_WEBSERVICE_DATAFILE { get; set; }
        public string LOS_WEBSERVICE_URL { get; set; }
        #endregion

        #region Files
        /// <summary>
        /// Absolute folder of the load and save dialogs.
        /// </summary>
        public string SETT_LOADSAVE_DIRECTORY { get; set; }
        /// <summary>
        /// "" while the report has no file yet.
        /// </summary>
        public string QUICKSAVE_FILENAME { get; set; } = "";
        public bool SETT_DO_UPLOAD { get; set; }
        public bool SETT_DO_UPLOAD_NOLIVE { get; set; }
        /// <summary>
        /// Key of the report files: UTF-8 of its text form.
        /// </summary>
        public string MAGIC_COLOR { get; set; } = "#00A6E1";
        #endregion

        #region Current game
        public int SETT_TEAMA_TID { get; set; }
        public int SETT_TEAMB_TID { get; set; }
        public int SETT_TEAMA_THID { get; set; }
        public int SETT_TEAMB_THID { get; set; }
        public int SETT_LAST_LIVETIME_SEK { get; set; }
        public string SETT_LAST_LIVETIME_string { get; set; } = "";
        public int SETT_LIVETIME_CHANGER { get; set; }
        #endregion

        #region Grid cell being edited in the time input
        public string VAR_CURRENT_CELLVALUE { get; set; } = "";
        public int VAR_CURRENT_CELL_X { get; set; }
        public int VAR_CURRENT_CELL_Y { get; set; }
        /// <summary>
        /// "dgvGoPeA", "dgvGoPeB" or "liveTime".
        /// </summary>
        public string VAR_SOURCE_GRID { get; set; } = "";
        #endregion

        /// <summary>
        /// The period rules in seconds, e.g. 20 min plus 0 s gives 1200.
        /// </summary>
        public GameSettings GetGameSettings()
        {
            return new GameSettings
            {
                PeriodNum = PERIOD_NUM,
                PeriodLengthSec = PERIOD_LENGTH * 60 + PERIOD_LENGTH_ADDSEC,
                OvertimeNum = OVT_NUM,
                OvertimeLengthSec = OVT_LENGTH * 60,
                GwsShots = GWS_SHOTS
            };
        }
    }

    public class EgrepTableColumnSetting
    {
        public string Name { get; set; }
        public string Code { get; set; }
        public bool Visible { get; set; }
        public bool Readonly { get; set; }
    }
}
