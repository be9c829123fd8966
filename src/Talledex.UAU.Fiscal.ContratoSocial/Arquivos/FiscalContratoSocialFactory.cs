/*
 * Finds and creates implementations of a requested type among the concrete, non-generic-definition
 * types of the assembly holding this factory. The type list is built into a static array on the
 * first call to either public method and reused afterwards. Both methods match candidates by
 * assignability to the requested type.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Fiscal.Arquivos
{
    public class FiscalContratoSocialFactory : IFactoryImplementation
    {
        static Type[] FactoryTypes { get; set; }
        private void LoadTypesCurrentAssembly()
        {
            // Scanning runs only while the cache is unset, so later calls reuse the same array.
            if (FactoryTypes != null)
                return;

            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                .Where(x => !x.type.IsAbstract)
                .Where(x => !x.type.IsGenericTypeDefinition)
                .Select(x => x.type)
                .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();
            // If several types match, the first in the cached array wins; no match yields null.
            Type type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (type != null)
            {
                if (parameters == null)
                    return (T)Activator.CreateInstance(type);
                return (T)Activator.CreateInstance(type, parameters);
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
