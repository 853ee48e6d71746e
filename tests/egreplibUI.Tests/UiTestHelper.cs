using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using e_grep;

namespace egreplibUI.Tests
{
    /// <summary>
    /// Helpers for the dialog tests: a league web service on 127.0.0.1 (free port) that answers
    /// each path from <see cref="Responses"/>, the run's session with the texts a dialog reads, and
    /// pumping the WinForms message loop until a condition holds.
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
        /// The run's session (UiSession), with the language texts a dialog reads added to those loaded.
        /// </summary>
        public static Session CurrentSession(IEnumerable<string> languageCodes)
        {
            var session = UiSession.Get();
            var texts = (Dictionary<string, string>)typeof(Language).GetField("data", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(Language.Current);
            foreach (var code in languageCodes.Where(c => !texts.ContainsKey(c)))
                texts[code] = "T" + code;
            return session;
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

        /// <summary>Raises a control's event as the user's input would, through its protected On… method.</summary>
        public static void Raise(Control control, string onEvent, EventArgs e)
        {
            control.GetType().GetMethod(onEvent, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { e.GetType() }, null).Invoke(control, new object[] { e });
        }

        public static T Find<T>(Control root, string name) where T : Control
        {
            return (T)root.Controls.Find(name, true).Single();
        }

        /// <summary>
        /// Runs the action while Control.ModifierKeys reads Shift. Mono's X11 layer reads the key
        /// state table of its keyboard, which only real key events fill, so the Shift bit is set there.
        /// </summary>
        public static void WithShiftHeld(Action action)
        {
            var x11 = typeof(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11", true);
            var keyboard = x11.GetField("Keyboard", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            var table = (byte[])keyboard.GetType().GetField("key_state_table", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(keyboard);
            byte old = table[(int)Keys.ShiftKey];
            table[(int)Keys.ShiftKey] = (byte)(old | 0x80);
            try { action(); }
            finally { table[(int)Keys.ShiftKey] = old; }
        }
    }
}
