/*
 * Carries extra values for printing: an event name, a headline, a league logo held as a Base64
 * string, and a width and height.
 */
namespace e_grep
{
    public class AdditionalPrintData
    {
        public string EventName { get; set; }
        public string LeagueLogoBase64 { get; set; }
        public int Height { get; set; }
        public int Width { get; set; }
        public string Headline { get; set; }

        public AdditionalPrintData()
        {
            EventName = "";
            LeagueLogoBase64 = "";
            Height = 1;
            Width = 1;
            Headline = "";
        }

        /// <summary>
        /// Takes width before height, unlike the property order; values are stored as given,
        /// unchecked.
        /// </summary>
        public AdditionalPrintData(string eventName, string logo, int width, int height, string headline) {
            EventName = eventName;
            LeagueLogoBase64 = logo;
            Width = width;
            Height = height;
            Headline = headline;
        }

    }
}
