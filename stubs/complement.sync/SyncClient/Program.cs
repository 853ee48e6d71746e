// Stand-in tool for the complement.sync store (a time-on-ice or chat client, for tries): sets one
// list of a running store through its port, or prints it.
//   mono SyncClient.exe 127.0.0.1:25125 TOIHOME file.json   sets TOIHOME from the JSON array in file.json
//                                                           ("-" reads standard input)
//   mono SyncClient.exe 127.0.0.1:25125 ROSTER              prints the list ROSTER as JSON
//   mono SyncClient.exe 127.0.0.1:25125                     prints the names of the lists
// Exit code 0 on success, 1 on a failure (message on standard error), 2 on wrong arguments.
using System;
using System.IO;
using complement.sync;

namespace SyncClient
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            if (args.Length < 1 || args.Length > 3 || args[0] == "-h" || args[0] == "--help")
            {
                Console.Error.WriteLine("usage: SyncClient.exe host:port [LISTNAME [file.json|-]]");
                return 2;
            }
            try
            {
                using (var client = new StoreClient(args[0]))
                {
                    if (args.Length == 1)
                    {
                        Console.WriteLine(string.Join(Environment.NewLine, client.Names()));
                    }
                    else if (args.Length == 2)
                    {
                        Console.WriteLine(client.GetJson(args[1]));
                    }
                    else
                    {
                        string json = args[2] == "-" ? Console.In.ReadToEnd() : File.ReadAllText(args[2]);
                        int count = client.SetJson(args[1], json);
                        Console.WriteLine("{0}: {1} item(s) set", args[1], count);
                    }
                }
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("SyncClient: " + ex.Message);
                return 1;
            }
        }
    }
}
