/*
 * Lists every type that any multiple-implementation factory reports for I, using the default
 * class-name filter. Unlike InProcFactory, it does no uniqueness check, and it returns an empty
 * array when no factory claims I.
 */
using Talledex.UAU.Injector.Container;
using System;
using System.Linq;

namespace Talledex.UAU.Injector.Hosting
{
    public static class InProcFactoryEx
    {
        public static Type[] GetTypesImplementation<I>()
            where I : class
        {
            var listaFactorys = UAUAssemblyList
                .ListaComponentesMultiplasInjecoes
                .Where(f => f.ImplementedInterface<I>())
                .ToArray();

            if (listaFactorys == null || listaFactorys.Length == 0)
            {
                return new Type[0];
            }

            return listaFactorys
                .SelectMany(x => x.GetTypeImplemantation<I>())
                .ToArray();
        }
    }
}
