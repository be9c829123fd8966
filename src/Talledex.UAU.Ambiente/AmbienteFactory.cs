/*
 * Finds implementations by scanning the executing assembly once and caching its non-abstract types
 * that are not open generic definitions in a static array shared by all instances.
 * CreateObjectInstance builds the first cached type assignable to T through Activator, or returns
 * null when none matches. ImplementedInterface only reports whether any cached type is assignable
 * to I.
 */
using System;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Ambiente
{
    public class AmbienteFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            // The scan runs on the first call only, and later calls reuse the cached array.
            if (AmbienteFactory.FactoryTypes != null)
                return;

            AmbienteFactory.FactoryTypes =
                new[] { Assembly.GetExecutingAssembly() }
                .Where((Assembly assembly) => !assembly.IsDynamic)
                .Select((Assembly assembly) => new { assembly, types = assembly.GetTypes() })
                .SelectMany(arg => arg.types, (arg, type) => new { arg.assembly, type })
                .Where(e => !e.type.IsAbstract)
                .Where(e => !e.type.IsGenericTypeDefinition)
                .Select(e => e.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            this.LoadTypesCurrentAssembly();

            Type loadType = AmbienteFactory.FactoryTypes.Where(x =>
                typeof(T).IsAssignableFrom(x)
                ).FirstOrDefault();

            if (loadType != null)
            {
                // This is null only when a caller passes null explicitly. A call with no arguments
                // gives an empty array, which also selects the parameterless constructor.
                if (parameters == null)
                    return (Activator.CreateInstance(loadType) as T);
                else
                    return (Activator.CreateInstance(loadType, parameters) as T);
            }

            return null;
        }

        public bool ImplementedInterface<I>()
        {
            this.LoadTypesCurrentAssembly();

            return AmbienteFactory.FactoryTypes.Where(x =>
                 typeof(I).IsAssignableFrom(x)
                 ).ToList().Count > 0;
        }
    }
}
