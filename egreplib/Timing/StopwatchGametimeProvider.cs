/*
 * Runs a game clock as a stopwatch's elapsed time plus an offset set through CurrentGameTime. A
 * 250 ms timer recomputes the time and caches it, raising GameTimeChanged when it differs. That
 * event is posted to the SynchronizationContext captured by the last DoStartStop call, if there is
 * one. Setting the time stops and zeroes the stopwatch and makes the value the new offset.
 */
using e_grep.Gamereport;
using System;
using System.Diagnostics;
using System.Threading;

namespace e_grep.Timing
{
    public class StopwatchGametimeProvider : IGametimeProvider
    {
        System.Timers.Timer internalTimer;

        System.Diagnostics.Stopwatch stopWatch;

        private GameTime currentGametime;

        SynchronizationContext syncContext;

        public bool IsRunning => stopWatch?.IsRunning ?? false;

        TimeSpan offset = TimeSpan.FromMilliseconds(0);

        public StopwatchGametimeProvider()
        {
            stopWatch = new Stopwatch();

            // The timer runs from construction on and keeps ticking while the clock is stopped;
            // ticks raise nothing while the time stays the same.
            internalTimer = new System.Timers.Timer { Interval = 250, Enabled = true };
            // Seeding the cache with the start time keeps the first tick from raising a change.
            currentGametime = GameTime.FromMilliseconds((int)stopWatch.ElapsedMilliseconds + (int)offset.TotalMilliseconds);

            internalTimer.Elapsed += InternalTimer_Elapsed;
        }

        private void InternalTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            GameTime newGametime = GameTime.FromMilliseconds((int)stopWatch.ElapsedMilliseconds + (int)offset.TotalMilliseconds);
            if (newGametime != currentGametime)
            {
                currentGametime = newGametime;
                if (syncContext != null)
                    syncContext.Post(_ => GameTimeChanged?.Invoke(this, EventArgs.Empty), null);
                else
                    GameTimeChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public GameTime CurrentGameTime
        {
            get
            {
                // The getter recomputes from the stopwatch instead of reading the cache, so it
                // stays current between ticks.
                return GameTime.FromMilliseconds((int)stopWatch.ElapsedMilliseconds + (int)offset.TotalMilliseconds);
            }
            set
            {
                if (stopWatch.IsRunning)
                {
                    stopWatch.Stop();
                    IsRunningChanged?.Invoke(this, EventArgs.Empty);
                }

                stopWatch.Reset();
                // The value's int form is taken as whole seconds. The cache is not updated here,
                // so the next tick can raise GameTimeChanged once more, this time through the
                // captured context.
                offset = TimeSpan.FromSeconds((int)value);
                GameTimeChanged?.Invoke(this, EventArgs.Empty);
            }


        }

        public string NamedGameTime => CurrentGameTime.MMSS;

        public event EventHandler GameTimeChanged;
        public event EventHandler IsRunningChanged;

        public void DoStartStop()
        {
            syncContext = SynchronizationContext.Current;
            if (stopWatch.IsRunning)
            {
                stopWatch.Stop();
            }
            else
            {
                stopWatch.Start();
            }

            IsRunningChanged?.Invoke(this, EventArgs.Empty);
        }
    }
}
