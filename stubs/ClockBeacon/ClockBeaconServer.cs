// Stand-in for a scoreboard clock (the "clock system" the program calls a beacon); no real device here.
// Binds 127.0.0.1:<port> and sends the running game clock at a fixed interval:
//  - default: a NetMQ PUB socket, one message per update whose single frame is one MessagePack str
//    "MM:SS period" (what LOS6Connector.ZeromqBeaconConnector reads; BeaconConnectorBase's TSR format);
//  - PlainTcp: a TCP server that reads the client's one "user|password" login, then sends per update one
//    120-byte ASCII DataBoard text, game time "MMSS" at characters 10-13, period "0001" at 16-19
//    (what LOS6Connector.BeaconConnector reads).
using System;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using MsgPack.Serialization;
using NetMQ;
using NetMQ.Sockets;

namespace ClockBeacon
{
    public sealed class ClockBeaconServer : IDisposable
    {
        public const int DataBoardLength = 120;

        private readonly object _lock = new object();
        private readonly Stopwatch _running = new Stopwatch();
        private volatile bool _stop;
        private Thread _thread;
        private TcpListener _listener;
        private PublisherSocket _publisher;

        public ClockBeaconServer(int port, bool plainTcp)
        {
            Port = port;
            PlainTcp = plainTcp;
            Period = 1;
            IntervalMilliseconds = 100;
        }

        /// <summary>The port; after Start, the one bound (a requested 0 picks a free one).</summary>
        public int Port { get; private set; }
        public bool PlainTcp { get; private set; }
        /// <summary>Clock value at start, in seconds of the period.</summary>
        public int StartSeconds { get; set; }
        public int Period { get; set; }
        /// <summary>Counts down to 00:00 instead of up.</summary>
        public bool CountDown { get; set; }
        public int IntervalMilliseconds { get; set; }
        /// <summary>The last login text a plain-TCP client sent.</summary>
        public string LastLogin { get; private set; }

        /// <summary>The clock now, in seconds of the period.</summary>
        public int CurrentSeconds
        {
            get
            {
                int elapsed = (int)(_running.ElapsedMilliseconds / 1000);
                return CountDown ? Math.Max(0, StartSeconds - elapsed) : StartSeconds + elapsed;
            }
        }

        public static string TsrText(int seconds, int period)
        {
            return string.Format("{0:00}:{1:00} {2}", seconds / 60, seconds % 60, period);
        }

        public static byte[] TsrMessage(string text)
        {
            return MessagePackSerializer.Get<string>().PackSingleObject(text);
        }

        public static byte[] DataBoardMessage(int seconds, int period)
        {
            seconds = Math.Min(seconds, 99 * 60 + 59);
            string text = string.Format("DATABOARD {0:00}{1:00}  {2:0000}", seconds / 60, seconds % 60, period);
            return Encoding.ASCII.GetBytes(text.PadRight(DataBoardLength));
        }

        public void Start()
        {
            _stop = false;
            if (PlainTcp)
            {
                _listener = new TcpListener(IPAddress.Loopback, Port);
                _listener.Start();
                Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
            }
            else
            {
                _publisher = new PublisherSocket();
                _publisher.Options.Linger = TimeSpan.Zero;
                if (Port == 0)
                    Port = _publisher.BindRandomPort("tcp://127.0.0.1");
                else
                    _publisher.Bind("tcp://127.0.0.1:" + Port);
            }
            _running.Restart();
            _thread = new Thread(PlainTcp ? (ThreadStart)ServeTcp : Publish) { IsBackground = true, Name = "ClockBeacon" };
            _thread.Start();
        }

        public void Stop()
        {
            _stop = true;
            if (_listener != null)
                _listener.Stop();
            if (_thread != null)
                _thread.Join(5000);
            _thread = null;
            if (_publisher != null)
                _publisher.Dispose();
            _publisher = null;
            _listener = null;
        }

        public void Dispose()
        {
            Stop();
        }

        private void Publish()
        {
            while (!_stop)
            {
                _publisher.SendFrame(TsrMessage(TsrText(CurrentSeconds, Period)));
                Thread.Sleep(IntervalMilliseconds);
            }
        }

        private void ServeTcp()
        {
            while (!_stop)
            {
                Socket client;
                try
                {
                    client = _listener.AcceptSocket();
                }
                catch (Exception)
                {
                    continue;
                }
                using (client)
                {
                    try
                    {
                        client.NoDelay = true;
                        client.ReceiveTimeout = 2000;
                        byte[] buffer = new byte[1024];
                        int n = client.Receive(buffer);
                        LastLogin = Encoding.UTF8.GetString(buffer, 0, n);
                        Console.WriteLine("login: " + LastLogin);
                        while (!_stop)
                        {
                            client.Send(DataBoardMessage(CurrentSeconds, Period));
                            Thread.Sleep(IntervalMilliseconds);
                        }
                    }
                    catch (Exception ex)
                    {
                        Console.WriteLine("client gone: " + ex.Message);
                    }
                }
            }
        }
    }
}
