using System;
using System.Collections.Generic;

namespace EvsaRen
{
    /// <summary>
    /// A game report as the league web service hands it out: the report XML with the league's rules
    /// and the players who may not take part.
    /// </summary>
    public class GameReportForEgrep
    {
        public string XmlData { get; set; }
        public IHDbLibrary.GameRuleset GameRuleset { get; set; }
        public IHDbLibrary.PenaltyRuleset PenaltyRuleset { get; set; }
        public bool IsIihfLeague { get; set; }
        public List<Player> SuspendedHomePlayers { get; set; }
        public List<Player> SuspendedAwayPlayers { get; set; }
    }
}
