using System;

namespace e_grep.Gamereport
{
    /// <summary>
    /// The three best players of the game by jersey number and team.
    /// </summary>
    [Serializable]
    public class clsThreeStars
    {
        public int firstStarJerseyNr { get; set; }
        public bool firstStarIsHomeTeam { get; set; }
        public int secondStarJerseyNr { get; set; }
        public bool secondStarIsHomeTeam { get; set; }
        public int thirdStarJerseyNr { get; set; }
        public bool thirdStarIsHomeTeam { get; set; }
    }
}
