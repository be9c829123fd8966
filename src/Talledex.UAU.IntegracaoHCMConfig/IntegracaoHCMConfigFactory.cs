/*
 * Implements IFactoryImplementation by reflection. On first use it scans the executing assembly
 * for non-abstract types that are not generic type definitions and caches them in a static array.
 * CreateObjectInstance instantiates the first cached type assignable to T, and
 * ImplementedInterface reports whether any such type exists.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.IntegracaoHCMConfig
{
    internal class IntegracaoHCMConfigFactory : IFactoryImplementation
    {
        static Type[] FactoryTypes { get; set; }

        void LoadTypesCurrentAssembly()
        {
            // The array is static, so every factory instance scans the assembly only once.
            if (FactoryTypes != null)
                return;
            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }.Where(assembly => !assembly.IsDynamic).SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type }).Where(x => !x.type.IsAbstract).Where(x => !x.type.IsGenericTypeDefinition).Select(x => x.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();
            // When several types are assignable to T, the one picked depends on the order GetTypes
            // returns.
            var type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
            // If no type matches, the result is null. A null parameters array selects the
            // parameterless constructor.
            return type != null ? ((parameters == null) ? (T)Activator.CreateInstance(type) : (T)Activator.CreateInstance(type, parameters)) : null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
