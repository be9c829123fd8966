/*
 * Reads and writes object members by name at run time through dynamic-binder call sites, and
 * resolves a table name for a type. GetValue and SetValue each keep one call site per member name
 * in their own Hashtable. A site is created on first use and then shared by all threads: lookups
 * run without a lock, and only the insertion is locked. GetTableName<T> uses the mapper delegate
 * on SqlMapperExtensions when one is set, and otherwise invokes a non-public static method of that
 * class by reflection.
 */
namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    using Microsoft.CSharp.RuntimeBinder;
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;

    internal static class CallSiteCache
    {
        /// <summary>
        /// Maps a member name to its getter call site. One site serves every target type, because a
        /// call site keeps its own cached binding per runtime type.
        /// </summary>
        private static readonly Hashtable getters = new Hashtable();
        private static readonly Hashtable setters = new Hashtable();

        internal static object GetValue(string name, object target)
        {
            CallSite<Func<CallSite, object, object>> site = (CallSite<Func<CallSite, object, object>>) getters[name];

            if (site == null)
            {
                // The site is bound with CallSiteCache as its context, so members resolve as if
                // accessed from inside this class; the target is bound by its runtime type.
                var newSite = CallSite<Func<CallSite, object, object>>.Create(
                    Microsoft.CSharp.RuntimeBinder.Binder.GetMember(
                        CSharpBinderFlags.None,
                        name,
                        typeof (CallSiteCache),
                        new []
                        {
                            CSharpArgumentInfo.Create(
                                CSharpArgumentInfoFlags.None,
                                null)
                        }));
                // The site is built outside the lock, so two threads may each build one. Checking
                // again inside the lock means only one site is stored, and the losing thread uses
                // the stored one and discards its own.
                lock (getters)
                {
                    site = (CallSite<Func<CallSite, object, object>>) getters[name];

                    if (site == null) getters[name] = site = newSite;
                }
            }

            return site.Target(site, target);
        }

        /// <summary>
        /// Works like GetValue, but caches a separate setter site per member name in the setters
        /// table.
        /// </summary>
        internal static void SetValue(string name, object target, object value)
        {
            CallSite<Func<CallSite, object, object, object>> site = (CallSite<Func<CallSite, object, object, object>>) setters[name];

            if (site == null)
            {
                // The target argument binds by its runtime type, while the value argument is
                // flagged to bind by its compile-time type.
                CallSite<Func<CallSite, object, object, object>> newSite = CallSite<Func<CallSite, object, object, object>>.Create(
                    Microsoft.CSharp.RuntimeBinder.Binder.SetMember(
                        CSharpBinderFlags.None,
                        name,
                        typeof (CallSiteCache),
                        new[]
                        {
                            CSharpArgumentInfo.Create(
                                CSharpArgumentInfoFlags.None,
                                null),
                            CSharpArgumentInfo.Create(
                                CSharpArgumentInfoFlags.UseCompileTimeType,
                                null)
                        }));
                lock (setters)
                {
                    site = (CallSite<Func<CallSite, object, object, object>>) setters[name];

                    if (site == null)
                        setters[name] = site = newSite;
                }
            }

            site.Target(site, target, value);
        }

        internal static string GetTableName<T>()
        {
            // A configured mapper takes precedence; the reflection path below runs only when the
            // mapper is null.
            if (Dal.Dapper.Extensions.SqlMapperExtensions.TableNameMapper != null)
                return Dal.Dapper.Extensions.SqlMapperExtensions.TableNameMapper(typeof (T));

            var methodName = "GetTableName";

            var classInfo = typeof(Dal.Dapper.Extensions.SqlMapperExtensions);
            // Looks the method up by name alone, without checking its parameters; if several
            // non-public static overloads share the name, GetMethod throws.
            var mi = classInfo.GetMethod(
                methodName,
                BindingFlags.NonPublic |
                BindingFlags.Static);

            if (mi == null)
                throw new ArgumentOutOfRangeException($"O método '{methodName}' não foi encontrado na classe 'SqlMapperExtensions'.");

            // The `as` cast gives null when the invoked method returns anything other than a
            // string.
            var result = mi.Invoke(null, new object[] {typeof (T)}) as string;

            return result;
        }
    }
}
