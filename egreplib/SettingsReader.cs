/*
 * Fills an EgrepSettings object from a settings XML document. ReadSettings reads each value
 * through small helpers that return a given default when the node is missing or its text cannot be
 * parsed, so a partial file still yields complete settings. Certain customer names override the
 * output values read from the file. The column lists for the team and goal/penalty tables are
 * rebuilt from column nodes. ParseSettings and ReadFromString first build the document from a
 * string.
 */
using System;
using System.Xml;
using System.Linq;
using System.IO;

namespace e_grep
{
	public class SettingsReader
	{
		private XmlDocument XDoc;
		private string startupPath;

		public static EgrepSettings ParseSettings(string settingsXml, string startupPath)
		{
			EgrepSettings settings = new EgrepSettings();
			ReadFromString(settingsXml, startupPath, settings);
			return settings;
		}
		/// <summary>
		/// LoadXml throws on malformed XML. Unlike the node reads, this is not caught.
		/// </summary>
		public static void ReadFromString(string settingsXml, string startupPath, EgrepSettings settings)
		{
			XmlDocument xdoc = new XmlDocument();
			xdoc.LoadXml(settingsXml);
			var settingsReader = new SettingsReader(xdoc, startupPath);
			settingsReader.ReadSettings(settings);
		}


		public SettingsReader(XmlDocument xmlDocument, string startupPath)
		{
			this.XDoc = xmlDocument;
			this.startupPath = startupPath;
		}

