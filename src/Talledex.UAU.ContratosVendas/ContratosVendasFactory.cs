/*
 * Creates objects for a requested abstraction by scanning the executing assembly's concrete types
 * once and keeping them in a static array. CreateObjectInstance returns an Activator-built
 * instance of the first assignable type. ImplementedInterface reports whether any assignable type
 * exists. Both run the loader first, so the cache is filled on first use.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.ContratosVendas
{
    public class ContratosVendasFactory : IFactoryImplementation
    {
        /// <summary>
        /// Static, so the cached type list is shared by every factory instance; null means the scan
        /// has not run yet.
        /// </summary>
        static Type[] FactoryTypes
        {
            get;
            set;
        }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }

            FactoryTypes = new List<Assembly> { Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                .Where(a => !a.type.IsAbstract && !a.type.IsGenericTypeDefinition).Select(a => a.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            this.LoadTypesCurrentAssembly();

            // When several types match, the order returned by GetTypes decides which one is built;
            // no match returns null.
            var type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (type != null)
            {
                // A null array selects the parameterless constructor; any other array, even an
                // empty one, is matched against constructors by its arguments.
                if (parameters == null)
                {
                    return Activator.CreateInstance(type) as T;
                }
                else
                {
                    return Activator.CreateInstance(type, parameters) as T;
                }
            }

            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            this.LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
