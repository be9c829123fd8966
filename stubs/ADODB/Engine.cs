// Stand-in for the ADODB COM library: runs a command over SqlClient and reads its rows.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using System.Text;

namespace UAUADODB
{
    internal static class Engine
    {
        /// <summary>
        /// The command text with each ? marker (outside strings, names and comments) numbered as SQL Server's OLE DB
        /// provider sends them: @P1, @P2, ... in order, so a statement may name a marker's value directly (SET x = @P1).
        /// </summary>
        internal static string NumberMarkers(string text, out int count)
        {
            var sb = new StringBuilder(text.Length + 16);
            count = 0;
            for (int i = 0; i < text.Length; i++)
            {
                char c = text[i];
                if (c == '\'' || c == '"' || c == '[')
                {
                    char end = c == '[' ? ']' : c;
                    int j = i + 1;
                    while (j < text.Length)
                    {
                        if (text[j] == end) { if (j + 1 < text.Length && text[j + 1] == end) { j += 2; continue; } break; }
                        j++;
                    }
                    int stop = Math.Min(j, text.Length - 1);
                    sb.Append(text, i, stop - i + 1);
                    i = stop;
                }
                else if (c == '-' && i + 1 < text.Length && text[i + 1] == '-')
                {
                    int j = text.IndexOf('\n', i); if (j < 0) j = text.Length - 1;
                    sb.Append(text, i, j - i + 1); i = j;
                }
                else if (c == '/' && i + 1 < text.Length && text[i + 1] == '*')
                {
                    int j = text.IndexOf("*/", i + 2, StringComparison.Ordinal); j = j < 0 ? text.Length - 1 : j + 1;
                    sb.Append(text, i, j - i + 1); i = j;
                }
                else if (c == '?') sb.Append("@P").Append(++count);
                else sb.Append(c);
            }
            return sb.ToString();
        }

        internal static SqlCommand Build(ConnectionClass conn, string text, CommandTypeEnum type, IList<Parameter> parameters, int timeout, out List<KeyValuePair<Parameter, SqlParameter>> bound)
        {
            conn.EnsureOpen();
            var cmd = new SqlCommand { Connection = conn.Sql, Transaction = conn.Transaction, CommandTimeout = timeout };
            bound = new List<KeyValuePair<Parameter, SqlParameter>>();
            text = text ?? "";
            // A procedure is called by its bare name. Text with more than a name ("EXEC p 1", "p 1, 2",
            // a SELECT) runs as a batch even when it comes as a stored procedure; with a command type
            // left unknown, a bare name is taken for a procedure, as ADO guesses.
            bool bareName = text.Trim().Length > 0 && text.Trim().IndexOfAny(new[] { ' ', '\t', '\r', '\n', ';', '(' }) < 0;
            bool proc = bareName && (type == CommandTypeEnum.adCmdStoredProc || type == CommandTypeEnum.adCmdUnknown || type == CommandTypeEnum.adCmdUnspecified);
            if (type == CommandTypeEnum.adCmdTable || type == CommandTypeEnum.adCmdTableDirect)
                text = "SELECT * FROM " + text;
            if (proc)
            {
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.CommandText = text.Trim();
                string[] names = null;
                for (int i = 0; i < parameters.Count; i++)
                {
                    string name = parameters[i].Name;
                    if (string.IsNullOrEmpty(name))
                    {
                        names = names ?? DeriveNames(conn, cmd.CommandText);
                        name = i < names.Length ? names[i] : "@p" + i;
                    }
                    bound.Add(new KeyValuePair<Parameter, SqlParameter>(parameters[i], cmd.Parameters.Add(ToSql(parameters[i], name.StartsWith("@") ? name : "@" + name))));
                }
            }
            else
            {
                cmd.CommandText = NumberMarkers(text, out int markers);
                for (int i = 0; i < parameters.Count; i++)
                {
                    string name = markers > 0 ? "@P" + (i + 1) : (parameters[i].Name.StartsWith("@") ? parameters[i].Name : "@" + parameters[i].Name);
                    if (markers > 0 && i >= markers) break;
                    bound.Add(new KeyValuePair<Parameter, SqlParameter>(parameters[i], cmd.Parameters.Add(ToSql(parameters[i], name))));
                }
            }
            return cmd;
        }

        private static string[] DeriveNames(ConnectionClass conn, string proc)
        {
            using (var command = new SqlCommand(proc, conn.Sql, conn.Transaction) { CommandType = System.Data.CommandType.StoredProcedure })
            {
                SqlCommandBuilder.DeriveParameters(command);
                var list = new List<string>();
                foreach (SqlParameter parameter in command.Parameters) if (parameter.Direction != ParameterDirection.ReturnValue) list.Add(parameter.ParameterName);
                return list.ToArray();
            }
        }

