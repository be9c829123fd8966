/*
 * Maps a requested interface or base type to a concrete class in this assembly and builds it by
 * reflection. The first call scans the executing assembly once and caches its non-abstract,
 * non-open-generic types in a static array shared by every instance. Each lookup then takes the
 * first assignable type.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace UAU.ChavePix.AppServices
{
    public class ChavePixAppServicesFactory : IFactoryImplementation
    {
        #region METODOS

        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
                return;

            FactoryTypes = (from x in (from assembly in new[] { Assembly.GetExecutingAssembly() }
                                       where !assembly.IsDynamic
                                       from type in assembly.GetTypes()
                                       select new { assembly, type })
                            where !x.type.IsAbstract
                            where !x.type.IsGenericTypeDefinition
                            select x.type).ToArray();
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            this.LoadTypesCurrentAssembly();
            // When several classes match, the first in GetTypes order wins; when none match, null
            // is returned.
            Type type = (from x in FactoryTypes
                         where typeof(T).IsAssignableFrom(x)
                         select x).FirstOrDefault();
            if (type != null)
            {
                // An explicit null array uses the parameterless constructor; other arguments must
                // fit a public constructor or Activator throws.
                if (parameters == null)
                {
                    return (T)((object)Activator.CreateInstance(type));
                }
                return (T)((object)Activator.CreateInstance(type, parameters));
            }
            return default(T);
        }

        public bool ImplementedInterface<I>()
        {
            this.LoadTypesCurrentAssembly();
            return (from x in FactoryTypes
                    where typeof(I).IsAssignableFrom(x)
                    select x).ToList<Type>().Count > 0;
        }

        #endregion
    }
}
