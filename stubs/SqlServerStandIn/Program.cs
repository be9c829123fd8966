// Stands in for Microsoft SQL Server: the program that listens for TDS clients on 127.0.0.1.
// Usage: SqlServerStandIn.exe --port N --schema file.sql [--database path]
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServerStandIn
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            int port = 1433;
            string schema = null, database = null;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[i + 1]); break;
                    case "--schema": schema = args[i + 1]; break;
                    case "--database": database = args[i + 1]; break;
                    default: Console.Error.WriteLine("unknown option " + args[i]); return 2;
                }
            }
            bool temporary = database == null;
            if (temporary) database = Path.Combine(Path.GetTempPath(), "sqlserverstandin-" + Guid.NewGuid().ToString("N") + ".db");
            SQLitePCL.Batteries_V2.Init();
            var engine = new SqlEngine(database);
            if (schema != null) engine.LoadSchema(File.ReadAllText(schema));
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("listening on 127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port);
            AppDomain.CurrentDomain.ProcessExit += (s, e) =>
            {
                if (temporary) foreach (var file in new[] { database, database + "-wal", database + "-shm" }) try { File.Delete(file); } catch (IOException) { }
            };
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                client.NoDelay = true;
                var thread = new Thread(() => new TdsSession(client, engine).Run()) { IsBackground = true };
                thread.Start();
            }
        }
    }
}
