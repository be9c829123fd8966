using System;

namespace Talledex.UAU.Dal.Dapper.Attributes
{
    /// <summary>
    /// Key column whose value the database generates (identity): left out of the insert and read
    /// back into the property afterwards. A table has one identity column at most, so where
    /// several properties carry it they form a composite key that the caller supplies.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class KeyAttribute : Attribute
    {
    }
}
