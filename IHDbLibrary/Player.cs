using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A player row; navigation target of TrophyToPlayer.
    /// </summary>
    [Serializable]
    public class Player
    {
        public int Id { get; set; }
    }
}
