/*
 * Holds one penalty entry (team, time, offender, length, offence and the player serving it)
 * together with derived display strings.
 */
namespace e_grep.Wizards
{
    public class NewPenaltyEntry
    {
        public string TeamName { get; set; }
        public Gamereport.GameTime Gametime { get; set; }

        public string OffenderJerseyNumber { get; set; }
        /// <summary>
        /// Non-numeric or empty jersey text gives 0, so "TO" gives 0 and "17" gives 17.
        /// </summary>
        public int OffenderJerseyNumberAsInteger
        {
            get
            {
                int ji = 0;
                return int.TryParse(OffenderJerseyNumber, out ji) ? ji : 0;
            }
        }
        public string OffenderPlayerName { get; set; }
        public string DisplayOffenderName
        {
            get
            {
                // Prefixes "#" to real jersey numbers, so "17" gives "#17 Name". "TO" or an empty
                // number gets no "#", and the empty one leaves a leading space.
                string hashtag = (!string.IsNullOrEmpty(OffenderJerseyNumber) && OffenderJerseyNumber != "TO") ? "#" : "";
                return $"{hashtag}{OffenderJerseyNumber} {OffenderPlayerName}";
            }
        }
        public int PenaltyLengthInSeconds { get; set; }
        public string DisplayString { get; set; }

        public string Offence { get; set; }
        public string OffenceReason { get; set; }

        public string ServedByJerseyNumber { get; set; }
        public string ServedByPlayerName { get; set; }
        public string DisplayServedByName
        {
            get
            {
                // Follows the same rule as the offender display, applied to the serving player.
                string hashtag = (!string.IsNullOrEmpty(ServedByJerseyNumber) && ServedByJerseyNumber != "TO") ? "#" : "";
                return $"{hashtag}{ServedByJerseyNumber} {ServedByPlayerName}";
            }
        }

        public bool AgainstHomeTeam { get; set; }
        public string PenaltyType { get; set; }


        public NewPenaltyEntry()
        {
        }
    }
}
