/*
 * Resolves interfaces to concrete classes by reflection over this assembly alone. The first call
 * to either public method scans and caches every non-abstract, non-generic-definition type in a
 * static array, which later calls reuse. CreateObjectInstance activates the first cached type
 * assignable to T, while ImplementedInterface only reports whether such a type exists.
 */
using System;
using System.Linq;
using Talledex.UAU.Injector.Contracts;
using System.Reflection;

namespace Talledex.UAU.Obras.Planejamento
{
    public class ObrasPlanejamentoFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            FactoryTypes =
                (from assembly in new[] { Assembly.GetExecutingAssembly() }.Where(assembly => !assembly.IsDynamic)
                 from type in assembly.GetTypes()
                 select new { assembly, type })
                 .Where(c => !c.type.IsAbstract)
                 .Where(c => !c.type.IsGenericTypeDefinition)
                 .Select(c => c.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            var objType = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (objType != null)
            {
                // Only an explicit null reaches this branch; calling with no arguments yields an
                // empty params array, and the call below still picks the parameterless constructor
                // for it.
                if (parameters == null)
                    return (T)Activator.CreateInstance(objType);

                return (T)Activator.CreateInstance(objType, parameters);
            }

            // Null, not an exception, signals that no cached type is assignable to T.
            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0 ?
                true : false;
        }
    }
}
