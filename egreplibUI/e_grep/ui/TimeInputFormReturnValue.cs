namespace e_grep.ui
{
    /// <summary>
    /// How the user left TimeInputForm. GAMETIME is the 0 member on purpose: the auto-fill exits
    /// (F8/F9) set no value, and their time must still be taken.
    /// </summary>
    public enum TimeInputFormReturnValue
    {
        GAMETIME,
        CANCEL
    }
}