        internal static SqlParameter ToSql(Parameter parameter, string name)
        {
            var sqlParameter = new SqlParameter { ParameterName = name };
            object value = parameter.Value;
            if (value == null || value is Missing) value = DBNull.Value;
            // COM hands ADO a date as an OLE date, where a time of day with no date (day one of year one) falls on 1899-12-30.
            if (value is DateTime && ((DateTime)value).Ticks < TimeSpan.TicksPerDay) value = DateTime.FromOADate(((DateTime)value).ToOADate());
            if (parameter.Type != DataTypeEnum.adEmpty && parameter.Type != DataTypeEnum.adVariant) sqlParameter.SqlDbType = TypeMap.ToSql(parameter.Type);
            if (parameter.Size > 0 && (sqlParameter.SqlDbType == SqlDbType.VarChar || sqlParameter.SqlDbType == SqlDbType.NVarChar || sqlParameter.SqlDbType == SqlDbType.Char || sqlParameter.SqlDbType == SqlDbType.NChar || sqlParameter.SqlDbType == SqlDbType.VarBinary || sqlParameter.SqlDbType == SqlDbType.Binary)) sqlParameter.Size = parameter.Size;
            if (sqlParameter.SqlDbType == SqlDbType.Decimal)
            {
                if (parameter.Precision > 0) sqlParameter.Precision = parameter.Precision;
                sqlParameter.Scale = parameter.NumericScale;
            }
            switch (parameter.Direction)
            {
                case ParameterDirectionEnum.adParamOutput: sqlParameter.Direction = ParameterDirection.Output; break;
                case ParameterDirectionEnum.adParamInputOutput: sqlParameter.Direction = ParameterDirection.InputOutput; break;
                case ParameterDirectionEnum.adParamReturnValue: sqlParameter.Direction = ParameterDirection.ReturnValue; break;
                default: sqlParameter.Direction = ParameterDirection.Input; break;
            }
            if ((sqlParameter.Direction == ParameterDirection.Output || sqlParameter.Direction == ParameterDirection.InputOutput) && sqlParameter.Size == 0 && (sqlParameter.SqlDbType == SqlDbType.VarChar || sqlParameter.SqlDbType == SqlDbType.NVarChar)) sqlParameter.Size = -1;
            sqlParameter.Value = value;
            return sqlParameter;
        }

        /// <summary>Runs the command; every result set is read, the first one is the recordset returned.</summary>
        internal static RecordsetClass Run(ConnectionClass conn, string text, CommandTypeEnum type, IList<Parameter> parameters, int timeout, out int affected)
        {
            try
            {
                var cmd = Build(conn, text, type, parameters, timeout, out var bound);
                var tables = new List<DataTable>();
                using (var reader = cmd.ExecuteReader())
                {
                    do { if (reader.FieldCount > 0) tables.Add(Read(reader)); } while (reader.NextResult());
                    affected = reader.RecordsAffected;
                }
                foreach (var kv in bound)
                    if (kv.Value.Direction != ParameterDirection.Input) kv.Key.Value = kv.Value.Value;
                var rs = new RecordsetClass();
                rs.Load(conn, tables, cmd);
                return rs;
            }
            catch (Exception ex)
            {
                conn.Errors.Add(ex);
                throw;
            }
        }

        internal static DataTable Read(SqlDataReader reader)
        {
            var table = new DataTable();
            var schema = reader.GetSchemaTable();
            for (int i = 0; i < reader.FieldCount; i++)
            {
                string name = reader.GetName(i);
                string unique = string.IsNullOrEmpty(name) ? "Column" + i : name;
                for (int n = 1; table.Columns.Contains(unique); n++) unique = name + "_" + n;
                var col = table.Columns.Add(unique, reader.GetFieldType(i));
                if (schema != null)
                {
                    var row = schema.Rows[i];
                    if (col.DataType == typeof(string) && row["ColumnSize"] is int size && size > 0 && size < int.MaxValue) col.ExtendedProperties["size"] = size;
                    col.ExtendedProperties["nullable"] = row["AllowDBNull"];
                }
            }
            table.BeginLoadData();
            var values = new object[reader.FieldCount];
            while (reader.Read())
            {
                reader.GetValues(values);
                table.LoadDataRow(values, true);
            }
            table.EndLoadData();
            return table;
        }
    }
}
