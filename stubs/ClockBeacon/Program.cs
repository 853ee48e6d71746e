// Stand-in for a scoreboard clock: command line of the clock publisher (see ClockBeaconServer).
//   mono ClockBeacon.exe [-port N] [-tcp] [-start MM:SS] [-period N] [-down] [-interval MS] [-seconds N]
// -tcp serves BeaconConnector's plain TCP variant instead of the NetMQ PUB socket; -seconds ends it
// after N seconds (default: runs until Ctrl+C or the process is ended).
using System;
using System.Threading;

namespace ClockBeacon
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 5556, period = 1, interval = 100, seconds = 0, start = 0;
            bool tcp = false, down = false;
            try
            {
                for (int i = 0; i < args.Length; i++)
                {
                    switch (args[i].TrimStart('-').ToLowerInvariant())
                    {
                        case "port": port = int.Parse(args[++i]); break;
                        case "tcp": tcp = true; break;
                        case "start":
                            string[] parts = args[++i].Split(':');
                            start = int.Parse(parts[0]) * 60 + (parts.Length > 1 ? int.Parse(parts[1]) : 0);
                            break;
                        case "period": period = int.Parse(args[++i]); break;
                        case "down": down = true; break;
                        case "interval": interval = int.Parse(args[++i]); break;
                        case "seconds": seconds = int.Parse(args[++i]); break;
                        default: throw new ArgumentException(args[i]);
                    }
                }
            }
            catch (Exception)
            {
                Console.Error.WriteLine("usage: ClockBeacon.exe [-port N] [-tcp] [-start MM:SS] [-period N] [-down] [-interval MS] [-seconds N]");
                return 2;
            }

            var done = new ManualResetEvent(false);
            Console.CancelKeyPress += (s, e) => { e.Cancel = true; done.Set(); };
            using (var server = new ClockBeaconServer(port, tcp) { StartSeconds = start, Period = period, CountDown = down, IntervalMilliseconds = interval })
            {
                server.Start();
                Console.WriteLine("clock beacon ({0}) on 127.0.0.1:{1}", tcp ? "plain TCP" : "NetMQ PUB", server.Port);
                done.WaitOne(seconds > 0 ? seconds * 1000 : Timeout.Infinite);
            }
            return 0;
        }
    }
}
