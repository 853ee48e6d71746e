/*
 * Adds a session lookup that formats the scorekeeper of a game report, or returns an empty string
 * when there is none.
 */
using System.Linq;
using e_grep.Gamereport;

namespace e_grep
{
	public static class SessionExtensions
	{
		public static string GetScoreKeeper(this Session session, CompleteGameReport gr = null)
		{
			if (gr == null) gr = session.Data.Gamereport;
			if (gr == null) return "";

			// Only the first official whose function is SCOREKEEPER is used.
			var scorekeeper = gr.gameOfficials.Where(go => go.functionName == "SCOREKEEPER").FirstOrDefault();
			if (scorekeeper != null)
			{
				var parser = GameOfficialParser.Create();
				return parser.FormatGameOfficial(scorekeeper);
			}

			return "";

		}
	}
}
