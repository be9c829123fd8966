/*
 * Lets the injector create objects from this assembly by type: it scans the executing assembly
 * once and caches its concrete types in a static array, leaving out generic type definitions.
 * CreateObjectInstance picks the first cached type assignable to the requested type and
 * instantiates it. ImplementedInterface reports whether any such type exists. Both methods load
 * the cache first, so either can be called first.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Webhook.AppServices
{
    public class WebhookAppservicesFactory : IFactoryImplementation
    {
        /// <summary>
        /// Static cache, filled on first use and shared by every factory instance.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            // Skips the reflection scan once the cache is loaded.
            if (FactoryTypes != null)
            {
                return;
            }

            var assembles = new Assembly[] { Assembly.GetExecutingAssembly() }
                            .Where(assembly => !assembly.IsDynamic);

            FactoryTypes = assembles.SelectMany(assembly => assembly.GetTypes(),
                                                (assembly, type) => new { assembly, type })
                                .Where((x) => !x.type.IsAbstract)
                                .Where((x) => !x.type.IsGenericTypeDefinition)
                                .Select(x => x.type)
                                .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // When several types are assignable to T, the first one in the cached array wins.
            var targetType = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
            if (targetType != null)
            {
                // Null parameters use the parameterless constructor; otherwise the arguments must
                // match a public constructor of the chosen type, or CreateInstance throws.
                if (parameters == null)
                {
                    return (T)Activator.CreateInstance(targetType);
                }
                else
                {
                    return (T)Activator.CreateInstance(targetType, parameters);
                }
            }

            // Returns null instead of throwing when no cached type matches.
            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            // True when at least one cached type is assignable to I, including one that only
            // implements it through a base type.
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
