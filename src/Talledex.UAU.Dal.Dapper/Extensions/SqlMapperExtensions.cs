using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Dapper;
using Talledex.UAU.Dal.Dapper.Interfaces;
using Talledex.UAU.Dal.Dapper.Service;

namespace Talledex.UAU.Dal.Dapper.Extensions
{
    /// <summary>
    /// Reads and writes classes marked [Table] through Dapper, on the connection and transaction
    /// given. Insert, Update and Delete also take an array or list, one command per item.
    /// </summary>
    public static class SqlMapperExtensions
    {
        /// <summary>
        /// When set, gives the table name of every type in place of [Table].
        /// </summary>
        public static Func<Type, string> TableNameMapper;

        /// <summary>
        /// The dialect the SQL is written in.
        /// </summary>
        public static ISqlAdapter Adapter { get; set; } = new SqlServerAdapter();

        /// <summary>
        /// The row whose key is id: the value itself for a single key, or an object (the entity,
        /// an anonymous object) with a property per key column. Null when there is no such row.
        /// </summary>
        public static T Get<T>(this IDbConnection connection, object id, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            if (id == null)
                throw new ArgumentNullException(nameof(id));

            var map = TableMap.For(typeof(T));
            var keys = map.RequireKeys();
            var parameters = new DynamicParameters();
            if (keys.Length == 1 && TableMap.IsColumnType(id.GetType()))
                parameters.Add(keys[0].Name, id);
            else
                foreach (var key in keys)
                {
                    var property = id.GetType().GetProperty(key.Name);
                    if (property == null)
                        throw new ArgumentException("O valor informado não possui a chave " + key.Name + " de " + typeof(T).FullName + ".", nameof(id));
                    parameters.Add(key.Name, property.GetValue(id));
                }

            var sql = Adapter.SelectSql(GetTableName(typeof(T)), map, true);
            return connection.QueryFirstOrDefault<T>(sql, parameters, transaction, commandTimeout);
        }

        public static IEnumerable<T> GetAll<T>(this IDbConnection connection, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            var sql = Adapter.SelectSql(GetTableName(typeof(T)), TableMap.For(typeof(T)), false);
            return connection.Query<T>(sql, null, transaction, true, commandTimeout);
        }

        /// <summary>
        /// Inserts the entity, or each item of an array or list. For one entity with an identity
        /// the new value is written into its property and returned; otherwise the number of rows
        /// inserted is returned.
        /// </summary>
        public static long Insert<T>(this IDbConnection connection, T entityToInsert, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            if (entityToInsert == null)
                throw new ArgumentNullException(nameof(entityToInsert));

            var type = ElementType(typeof(T));
            if (type != null)
                return InsertBulk(connection, ((IEnumerable)entityToInsert).Cast<object>(), type, transaction, commandTimeout);

            return InsertOne(connection, entityToInsert, typeof(T), transaction, commandTimeout);
        }

        /// <summary>
        /// Inserts every entity with one command each, on the same connection and transaction;
        /// identities are written back. Returns the number of rows inserted.
        /// </summary>
        public static long InsertBulk<T>(this IDbConnection connection, IEnumerable<T> entities, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            if (entities == null)
                throw new ArgumentNullException(nameof(entities));
            return InsertBulk(connection, entities.Cast<object>(), typeof(T), transaction, commandTimeout);
        }

        /// <summary>
        /// Updates every non-key column of the row with the entity's key (or of each item of an
        /// array or list). Returns the number of rows changed.
        /// </summary>
        public static int Update<T>(this IDbConnection connection, T entityToUpdate, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            if (entityToUpdate == null)
                throw new ArgumentNullException(nameof(entityToUpdate));

            var type = ElementType(typeof(T)) ?? typeof(T);
            var map = TableMap.For(type);
            map.RequireKeys();
            if (!map.UpdateColumns.Any())
                return 0;

            var sql = Adapter.UpdateSql(GetTableName(type), map);
            var changed = 0;
            foreach (var item in Items(entityToUpdate, typeof(T)))
                changed += connection.Execute(sql, Parameters(item, map.Columns), transaction, commandTimeout);
            return changed;
        }

