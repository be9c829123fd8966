using System;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;

namespace Talledex.UAU.Dal.Core
{
    /// <summary>
    /// Changes a property of an object of anonymous type, whose properties have no setter, by
    /// writing the field the compiler keeps behind it.
    /// </summary>
    internal static class AnonymousObjectMutator
    {
        public static void Set<T, TValue>(T instance, Expression<Func<T, TValue>> property, TValue value)
        {
            if (instance == null)
                throw new ArgumentNullException(nameof(instance));

            var member = property.Body as MemberExpression;
            if (member == null)
                throw new ArgumentException("A expressão deve indicar uma propriedade.", nameof(property));

            // The compiler names the backing field "<Name>i__Field"; a writable property is set
            // directly.
            var name = member.Member.Name;
            var propertyInfo = typeof(T).GetProperty(name, BindingFlags.Instance | BindingFlags.Public);
            if (propertyInfo != null && propertyInfo.CanWrite)
            {
                propertyInfo.SetValue(instance, value);
                return;
            }

            var field = typeof(T).GetFields(BindingFlags.Instance | BindingFlags.NonPublic)
                                 .FirstOrDefault(f => f.Name.StartsWith("<" + name + ">", StringComparison.Ordinal));
            if (field == null)
                throw new MissingFieldException(typeof(T).FullName, name);

            field.SetValue(instance, value);
        }
    }
}