		public void ReadSettings(EgrepSettings settings)
		{
			settings.CustomerName = ReadString("//egrep/customername");
			settings.AccessCode = ReadString("//egrep/accesscode", "SYTAVIO");
			settings.EstablishedSince = ReadDateTime("//egrep/establishedsince");

			settings.INPUT_FORMAT = ReadString("//egrep/inputformat");

			settings.IS_DEB = ReadBool("//egrep/isdeb");
			settings.OUTPUT_FORMAT = ReadInt("//egrep/outputformat");
			settings.OUTPUT_DESIGN = ReadString("//egrep/outputdesign");

			// For these customer names, output format, DEB flag and design are fixed after
			// reading, so the file's values for them are overridden.
			if (settings.CustomerName == "TelleVex") {
				settings.OUTPUT_FORMAT = 4;
				settings.IS_DEB = true;
				settings.OUTPUT_DESIGN = "DEB";
			}

			if (settings.CustomerName == "ZALVITEC_SYTAVIO") {
				settings.OUTPUT_FORMAT = 1;
				settings.IS_DEB = false;
				settings.OUTPUT_DESIGN = "OEHV";
			}

			if (settings.CustomerName == "TelnoZa") {
				settings.OUTPUT_FORMAT = 4;
				settings.IS_DEB = true;
				settings.OUTPUT_DESIGN = "DEBNEV";
			}



			settings.PENALTY_FILE_PATH = ReadString("//egrep/penaltyfilepath");

			// For output format 5 with a matching customer name, the penalty path switches from
			// the icehockey file to the inlinehockey one by text replacement.
			if (settings.OUTPUT_FORMAT == 5 && settings.CustomerName.Contains("GARNEVAN"))
			{
				settings.PENALTY_FILE_PATH = settings.PENALTY_FILE_PATH.Replace("icehockey", "inlinehockey");
			}

			settings.GOAL_FILE_PATH = ReadString("//egrep/goalfilepath");
			settings.PERIOD_NUM = ReadInt("egrep/periodnum");	//Anzahl Drittel
			settings.PERIOD_LENGTH = ReadInt("//egrep/periodlength");	 //Dauer Drittel in Minuten

			settings.PERIOD_LENGTH_ADDSEC = ReadInt("//egrep/periodlengthaddsec");	 //Dauer Drittel in Sekunden
			settings.OVT_NUM = ReadInt("//egrep/overtimenum");	//Dauer Verlängerung (Anzahl der Verlängerungsperioden)
			settings.OVT_LENGTH = ReadInt("//egrep/overtimelength");	//Dauer Verlängerung (Länge einer Verlängerung in Minuten)
			settings.SHOW_PRESENT_ONLY = ReadInt("//egrep/showpresentonly");
			settings.SHOW_PENALTY_LOCAL = ReadInt("//egrep/showpenaltylocal");

			settings.SETT_TIME_UPCOUNT = ReadBool("//egrep/timecountsup", true);
			settings.SETT_TIME_WIZARD = ReadBool("//egrep/timewizard", true);
			settings.SETT_NOGOALIE_MODE = ReadInt("//egrep/nogoaliemode");
			settings.SETT_ALLOW_WSTB = ReadBool("//egrep/allowwstb");
			settings.SFS_LOCAL_USER = ReadString("//egrep/sfslocal/user", "localscout");
			settings.SFS_LOCAL_DB = ReadString("//egrep/sfslocal/db", "localxml");
			settings.SFS_LOCAL_PASSWD = ReadString("//egrep/sfslocal/passwd", "<local-db-password>");
			settings.SFS_LOCAL_PORT = ReadString("//egrep/sfslocal/port", "3306");
			settings.SFS_REMOTE_SERVER = ReadString("//egrep/sfsremote/server", "www.gamedataserver.example");
			settings.SFS_REMOTE_USER = ReadString("//egrep/sfsremote/user", "user-remotescout");
			settings.SFS_REMOTE_DB = ReadString("//egrep/sfsremote/db", "remotescout");
			settings.SFS_REMOTE_PASSWD = ReadString("//egrep/sfsremote/passwd", "<remote-db-password>");
			settings.SFS_REMOTE_PORT = ReadString("//egrep/sfsremote/port", "3306");

			settings.SETT_SERIALIZE_DATA = ReadBool("//egrep/serializedata");

			settings.SETT_SCOREKEEPER_MANDATORY = ReadBool("//egrep/scorekeepermandatory", true);
			settings.SETT_PENALTYWIZARD = ReadBool("//egrep/penaltywizard", true);
			settings.SETT_SMSCODE = ReadBool("//egrep/smscode", true);
			settings.SETT_INPUTBOXES = ReadInt("//egrep/inputboxes");
			settings.SETT_INPUTBOXES_LIVECHECK = ReadBool("//egrep/inputboxesonlinecheck");

			settings.SETT_SHOW_TCF = ReadBool("//egrep/showtcf", true);
			settings.SHOW_GOAL_LOCAL = ReadInt("//egrep/showgoallocal");

			settings.SETT_DEFAULT_EVENT = ReadString("//egrep/defaultevent", "");
			settings.SETT_DEFAULT_VENUE = ReadString("//egrep/defaultvenue", "");
			settings.SETT_LACGRP = ReadString("//egrep/lacgrp");
			settings.SETT_MIN_PLAYERS = ReadInt("//egrep/htmlminplayers", 22);

			settings.SETT_LIVESCORE_SERVER = ReadString("//egrep/livescore/server", "");
			settings.SETT_LIVESCORE_CUSTOMER = ReadString("//egrep/livescore/customer", "");

			// The path is relative to the startup path and defaults to its xml subfolder.
			settings.SETT_LOADSAVE_DIRECTORY = ReadRelativePath("//egrep/loadsavedefault", "xml");
			// Unlike the line above, a configured value here is used as written, not joined to the
			// startup path.
			settings.SETT_WEBSERVICE_DATAFILE = ReadString("//egrep/webservice/datafile", Path.Combine(startupPath, "xml"));

			ReadTableColumnSettings(settings);
		}

		/// <summary>
		/// Any nonzero integer is true. Text such as "true" fails integer parsing and yields the
		/// default.
		/// </summary>
		private bool ReadBool(string selector, bool defaultValue = false)
		{
			var result = ReadInt(selector, defaultValue ? 1 : 0);
			return result != 0;
		}

		/// <summary>
		/// Returns the trimmed text, so an element holding only spaces gives an empty string rather
		/// than the default.
		/// </summary>
		private string ReadString(string selector, string defaultValue = null)
		{
			try
			{
				var node = XDoc.SelectSingleNode(selector);
				if (node == null)
					return defaultValue;

				return node.InnerText.Trim();
			}
			catch (Exception)
			{
				return defaultValue;
			}
		}

