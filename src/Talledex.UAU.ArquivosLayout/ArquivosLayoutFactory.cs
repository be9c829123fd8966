/*
 * Creates objects for a requested interface or base type by scanning its own assembly and
 * activating the first concrete, non-generic-definition type assignable to the request. Both
 * public methods first call LoadTypesCurrentAssembly, which fills the type list once and caches it
 * in a static shared by every instance.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.ArquivosLayout
{
    public class ArquivosLayoutFactory : IFactoryImplementation
    {
        private static System.Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null) return;

            FactoryTypes = (from assembly in new Assembly[] { Assembly.GetExecutingAssembly() }.Where(assembly => !assembly.IsDynamic)
                            from type in assembly.GetTypes()
                            where !type.IsAbstract
                            where !type.IsGenericTypeDefinition
                            select type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();
            // The first match follows the order GetTypes returns, so with several implementations
            // the chosen type is not pinned down.
            var tp = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            // Null parameters use the parameterless constructor, otherwise a constructor matching
            // the arguments; with no match the method returns null.
            if (tp != null)
                if (parameters == null)
                    return (T)Activator.CreateInstance(tp);
                else
                    return (T)Activator.CreateInstance(tp, parameters);

            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
