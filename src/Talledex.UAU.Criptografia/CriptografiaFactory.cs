/*
 * Finds and instantiates implementations of a requested interface or base type among this
 * assembly's concrete, non-generic-definition types. The type list is scanned once and cached in a
 * static property that all instances share. Both public methods therefore call
 * LoadTypesCurrentAssembly first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Criptografia
{
    public class CriptografiaFactory : IFactoryImplementation
    {
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }

            FactoryTypes = 
                new[] { Assembly.GetExecutingAssembly() }
                    .Where(assembly => !assembly.IsDynamic)
                    .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                    .Where(x => !x.type.IsAbstract && !x.type.IsGenericTypeDefinition)
                    .Select(x => x.type).ToArray();
        }


        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            Type implementedType =
                FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (implementedType != null)
            {
                // A null array means the parameterless constructor is used; otherwise Activator
                // picks the constructor that matches the argument types.
                if (parameters == null)
                    return (T) Activator.CreateInstance(implementedType);

                return (T)Activator.CreateInstance(implementedType, parameters);
            }

            return null;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            List<Type> implementedType = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList();
            return implementedType.Count > 0;
        }
    }
}
