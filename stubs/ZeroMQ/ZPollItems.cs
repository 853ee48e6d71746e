// Stand-in for the clrzmq4 API (namespace ZeroMQ) over NetMQ: ZPollItem, ZPollItems.PollIn, ZError.
// PollIn waits up to the timeout (none: forever) for one multipart message on the socket.
using System;
using NetMQ;

namespace ZeroMQ
{
    public class ZPollItem
    {
        public static ZPollItem CreateReceiver()
        {
            return new ZPollItem();
        }
    }

    public static class ZPollItems
    {
        public static bool PollIn(this ZSocket socket, ZPollItem item, out ZMessage incoming, out ZError error, TimeSpan? timeout = null)
        {
            NetMQMessage message = null;
            if (socket.Socket.TryReceiveMultipartMessage(timeout ?? SendReceiveConstants.InfiniteTimeout, ref message))
            {
                incoming = new ZMessage(message);
                error = null;
                return true;
            }
            incoming = null;
            error = ZError.EAGAIN;
            return false;
        }
    }

    public class ZError
    {
        public static readonly ZError EAGAIN = new ZError("EAGAIN");

        private ZError(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }

        public override string ToString()
        {
            return Name;
        }
    }
}
