using System;
using System.Collections.Generic;

namespace LOS6Connector
{
    /// <summary>
    /// The list of leagues or games the league web service sends with BinaryFormatter
    /// (GetListOfAllLeagues, GetAllGamesOfLeague). The service serializes this very type, so its
    /// name, assembly and members must not change.
    /// </summary>
    [Serializable]
    public class ListItemsContainer
    {
        public List<EvsaRen.ListItem> Liste { get; set; } = new List<EvsaRen.ListItem>();
    }
}
