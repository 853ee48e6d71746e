using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using e_grep;

namespace egreplibUI.Tests
{
    /// <summary>
    /// Helpers for the dialog tests: a league web service on 127.0.0.1 (free port) that answers
    /// each path from <see cref="Responses"/>, the process-wide Session.Current, and pumping the
    /// WinForms message loop until a condition holds.
    /// </summary>
    internal sealed class LeagueServer : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        private readonly Thread _thread;

        public LeagueServer()
        {
            BaseUrl = "http://127.0.0.1:" + UiTest.FreePort() + "/";
            _listener.Prefixes.Add(BaseUrl);
            _listener.Start();
            _thread = new Thread(Serve) { IsBackground = true };
            _thread.Start();
        }

        public string BaseUrl { get; private set; }

        /// <summary>Path (e.g. "/api/GetListOfAllLeagues") → body.</summary>
        public ConcurrentDictionary<string, byte[]> Responses { get; } = new ConcurrentDictionary<string, byte[]>();
        public ConcurrentQueue<string> Requests { get; } = new ConcurrentQueue<string>();

        public void Answer(string path, string json)
        {
            Responses[path] = Encoding.UTF8.GetBytes(json);
        }

        private void Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = _listener.GetContext(); }
                catch (Exception) { return; }
                Requests.Enqueue(ctx.Request.Url.PathAndQuery);
                byte[] body;
                ctx.Response.StatusCode = Responses.TryGetValue(ctx.Request.Url.AbsolutePath, out body) ? 200 : 404;
                body = body ?? new byte[0];
                ctx.Response.ContentType = "application/json; charset=utf-8";
                ctx.Response.ContentLength64 = body.Length;
                ctx.Response.OutputStream.Write(body, 0, body.Length);
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            _listener.Close();
            _thread.Join(2000);
        }
    }

    internal static class UiTest
    {
        public static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>
        /// Session.Current is set only by InitSession (settings files); a test session takes its
        /// place, pointed at the given league service. Language texts come from a small language file.
        /// </summary>
        public static Session CurrentSession(string leagueServiceUrl, IEnumerable<string> languageCodes)
        {
            if (Session.Current == null)
                typeof(Session).GetProperty("Current").SetValue(null, Session.CreateTestSession());
            Session.Current.Settings.LOS_WEBSERVICE_URL = leagueServiceUrl;

            string folder = Path.Combine(Path.GetTempPath(), "egreplibUI.Tests-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "egrep2.lcf.xml"), "<talveno>" +
                string.Concat(languageCodes.Select(c => "<line><code>" + c + "</code><de>T" + c + "</de><en>T" + c + "</en><ita>T" + c + "</ita></line>")) +
                "</talveno>");
            Language.Current.InitLanguage("en", folder);
            Directory.Delete(folder, true);
            return Session.Current;
        }

        /// <summary>Runs the message loop until the condition holds; false after the timeout.</summary>
        public static bool PumpUntil(Func<bool> condition, int timeoutSeconds)
        {
            DateTime end = DateTime.UtcNow.AddSeconds(timeoutSeconds);
            while (!condition())
            {
                if (DateTime.UtcNow > end) return false;
                Application.DoEvents();
                Thread.Sleep(20);
            }
            return true;
        }

        public static T Find<T>(Control root, string name) where T : Control
        {
            return (T)root.Controls.Find(name, true).Single();
        }
    }
}
