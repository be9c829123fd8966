/*
 * Finds and creates a concrete implementation of a requested type by scanning the types of the
 * executing assembly. The scan runs once and is cached in a static array that every factory
 * instance shares. CreateObjectInstance and ImplementedInterface both trigger the scan first and
 * then filter the cache with IsAssignableFrom.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Cobranca.Services
{
    public class CobrancaFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }

            // Abstract types and open generic definitions are left out because Activator cannot
            // construct them.
            FactoryTypes = new Assembly[] { Assembly.GetExecutingAssembly() }
                  .Where(assembly => !assembly.IsDynamic)
                  .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                  .Where(c => !c.type.IsAbstract)
                  .Where(c => !c.type.IsGenericTypeDefinition)
                  .Select(c => c.type)
                  .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // When several types qualify, the first one in GetTypes order wins; when none does,
            // null is returned.
            var implementation = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
            if (implementation != null)
            {
                // A null parameters array selects the parameterless constructor; otherwise a
                // constructor must accept the given arguments.
                if (parameters == null)
                    return (T)Activator.CreateInstance(implementation);
                else
                    return (T)Activator.CreateInstance(implementation, parameters);
            }

            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            var typesQuery =
                (from x in FactoryTypes
                 where typeof(I).IsAssignableFrom(x)
                 select x)
                 .ToList();

            return typesQuery.Count > 0;
        }


    }
}
