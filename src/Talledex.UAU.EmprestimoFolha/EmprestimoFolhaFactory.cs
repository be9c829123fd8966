/*
 * Locates and instantiates concrete classes from this assembly by an interface or base type they
 * satisfy. Non-abstract types that are not open generic definitions are scanned once into a static
 * array shared by every factory instance. Both public methods consult that array.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;

namespace Talledex.UAU.EmprestimoFolha
{
    public class EmprestimoFolhaFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            // Later calls reuse the cached array, so the assembly is reflected over only once per
            // process.
            if (FactoryTypes != null) return;

            FactoryTypes = new[] { System.Reflection.Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                .Where(x => !x.type.IsAbstract)
                .Where(x => !x.type.IsGenericTypeDefinition)
                .Select(x => x.type)
                .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            this.LoadTypesCurrentAssembly();
            // When several types match, whichever GetTypes lists first is used; with no match the
            // method returns null.
            var type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (type != null)
            {
                // Null parameters select the parameterless constructor; otherwise the arguments
                // must fit a public constructor of the found type.
                if (parameters == null)
                    return Activator.CreateInstance(type) as T;
                else
                    return Activator.CreateInstance(type, parameters) as T;
            }

            return null;
        }

        public bool ImplementedInterface<I>()
        {
            this.LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
