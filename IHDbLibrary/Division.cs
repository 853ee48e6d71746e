using System;

namespace IHDbLibrary
{
    /// <summary>
    /// A league division; navigation target of the trophy links.
    /// </summary>
    [Serializable]
    public class Division
    {
        public int Id { get; set; }
    }
}
