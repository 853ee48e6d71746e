using System;

namespace EvsaRen
{
    /// <summary>
    /// A moment of the game: its period and the absolute seconds passed since the start of the game.
    /// </summary>
    [Serializable]
    public class Gametime
    {
        public Gametime(int? period, int absoluteSeconds)
        {
            Period = period;
            AbsoluteSeconds = absoluteSeconds;
        }

        public int? Period { get; set; }
        public int AbsoluteSeconds { get; set; }
    }
}
