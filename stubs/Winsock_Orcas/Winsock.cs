// Stand-in for the outside Winsock_Orcas component (namespace Winsock_Orcas): a Winsock-style TCP
// client component, as the main window's designer creates it (New Winsock(), then BufferSize,
// LegacySupport, LocalPort, MaxPendingConnections, Protocol, RemoteHost, RemotePort) and its
// timing-beacon tab uses it (State, Connect(host, port), Send(text), Close).
//
// Connect works in the background: State goes Closed -> ResolvingHost -> Connecting -> Open (and
// Connected is raised), or back to Closed with ErrorReceived when no connection is made. Received
// bytes are kept until GetData takes them; DataArrival tells how many wait. Events are raised on the
// SynchronizationContext that was current at Connect (the UI thread for a click), else on the socket's
// thread. Text is UTF-8. With LegacySupport False (the designer's value) each Send(text) is framed as
// one line (the text, then "\n") so that the peer can tell messages apart; with LegacySupport True the
// bytes go as they are. Only TCP is served, and only as a client: LocalPort and
// MaxPendingConnections, which serve listening, are kept but not used.
using System;
using System.ComponentModel;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Winsock_Orcas
{
    [DesignerCategory("Component")]
    public class Winsock : Component
    {
        private readonly object _lock = new object();
        private readonly MemoryStream _received = new MemoryStream();
        private readonly Decoder _decoder = new UTF8Encoding(false).GetDecoder();
        private WinsockStates _state = WinsockStates.Closed;
        private Socket _socket;
        private int _generation;
        private bool _open;
        private SynchronizationContext _context;

        public Winsock()
        {
        }

        public Winsock(IContainer container) : this()
        {
            container?.Add(this);
        }

        public int BufferSize { get; set; } = 8192;
        public bool LegacySupport { get; set; }
        public int LocalPort { get; set; } = 8080;
        public int MaxPendingConnections { get; set; } = 1;
        public WinsockProtocol Protocol { get; set; } = WinsockProtocol.Tcp;
        public string RemoteHost { get; set; } = "localhost";
        public int RemotePort { get; set; } = 8080;

        [Browsable(false)]
        public WinsockStates State
        {
            get { lock (_lock) return _state; }
        }

        public event EventHandler<WinsockConnectedEventArgs> Connected;
        public event EventHandler Disconnected;
        public event EventHandler<WinsockDataArrivalEventArgs> DataArrival;
        public event EventHandler<WinsockErrorReceivedEventArgs> ErrorReceived;
        public event EventHandler<WinsockStateChangedEventArgs> StateChanged;

        public void Connect(string remoteHost, int remotePort)
        {
            RemoteHost = remoteHost;
            RemotePort = remotePort;
            Connect();
        }

        /// <summary>Starts connecting to RemoteHost:RemotePort; only from Closed.</summary>
        public void Connect()
        {
            if (Protocol != WinsockProtocol.Tcp)
                throw new NotSupportedException("This Winsock serves TCP only.");
            if (string.IsNullOrWhiteSpace(RemoteHost))
                throw new InvalidOperationException("No RemoteHost to connect to.");
            if (RemotePort < 1 || RemotePort > 65535)
                throw new ArgumentOutOfRangeException(nameof(RemotePort), RemotePort, "The port must lie between 1 and 65535.");
            int generation;
            lock (_lock)
            {
                if (_state != WinsockStates.Closed)
                    throw new InvalidOperationException("The Winsock is not closed (state " + _state + ").");
                _context = SynchronizationContext.Current;
                generation = ++_generation;
                _received.SetLength(0);
                _decoder.Reset();
            }
            SetState(WinsockStates.ResolvingHost, generation);
            string host = RemoteHost.Trim();
            int port = RemotePort;
            new Thread(() => ConnectAndReceive(host, port, generation)) { IsBackground = true, Name = "Winsock " + host + ":" + port }.Start();
        }

        private void ConnectAndReceive(string host, int port, int generation)
        {
            Socket socket = null;
            try
            {
                IPAddress[] addresses = Dns.GetHostAddresses(host);
                if (addresses.Length == 0) throw new SocketException((int)SocketError.HostNotFound);
                if (!SetState(WinsockStates.HostResolved, generation) || !SetState(WinsockStates.Connecting, generation)) return;
                // IPv4 addresses first; each address is tried in turn.
                Array.Sort(addresses, (a, b) => (a.AddressFamily == AddressFamily.InterNetwork ? 0 : 1) - (b.AddressFamily == AddressFamily.InterNetwork ? 0 : 1));
                for (int i = 0; ; i++)
                {
                    socket = new Socket(addresses[i].AddressFamily, SocketType.Stream, ProtocolType.Tcp);
                    lock (_lock)
                    {
                        if (generation != _generation) { socket.Close(); return; }
                        _socket = socket;
                    }
                    try
                    {
                        socket.Connect(addresses[i], port);
                        break;
                    }
                    catch (SocketException) when (i + 1 < addresses.Length)
                    {
                        socket.Close();
                    }
                }
                lock (_lock) if (generation == _generation) _open = true;
                if (!SetState(WinsockStates.Open, generation)) return;
                var remote = (IPEndPoint)socket.RemoteEndPoint;
                Raise(() => Connected?.Invoke(this, new WinsockConnectedEventArgs(remote.Address.ToString(), remote.Port)));

                var buffer = new byte[Math.Max(256, BufferSize)];
                while (true)
                {
                    int n = socket.Receive(buffer);
                    if (n <= 0) break;
                    int total;
                    lock (_lock)
                    {
                        if (generation != _generation) return;
                        _received.Write(buffer, 0, n);
                        total = (int)_received.Length;
                    }
                    Raise(() => DataArrival?.Invoke(this, new WinsockDataArrivalEventArgs(total)));
                }
                EndConnection(generation, null);
            }
            catch (Exception ex) when (ex is SocketException || ex is ObjectDisposedException || ex is IOException || ex is ArgumentException)
            {
                EndConnection(generation, ex);
            }
        }

        /// <summary>Sends text (UTF-8); with LegacySupport False it goes as one line.</summary>
        public void Send(string data)
        {
            string text = data ?? "";
            if (!LegacySupport) text += "\n";
            Send(new UTF8Encoding(false).GetBytes(text));
        }

        /// <summary>Sends bytes as they are; only while Open.</summary>
        public void Send(byte[] data)
        {
            Socket socket;
            int generation;
            lock (_lock)
            {
                if (_state != WinsockStates.Open || _socket == null)
                    throw new InvalidOperationException("The Winsock is not connected (state " + _state + ").");
                socket = _socket;
                generation = _generation;
            }
            try
            {
                int sent = 0;
                while (sent < data.Length) sent += socket.Send(data, sent, data.Length - sent, SocketFlags.None);
            }
            catch (Exception ex) when (ex is SocketException || ex is ObjectDisposedException)
            {
                EndConnection(generation, ex);
                throw;
            }
        }

        /// <summary>Takes the text received so far (UTF-8), emptying the buffer.</summary>
        public void GetData(ref string data)
        {
            data = GetData();
        }

        /// <summary>Takes the text received so far (UTF-8), emptying the buffer.</summary>
        public string GetData()
        {
            lock (_lock)
            {
                byte[] bytes = _received.ToArray();
                _received.SetLength(0);
                var chars = new char[_decoder.GetCharCount(bytes, 0, bytes.Length)];
                int count = _decoder.GetChars(bytes, 0, bytes.Length, chars, 0);
                return new string(chars, 0, count);
            }
        }

        /// <summary>Closes the connection (or stops connecting); the state becomes Closed.</summary>
        public void Close()
        {
            int generation;
            lock (_lock)
            {
                if (_state == WinsockStates.Closed) return;
                generation = _generation;
            }
            SetState(WinsockStates.Closing, generation);
            EndConnection(generation, null);
        }

        private void EndConnection(int generation, Exception error)
        {
            Socket socket;
            bool wasOpen;
            lock (_lock)
            {
                if (generation != _generation || _state == WinsockStates.Closed) return;
                wasOpen = _open;
                _open = false;
                socket = _socket;
                _socket = null;
                _generation++; // late callbacks of this connection change nothing
            }
            try { socket?.Shutdown(SocketShutdown.Both); } catch (SocketException) { } catch (ObjectDisposedException) { }
            socket?.Close();
            WinsockStates old;
            lock (_lock)
            {
                old = _state;
                _state = WinsockStates.Closed;
            }
            Raise(() => StateChanged?.Invoke(this, new WinsockStateChangedEventArgs(old, WinsockStates.Closed)));
            if (error != null && !(error is ObjectDisposedException))
                Raise(() => ErrorReceived?.Invoke(this, new WinsockErrorReceivedEventArgs(error.Message, error)));
            if (wasOpen)
                Raise(() => Disconnected?.Invoke(this, EventArgs.Empty));
        }

        private bool SetState(WinsockStates state, int generation)
        {
            WinsockStates old;
            lock (_lock)
            {
                if (generation != _generation) return false;
                old = _state;
                _state = state;
            }
            if (old != state) Raise(() => StateChanged?.Invoke(this, new WinsockStateChangedEventArgs(old, state)));
            return true;
        }

        private void Raise(Action raise)
        {
            SynchronizationContext context;
            lock (_lock) context = _context;
            if (context == null || context == SynchronizationContext.Current) raise();
            else context.Post(_ => raise(), null);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }
    }
}
