// Stand-in for the outside Winsock_Orcas component (namespace Winsock_Orcas): the enumerations and
// event arguments of the Winsock component.
using System;

namespace Winsock_Orcas
{
    public enum WinsockProtocol
    {
        Tcp = 0,
        Udp = 1
    }

    /// <summary>Open is a connected socket; Connect acts only from Closed.</summary>
    public enum WinsockStates
    {
        Closed = 0,
        Listening = 1,
        ResolvingHost = 2,
        HostResolved = 3,
        Connecting = 4,
        Open = 5,
        Closing = 6
    }

    public class WinsockConnectedEventArgs : EventArgs
    {
        public WinsockConnectedEventArgs(string sourceIP, int sourcePort)
        {
            SourceIP = sourceIP;
            SourcePort = sourcePort;
        }

        public string SourceIP { get; }
        public int SourcePort { get; }
    }

    public class WinsockDataArrivalEventArgs : EventArgs
    {
        public WinsockDataArrivalEventArgs(int totalBytes)
        {
            TotalBytes = totalBytes;
        }

        /// <summary>Bytes received and not yet taken with GetData.</summary>
        public int TotalBytes { get; }
    }

    public class WinsockErrorReceivedEventArgs : EventArgs
    {
        public WinsockErrorReceivedEventArgs(string message, Exception error)
        {
            Message = message;
            Error = error;
        }

        public string Message { get; }
        public Exception Error { get; }
    }

    public class WinsockStateChangedEventArgs : EventArgs
    {
        public WinsockStateChangedEventArgs(WinsockStates oldState, WinsockStates newState)
        {
            OldState = oldState;
            NewState = newState;
        }

        public WinsockStates OldState { get; }
        public WinsockStates NewState { get; }
    }
}
