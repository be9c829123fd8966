/*
 * Wraps one reflected field or property and reports its name, its value type, its ordinal from
 * OrdinalAttribute and its attributes. For properties only, it also reports whether the member can
 * be read or written. MemberSet creates one instance for each public field or property of a type.
 */
namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    using System;
    using System.Linq;
    using System.Reflection;

    public sealed class Member
    {
        private readonly MemberInfo member;

        internal Member(MemberInfo member)
        {
            this.member = member;
        }

        public int Ordinal
        {
            get
            {
                // Reads the attribute's metadata without constructing the attribute; -1 marks a
                // member that has no ordinal.
                var attrib = member.CustomAttributes.FirstOrDefault(p => p.AttributeType == typeof (OrdinalAttribute));

                if (attrib == null)
                    return -1;

                // Single throws unless the attribute was applied with exactly one constructor
                // argument. For example, a stored argument of 3 becomes an Ordinal of 3.
                var value = attrib.ConstructorArguments.Single().Value;

                var num = Convert.ToInt32(value);

                return num;
            }
        }

        public string Name
        {
            get { return member.Name; }
        }

        public Type Type
        {
            get
            {
                var info = member as FieldInfo;

                if (info != null)
                    return info.FieldType;

                if (member is PropertyInfo)
                    return ((PropertyInfo)member).PropertyType;

                // Any other member kind is rejected, and the exception message names its
                // reflection type.
                throw new NotSupportedException(member.GetType().Name);
            }
        }

        public bool IsDefined(Type attributeType)
        {
            if (attributeType == null)
                throw new ArgumentNullException(nameof(attributeType));

            return Attribute.IsDefined(member, attributeType);
        }

        public Attribute GetAttribute(Type attributeType, bool inherit)
        {
            return member.GetCustomAttribute(attributeType, inherit);
        }

        public bool CanWrite
        {
            get
            {
                // Fields are not accepted here and throw, so this only works after the caller has
                // checked that the member is a property.
                if (member.MemberType == MemberTypes.Property)
                    return ((PropertyInfo) member).CanWrite;

                throw new NotSupportedException(member.MemberType.ToString());
            }
        }

        public bool CanRead
        {
            get
            {
                // Has the same property-only rule as CanWrite.
                if (member.MemberType == MemberTypes.Property)
                    return ((PropertyInfo) member).CanRead;

                throw new NotSupportedException(member.MemberType.ToString());
            }
        }
    }
}
