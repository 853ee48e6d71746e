/*
 * Holds one template text together with its category and settings identifier.
 */
namespace e_grep.Reporting
{
    public class SupplementaryReportTemplateText
    {
        public string Category { get; set; }
        public string SettingsId { get; set; }
        public string TemplateText { get; set; }
    }
}
