/*
 * Finds and creates concrete classes from the assembly that holds this factory, so callers can ask
 * for an implementation of an interface or base type without naming it. The list of types is built
 * on the first call to either public method and kept in a static property shared by all instances.
 * Both methods then scan that list for types assignable to the requested type.
 */
namespace Talledex.UAU.Geral.AppService
{
    using Talledex.UAU.Injector.Contracts;
    using System.Linq;
    using System.Reflection;
    using System;

    /// <summary>
    /// Fabrica de Serviços Webservice como Proxy para o Framework Injector
    /// </summary>
    public class GeralAppServicesFactory : IFactoryImplementation
    {
        /// <summary>
        /// Null until the first lookup. After that it holds the cached list of candidate types,
        /// reused for the rest of the process.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null) return;

            Assembly[] currentAssembly =
            {
                Assembly.GetExecutingAssembly()
            };

            FactoryTypes = (from assembly in currentAssembly
                            where !assembly.IsDynamic
                            from type in assembly.GetTypes()
                            let c = new
                            {
                                type,
                                assembly
                            }
                            where !c.type.IsAbstract
                            where !c.type.IsGenericTypeDefinition
                            select c.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // The first match in GetTypes order wins, and null is returned when nothing matches.
            // Calling with no arguments gives an empty array, not null, so that path also resolves
            // a parameterless constructor.
            Type type = (from x in FactoryTypes
                         where typeof(T).IsAssignableFrom(x)
                         select x).FirstOrDefault();

            if (type != null)
            {
                if (parameters == null)
                {
                    return (T)Activator.CreateInstance(type);
                }
                else
                {
                    return (T)Activator.CreateInstance(type, parameters);
                }
            }
            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return (from x in FactoryTypes
                    where typeof(I).IsAssignableFrom(x)
                    select x).ToList().Count > 0;
        }
    }
}
