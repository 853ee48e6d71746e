using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A player or team official of a roster. Public read/write properties only, so XmlSerializer
    /// can read and write roster lists (element names are the property names).
    /// </summary>
    [Serializable]
    public class clsSinglePlayer
    {
        public int? playerid { get; set; }
        public string lastName { get; set; } = "";
        public string firstName { get; set; } = "";
        public string captain { get; set; } = "";
        /// <summary>"G"/"GK" goalkeeper, "D", "F" and detailed codes, "TO" team official.</summary>
        public string positionAsString { get; set; } = "";
        public int LineupLine { get; set; }
        public int shotsOnGoal { get; set; }
        public DateTime? dateOfBirth { get; set; }
        /// <summary>"X" = no licence (guest player).</summary>
        public string gameLicenseID { get; set; } = "";
        /// <summary>"" = not on the game roster, "TO" = team official.</summary>
        public string playerJerseyNr { get; set; } = "";
        public string playerAlternativeJerseyNr { get; set; } = "";
        public bool isHomeTeam { get; set; }
        public bool isStartingPlayer { get; set; }
        public int goalsAgainst { get; set; }
        public int shotsAgainst { get; set; }

        /// <summary>The jersey number; -1 when blank or not a number.</summary>
        public int JerseyNumberInt
        {
            get
            {
                int nr;
                return int.TryParse((playerJerseyNr ?? "").Trim(), out nr) && nr >= 0 ? nr : -1;
            }
        }

        /// <summary>True when the player has a jersey number for this game.</summary>
        public bool IsParticipating => !string.IsNullOrWhiteSpace(playerJerseyNr);
    }
}
