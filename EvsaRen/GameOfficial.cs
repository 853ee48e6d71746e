using System;

namespace EvsaRen
{
    /// <summary>
    /// A game official listed in the report.
    /// </summary>
    [Serializable]
    public class GameOfficial
    {
    }
}
