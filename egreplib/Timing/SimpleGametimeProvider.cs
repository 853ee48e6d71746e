/*
 * Holds a game time set from outside, with no running clock: IsRunning is always false and
 * IsRunningChanged is never raised here. Setting a value that differs by GameTime inequality
 * stores it and raises GameTimeChanged, while an equal value raises nothing.
 */
using e_grep.Gamereport;
using System;

namespace e_grep.Timing
{
    public class SimpleGametimeProvider : IGametimeProvider
    {

        private GameTime currentGameTime;

        public bool IsRunning => false;

        public GameTime CurrentGameTime
        {
            get
            {
                return currentGameTime;
            }
            set
            {
                if (currentGameTime != value)
                {
                    currentGameTime = value;
                    GameTimeChanged?.Invoke(this, EventArgs.Empty);
                }
            }
        }

        public string NamedGameTime => CurrentGameTime.MMSS;


        public event EventHandler GameTimeChanged;
        public event EventHandler IsRunningChanged;
    }
}
