using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A person named on a supplementary report.
    /// </summary>
    [Serializable]
    public class AffectedPerson
    {
        public string Lastname { get; set; } = "";
        public string Firstname { get; set; } = "";
        public string LicenseNumber { get; set; } = "";
        public DateTime Birthdate { get; set; }
        public bool IsHomeTeam { get; set; }
    }
}
