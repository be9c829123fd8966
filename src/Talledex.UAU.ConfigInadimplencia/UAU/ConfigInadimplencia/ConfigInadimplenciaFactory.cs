/*
 * Finds a concrete class of the executing assembly that is assignable to a requested type and
 * builds it by reflection. Both public methods first fill a static type cache, shared by all
 * instances and reused once built, then filter it with IsAssignableFrom.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace UAU.ConfigInadimplencia
{
    public class ConfigInadimplenciaFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }
        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            // Interfaces report IsAbstract, so they drop out along with abstract classes; open
            // generic definitions drop out because Activator cannot build them.
            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
            .Where((assembly) => !assembly.IsDynamic)
            .SelectMany((assembly) => assembly.GetTypes(), (assembly, type) => new { assembly, type })
            .Where(c => !c.type.IsAbstract)
            .Where(c => !c.type.IsGenericTypeDefinition)
            .Select(c => c.type)
            .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // If several classes match, the first in GetTypes order wins; no match yields null.
            Type type = FactoryTypes
                .Where(x => typeof(T).IsAssignableFrom(x))
                .FirstOrDefault();
            if (type != null)
            {
                // An explicit CreateObjectInstance<T>(null) call lands here and uses the
                // parameterless constructor.
                if (parameters == null)
                    return (T)Activator.CreateInstance(type);
                else
                    return (T)Activator.CreateInstance(type, parameters);
            }
            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            List<Type> typesImplementInterface = FactoryTypes
                .Where(x => typeof(I).IsAssignableFrom(x))
                .ToList();

            return typesImplementInterface.Count > 0;
        }
    }
}
