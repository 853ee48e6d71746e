using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A team row; navigation target of TrophyToTeam.
    /// </summary>
    [Serializable]
    public class Team
    {
        public int Id { get; set; }
    }
}
