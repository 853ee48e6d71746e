/*
 * Connects to a beacon server over plain TCP and sends the credentials as a single UTF-8
 * "username|password" string. It then hands over to the base class, whose background thread runs
 * Listen. Listen does blocking reads with a 200 ms timeout so it keeps rechecking stopLoop. It
 * passes each received chunk to SetBeacon until the peer closes or a non-timeout socket error
 * occurs, and then it releases the socket.
 */
using System;
using System.Net.Sockets;
using System.Text;

namespace LOS6Connector
{
    public class BeaconConnector : BeaconConnectorBase
    {
        public override bool OpenBeaconConnection(string address, int port, string username, string password)
        {
            // Joins any earlier listener thread first, so the socket field is not replaced while
            // an old Listen loop is still using it.
            CloseBeaconConnection();

            try
            {
                socket = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
                socket.Connect(address, port);
                socket.Send(Encoding.UTF8.GetBytes(string.Format("{0}|{1}", username, password)));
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
            socket.Blocking = true;
            // Without a timeout, Receive could block forever and a stop request would never be
            // noticed; a timeout surfaces as a SocketException that the loop treats as "try
            // again".
            socket.ReceiveTimeout = 200;
            byte[] buffer = new byte[4096];

            while (!stopLoop)
            {
                try
                {
                    int nrBytes = socket.Receive(buffer);
                    // A zero-byte read means the remote side closed the connection.
                    if (nrBytes == 0)
                    {
                        stopLoop = true;
                        break;
                    }

                    // Copies to an exact-length array because the buffer is reused and SetBeacon
                    // decides the format by message length.
                    byte[] msg = new byte[nrBytes];
                    Array.Copy(buffer, 0, msg, 0, nrBytes);
                    SetBeacon(msg);
                }
                catch (SocketException sex)
                {
                    if (sex.SocketErrorCode == SocketError.TimedOut || sex.SocketErrorCode == SocketError.WouldBlock)
                    {
                        continue;
                    }
                    stopLoop = true;
                }
            }
            socket.Close();
            socket = null;
            // Resets the flag so a later StartLoop begins with a running state.
            stopLoop = false;
        }

        private Socket socket;
    }
}
