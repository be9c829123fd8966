using System;

namespace Talledex.UAU.Dal.Dapper.Attributes
{
    /// <summary>
    /// Key column whose value the caller supplies on insert; several of them form a composite key.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, Inherited = true, AllowMultiple = false)]
    public class ExplicitKeyAttribute : Attribute
    {
    }
}
