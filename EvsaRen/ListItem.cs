using System;

namespace EvsaRen
{
    /// <summary>
    /// One entry of a list sent by the league web service (a league or a game).
    /// </summary>
    [Serializable]
    public class ListItem
    {
        public int Id { get; set; }
        public string DisplayText { get; set; }
    }
}
