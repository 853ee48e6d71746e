using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A player award; navigation target of TrophyToPlayer.
    /// </summary>
    [Serializable]
    public class PlayerTrophy
    {
        public int Id { get; set; }
    }
}
