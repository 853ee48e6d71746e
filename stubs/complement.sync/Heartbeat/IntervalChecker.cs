// Stand-in for the outside complement.sync library (namespace complement.sync.Heartbeat): a
// ServiceChecker that checks on a timer, every MainCheckIntervaSecondsl seconds while Stable (or not
// yet known) and every WarnCheckIntervalSeconds seconds while Warning or Error. The misspelt name is
// the one the program sets.
using System;
using System.Threading;

namespace complement.sync.Heartbeat
{
    public abstract class IntervalChecker : ServiceChecker
    {
        private Timer _timer;
        private readonly object _lock = new object();

        public int MainCheckIntervaSecondsl { get; set; } = 5;
        public int WarnCheckIntervalSeconds { get; set; } = 3;

        /// <summary>Checks at once, then on the intervals until Stop.</summary>
        public void Start()
        {
            lock (_lock)
            {
                if (_timer != null) return;
                Context = SynchronizationContext.Current;
                _timer = new Timer(OnTimer, null, 0, Timeout.Infinite);
            }
        }

        public void Stop()
        {
            lock (_lock)
            {
                _timer?.Dispose();
                _timer = null;
            }
        }

        private void OnTimer(object state)
        {
            RunCheck();
            int seconds = Status == ServiceStatus.Warning || Status == ServiceStatus.Error
                ? WarnCheckIntervalSeconds : MainCheckIntervaSecondsl;
            lock (_lock)
            {
                _timer?.Change(Math.Max(1, seconds) * 1000, Timeout.Infinite);
            }
        }

        public override void Dispose()
        {
            Stop();
            base.Dispose();
        }
    }
}
