// Stand-in for the outside complement.sync library (namespace complement.sync): the master that the
// program binds on "tcp://*:25125" (Form1.StartupAndTimeline.vb). Bind opens a real TCP listener, so a second instance
// on the same port fails to bind, which the program takes as "another instance is running".
// The endpoint the code passes can be replaced by a setting: the appSettings key
// "complement.sync.BindEndpoint" in the program's .config file or, failing that, the environment
// variable COMPLEMENT_SYNC_BIND (e.g. "tcp://127.0.0.1:25125", or port 0 for a free port; the port
// taken is in BoundEndpoint).
using System;
using System.Configuration;
using System.Net;
using System.Net.Sockets;

namespace complement.sync
{
    public class SynchronizerMaster : ISynchronizerMaster
    {
        public const string BindSettingName = "complement.sync.BindEndpoint";
        public const string BindEnvironmentName = "COMPLEMENT_SYNC_BIND";

        private readonly object _lock = new object();
        private StoreServer _server;
        private Store _store;

        public IStore Store
        {
            get { lock (_lock) return _store; }
        }

        public string BoundEndpoint
        {
            get
            {
                lock (_lock)
                {
                    if (_server == null) return null;
                    var ep = _server.LocalEndPoint;
                    return "tcp://" + ep.Address + ":" + ep.Port;
                }
            }
        }

        public void Bind(string endpoint)
        {
            string setting = ReadBindSetting();
            if (!string.IsNullOrWhiteSpace(setting)) endpoint = setting;
            IPEndPoint local = ParseEndpoint(endpoint);
            lock (_lock)
            {
                if (_server != null) throw new InvalidOperationException("The master is already bound to " + BoundEndpoint + ".");
                var store = new Store();
                var server = new StoreServer(store, local);
                server.Start(); // throws SocketException (AddressAlreadyInUse) when the port is taken
                _store = store;
                _server = server;
            }
        }

        public bool WaitForStore(int timeoutMs)
        {
            StoreServer server;
            lock (_lock) server = _server;
            if (server == null) throw new InvalidOperationException("The master is not bound; call Bind first.");
            return server.Serving.Wait(timeoutMs < 0 ? System.Threading.Timeout.Infinite : timeoutMs);
        }

        public void Close()
        {
            StoreServer server;
            lock (_lock)
            {
                server = _server;
                _server = null;
                _store = null;
            }
            server?.Stop();
        }

        public void Dispose()
        {
            Close();
        }

        /// <summary>"tcp://host:port" or "host:port"; host "*" is every interface.</summary>
        public static IPEndPoint ParseEndpoint(string endpoint)
        {
            if (string.IsNullOrWhiteSpace(endpoint)) throw new ArgumentException("No endpoint given.", nameof(endpoint));
            string text = endpoint.Trim();
            int scheme = text.IndexOf("://", StringComparison.Ordinal);
            if (scheme >= 0)
            {
                if (!text.Substring(0, scheme).Equals("tcp", StringComparison.OrdinalIgnoreCase))
                    throw new ArgumentException("Only tcp:// endpoints are served: " + endpoint, nameof(endpoint));
                text = text.Substring(scheme + 3);
            }
            int colon = text.LastIndexOf(':');
            int port;
            if (colon < 1 || !int.TryParse(text.Substring(colon + 1), out port) || port < 0 || port > 65535)
                throw new ArgumentException("The endpoint names no host and port: " + endpoint, nameof(endpoint));
            string host = text.Substring(0, colon).Trim('[', ']');
            IPAddress address;
            if (host == "*") address = IPAddress.Any;
            else if (!IPAddress.TryParse(host, out address))
                address = host.Equals("localhost", StringComparison.OrdinalIgnoreCase)
                    ? IPAddress.Loopback
                    : Array.Find(Dns.GetHostAddresses(host), a => a.AddressFamily == AddressFamily.InterNetwork)
                      ?? throw new ArgumentException("No IPv4 address for " + host, nameof(endpoint));
            return new IPEndPoint(address, port);
        }

        private static string ReadBindSetting()
        {
            string value = null;
            try { value = ConfigurationManager.AppSettings[BindSettingName]; }
            catch (ConfigurationErrorsException) { }
            return string.IsNullOrWhiteSpace(value) ? Environment.GetEnvironmentVariable(BindEnvironmentName) : value;
        }
    }
}
