/*
 * Event data that carries only the name of a button, which the raiser sets.
 */
using System;

namespace egreplibUI
{
    public class QuickFunctionEventArgs : EventArgs
    {
        public string ButtonName { get; set; }
    }
}
