// Stand-in for the outside complement.sync library (namespace complement.sync.Heartbeat): the
// heartbeat that the online indicator starts. A check opens a TCP connection to Target and counts as
// failed when none is made within two seconds. Target is "host:port" or a URL such as
// "http://127.0.0.1:51886/api"; it comes from the setting "complement.sync.Heartbeat.PingTarget" in
// the program's .config file (appSettings) or, failing that, from the environment variable
// COMPLEMENT_SYNC_PING_TARGET. With no target, no check runs and the status stays Undefined.
using System;
using System.Configuration;
using System.Net.Sockets;

namespace complement.sync.Heartbeat
{
    public class PingChecker : IntervalChecker
    {
        public const string TargetSettingName = "complement.sync.Heartbeat.PingTarget";
        public const string TargetEnvironmentName = "COMPLEMENT_SYNC_PING_TARGET";

        /// <summary>The target new checkers take.</summary>
        public static string DefaultTarget { get; set; } = ReadTargetSetting();

        public string Target { get; set; } = DefaultTarget;

        protected override bool? Check()
        {
            string host;
            int port;
            if (!TryParseTarget(Target, out host, out port))
                return null;
            using (var client = new TcpClient())
            {
                return client.ConnectAsync(host, port).Wait(2000) && client.Connected;
            }
        }

        private static string ReadTargetSetting()
        {
            string target = null;
            try { target = ConfigurationManager.AppSettings[TargetSettingName]; }
            catch (ConfigurationErrorsException) { }
            return string.IsNullOrEmpty(target) ? Environment.GetEnvironmentVariable(TargetEnvironmentName) : target;
        }

        private static bool TryParseTarget(string target, out string host, out int port)
        {
            host = null;
            port = 0;
            if (string.IsNullOrWhiteSpace(target)) return false;
            if (target.Contains("://"))
            {
                Uri uri;
                if (!Uri.TryCreate(target, UriKind.Absolute, out uri)) return false;
                host = uri.Host;
                port = uri.Port;
                return true;
            }
            int colon = target.LastIndexOf(':');
            host = colon > 0 ? target.Substring(0, colon) : null;
            return host != null && int.TryParse(target.Substring(colon + 1), out port);
        }
    }
}
