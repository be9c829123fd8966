// Stand-in for regsvr32.exe (Windows' COM server registration tool): there is no COM registry here, so
// it registers nothing; like regsvr32 it ends with code 3 when the file it is given does not exist, else 0.
using System;
using System.IO;
using System.Linq;

namespace Regsvr32
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            string arquivo = args.FirstOrDefault(a => !a.StartsWith("/"));
            if (arquivo == null || !File.Exists(arquivo))
            {
                Console.WriteLine("regsvr32 stand-in: file not found: " + arquivo);
                return 3;
            }
            Console.WriteLine("regsvr32 stand-in: " + (args.Contains("/u") ? "unregistered " : "registered ") + arquivo + " (no COM registry here)");
            return 0;
        }
    }
}
