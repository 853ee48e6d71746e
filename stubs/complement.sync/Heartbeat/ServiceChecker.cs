// Stand-in for the outside complement.sync library (namespace complement.sync.Heartbeat): a checker
// that counts failed checks in a row into Stable / Warning / Error. Its events are raised on the
// SynchronizationContext that was current when checking started (the UI thread for a WinForms
// caller), or on the checking thread when there was none.
using System;
using System.Threading;

namespace complement.sync.Heartbeat
{
    public abstract class ServiceChecker : IDisposable
    {
        private int _failures;
        private bool _reported;
        protected SynchronizationContext Context;

        public event EventHandler StatusChanged;
        public event EventHandler IsCheckingChange;

        public ServiceStatus Status { get; private set; }
        public bool IsChecking { get; private set; }

        /// <summary>Failures in a row that give Warning.</summary>
        public int WarnCount { get; set; } = 1;

        /// <summary>Failures in a row that give Error.</summary>
        public int ErrorCount { get; set; } = 2;

        /// <summary>One check of the service: true when it answered, null when there is nothing to check.</summary>
        protected abstract bool? Check();

        /// <summary>
        /// Runs one check and updates Status: a success gives Stable, ErrorCount failures in a row
        /// give Error, WarnCount give Warning; fewer leave the status as it was. Nothing to check
        /// leaves it unchanged (StatusChanged is still raised once, so a display shows Undefined).
        /// </summary>
        protected void RunCheck()
        {
            SetChecking(true);
            bool? ok;
            try { ok = Check(); }
            catch (Exception) { ok = false; }
            if (ok == null)
            {
                SetChecking(false);
                if (!_reported) Raise(StatusChanged);
                _reported = true;
                return;
            }

            ServiceStatus status = Status;
            if (ok.Value)
            {
                _failures = 0;
                status = ServiceStatus.Stable;
            }
            else
            {
                _failures++;
                if (_failures >= ErrorCount) status = ServiceStatus.Error;
                else if (_failures >= WarnCount) status = ServiceStatus.Warning;
            }
            SetChecking(false);
            if (status != Status)
            {
                Status = status;
                Raise(StatusChanged);
            }
        }

        private void SetChecking(bool value)
        {
            IsChecking = value;
            Raise(IsCheckingChange);
        }

        private void Raise(EventHandler handler)
        {
            if (handler == null) return;
            if (Context != null)
                Context.Post(_ => handler(this, EventArgs.Empty), null);
            else
                handler(this, EventArgs.Empty);
        }

        public virtual void Dispose()
        {
            StatusChanged = null;
            IsCheckingChange = null;
        }
    }
}
