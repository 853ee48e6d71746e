/*
 * A minimal HTTP server for tests. The constructor picks a free loopback port, starts an
 * HttpListener on it and runs Serve on a background thread. Tests register answers by path with
 * Answer, then take what the server received with NextRequest. The test thread and the serving
 * thread share Responses and Requests, which is why both are concurrent collections. Dispose
 * closes the listener, which makes the blocked GetContext throw and ends the serving loop.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace LOS6Connector.Tests
{
    /// <summary>
    /// A tiny HTTP server on 127.0.0.1 (free port) for the tests: answers each path from
    /// <see cref="Responses"/> (404 otherwise) and records every request it gets.
    /// </summary>
    public sealed class LoopbackHttpServer : IDisposable
    {
        /// <summary>
        /// One received request: Query keeps its leading '?', and Body holds the raw bytes copied
        /// from the input stream.
        /// </summary>
        public sealed class Recorded
        {
            public string Method;
            public string Path;
            public string Query;
            public byte[] Body;
        }

        private readonly HttpListener _listener = new HttpListener();
        private readonly Thread _thread;

        public LoopbackHttpServer()
        {
            // Must run before BaseUrl is built, since the listener prefix carries the port.
            Port = FreePort();
            BaseUrl = "http://127.0.0.1:" + Port + "/";
            _listener.Prefixes.Add(BaseUrl);
            _listener.Start();
            // IsBackground means a serving thread that is still blocked cannot keep the test
            // process alive.
            _thread = new Thread(Serve) { IsBackground = true };
            _thread.Start();
        }

        public int Port { get; private set; }
        public string BaseUrl { get; private set; }

        /// <summary>Path (e.g. "/api/GetGameAccessCode") → status code and body.</summary>
        public ConcurrentDictionary<string, KeyValuePair<int, byte[]>> Responses { get; } = new ConcurrentDictionary<string, KeyValuePair<int, byte[]>>();
        public BlockingCollection<Recorded> Requests { get; } = new BlockingCollection<Recorded>();

        /// <summary>
        /// String bodies are encoded as UTF-8 without a byte order mark; registering the same path
        /// again replaces the earlier answer.
        /// </summary>
        public void Answer(string path, string json, int status = 200)
        {
            Responses[path] = new KeyValuePair<int, byte[]>(status, Encoding.UTF8.GetBytes(json));
        }

        /// <summary>
        /// For binary bodies; the status is always 200.
        /// </summary>
        public void Answer(string path, byte[] body)
        {
            Responses[path] = new KeyValuePair<int, byte[]>(200, body);
        }

        public Recorded NextRequest()
        {
            Recorded r;
            // Requests come out in arrival order. If none arrives within 10 seconds this throws,
            // so a call that never reached the server fails instead of hanging.
            if (!Requests.TryTake(out r, TimeSpan.FromSeconds(10)))
                throw new TimeoutException("no request reached the server");
            return r;
        }

        public static int FreePort()
        {
            // Port 0 lets the system choose a free port; the listener is stopped again so that
            // HttpListener can bind the same port.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        private void Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                try
                {
                    // Blocks until a request arrives; once Dispose closes the listener this throws
                    // and the thread returns.
                    ctx = _listener.GetContext();
                }
                catch (Exception)
                {
                    return;
                }
                var body = new MemoryStream();
                ctx.Request.InputStream.CopyTo(body);
                // Recorded before the response is written, so by the time the client has its
                // answer the record is already in Requests for NextRequest.
                Requests.Add(new Recorded { Method = ctx.Request.HttpMethod, Path = ctx.Request.Url.AbsolutePath, Query = ctx.Request.Url.Query, Body = body.ToArray() });

                KeyValuePair<int, byte[]> answer;
                // The lookup uses only the path, so the query string never changes which answer is
                // sent; unknown paths get 404 with an empty body.
                if (!Responses.TryGetValue(ctx.Request.Url.AbsolutePath, out answer))
                    answer = new KeyValuePair<int, byte[]>(404, new byte[0]);
                ctx.Response.StatusCode = answer.Key;
                ctx.Response.ContentType = "application/json; charset=utf-8";
                // The content length is set before the body is written; Close then sends the
                // response.
                ctx.Response.ContentLength64 = answer.Value.Length;
                ctx.Response.OutputStream.Write(answer.Value, 0, answer.Value.Length);
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            _listener.Close();
            // Waits at most two seconds for the loop to end.
            _thread.Join(2000);
        }
    }
}
