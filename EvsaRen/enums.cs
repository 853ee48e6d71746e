namespace EvsaRen
{
    /// <summary>
	/// Defines the status of ON/Off.
	/// </summary>
    public enum OnOffStateEnum
    {
        /// <summary>
        /// EXCHANGE is a third state beside ON and OFF, so a bool cannot replace this enum.
        /// </summary>
        ON, OFF, EXCHANGE
    };
    /// <summary>
	/// Defines the Team side.
	/// </summary>
    public enum TeamSide
    {
        /// <summary>
        /// UNDEFINED is first so it is the default value of an unset field.
        /// </summary>
        UNDEFINED, HOME, AWAY
    };

    /// <summary>
    /// Player positional.
    /// </summary>
    public enum PlayerPosition
    {
        /// <summary>
        /// Goalkeeper is G; D and F are used when the side is not specified.
        /// </summary>
        UNDEFINED, G, LD, D, RD, LF, F, RF, C
    };

    /// <summary>
	/// Shoot/catch side.
    /// </summary>
    public enum ShootCatchSide
    {
        UNDEFINED, LEFT, RIGHT, BOTH
    };

    /// <summary>
	/// Penalty category.
	/// </summary>
    public enum PenaltyCategory
    {
        UNDEFINED, MINOR, BENCHMINOR, MAJOR,
        MISC, GAMI, MATCH
    };

    /// <summary>
	/// Shot type categories.
	/// </summary>
    public enum ShotType
    {
        MISS, GKSAVE, BLOCK, GOAL,FANNED
    };

    /// <summary>
	/// Shot technics.
	/// </summary>
    public enum ShotTechnique
    {
        UNDEFINED, SLAP, SNAP, TIPIN, WRIST, BACKHAND
    };

    /// <summary>
	/// Net-area section.
	/// </summary>
    public enum GoalNetArea
    {
        /// <summary>
        /// MEDUIMLEFT is spelled this way; renaming it changes the enum's name string when it is
        /// used in text or serialization.
        /// </summary>
        UNDEFINED, LOWLEFT, LOWCENTER, LOWRIGHT, MEDUIMLEFT,
        CENTER,MEDIUMRIGHT,HIGHLEFT,HIGHCENTER,HIGHRIGHT
    };

    /// <summary>
	/// Captain function .
	/// </summary>
    public enum CaptainFunction
    {
        /// <summary>
        /// The trailing comma is allowed in C# and adds no member.
        /// </summary>
        UNDEFINED, CAPTAIN, ASSISTANT,PLAYER,
    };

    /// <summary>
    /// Overtime play mode.
    /// </summary>
    public enum OvertimePlayMode
    {
        /// <summary>
        /// The names encode the period length and the number of skaters per side.
        /// </summary>
        UNDEFINED, FIVEMIN55, FIVEMIN44, SEVENMIN44AND33
    }

}
