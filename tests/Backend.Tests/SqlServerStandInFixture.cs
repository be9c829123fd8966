// Starts the SQL Server stand-in (stubs/SqlServerStandIn) on a free port with a small schema, for the tests that
// talk to it through System.Data.SqlClient.
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using Xunit;

namespace Backend.Tests
{
    public sealed class SqlServerStandInFixture : IDisposable
    {
        private readonly Process _server;
        private readonly string _folder;
        public readonly string ConnectionString;

        public SqlServerStandInFixture()
        {
            string root = Path.GetDirectoryName(typeof(SqlServerStandInFixture).Assembly.Location);
            while (root != null && !File.Exists(Path.Combine(root, "Backend.sln"))) root = Path.GetDirectoryName(root);
            if (root == null) throw new InvalidOperationException("Backend.sln not found above the test assembly.");
            string exe = Path.Combine(root, "stubs", "SqlServerStandIn", "bin", "Release", "SqlServerStandIn.exe");

            _folder = Path.Combine(Path.GetTempPath(), "standin-tests-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_folder);
            string schema = Path.Combine(_folder, "schema.sql");
            File.WriteAllText(schema,
                "CREATE TABLE [dbo].[Clientes] (\n  [Cod_cli] [int] IDENTITY(1,1) NOT NULL,\n  [Nome_cli] [varchar](60) NOT NULL,\n" +
                "  [Saldo_cli] [money] NULL,\n  [DataCad_cli] [datetime] NULL,\n" +
                "  CONSTRAINT [PK_Clientes] PRIMARY KEY CLUSTERED ([Cod_cli] ASC) WITH (PAD_INDEX = OFF) ON [PRIMARY]\n) ON [PRIMARY]\nGO\n");

            int port;
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();

            _server = Process.Start(new ProcessStartInfo("mono",
                "\"" + exe + "\" --port " + port + " --schema \"" + schema + "\" --database \"" + Path.Combine(_folder, "db.sqlite") + "\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true,
            });
            string line = _server.StandardOutput.ReadLine();
            if (line == null || !line.StartsWith("listening")) throw new InvalidOperationException("stand-in did not start: " + _server.StandardError.ReadToEnd());
            _server.BeginErrorReadLine();
            ConnectionString = "Data Source=127.0.0.1," + port + ";Initial Catalog=UAU;User ID=uau;Password=x;Encrypt=false;Pooling=false";
        }

        public SqlConnection Open()
        {
            var c = new SqlConnection(ConnectionString);
            c.Open();
            return c;
        }

        public void Dispose()
        {
            try { if (!_server.HasExited) _server.Kill(); _server.WaitForExit(5000); } catch (InvalidOperationException) { }
            try { Directory.Delete(_folder, true); } catch (IOException) { }
        }
    }

    [CollectionDefinition("SqlServerStandIn")]
    public sealed class SqlServerStandInCollection : ICollectionFixture<SqlServerStandInFixture> { }
}
