/*
 * Runs SQL text against SQL Server using one connection string that the static constructor builds
 * once and all instances share. The string comes from UAUADODBUtil and is stripped of OLE DB
 * segments before any query runs. Execute and RetornaDataTableFromSQL each open their own
 * connection per call and prefix "SET DATEFORMAT MDY; ". That prefix makes month-first literals,
 * like those DateHelpers.FormatarDataBD writes, parse as month/day. GetDataTableDoDataReader only
 * copies an already open reader into a DataTable and never touches the connection.
 */
using Talledex.UAU.DAL;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Talledex.UAU.Fiscal.AppServices.Connection
{

    public class SqlServerPersistence : IPersistence
    {
        #region Propriedades
        /// <summary>
        /// Written only by the static constructor, so every instance and call shares one value for
        /// the life of the AppDomain.
        /// </summary>
        private static string _connectionString;
        #endregion

        #region Construtores

        static SqlServerPersistence()
        {
            var KeyUAUADODBUtil = "CHAVE_CONEXAO_PLACEHOLDER";
            _connectionString = UAUADODBUtil.GetConnectionStringUAU(ref KeyUAUADODBUtil, true, false);

            // The string is split on ';' and only segments naming neither "provider" nor "OLE" are
            // kept, because SqlConnection rejects OLE DB keywords. The "provider" check ignores case,
            // so "Provider=" with a capital P is dropped too.
            string[] conexao = _connectionString.Split(';');
            List<string> validValues = new List<string>();
            Array.ForEach(conexao, (string item) =>
            {
                if (item.IndexOf("provider", StringComparison.OrdinalIgnoreCase) < 0 && !item.Contains("OLE"))
                    validValues.Add(item);
            });

            // Rejoins the kept segments. For example, "Provider=SQLOLEDB;Data Source=x;Initial
            // Catalog=y" splits into three parts, the first is dropped, and the result is "Data
            // Source=x;Initial Catalog=y". An empty segment from a trailing ';' is kept, so the
            // trailing ';' survives.
            _connectionString = string.Join(";", validValues);
        }

        #endregion

        public static IPersistence NewInstance()
        {
            return new SqlServerPersistence();
        }

        public SqlServerPersistence()
        {
            
        }

        public void Execute(string command)
        {
            using (SqlConnection cn = new SqlConnection(_connectionString))
            {
                // The timeout is in seconds and applies to the whole batch, including the
                // DATEFORMAT prefix.
                SqlCommand cmd = new SqlCommand("SET DATEFORMAT MDY; " + command, cn);
                cmd.CommandTimeout = 180;
                cmd.Connection.Open();
                cmd.ExecuteNonQuery();
                cn.Close();
            }
        }

        public DataTable RetornaDataTableFromSQL(string sql)
        {
            using (SqlConnection cn = new SqlConnection(_connectionString))
            {
                SqlCommand cmd = new SqlCommand("SET DATEFORMAT MDY; " + sql, cn);
                cmd.Connection.Open();
                cmd.CommandTimeout = 180;
                var Table = new DataTable();
                using (SqlDataAdapter da = new SqlDataAdapter(cmd))
                {
                    // Fill runs on the connection opened above and leaves it open, and the using
                    // block around cn closes it.
                    da.Fill(Table);
                }

                cn.Close();
                return Table;
            }
        }

        /// <summary>
        /// Reads the reader to its end without closing it, so the caller keeps ownership of the
        /// reader and must dispose it.
        /// </summary>
        public DataTable GetDataTableDoDataReader(IDataReader dataReader)
        {
            var schemaTable = dataReader.GetSchemaTable();
            var resultTable = new DataTable();

            foreach (DataRow schemaRow in schemaTable.Rows)
            {
                var column = new DataColumn();
                column.ColumnName = schemaRow["ColumnName"].ToString();
                column.DataType = Type.GetType(schemaRow["DataType"].ToString());
                column.ReadOnly = (bool)schemaRow["IsReadOnly"];
                column.AutoIncrement = (bool)schemaRow["IsAutoIncrement"];
                column.Unique = (bool)schemaRow["IsUnique"];

                resultTable.Columns.Add(column);
            }

            while (dataReader.Read())
            {
                var dataRow = resultTable.NewRow();
                for (int i = 0; i < resultTable.Columns.Count; i++)
                {
                    // Copies by ordinal, which matches because columns were added in the same
                    // order as the schema rows.
                    dataRow[i] = dataReader[i];
                }
                resultTable.Rows.Add(dataRow);
            }
            return resultTable;
        }
    }
}
