/*
 * Team identity with a numeric id, a Guid, and long and short names. The parameterless constructor
 * leaves all of them at their defaults.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class Team
    {
        public int Id { get; set; }

        public Guid Guid { get; set; }

        public string Longname { get; set; }

        public string Shortname { get; set; }

        public Team()
        {
        }

        public Team(int id, Guid guid, string longName, string shortName)
        {
            Id = id;
            Guid = guid;
            Longname = longName;
            Shortname = shortName;
        }
    }
}
