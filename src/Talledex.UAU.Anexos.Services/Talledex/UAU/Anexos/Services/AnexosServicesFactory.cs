/*
 * Creates objects by searching the concrete, non-generic types of the executing assembly for one
 * assignable to a requested type, and reports whether any such type exists. The type list is built
 * on the first call to either public method and reused after that.
 */
using System;
using System.Linq;
using System.Security;

namespace Talledex.UAU.Anexos.Services
{
    public class AnexosServicesFactory : Injector.Contracts.IFactoryImplementation
    {
        /// <summary>
        /// Static, so every factory instance shares one cached list. It stays null until first use
        /// and is never rebuilt once filled.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            FactoryTypes = new System.Reflection.Assembly[]
            {
                System.Reflection.Assembly.GetExecutingAssembly()
            }.Where(assembly => !assembly.IsDynamic) // evitar tipos criados dinamicamente (tipo Asp.Net)
             .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
             .Where(x => !x.type.IsAbstract) // somente tipos concretos
             .Where(x => !x.type.IsGenericTypeDefinition) // não funciona com tipos genericos(não são tipos executaveis)
             .Select(x => x.type)
             .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // When several types match, the first one in GetTypes order wins. A call with no
            // arguments passes an empty array, not null, and that still reaches the parameterless
            // constructor.
            Type type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x))
                                    .FirstOrDefault();

            if (type != null)
            {
                if (parameters == null)
                    return (T)Activator.CreateInstance(type);
                else
                    return (T)Activator.CreateInstance(type, parameters);
            }
            else
                return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x))
                               .ToList().Count > 0;
        }
    }
}
