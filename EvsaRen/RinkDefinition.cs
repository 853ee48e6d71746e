/*
 * Rink length and width, both in whole centimeters.
 */
namespace EvsaRen
{
    public class RinkDefinition
    {
        public int LengthInCentimeters { get; set; }

        public int WidthInCentimeters { get; set; }
    }
}
