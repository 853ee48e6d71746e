using System;
using System.Collections.Generic;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A supplementary sheet of the report (e.g. "GastSpieler") with the persons it concerns.
    /// </summary>
    [Serializable]
    public class SupplementaryReport
    {
        private List<AffectedPerson> _affectedPersons = new List<AffectedPerson>();

        public string ReportName { get; set; } = "";
        public string Category { get; set; } = "";
        public string Reason { get; set; } = "";

        public List<AffectedPerson> AffectedPersons
        {
            get { return _affectedPersons; }
            set { _affectedPersons = value ?? new List<AffectedPerson>(); }
        }
    }
}
