using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Dapper.Service
{
    /// <summary>
    /// SQL Server dialect: columns in brackets, the table name as mapped, the new identity read
    /// with SCOPE_IDENTITY in the same command.
    /// </summary>
    public class SqlServerAdapter : ISqlAdapter
    {
        public string SelectSql(string tableName, TableMap map, bool byKey)
        {
            var sql = "SELECT * FROM " + tableName;
            if (byKey)
                sql += " WHERE " + Where(map);
            return sql;
        }

        public string InsertSql(string tableName, TableMap map)
        {
            var columns = map.InsertColumns.ToArray();
            string sql;
            if (columns.Length == 0)
                sql = "INSERT INTO " + tableName + " DEFAULT VALUES";
            else
                sql = "INSERT INTO " + tableName + " (" + string.Join(", ", columns.Select(c => Column(c))) + ") VALUES ("
                    + string.Join(", ", columns.Select(c => "@" + c.Name)) + ")";

            if (map.Identity != null)
                sql += "; SELECT CAST(SCOPE_IDENTITY() AS BIGINT)";
            return sql;
        }

        public string UpdateSql(string tableName, TableMap map)
        {
            return "UPDATE " + tableName + " SET " + Assign(map.UpdateColumns, ", ") + " WHERE " + Where(map);
        }

        public string DeleteSql(string tableName, TableMap map)
        {
            return "DELETE FROM " + tableName + " WHERE " + Where(map);
        }

        private static string Where(TableMap map)
        {
            return Assign(map.RequireKeys(), " AND ");
        }

        private static string Assign(IEnumerable<ColumnMap> columns, string separator)
        {
            return string.Join(separator, columns.Select(c => Column(c) + " = @" + c.Name));
        }

        private static string Column(ColumnMap column)
        {
            return "[" + column.Name + "]";
        }
    }
}
