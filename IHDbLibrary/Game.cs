using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A game row; navigation target of the trophy links.
    /// </summary>
    [Serializable]
    public class Game
    {
        public int Id { get; set; }
    }
}
