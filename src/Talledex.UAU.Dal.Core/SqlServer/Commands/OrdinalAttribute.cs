using System;

namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    /// <summary>
    /// Position of a property or field among the members of its type, read by Member.Ordinal.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true, AllowMultiple = false)]
    public class OrdinalAttribute : Attribute
    {
        public OrdinalAttribute(int ordinal)
        {
            this.Ordinal = ordinal;
        }

        public int Ordinal { get; }
    }
}
