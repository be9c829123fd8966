/*
 * Implements the three resolution stages: factories that expose candidate types, factories that
 * build directly, and a fallback reflection scan. Each stage reads the lazy caches of
 * UAUAssemblyList, so the first call may load assemblies. A null result means no factory claimed
 * I, while ambiguity or an empty candidate list throws instead.
 */
using Talledex.UAU.Injector.Container;
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Injector.Hosting
{
    internal static class InProcFactory
    {
        public static I GetInstanceMultipleImplementsInterface<I>(string specificClassName, params object[] parameters)
            where I : class
        {
            var eFactoryMultiple = UAUAssemblyList
                .ListaComponentesMultiplasInjecoes
                .Where(f => f.ImplementedInterface<I>())
                .ToArray();

            // Returning null lets the caller fall through to the next stage. Past this point the
            // method either creates an object or throws.
            if (eFactoryMultiple == null || eFactoryMultiple.Length == 0)
            {
                return default(I);
            }

            var listaTipos = eFactoryMultiple
                .SelectMany(x => x.GetTypeImplemantation<I>(specificClassName))
                .ToArray();

            // Types from all claiming factories are pooled, so two factories that each return one
            // type give a length of 2 and an exception.
            if (listaTipos.Length > 1)
            {
                throw new DuplicateWaitObjectException("Foram encontrados mais de um objeto que implementa a mesma interface, não é possível identificar qual o objeto deve ser instanciado, coloque o filtro para pesquisa da classe.\nSe você está usando o método CriarInstanciaObjeto, mude para o método CriarInstanciaObjetoMultiplo.");
            }

            if (listaTipos.Length == 0)
            {
                throw new ArgumentNullException("Não foram encontrados nenhuma classe que implementa o objeto esperado. Verifique o filtro informado.");
            }

            // The builder is the first factory whose NameAssembly equals the full name of the
            // assembly that declares the chosen type. For example, a type declared in assembly X
            // is built by the factory reporting X, which need not be the factory that listed it.
            var factoryMultiple = eFactoryMultiple
                .Where(x => x.NameAssembly == listaTipos[0].Assembly.FullName)
                .FirstOrDefault();

            if (factoryMultiple == null)
            {
                throw new ApplicationException($"Não foi possível encontrar o assembly pelo nome informado {listaTipos[0].Assembly.FullName}.");
            }

            return factoryMultiple.CreateObjectInstance<I>(listaTipos[0], parameters);
        }

        public static I GetInstanceImplementsInterface<I>(params object[] parameters)
            where I : class
        {
            var eFactory = UAUAssemblyList
                .ListaComponentesInjecao
                .Where(f => f.ImplementedInterface<I>())
                .ToArray();

            if (eFactory == null || eFactory.Length == 0)
            {
                return default(I);
            }

            // Exactly one factory may claim I, and two or more throw instead of one being picked.
            if (eFactory.Length > 1)
            {
                throw new DuplicateWaitObjectException("Foram encontrados mais de um objeto que implementa a mesma interface, não é possível identificar qual o objeto deve ser instanciado");
            }

            if (eFactory.Length == 1)
            {
                return eFactory[0].CreateObjectInstance<I>(parameters);
            }

            return default(I);
        }

        public static I GetInstanceImplementsInterfaceObsolet<I>()
            where I : class
        {
            var eType = GetTypeObjectImplementsInterfaceObsolet<I>();

            if (eType == null)
            {
                return default(I);
            }

            return (I)Activator.CreateInstance(eType);
        }

        private static Type GetTypeObjectImplementsInterfaceObsolet<I>()
            where I : class
        {
            // Takes the first concrete, non-generic exported type assignable to I, in
            // assembly-list order and then GetExportedTypes order. It is created with no
            // arguments, so constructor parameters play no part in this stage.
            return UAUAssemblyList.ListaAssemblysConhecidos
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetExportedTypes(), (assembly, type) => new { assembly, type })
                .Where(f => f.type.IsAbstract == false)
                .Where(f => f.type.IsGenericTypeDefinition == false)
                .Where(f => typeof(I).IsAssignableFrom(f.type))
                .Select(f => f.type)
                .FirstOrDefault();
        }

    }
}
