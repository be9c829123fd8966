/*
 * Creates objects from the first concrete type in this library's own assembly that can be assigned
 * to the requested type, and tells whether any such type exists. Both public methods first call
 * the loader, which scans the assembly once and caches the result in a static property that every
 * instance shares.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.GerenciadorArquivos
{
    public class GerenciadorArquivosFactory : IFactoryImplementation
    {
        /// <summary>
        /// Null until the first lookup, then kept for the rest of the process.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes == null)
            {
                FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                  .Where(assembly => !assembly.IsDynamic)
                  .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                  .Where(x => !x.type.IsAbstract)
                  .Where(x => !x.type.IsGenericTypeDefinition)
                  .Select(x => x.type)
                  .ToArray();
            }            
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // Takes the first match in GetTypes order, so when several types implement T, that
            // order decides which one is built.
            var childType = (from x in FactoryTypes
                             where typeof(T).IsAssignableFrom(x)
                             select x).FirstOrDefault();

            if (childType != null)
            {
                // A call with no arguments passes an empty array, not null, and that also selects
                // the parameterless constructor.
                return (parameters == null) ?
                    (T)Activator.CreateInstance(childType) :
                    (T)Activator.CreateInstance(childType, parameters);
            }

            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
