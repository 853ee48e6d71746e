/*
 * Pairs the Gametime a player came on with the one they went off.
 */
namespace EvsaRen
{
    public class PlayerShift
    {
        public Gametime GametimeIn { get; set; }

        public Gametime GametimeOut { get; set; }
    }
}
