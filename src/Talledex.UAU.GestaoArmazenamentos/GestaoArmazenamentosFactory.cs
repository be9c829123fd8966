using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.GestaoArmazenamentos
{
    /// <summary>
    /// Lets the injector create the classes of this assembly, the attachment manager among them,
    /// which the callers ask for by its interface.
    /// </summary>
    public class GestaoArmazenamentosFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes())
                .Where(x => !x.IsAbstract)
                .Where(x => !x.IsGenericTypeDefinition)
                .ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            var childType = FactoryTypes.FirstOrDefault(x => typeof(T).IsAssignableFrom(x));
            if (childType == null)
                return null;

            return (parameters == null) ?
                (T)Activator.CreateInstance(childType) :
                (T)Activator.CreateInstance(childType, parameters);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Any(x => typeof(I).IsAssignableFrom(x));
        }
    }
}