        /// <summary>
        /// Deletes the row with the entity's key (or that of each item of an array or list).
        /// Returns the number of rows deleted.
        /// </summary>
        public static int Delete<T>(this IDbConnection connection, T entityToDelete, IDbTransaction transaction = null, int? commandTimeout = null) where T : class
        {
            if (entityToDelete == null)
                throw new ArgumentNullException(nameof(entityToDelete));

            var type = ElementType(typeof(T)) ?? typeof(T);
            var map = TableMap.For(type);
            var keys = map.RequireKeys();

            var sql = Adapter.DeleteSql(GetTableName(type), map);
            var deleted = 0;
            foreach (var item in Items(entityToDelete, typeof(T)))
                deleted += connection.Execute(sql, Parameters(item, keys), transaction, commandTimeout);
            return deleted;
        }

        /// <summary>
        /// TableNameMapper when set, else the name from [Table] or the type.
        /// </summary>
        private static string GetTableName(Type type)
        {
            if (TableNameMapper != null)
                return TableNameMapper(type);
            return TableMap.For(type).TableName;
        }

        private static long InsertBulk(IDbConnection connection, IEnumerable<object> entities, Type type, IDbTransaction transaction, int? commandTimeout)
        {
            long inserted = 0;
            foreach (var item in entities)
            {
                if (item == null)
                    continue;
                InsertOne(connection, item, type, transaction, commandTimeout);
                inserted++;
            }
            return inserted;
        }

        private static long InsertOne(IDbConnection connection, object entity, Type type, IDbTransaction transaction, int? commandTimeout)
        {
            var map = TableMap.For(type);
            var sql = Adapter.InsertSql(GetTableName(type), map);
            var parameters = Parameters(entity, map.InsertColumns);

            var identity = map.Identity;
            if (identity == null)
                return connection.Execute(sql, parameters, transaction, commandTimeout);

            var id = connection.ExecuteScalar<long?>(sql, parameters, transaction, commandTimeout) ?? 0;
            if (identity.Property.CanWrite)
            {
                var target = Nullable.GetUnderlyingType(identity.Property.PropertyType) ?? identity.Property.PropertyType;
                if (target.IsPrimitive || target == typeof(decimal))
                    identity.Property.SetValue(entity, Convert.ChangeType(id, target));
            }
            return id;
        }

        private static DynamicParameters Parameters(object entity, IEnumerable<ColumnMap> columns)
        {
            var parameters = new DynamicParameters();
            foreach (var column in columns)
            {
                var value = column.Property.GetValue(entity);
                // A null of unknown type goes as nvarchar, which SQL Server will not turn into
                // varbinary.
                DbType? dbType = null;
                if (value == null && column.Property.PropertyType == typeof(byte[]))
                    dbType = DbType.Binary;
                parameters.Add(column.Name, value, dbType);
            }
            return parameters;
        }

        /// <summary>
        /// The item type when the declared type is an array or a generic collection, else null.
        /// </summary>
        private static Type ElementType(Type type)
        {
            if (type.IsArray)
                return type.GetElementType();
            if (type == typeof(string) || !typeof(IEnumerable).IsAssignableFrom(type))
                return null;
            var enumerable = (type.IsInterface && type.IsGenericType && type.GetGenericTypeDefinition() == typeof(IEnumerable<>))
                ? type
                : type.GetInterfaces().FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>));
            return enumerable?.GetGenericArguments()[0];
        }

        private static IEnumerable<object> Items(object value, Type declared)
        {
            if (ElementType(declared) == null)
                return new[] { value };
            return ((IEnumerable)value).Cast<object>().Where(x => x != null);
        }
    }
}
