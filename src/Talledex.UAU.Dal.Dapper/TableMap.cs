using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Enums;

namespace Talledex.UAU.Dal.Dapper
{
    /// <summary>
    /// One mapped column: a public readable property of a simple type, named as the column.
    /// </summary>
    public sealed class ColumnMap
    {
        internal ColumnMap(PropertyInfo property, KeyType? keyType)
        {
            this.Property = property;
            this.KeyType = keyType;
        }

        public PropertyInfo Property { get; }

        public string Name => this.Property.Name;

        /// <summary>Null when the column is no key.</summary>
        public KeyType? KeyType { get; }

        public bool IsKey => this.KeyType.HasValue;
    }

    /// <summary>
    /// How a class or data contract marked [Table] maps to its table: the columns, the key columns
    /// and the identity column. Built once per type.
    /// </summary>
    public sealed class TableMap
    {
        private static readonly ConcurrentDictionary<Type, TableMap> cache = new ConcurrentDictionary<Type, TableMap>();

        private TableMap(Type type)
        {
            this.Type = type;

            var table = type.GetCustomAttributes(typeof(TableAttribute), true).OfType<TableAttribute>().FirstOrDefault();
            if (table != null && !string.IsNullOrEmpty(table.Name))
                this.TableName = table.Name;
            else if (type.IsInterface && type.Name.Length > 1 && type.Name[0] == 'I' && char.IsUpper(type.Name[1]))
                this.TableName = type.Name.Substring(1);
            else
                this.TableName = type.Name;

            var properties = ReadProperties(type);

            // SQL Server allows a single identity column, so [Key] means identity only where it
            // stands alone; several [Key] properties are a composite key supplied by the caller.
            var identityCount = properties.Count(p => IsMarked(type, p, typeof(KeyAttribute)));

            this.Columns = properties.Select(property =>
            {
                KeyType? keyType = null;
                if (IsMarked(type, property, typeof(ExplicitKeyAttribute)))
                    keyType = Enums.KeyType.Explicit;
                else if (IsMarked(type, property, typeof(KeyAttribute)))
                    keyType = identityCount == 1 ? Enums.KeyType.Identity : Enums.KeyType.Explicit;
                return new ColumnMap(property, keyType);
            }).ToArray();
        }

        public static TableMap For(Type type)
        {
            if (type == null)
                throw new ArgumentNullException(nameof(type));
            return cache.GetOrAdd(type, t => new TableMap(t));
        }

        public Type Type { get; }

        /// <summary>From [Table], else the type name.</summary>
        public string TableName { get; }

        public IReadOnlyList<ColumnMap> Columns { get; }

        public IEnumerable<ColumnMap> Keys => this.Columns.Where(c => c.IsKey);

        /// <summary>The column the database fills on insert, or null.</summary>
        public ColumnMap Identity => this.Columns.FirstOrDefault(c => c.KeyType == Enums.KeyType.Identity);

        /// <summary>Every column but the identity.</summary>
        public IEnumerable<ColumnMap> InsertColumns => this.Columns.Where(c => c.KeyType != Enums.KeyType.Identity);

        /// <summary>Every column but the keys.</summary>
        public IEnumerable<ColumnMap> UpdateColumns => this.Columns.Where(c => !c.IsKey);

        /// <summary>
        /// The key columns, or an exception naming the type when it declares none.
        /// </summary>
        public ColumnMap[] RequireKeys()
        {
            var keys = this.Keys.ToArray();
            if (keys.Length == 0)
                throw new ArgumentException("O tipo " + this.Type.FullName + " não possui nenhuma propriedade com o atributo [Key] ou [ExplicitKey].");
            return keys;
        }

        /// <summary>
        /// Public instance properties of a class; of an interface, its own and those of the
        /// interfaces it extends. A name seen twice keeps the first (most derived) property.
        /// </summary>
        private static List<PropertyInfo> ReadProperties(Type type)
        {
            IEnumerable<PropertyInfo> all = type.IsInterface
                ? new[] { type }.Concat(type.GetInterfaces()).SelectMany(i => i.GetProperties(BindingFlags.Public | BindingFlags.Instance))
                : type.GetProperties(BindingFlags.Public | BindingFlags.Instance);

            var seen = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            var result = new List<PropertyInfo>();
            foreach (var property in all)
            {
                if (!property.CanRead || property.GetIndexParameters().Length > 0 || !IsColumnType(property.PropertyType))
                    continue;
                if (seen.Add(property.Name))
                    result.Add(property);
            }
            return result;
        }

        /// <summary>
        /// The property carries the attribute, or, on a class, the property of the same name of one
        /// of the data interfaces it implements does (the entity models mark their keys there).
        /// </summary>
        private static bool IsMarked(Type type, PropertyInfo property, Type attribute)
        {
            if (property.IsDefined(attribute, true))
                return true;
            if (type.IsInterface)
                return false;
            return type.GetInterfaces()
                .SelectMany(i => i.GetProperties(BindingFlags.Public | BindingFlags.Instance))
                .Any(p => p.Name == property.Name && p.IsDefined(attribute, true));
        }

        internal static bool IsColumnType(Type type)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(decimal)
                || type == typeof(DateTime) || type == typeof(DateTimeOffset) || type == typeof(TimeSpan)
                || type == typeof(Guid) || type == typeof(byte[]);
        }
    }
}
