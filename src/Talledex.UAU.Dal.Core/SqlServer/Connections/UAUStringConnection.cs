using System;
using System.Configuration;
using System.Data.SqlClient;
using System.Linq;

namespace Talledex.UAU.Dal.Core.SqlServer.Connections
{
    /// <summary>
    /// The connection string of the UAU database, read from the application's .config: the
    /// connection string or, failing that, the appSettings key "UAUConnection".
    /// </summary>
    public static class UAUStringConnection
    {
        public const string ChaveConexao = "UAUConnection";

        public static SqlConnectionStringBuilder CreateUAUStringConnection()
        {
            var value = ConfigurationManager.ConnectionStrings[ChaveConexao]?.ConnectionString;
            if (string.IsNullOrWhiteSpace(value))
                value = ConfigurationManager.AppSettings[ChaveConexao];
            if (string.IsNullOrWhiteSpace(value))
                throw new InvalidOperationException("Nenhuma informação de conexão do banco de dados no arquivo .config (" + ChaveConexao + ").");

            // The same setting serves the OLE DB connections of the desktop code; SqlConnection
            // rejects the Provider keyword, so it is dropped.
            var segments = value.Split(';')
                                .Where(x => x.Trim().Length > 0)
                                .Where(x => !x.Trim().StartsWith("provider", StringComparison.OrdinalIgnoreCase));

            return new SqlConnectionStringBuilder(string.Join(";", segments));
        }
    }
}
