using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// A game official or team staff member; functionName is the function code (REF1,
    /// SCOREKEEPER, ...). All strings default to "".
    /// </summary>
    [Serializable]
    public class clsGameOfficial
    {
        public string functionName { get; set; } = "";
        public string personName { get; set; } = "";
        public string personFirstName { get; set; } = "";
        /// <summary>Licence number.</summary>
        public string goffNr { get; set; } = "";
        public string personNationOlympic { get; set; } = "";
        public string fullPersonName { get; set; } = "";
    }
}
