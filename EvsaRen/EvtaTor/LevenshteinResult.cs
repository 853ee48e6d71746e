/*
 * Holds a person's last name, first name and birthdate text alongside two integer distance scores.
 */
namespace EvtaTor
{
    public class LevenshteinResult
    {
        public int NameDistance { get; set; }
        public int TotalDistance { get; set; }

        public string Lastname { get; set; }
        public string Firstname { get; set; }
        public string Birthdate { get; set; }
    }
}
