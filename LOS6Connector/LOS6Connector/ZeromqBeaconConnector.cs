using System;
using System.Net.Sockets;
using System.Security.AccessControl;
using ZeroMQ;

namespace LOS6Connector
{
    public class ZeromqBeaconConnector : BeaconConnectorBase
    {
        public override bool OpenBeaconConnection(string address, int port, string username, string password)
        {
            CloseBeaconConnection();

            try
            {
                socket = new ZSocket(ZSocketType.SUB);
                socket.Connect(String.Format("tcp://{0}:{1}", address, port));
                // A SUB socket delivers nothing until it subscribes; subscribing to everything
                // accepts every topic.
                socket.SubscribeAll();

                StartLoop();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        protected override void Listen()
        {
            while (!stopLoop)
            {
                try
                {
                    ZPollItem item = ZPollItem.CreateReceiver();
                    ZMessage incoming;
                    ZError error;
                    if (socket.PollIn(item, out incoming, out error, TimeSpan.FromMilliseconds(250)))
                    {
                        // Only frame 0 of the message becomes the beacon.
                        SetBeacon(incoming[0].Read());
                    }
                    socket.SubscribeAll();
                }
                catch (Exception)
                { }
            }
            socket.Close();
            socket.Dispose();
            socket = null;
            // Resets the flag so a later StartLoop begins with a running state.
            stopLoop = false;
        }

        private ZSocket socket;
    }
}
