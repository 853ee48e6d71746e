namespace e_grep
{
    /// <summary>
    /// Extra game data from the league server (GetAdditionalDataForEgrep). Colours are "#RRGGBB".
    /// </summary>
    public class EgrepAdditionalData
    {
        public string HomeTeamCommercialPermit { get; set; }
        public string AwayTeamCommercialPermit { get; set; }
        public string HomeTeamPrimaryColor { get; set; }
        public string AwayTeamPrimaryColor { get; set; }
    }
}
