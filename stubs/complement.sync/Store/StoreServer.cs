// Stand-in for the outside complement.sync library (namespace complement.sync): serves a Store on a
// TCP port with a line protocol of this stand-in's own. Every request and reply is one line of UTF-8
// text ending in "\n"; a client may send any number of requests on one connection:
//   SET <name> <json array>   replaces (or creates) the list and fires its change handlers
//                             -> "OK <item count>"
//   GET <name>                -> "LIST <json array>", or "ERR ..." when there is no such list
//   NAMES                     -> "NAMES <json array of list names>"
// Anything else, or a failure, gives "ERR <message>". List items are the program's types as
// Newtonsoft.Json writes them (e.g. EvsaRen.TimeOnIceTeamSnapshot for TOIHOME / TOIAWAY, strings
// for CHAT). StoreClient is the matching client.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Newtonsoft.Json;

namespace complement.sync
{
    internal class StoreServer
    {
        private readonly Store _store;
        private readonly TcpListener _listener;
        private readonly List<TcpClient> _clients = new List<TcpClient>();
        private volatile bool _stopping;

        internal readonly ManualResetEventSlim Serving = new ManualResetEventSlim(false);

        internal StoreServer(Store store, IPEndPoint local)
        {
            _store = store;
            _listener = new TcpListener(local);
            _listener.ExclusiveAddressUse = true;
        }

        internal IPEndPoint LocalEndPoint => (IPEndPoint)_listener.LocalEndpoint;

        internal void Start()
        {
            _listener.Start();
            var thread = new Thread(AcceptLoop) { IsBackground = true, Name = "complement.sync store server" };
            thread.Start();
        }

        internal void Stop()
        {
            _stopping = true;
            try { _listener.Stop(); } catch (SocketException) { }
            lock (_clients)
            {
                foreach (var c in _clients) c.Close();
                _clients.Clear();
            }
        }

        private void AcceptLoop()
        {
            Serving.Set();
            while (!_stopping)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch (SocketException) { if (_stopping) return; continue; }
                catch (ObjectDisposedException) { return; }
                catch (InvalidOperationException) { return; }
                lock (_clients) _clients.Add(client);
                new Thread(() => Serve(client)) { IsBackground = true, Name = "complement.sync store client" }.Start();
            }
        }

        private void Serve(TcpClient client)
        {
            try
            {
                using (client)
                using (var stream = client.GetStream())
                using (var reader = new StreamReader(stream, new UTF8Encoding(false)))
                using (var writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\n", AutoFlush = true })
                {
                    string line;
                    while (!_stopping && (line = reader.ReadLine()) != null)
                    {
                        if (line.Trim().Length == 0) continue;
                        writer.WriteLine(Handle(line));
                    }
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                lock (_clients) _clients.Remove(client);
            }
        }

        internal string Handle(string line)
        {
            try
            {
                string rest;
                string command = NextWord(line.TrimStart(), out rest).ToUpperInvariant();
                string name;
                switch (command)
                {
                    case "SET":
                        name = NextWord(rest, out rest);
                        var items = Store.ParseArray(rest);
                        try { _store.Set(name, items, true); }
                        catch (StoreHandlerException ex) { return "ERR list set, but " + OneLine(ex.Message); }
                        return "OK " + items.Count;
                    case "GET":
                        name = NextWord(rest, out rest);
                        string json = _store.GetJson(name);
                        return json == null ? "ERR no list named " + name : "LIST " + json;
                    case "NAMES":
                        return "NAMES " + JsonConvert.SerializeObject(_store.Names);
                    default:
                        return "ERR unknown command " + OneLine(command) + " (SET, GET, NAMES)";
                }
            }
            catch (Exception ex)
            {
                return "ERR " + OneLine(ex.Message);
            }
        }

        private static string NextWord(string text, out string rest)
        {
            text = text ?? "";
            int i = 0;
            while (i < text.Length && !char.IsWhiteSpace(text[i])) i++;
            rest = text.Substring(i).TrimStart();
            return text.Substring(0, i);
        }

        private static string OneLine(string text)
        {
            return (text ?? "").Replace('\r', ' ').Replace('\n', ' ');
        }
    }
}
