/*
 * Records a game time and a period, both as text, with the moment they were logged.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class GametimeLogEntry
    {
        public string Gametime { get; set; }
        public string Period { get; set; }
        public DateTime Timestamp { get; set; }
    }
}
