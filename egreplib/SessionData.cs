/*
 * Holds the game state of a session: the current game report, final goal counts and game id, the
 * serialized report XML, and values for clock synchronisation.
 */
using e_grep.Gamereport;

namespace e_grep
{
	public class SessionData
	{

		#region Final GameData
		/// <summary>
		/// Starts as an empty report, so readers get an object before any load.
		/// </summary>
		public CompleteGameReport Gamereport { get; set; } = new CompleteGameReport();

		public int GAME_GOALS_HOME { get; set; }
		public int GAME_GOALS_AWAY { get; set; }

		public int GAME_ID { get; set; }

		#endregion

		public string SFS_GAMEREPORT_SERIALIZED { get; set; }

		public string SYNC_CLOCK_ADDRESS { get; set; }
		public string SYNC_CLOCK_PORT { get; set; }
		public string SYNC_CLOCK_USERNAME { get; set; }
		public string SYNC_CLOCK_PASSWORD { get; set; }
	}
}
