using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Goalkeepers on ice from gametime on. A jersey "" means no change for that side, "-" an
    /// empty net.
    /// </summary>
    [Serializable]
    public class clsGKchange
    {
        public GameTime gametime { get; set; }
        public string jerseyNrHome { get; set; } = "";
        public string jerseyNrAway { get; set; } = "";
    }
}
