/*
 * Holds the single application session: settings, startup path, code lists, print manager and
 * loaded game data. InitSession must be called first. It reads the settings, stores the instance
 * in Current and only then runs Init, because list loading reads Current.Settings. LoadFromFile
 * and LoadFromXml parse a game report, store its XML and parsed form in Data, copy team and period
 * values into Current.Settings and raise GamereportLoaded. Game time queries and change events are
 * forwarded from whichever IGametimeProvider is attached.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using e_grep.Gamereport;
using e_grep.Print;
using e_grep.Timing;
using HDCryptTools;

namespace e_grep
{
    public class Session: IGametimeProvider
    {
        private IGametimeProvider _gametimeProxy;
        public static Session Current { get; private set; }
        public EgrepSettings Settings { get; private set; }
        public string StartupPath { get; private set; }
        public IIHFNames IIHFNames { get; private set; }
        public PrintManager PrintManager { get; private set; }
        
        /// <summary>
        /// Handlers are detached from the old provider before being attached to the new one, so
        /// events from a replaced provider stop and no handler is added twice. Assigning the same
        /// instance does nothing.
        /// </summary>
        public IGametimeProvider GametimeProvider
        {
            get { return _gametimeProxy; }
            set
            {
                if (_gametimeProxy == value)
                    return;
                
                if (_gametimeProxy != null)
                {
                    _gametimeProxy.GameTimeChanged -= OnProxyGametimeChanged;
                    _gametimeProxy.IsRunningChanged -= OnProxyIsRunningChanged;
                }
                
                _gametimeProxy = value;

                if (_gametimeProxy != null)
                {
                    _gametimeProxy.GameTimeChanged += OnProxyGametimeChanged;
                    _gametimeProxy.IsRunningChanged += OnProxyIsRunningChanged;
                }
            }
        }

        public event EventHandler GameTimeChanged;
        public event EventHandler IsRunningChanged;
        
        /// <summary>
        /// With no provider attached, these report time zero, an empty name and not running.
        /// </summary>
        public GameTime CurrentGameTime => GametimeProvider?.CurrentGameTime ?? GameTime.FromSeconds(0);
        public string NamedGameTime => GametimeProvider?.NamedGameTime ?? "";
        public bool IsRunning => GametimeProvider?.IsRunning ?? false;


        /// <summary>
        /// Re-raises the provider's event with the session as sender.
        /// </summary>
        private void OnProxyGametimeChanged(object sender, EventArgs e)
        {
            GameTimeChanged?.Invoke(this, e);
        }
        private void OnProxyIsRunningChanged(object sender, EventArgs e)
        {
            IsRunningChanged?.Invoke(this, e);
        }

        public event EventHandler GamereportLoaded;

        public SessionData Data { get; private set; } = new SessionData();

        public List<int> AdminModeLeagues { get; set; }

        public string TempStoreUsername { get; set; }
        public string TempStorePassword { get; set; }
        public string TempStoreSpecificDate { get; set; }
        
        public void LoadFromFile(string filename)
        {
            // The file name is recorded before reading, so it stays set even if reading or parsing
            // then fails.
            Settings.QUICKSAVE_FILENAME = filename;

            var xmlString = File.ReadAllText(filename);
            InternalLoadFromXml(xmlString);
        }

        public void LoadFromXml(string xmlString)
        {
            InternalLoadFromXml(xmlString);
        }

        private void InternalLoadFromXml(string xmlString)
        {
            // The loader reads this static value, so it is set before each load.
            XmlLoader.MAGIC_COLOR = Settings.MAGIC_COLOR;

            XmlDocument xdoc = XmlLoader.LoadXmlDoc(xmlString, true, true);

            var gameReportStartElementString = "<game><gamedata><creator>";
            // XML without this exact start is ignored: Data and Settings stay unchanged and no
            // event is raised.
            if (!xdoc.InnerXml.Contains(gameReportStartElementString))
                return;
            
            Data.SFS_GAMEREPORT_SERIALIZED = xdoc.InnerXml;

            var reader = new GameReportXmlConverter(Settings.GetGameSettings(), "<default creator>");
            Data.Gamereport = reader.ReadGameReport(xdoc);

            // These writes go through Session.Current, so a session must already be initialised. A
            // missing team id becomes 0.
            Current.Settings.SETT_TEAMA_TID = Data.Gamereport.HomeTeam.teamid.GetValueOrDefault();
            Current.Settings.SETT_TEAMB_TID = Data.Gamereport.AwayTeam.teamid.GetValueOrDefault();
            Current.Settings.SETT_TEAMA_THID = Data.Gamereport.HomeTeam.teamSeasonId;
            Current.Settings.SETT_TEAMB_THID = Data.Gamereport.AwayTeam.teamSeasonId;

            // Seconds become whole minutes by integer division, so 1230 s gives 20.
            // PERIOD_LENGTH_ADDSEC is reset to 0 below.
            Current.Settings.PERIOD_LENGTH = Current.Data.Gamereport.gamedata.periodLengthSec / 60;
            Current.Settings.PERIOD_NUM = Current.Data.Gamereport.gamedata.periodNum;

            Current.Settings.OVT_LENGTH = Current.Data.Gamereport.gamedata.overtimeLengthSec / 60;
            Current.Settings.OVT_NUM = Current.Data.Gamereport.gamedata.overtimeNum;

            Current.Settings.GWS_SHOTS = Current.Data.Gamereport.gamedata.GwsShots;
            Current.Settings.PERIOD_LENGTH_ADDSEC = 0;

            Current.Data.GAME_ID = Data.Gamereport.gamedata.gameid;

            // The event is raised last, after Data and Settings reflect the new report.
            GamereportLoaded?.Invoke(this, EventArgs.Empty);
        }


        private Session(string startupPath, EgrepSettings settings)
        {
            StartupPath = startupPath;
            Settings = settings;
        }


        /// <summary>
        /// Later calls return the existing session and ignore their arguments. The language is
        /// stored before Init because list loading reads it.
        /// </summary>
        public static Session InitSession(string startupPath, string settingsFile, string language)
        {
            if (Current == null)
            {
                var settings = LoadSettings(startupPath, settingsFile);
                Current = new Session(startupPath, settings);
                Current.Settings.EGREP_LANGUAGE = language;
                Current.Init();
            }

            return Current;
        }

        /// <summary>
        /// Builds a session with default settings and no lists or print manager, and leaves Current
        /// unchanged.
        /// </summary>
        public static Session CreateTestSession()
        {
            return new Session("", new EgrepSettings());
        }


        private static EgrepSettings LoadSettings(string startupPath, string settingsFile)
        {
            EgrepSettings settings = new EgrepSettings();

            XmlLoader.MAGIC_COLOR = settings.MAGIC_COLOR;

            // When a settings subdirectory exists under the startup path, the file is read from
            // there. Otherwise it is read from the startup path itself. A missing file throws.
            XmlDocument xdoc = Directory.Exists(Path.Combine(startupPath, "settings"))
                ? XmlLoader.LoadXmlDoc(File.ReadAllText(Path.Combine(startupPath, "settings", settingsFile)), true, true)
                : XmlLoader.LoadXmlDoc(File.ReadAllText(Path.Combine(startupPath, settingsFile)), true, true);


            var settingsReader = new SettingsReader(xdoc, startupPath);
            settingsReader.ReadSettings(settings);

            return settings;
        }

        private static string LoadSettingsXml(string filePath)
        {
            try
            {
                string result = File.ReadAllText(filePath);
                if (result.StartsWith("<HD>"))
                {
                    var cs = new clsCompressedString(Encoding.UTF8)
                    {
                        PrefixForCompressedString = "<HD>",
                        SuffixForCompressedString = "</HD>",
                        Compressed = result
                    };

                    return cs.UnCompressed;
                }

                return result;
            }
            catch (Exception)
            {
                return null;
            }

        }


        /// <summary>
        /// List file paths from the settings are joined to the startup path. PrintManager is
        /// created after the lists and receives this session.
        /// </summary>
        private void Init()
        {
            this.IIHFNames = new IIHFNames();
            this.IIHFNames.SetupLists(
                Settings.EGREP_LANGUAGE,
                Settings.SHOW_PENALTY_LOCAL != 0,
                Path.Combine(this.StartupPath, this.Settings.PENALTY_FILE_PATH),
                this.Settings.SHOW_GOAL_LOCAL != 0,
                Path.Combine(this.StartupPath, this.Settings.GOAL_FILE_PATH)
            );

            this.PrintManager = new PrintManager(this);
        }
    }
}
