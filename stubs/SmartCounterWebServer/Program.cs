// Starts the stand-in counter web service: SmartCounterWebServer.exe [address] [counter file].
using System;
using System.IO;

namespace SmartCounterWebServer
{
    internal static class Program
    {
        private static void Main(string[] args)
        {
            var prefix = args.Length > 0 ? args[0] : "http://localhost:5080/";
            var file = args.Length > 1 ? args[1] : Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SmartCounter", "WebCounters.xml");
            using (var server = new CounterServer(prefix, file))
            {
                server.Start();
                Console.WriteLine("Counter web service on " + prefix + " (" + file + "); Enter stops it.");
                Console.ReadLine();
            }
        }
    }
}
