/*
 * Finds and builds classes from this assembly for the injector. On first use it scans the
 * executing assembly once and keeps every concrete, non-open-generic type in a static array shared
 * by all instances. Lookups filter that array by assignability to an interface and, optionally, by
 * a class-name suffix. CreateObjectInstance then builds the chosen type with Activator.
 */
using Talledex.UAU.Injector.Contracts;

using System;
using System.Linq;

namespace Talledex.UAU.Dal.Integracoes
{
    public class DalIntegracoesFactory : IFactoryMultipleImplementation
    {
        /// <summary>
        /// The array stays null until the first scan. After that it is reused for the life of the
        /// process and never refreshed.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }

            // IsAbstract is also true for interfaces, so only instantiable classes and structs
            // remain. Open generics are dropped because they cannot be created without type
            // arguments.
            FactoryTypes = new[] { System.Reflection.Assembly.GetExecutingAssembly() }
                                    .Where(assembly => !assembly.IsDynamic)
                                    .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                                    .Where(x => !x.type.IsAbstract)
                                    .Where(x => !x.type.IsGenericTypeDefinition)
                                    .Select(x => x.type)
                                    .ToArray();


        }

        public string NameAssembly
        {
            get
            {
                return System.Reflection.Assembly.GetExecutingAssembly().FullName;
            }
        }

        /// <summary>
        /// A null type gives null. A result that cannot be converted to TConvert also gives null,
        /// because of the as cast.
        /// </summary>
        public TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class
        {
            if (type == null)
            {
                return null;
            }

            if (parameters == null)
            {
                return Activator.CreateInstance(type) as TConvert;
            }

            return Activator.CreateInstance(type, parameters) as TConvert;
        }
        public Type[] GetTypeImplemantation<I>(string specificClassName = "") where I : class
        {
            LoadTypesCurrentAssembly();

            Type[] result = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToArray();

            if (result != null && result.Length > 0 && !string.IsNullOrEmpty(specificClassName))
            {
                // The suffix test ignores case and runs on the full name. For example,
                // "bancosconsentimentoservice" matches
                // Talledex.UAU.Dal.Integracoes.Services.SqlServer.BancosConsentimentoService.
                result = result.Where(x => x.FullName.ToLower().EndsWith(specificClassName.ToLower())).ToArray();
            }

            return result;
        }
        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
