using System;
using System.Collections.Generic;
using System.Linq;

namespace e_grep.Gamereport
{
    /// <summary>
    /// The players of one team.
    /// </summary>
    [Serializable]
    public class TeamRoster : List<clsSinglePlayer>
    {
        /// <summary>First player whose playerid equals the number in id; null if none.</summary>
        public clsSinglePlayer GetPlayerById(string id)
        {
            int nr;
            if (!int.TryParse((id ?? "").Trim(), out nr))
                return null;
            return this.FirstOrDefault(p => p.playerid == nr);
        }

        /// <summary>First player with this jersey number (trimmed); null if none or blank.</summary>
        public clsSinglePlayer GetPlayerByJersey(string jersey)
        {
            string j = (jersey ?? "").Trim();
            if (j == "")
                return null;
            return this.FirstOrDefault(p => (p.playerJerseyNr ?? "").Trim() == j);
        }

        /// <summary>
        /// Puts the players in the order of orderedPlayers (same object, or else same playerid);
        /// players not named there follow in their present order.
        /// </summary>
        public void SortLike(IEnumerable<clsSinglePlayer> orderedPlayers)
        {
            var rest = new List<clsSinglePlayer>(this);
            var sorted = new List<clsSinglePlayer>();
            foreach (var wanted in orderedPlayers ?? Enumerable.Empty<clsSinglePlayer>())
            {
                if (wanted == null)
                    continue;
                var found = rest.FirstOrDefault(p => ReferenceEquals(p, wanted))
                    ?? rest.FirstOrDefault(p => p.playerid.HasValue && p.playerid == wanted.playerid);
                if (found != null)
                {
                    sorted.Add(found);
                    rest.Remove(found);
                }
            }
            Clear();
            AddRange(sorted);
            AddRange(rest);
        }
    }
}
