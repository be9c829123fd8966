using System;

namespace Talledex.UAU.Dal.Dapper.Attributes
{
    /// <summary>
    /// Names the table a class or data contract is stored in. Without it the type name is used,
    /// with the leading "I" of an interface name dropped.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Interface | AttributeTargets.Struct, Inherited = true, AllowMultiple = false)]
    public class TableAttribute : Attribute
    {
        public TableAttribute(string tableName)
        {
            this.Name = tableName;
        }

        public string Name { get; set; }
    }
}
