// Stand-in for the clrzmq4 API (namespace ZeroMQ) over NetMQ: ZSocket, ZSocketType.
// Only what LOS6Connector.ZeromqBeaconConnector calls: a SUB socket that connects and subscribes to all.
using System;
using NetMQ;
using NetMQ.Sockets;

namespace ZeroMQ
{
    public enum ZSocketType
    {
        SUB
    }

    public class ZSocket : IDisposable
    {
        private SubscriberSocket _socket;
        private bool _subscribedAll;

        public ZSocket(ZSocketType socketType)
        {
            _socket = new SubscriberSocket();
        }

        internal NetMQSocket Socket
        {
            get
            {
                if (_socket == null)
                    throw new ObjectDisposedException("ZSocket");
                return _socket;
            }
        }

        public void Connect(string endpoint)
        {
            Socket.Connect(endpoint);
        }

        /// <summary>The connector calls this on every poll; the subscription is sent once.</summary>
        public void SubscribeAll()
        {
            if (_subscribedAll)
                return;
            ((SubscriberSocket)Socket).SubscribeToAnyTopic();
            _subscribedAll = true;
        }

        public void Close()
        {
            Dispose();
        }

        public void Dispose()
        {
            if (_socket != null)
            {
                _socket.Options.Linger = TimeSpan.Zero;
                _socket.Dispose();
                _socket = null;
            }
        }
    }
}
