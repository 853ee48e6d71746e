/*
 * Exposes a game clock's current time, its text form and its running state, with events for
 * changes.
 */
using e_grep.Gamereport;
using System;

namespace e_grep.Timing
{
    public interface IGametimeProvider
    {
        bool IsRunning { get; }
        GameTime CurrentGameTime { get; }
        string NamedGameTime { get; }

        event EventHandler GameTimeChanged;
        event EventHandler IsRunningChanged;
    }
}
