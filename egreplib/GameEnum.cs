/*
 * Lists goaltender roles, including empty net, and the regular, overtime and shootout period
 * kinds.
 */
namespace e_grep
{
    public enum Goaltender
    {
        PRIMARY,
        SECONDARY,
        EMERGENCY,
        EMPTYNET,
        UNDEFINED
    }

    public enum PeriodType
    {
        REGULAR,
        OVERTIME,
        SHOOTOUT
    }
}
