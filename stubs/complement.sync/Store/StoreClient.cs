// Stand-in for the outside complement.sync library (namespace complement.sync): a client of a
// master's port, speaking StoreServer's line protocol (SET / GET / NAMES), e.g. for a time-on-ice
// program that writes TOIHOME / TOIAWAY lists into the store.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace complement.sync
{
    public class StoreClient : IDisposable
    {
        private readonly TcpClient _client;
        private readonly StreamReader _reader;
        private readonly StreamWriter _writer;

        /// <summary>Connects to "host:port" or "tcp://host:port".</summary>
        public StoreClient(string endpoint, int timeoutMs = 5000)
        {
            var ep = SynchronizerMaster.ParseEndpoint(endpoint);
            _client = new TcpClient(ep.AddressFamily);
            try
            {
                if (!_client.ConnectAsync(ep.Address, ep.Port).Wait(timeoutMs))
                    throw new TimeoutException("No connection to " + endpoint + " within " + timeoutMs + " ms.");
            }
            catch (AggregateException ex)
            {
                _client.Close();
                throw new IOException("No connection to " + endpoint + ": " + ex.GetBaseException().Message, ex.GetBaseException());
            }
            catch (TimeoutException)
            {
                _client.Close();
                throw;
            }
            _client.ReceiveTimeout = timeoutMs;
            var stream = _client.GetStream();
            _reader = new StreamReader(stream, new UTF8Encoding(false));
            _writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\n", AutoFlush = true };
        }

        /// <summary>Sets a list from JSON text holding an array; returns the item count the store took.</summary>
        public int SetJson(string name, string jsonArray)
        {
            var array = Store.ParseArray(jsonArray);
            string reply = Request("SET " + name + " " + array.ToString(Formatting.None));
            return int.Parse(Expect(reply, "OK"));
        }

        public int SetAll<T>(string name, IEnumerable<T> items)
        {
            return SetJson(name, JArray.FromObject(new List<T>(items)).ToString(Formatting.None));
        }

        /// <summary>The list as JSON text.</summary>
        public string GetJson(string name)
        {
            return Expect(Request("GET " + name), "LIST");
        }

        public List<T> GetList<T>(string name)
        {
            return Store.ParseArray(GetJson(name)).ToObject<List<T>>();
        }

        public List<string> Names()
        {
            return JsonConvert.DeserializeObject<List<string>>(Expect(Request("NAMES"), "NAMES"));
        }

        /// <summary>Sends one request line and returns the reply line.</summary>
        public string Request(string line)
        {
            _writer.WriteLine(line.Replace("\r", " ").Replace("\n", " "));
            string reply = _reader.ReadLine();
            if (reply == null) throw new IOException("The store closed the connection.");
            return reply;
        }

        private static string Expect(string reply, string word)
        {
            if (reply.StartsWith(word + " ", StringComparison.Ordinal)) return reply.Substring(word.Length + 1);
            throw new InvalidOperationException("The store answered: " + reply);
        }

        public void Dispose()
        {
            _client.Close();
        }
    }
}
