/*
 * Lazily finds and caches the UAU.*.dll assemblies next to this library and the factory objects
 * they export. The factory lists are built from the assembly list, so the first read of either
 * factory property also triggers the directory scan and the assembly loading. Each cache is filled
 * once under a lock and then handed out as the same shared List instance.
 */
using Talledex.UAU.Injector.Contracts;
using Talledex.UAU.Injector.Helpers;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Injector.Container
{
    public static class UAUAssemblyList
    {
        /// <summary>
        /// Search pattern passed to Directory.GetFiles, which looks only in the top directory.
        /// </summary>
        private const string EXTENSION_ASSEMBLYS_UAU = "UAU.*.dll";

        private static readonly object threadSafeAssembly = new object();
        /// <summary>
        /// One lock guards both factory caches, so while one is being built, readers of the other
        /// wait.
        /// </summary>
        private static readonly object threadSafeImplementation = new object();

        private static List<Assembly> valueListaAssemblysConhecidos;
        private static List<IFactoryImplementation> valueListaComponentesInjecao;
        private static List<IFactoryMultipleImplementation> valueListaComponentesMultiplasInjecoes;

        public static List<Assembly> ListaAssemblysConhecidos
        {
            get
            {
                lock (threadSafeAssembly)
                {
                    if (valueListaAssemblysConhecidos == null)
                    {
                        // The first caller loads every matching file, and later callers get the
                        // cached list even if files are added afterwards.
                        valueListaAssemblysConhecidos = LoadAllAssemblys();
                    }
                }

                return valueListaAssemblysConhecidos;
            }
        }

        internal static List<IFactoryImplementation> ListaComponentesInjecao
        {
            get
            {
                lock (threadSafeImplementation)
                {
                    if (valueListaComponentesInjecao == null)
                    {
                        valueListaComponentesInjecao = LoadAllIFactoryImplementation();
                    }
                }

                return valueListaComponentesInjecao;
            }
        }

        internal static List<IFactoryMultipleImplementation> ListaComponentesMultiplasInjecoes
        {
            get
            {
                lock (threadSafeImplementation)
                {
                    if (valueListaComponentesMultiplasInjecoes == null)
                    {
                        valueListaComponentesMultiplasInjecoes = LoadAllIFactoryMultipleImplementation();
                    }
                }

                return valueListaComponentesMultiplasInjecoes;
            }
        }

        private static List<Assembly> LoadAllAssemblys()
        {
            // Assembly.LoadFrom runs on each file in the order GetFiles returns them. A load
            // failure throws before assignment and leaves the cache null, so the next access tries
            // again.
            return Directory.GetFiles(LocalizationHelpers.PathSystemUAU, EXTENSION_ASSEMBLYS_UAU, SearchOption.TopDirectoryOnly)
                .Select(Assembly.LoadFrom)
                .ToList();
        }

        private static List<IFactoryImplementation> LoadAllIFactoryImplementation()
        {
            // Keeps exported types that are concrete, not open generic and assignable to
            // IFactoryImplementation. It then creates one of each with Activator.CreateInstance,
            // which needs a public parameterless constructor. Dynamic assemblies are dropped first
            // because GetExportedTypes throws NotSupportedException on them.
            return UAUAssemblyList
                .ListaAssemblysConhecidos
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetExportedTypes(), (assembly, type) => new { assembly, type })
                .Where(f => f.type.IsAbstract == false)
                .Where(f => f.type.IsGenericTypeDefinition == false)
                .Where(f => typeof(IFactoryImplementation).IsAssignableFrom(f.type))
                .Select(f => f.type)
                .ToArray()
                .Select(t => Activator.CreateInstance(t) as IFactoryImplementation)
                .ToList();
        }

        private static List<IFactoryMultipleImplementation> LoadAllIFactoryMultipleImplementation()
        {
            // Uses the same filter for IFactoryMultipleImplementation, so a type implementing both
            // interfaces gets a separate instance in each list.
            return UAUAssemblyList
                .ListaAssemblysConhecidos
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetExportedTypes(), (assembly, type) => new { assembly, type })
                .Where(f => f.type.IsAbstract == false)
                .Where(f => f.type.IsGenericTypeDefinition == false)
                .Where(f => typeof(IFactoryMultipleImplementation).IsAssignableFrom(f.type))
                .Select(f => f.type)
                .ToArray()
                .Select(t => Activator.CreateInstance(t) as IFactoryMultipleImplementation)
                .ToList();
        }
    }
}