		/// <summary>
		/// Path.Combine returns the second part unchanged when it is an absolute path, so both
		/// relative and absolute entries work.
		/// </summary>
		private string ReadRelativePath(string selector, string defaultPath = "")
		{
			try
			{
				var node = XDoc.SelectSingleNode(selector);
				if (node == null)
					return Path.Combine(startupPath, defaultPath);


				var result = node.InnerText.Trim();
				return Path.Combine(startupPath, result);
			}
			catch (Exception)
			{
				return Path.Combine(startupPath, defaultPath);
			}
		}

		/// <summary>
		/// An empty element, or text such as "1.5", throws inside the parse and returns the
		/// default.
		/// </summary>
		private int ReadInt(string selector, int defaultValue = 0)
		{
			try
			{
				var node = XDoc.SelectSingleNode(selector);
				if (node == null)
					return defaultValue;
				
				return Int32.Parse(node.InnerText.Trim());
			}
			catch (Exception)
			{
				return defaultValue;
			}
		}

		/// <summary>
		/// Parsed with the current culture, so the accepted date formats depend on the machine.
		/// </summary>
		private DateTime? ReadDateTime(string selector, DateTime? defaultValue = null)
		{
			try
			{
				var node = XDoc.SelectSingleNode(selector);
				if (node == null)
					return defaultValue;

				DateTime result;
				if (DateTime.TryParse(node.InnerText.Trim(), out result))
					return result;

				return defaultValue;
			}
			catch (Exception)
			{
				return defaultValue;
			}
		}

		private void ReadTableColumnSettings(EgrepSettings settings)
		{
			ReadTeamTableSettings(settings);
			ReadGoalPenaltyTableSettings(settings);
		}

		/// <summary>
		/// The list is cleared first, so reading again replaces it instead of appending.
		/// </summary>
		private void ReadTeamTableSettings(EgrepSettings settings)
		{
			settings.TeamTableSettings.Clear();

			var nodes = XDoc.SelectNodes("//egrep/teamcolumns/column");
			foreach (XmlNode node in nodes.OfType<XmlNode>())
				settings.TeamTableSettings.Add(ReadTableColumn(node));
		}

		private void ReadGoalPenaltyTableSettings(EgrepSettings settings)
		{
			settings.GoalPenaltyColumns.Clear();

			var nodes = XDoc.SelectNodes("//egrep/gopecolumns/column");
			foreach (XmlNode node in nodes.OfType<XmlNode>())
				settings.GoalPenaltyColumns.Add(ReadTableColumn(node));


			// Served-by and reason columns, when defined, are forced visible and editable whatever
			// the file says.
			var servedByColumn = settings.GoalPenaltyColumns.Where(g => g.Name == "P07").FirstOrDefault();
			if (servedByColumn != null)
			{
				servedByColumn.Visible = true;
				servedByColumn.Readonly = false;
			}

			var reasonColumn = settings.GoalPenaltyColumns.Where(g => g.Name == "P08").FirstOrDefault();
			if (reasonColumn != null)
			{
				reasonColumn.Visible = true;
				reasonColumn.Readonly = false;
			}
		}

		/// <summary>
		/// A missing name or code child gives null. visible and readonly are true only for the
		/// exact text 1.
		/// </summary>
		private EgrepTableColumnSetting ReadTableColumn(XmlNode node)
		{
			string name = node.SelectSingleNode("name")?.InnerText?.Trim();
			string code = node.SelectSingleNode("code")?.InnerText?.Trim();
			bool visible = node.SelectSingleNode("visible")?.InnerText?.Trim() == "1";
			bool isreadonly = node.SelectSingleNode("readonly")?.InnerText?.Trim() == "1";

			return new EgrepTableColumnSetting()
			{
				Name = name,
				Code = code,
				Visible = visible,
				Readonly = isreadonly
			};
		}
	}
}
