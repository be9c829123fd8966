/*
 * Locates and builds implementations from this assembly by type. On first use a static array is
 * built holding every non-abstract type that is not an open generic definition, and all instances
 * share it. Both lookups scan that array for types assignable to the requested type.
 */
using System;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Fiscal.Impostos
{
    public class FiscalImpostosFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        /// <summary>
        ///     pick every concrete, non-generic type in current assembly;
        /// </summary>
        private void LoadTypesCurrentAssembly()
        {
            // FactoryTypes is static, so the types are loaded once per process.
            if (FactoryTypes != null)
                return;

            FactoryTypes = new[] {Assembly.GetExecutingAssembly()}
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new {assembly, type})
                .Where(x => !x.type.IsAbstract)
                .Where(x => !x.type.IsGenericTypeDefinition)
                .Select(x => x.type)
                .ToArray();
        }

        /// <summary>
        /// Returns an instance of the first matching type in GetTypes order, or null when none
        /// matches; null parameters select the parameterless constructor.
        /// </summary>
        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            var defaultType = FactoryTypes
                .Where(x => typeof(T).IsAssignableFrom(x))
                .FirstOrDefault();

            if (defaultType != null)
            {
                if (parameters == null)
                    return (T) Activator.CreateInstance(defaultType);

                return (T) Activator.CreateInstance(defaultType, parameters);
            }

            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            var list = FactoryTypes
                .Where(x => typeof(I).IsAssignableFrom(x))
                .ToList();

            return list.Count > 0;
        }
    }
}
