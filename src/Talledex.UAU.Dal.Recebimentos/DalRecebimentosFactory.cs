/*
 * Finds the concrete, non-generic-definition types in the executing assembly, returns those
 * assignable to a requested type (optionally narrowed by class-name suffix) and builds instances
 * through Activator. The type list is built on the first lookup and cached in a static property
 * shared by all factory instances.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Dal.Recebimentos
{
    public class DalRecebimentosFactory : IFactoryMultipleImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            // Only the first lookup scans the assembly; later calls reuse the static cache.
            if (FactoryTypes != null)
                return;

            var assemblies = new[] { Assembly.GetExecutingAssembly() };
            FactoryTypes = assemblies
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                .Where(x => !x.type.IsAbstract)
                .Where(x => !x.type.IsGenericTypeDefinition)
                .Select(x => x.type)
                .ToArray();
        }

        public string NameAssembly { get { return Assembly.GetExecutingAssembly().FullName; } }

        public TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class
        {
            if (type == null)
                return default(TConvert);

            // A null array selects the parameterless constructor; the result is null when the
            // instance is not a TConvert.
            if (parameters == null)
                return Activator.CreateInstance(type) as TConvert;
            else
                return Activator.CreateInstance(type, parameters) as TConvert;
        }

        public Type[] GetTypeImplemantation<I>(string specificClassName = "") where I : class
        {
            LoadTypesCurrentAssembly();

            var types = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToArray();

            // The suffix test ignores case, so "Foo" matches both "Ns.Foo" and "Ns.BarFoo".
            if (types != null && types.Any() && !string.IsNullOrEmpty(specificClassName))
                types = types.Where(x => x.FullName.ToLower().EndsWith(specificClassName.ToLower())).ToArray();

            return types;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            // True when any cached type is assignable to I.
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
