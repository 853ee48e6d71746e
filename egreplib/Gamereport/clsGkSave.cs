using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Saves of primary, secondary and emergency goalkeepers per side for one period
    /// ("1".."4", "OVT", "GWS", "TOTAL").
    /// </summary>
    [Serializable]
    public class clsGkSave
    {
        public string period { get; set; } = "";
        public int primaryGkHomeSaves { get; set; }
        public int secondaryGkHomeSaves { get; set; }
        public int emergencyGkHomeSaves { get; set; }
        public int primaryGkAwaySaves { get; set; }
        public int secondaryGkAwaySaves { get; set; }
        public int emergencyGkAwaySaves { get; set; }
    }
}
