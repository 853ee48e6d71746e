/*
 * Roster entry for one player, with a fixed-layout one-line label for lists.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class Player
    {
        public int Id { get; set; }
        public string Lastname { get; set; }
        public string Firstname { get; set; }
        public PlayerPosition PlayerPosition { get; set; }
        public int? JerseyNr { get; set; }
        public bool IsOnRoster { get; set; }
        public bool IsNotAllowedToParticipate { get; set; }
        public DateTime? BirthDate { get; set; }
        public int LineupLine { get; set; }
        public CaptainFunction Captain { get; set; }
        public bool IsStartingPlayer { get; set; }
        public decimal LeaguePoints { get; set; }
        public int Weight { get; set; }
        public int Height { get; set; }
        public ShootCatchSide ShootsCatches { get; set; }
        public TeamSide TeamSide { get; set; }
        public string FederationRegNr { get; set; }

        public string PlayerListEntryDisplayString
        {
            get
            {
                // A null JerseyNr makes the comparison false and prints as empty text, so no
                // padding is added.
                string jerseyNrStr = (JerseyNr < 10) ? " " + JerseyNr.ToString() : JerseyNr.ToString();
                string playerPositionStr = ((this.PlayerPosition.ToString().Length == 1) ? this.PlayerPosition.ToString() + " " : this.PlayerPosition.ToString());
                string lineNrStr = (LineupLine > 0) ? LineupLine.ToString() : "-";
                string startingPlayerStr = IsStartingPlayer ? " S=" : "   ";


                return string.Format("#{0}{1}{2} {3} {4} {5}", jerseyNrStr, startingPlayerStr, playerPositionStr, lineNrStr, Lastname.ToUpper(), Firstname);
            }
        }
    }
}
