using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Shots and goals against one goalkeeper (JerseyNr null = keeper unknown).
    /// </summary>
    [Serializable]
    public class ShotResult
    {
        public bool IsHome { get; set; }
        public string JerseyNr { get; set; }
        public int ShotsAgainst { get; set; }
        public int GoalsAgainst { get; set; }
    }
}
