/*
 * Creates objects by interface from the types of this assembly. The first call scans the executing
 * assembly and caches its concrete, non-generic-definition types in a static array, and later
 * calls reuse it. CreateObjectInstance takes the first cached type assignable to the requested
 * type. ImplementedInterface only reports whether any such type exists.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.RabbitMQ
{
    public class RabbitMQFactory : IFactoryImplementation
    {
        #region - Members -

        private static Type[] FactoryTypes { get; set; }
        #endregion

        #region - Methods -

        private void LoadTypesCurrentAssembly()
        {
            //Carregar os tipos do Assembly atual
            if (FactoryTypes != null)
                return;

            // Abstract types, which include interfaces, and open generic definitions are dropped
            // because Activator cannot instantiate them.
            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                           .Where(assembly => !assembly.IsDynamic)
                           .SelectMany(
                               assembly => assembly.GetTypes(),
                               (assembly, type) => new { assembly, type })
                           .Where(x => !x.type.IsAbstract)
                           .Where(x => !x.type.IsGenericTypeDefinition)
                           .Select(x => x.type)
                           .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // With several implementations of T, the first in the assembly's type order wins; null
            // is returned when none match.
            var instanceType = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (instanceType != null)
            {
                // A null array uses the parameterless constructor, while a call with no arguments
                // passes an empty array and takes the second path.
                if (parameters == null)
                    return (T)Activator.CreateInstance(instanceType);

                return (T)Activator.CreateInstance(instanceType, parameters);
            }
            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }

        #endregion
    }
}
