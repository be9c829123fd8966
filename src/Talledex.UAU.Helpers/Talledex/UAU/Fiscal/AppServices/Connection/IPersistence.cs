/*
 * Runs SQL: Execute for commands, RetornaDataTableFromSQL to read a query into a DataTable.
 */
using System.Data;

namespace Talledex.UAU.Fiscal.AppServices.Connection
{
    public interface IPersistence
    {
        void Execute(string command);
        DataTable RetornaDataTableFromSQL(string sql);
    }
}
