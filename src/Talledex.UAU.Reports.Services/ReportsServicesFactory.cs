/*
 * Maps an interface or base type to a concrete class in this same assembly and builds it through
 * reflection. The first call to either public method scans the assembly once. It caches the type
 * list in a static property that every factory instance shares, and later calls only filter that
 * list.
 */
using Talledex.UAU.Reports.Services.Contracts;
using Talledex.UAU.Reports.Services.Services;
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Reports.Services
{
    public class ReportsServicesFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }

            // Interfaces and abstract classes are dropped, because IsAbstract is true for
            // interfaces. Open generic definitions are dropped too, since Activator cannot create
            // them.
            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                            .Where((assembly) => assembly.IsDynamic == false)
                            .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                            .Where(x => x.type.IsAbstract == false)
                            .Where(x => x.type.IsGenericTypeDefinition == false)
                            .Select(x => x.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // Takes the first match in GetTypes order, and no match returns null; for example,
            // ReportsService matches IServiceReportsDesktop.
            var tipo = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (tipo != null)
            {
                // Only an explicit null reaches this branch. A call with no arguments passes an
                // empty array, which also selects the parameterless constructor.
                if (parameters == null)
                {
                    return (T)Activator.CreateInstance(tipo);
                }
                else
                {
                    return (T)Activator.CreateInstance(tipo, parameters);
                }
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
