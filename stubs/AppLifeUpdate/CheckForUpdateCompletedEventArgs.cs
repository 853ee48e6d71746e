// Stand-in for the outside AppLife Update controller (namespace Kjs.AppLife.Update.Controller): the
// result of CheckForUpdateAsync.
using System;
using System.ComponentModel;

namespace Kjs.AppLife.Update.Controller
{
    public class CheckForUpdateCompletedEventArgs : AsyncCompletedEventArgs
    {
        private readonly bool _result;

        public CheckForUpdateCompletedEventArgs(bool result, Exception error, bool cancelled, object userState)
            : base(error, cancelled, userState)
        {
            _result = result;
        }

        /// <summary>True when a newer version is offered (throws when the check failed).</summary>
        public bool Result
        {
            get
            {
                RaiseExceptionIfNecessary();
                return _result;
            }
        }
    }

    public delegate void CheckForUpdateCompletedEventHandler(object sender, CheckForUpdateCompletedEventArgs e);
}
