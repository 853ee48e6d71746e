using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A team award; navigation target of TrophyToTeam.
    /// </summary>
    [Serializable]
    public class TeamTrophy
    {
        public int Id { get; set; }
    }
}
