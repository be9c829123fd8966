/*
 * Creates instances of this assembly's types for the injector. The first call scans the executing
 * assembly and caches every non-abstract type that is not a generic definition, in a static array
 * shared by all factory instances. Lookups then take the first cached type assignable to the
 * requested type.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;

namespace Talledex.UAU.NotasFiscais
{
    public class NotasFiscaisFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (NotasFiscaisFactory.FactoryTypes != null)
            {
                return;
            }

            NotasFiscaisFactory.FactoryTypes =
                (from assembly in new[] { System.Reflection.Assembly.GetExecutingAssembly() }
                 where !assembly.IsDynamic
                 from type in assembly.GetTypes()
                 select new { assembly, type })
                    .Where(x => x.type.IsAbstract == false)
                    .Where(x => x.type.IsGenericTypeDefinition == false)
                    .Select(x => x.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            Type type =
                (from x in NotasFiscaisFactory.FactoryTypes
                 where typeof(T).IsAssignableFrom(x)
                 select x).FirstOrDefault();

            if (type != null)
            {
                // A params call with no arguments passes an empty array rather than null, and both
                // paths then use the parameterless constructor.
                if (parameters == null) { return Activator.CreateInstance(type) as T; }
                return Activator.CreateInstance(type, parameters) as T;
            }

            // With no matching type, the result is null.
            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return
                (from x in FactoryTypes
                 where typeof(I).IsAssignableFrom(x)
                 select x).ToList().Count > 0;
        }
    }
}
