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

        internal static SqlCommand Build(ConnectionClass conn, string text, CommandTypeEnum type, IList<Parameter> ps, int timeout, out List<KeyValuePair<Parameter, SqlParameter>> bound)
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
                for (int i = 0; i < ps.Count; i++)
                {
                    string name = ps[i].Name;
                    if (string.IsNullOrEmpty(name))
                    {
                        names = names ?? DeriveNames(conn, cmd.CommandText);
                        name = i < names.Length ? names[i] : "@p" + i;
                    }
                    bound.Add(new KeyValuePair<Parameter, SqlParameter>(ps[i], cmd.Parameters.Add(ToSql(ps[i], name.StartsWith("@") ? name : "@" + name))));
                }
            }
            else
            {
                cmd.CommandText = NumberMarkers(text, out int markers);
                for (int i = 0; i < ps.Count; i++)
                {
                    string name = markers > 0 ? "@P" + (i + 1) : (ps[i].Name.StartsWith("@") ? ps[i].Name : "@" + ps[i].Name);
                    if (markers > 0 && i >= markers) break;
                    bound.Add(new KeyValuePair<Parameter, SqlParameter>(ps[i], cmd.Parameters.Add(ToSql(ps[i], name))));
                }
            }
            return cmd;
        }

        private static string[] DeriveNames(ConnectionClass conn, string proc)
        {
            using (var c = new SqlCommand(proc, conn.Sql, conn.Transaction) { CommandType = System.Data.CommandType.StoredProcedure })
            {
                SqlCommandBuilder.DeriveParameters(c);
                var list = new List<string>();
                foreach (SqlParameter p in c.Parameters) if (p.Direction != ParameterDirection.ReturnValue) list.Add(p.ParameterName);
                return list.ToArray();
            }
        }

        internal static SqlParameter ToSql(Parameter p, string name)
        {
            var sp = new SqlParameter { ParameterName = name };
            object v = p.Value;
            if (v == null || v is Missing) v = DBNull.Value;
            // COM hands ADO a date as an OLE date, where a time of day with no date (day one of year one) falls on 1899-12-30.
            if (v is DateTime && ((DateTime)v).Ticks < TimeSpan.TicksPerDay) v = DateTime.FromOADate(((DateTime)v).ToOADate());
            if (p.Type != DataTypeEnum.adEmpty && p.Type != DataTypeEnum.adVariant) sp.SqlDbType = TypeMap.ToSql(p.Type);
            if (p.Size > 0 && (sp.SqlDbType == SqlDbType.VarChar || sp.SqlDbType == SqlDbType.NVarChar || sp.SqlDbType == SqlDbType.Char || sp.SqlDbType == SqlDbType.NChar || sp.SqlDbType == SqlDbType.VarBinary || sp.SqlDbType == SqlDbType.Binary)) sp.Size = p.Size;
            if (sp.SqlDbType == SqlDbType.Decimal)
            {
                if (p.Precision > 0) sp.Precision = p.Precision;
                sp.Scale = p.NumericScale;
            }
            switch (p.Direction)
            {
                case ParameterDirectionEnum.adParamOutput: sp.Direction = ParameterDirection.Output; break;
                case ParameterDirectionEnum.adParamInputOutput: sp.Direction = ParameterDirection.InputOutput; break;
                case ParameterDirectionEnum.adParamReturnValue: sp.Direction = ParameterDirection.ReturnValue; break;
                default: sp.Direction = ParameterDirection.Input; break;
            }
            if ((sp.Direction == ParameterDirection.Output || sp.Direction == ParameterDirection.InputOutput) && sp.Size == 0 && (sp.SqlDbType == SqlDbType.VarChar || sp.SqlDbType == SqlDbType.NVarChar)) sp.Size = -1;
            sp.Value = v;
            return sp;
        }

        /// <summary>Runs the command; every result set is read, the first one is the recordset returned.</summary>
        internal static RecordsetClass Run(ConnectionClass conn, string text, CommandTypeEnum type, IList<Parameter> ps, int timeout, out int affected)
        {
            try
            {
                var cmd = Build(conn, text, type, ps, timeout, out var bound);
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
