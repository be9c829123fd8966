using System;

namespace Talledex.UAU.Dal.Dapper.Attributes
{
    /// <summary>
    /// Marks the SQL Server implementation of a data service, so the unit of work picks this class
    /// when the service is asked for by its interface.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class, Inherited = false, AllowMultiple = false)]
    public class SqlServerNameAttribute : Attribute
    {
    }
}
