/*
 * Resolves an interface or base type to a concrete type found in this assembly and creates it. The
 * assembly's non-abstract types, minus open generic definitions, are scanned once into a static
 * array, and every later call searches that cached array.
 */
using System;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.NotasFiscais.AppServices
{
    internal class NotasFiscaisAppServicesFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            // Nothing locks this, so simultaneous first calls may each scan; they store the same
            // kind of result.
            if (FactoryTypes == null)
            {
                FactoryTypes = new[] {Assembly.GetExecutingAssembly()}
                    .Where(assembly => !assembly.IsDynamic)
                    .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new {assembly, type})
                    .Where(i => !i.type.IsAbstract)
                    .Where(i => !i.type.IsGenericTypeDefinition)
                    .Select(i => i.type).ToArray();
            }
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();
            // The first match in GetTypes order wins when several types are assignable to T. With
            // no match, the method returns null instead of throwing.
            var type = FactoryTypes.Where(x => typeof (T).IsAssignableFrom(x)).FirstOrDefault();
            // A params call with no arguments passes an empty array, not null. Activator then
            // still picks the parameterless constructor.
            return type != null ? 
                (parameters == null ? (T) Activator.CreateInstance(type) : (T) Activator.CreateInstance(type, parameters)) 
                : null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0 ? true : false;
        }
    }
}
