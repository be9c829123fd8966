using System;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Reports.Core.Contracts
{
    /// <summary>The database connection the reports read their data through.</summary>
    public interface IUAUReportsConnection
    {
        IUAUReportsParameter SQLAddParameter(string name, Type type, object value);

        DataTable SQLExecuteToDataTable(string sql, string tableName, params IUAUReportsParameter[] parameters);

        IEnumerable<T> SQLExecuteToObject<T>(string sql, string tableName, params IUAUReportsParameter[] parameters) where T : new();
    }
}
