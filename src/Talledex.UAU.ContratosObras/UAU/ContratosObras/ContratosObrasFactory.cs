/*
 * Creates objects by searching the executing assembly for a concrete type that can be assigned to
 * a requested type. The list of candidate types is built on first use and cached in a static
 * property shared by all factory instances, so later calls reuse it.
 */
using System;
using System.Linq;
using System.Reflection;

namespace UAU.ContratosObras
{
    /// <summary>
    /// Classe para criar instancias de objetos.
    /// </summary>
    public class ContratosObrasFactory
    {
        static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            // Interfaces count as abstract, so only concrete types that are not open generics
            // remain.
            FactoryTypes = new Assembly[] { Assembly.GetExecutingAssembly() }
                  .Where(assembly => !assembly.IsDynamic)
                  .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                  .Where(x => !x.type.IsAbstract)
                  .Where(x => !x.type.IsGenericTypeDefinition)
                  .Select(x => x.type)
                  .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // When several types match T, the first one in the order GetTypes returned is used; T
            // itself matches if it is concrete.
            var type = FactoryTypes
                        .Where(x => typeof(T).IsAssignableFrom(x))
                        .FirstOrDefault();

            if (type != null)
                return parameters == null ? (T)Activator.CreateInstance(type) : (T)Activator.CreateInstance(type, parameters);
            else
                return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            // True when at least one cached concrete type is assignable to I.
            return FactoryTypes
                .Where(x => typeof(I).IsAssignableFrom(x))
                .ToList().Count > 0;
        }
    }
}
