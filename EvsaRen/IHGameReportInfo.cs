/*
 * Four color strings, two per team side, with no logic or format checks.
 */
namespace EvsaRen
{
    public class IHGameReportInfo
    {
        public string HomeTeamMainColor { get; set; }
        public string HomeTeamTextColor { get; set; }
        public string AwayTeamMainColor { get; set; }
        public string AwayTeamTextColor { get; set; }
    }
}
