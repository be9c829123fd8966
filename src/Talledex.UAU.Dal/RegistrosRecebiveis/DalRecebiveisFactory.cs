using System;
using System.Linq;
using System.Reflection;

using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Dal.RegistrosRecebiveis
{
    /// <summary>
    /// Fabrica do componente DAL
    /// </summary>
    public class DalRecebiveisFactory : IFactoryMultipleImplementation
    {
        /// <summary>
        /// Static, so the scan result is shared by every factory instance for the life of the
        /// process.
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        /// <summary>
        /// Scans only the executing assembly once and caches it; concrete, non-generic-definition
        /// types only.
        /// </summary>
        private void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null)
            {
                return;
            }
            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic)
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                .Where(x => !x.type.IsAbstract)
                .Where(x => !x.type.IsGenericTypeDefinition)
                .Select(x => x.type)
                .ToArray();
        }

        /// <summary>
        /// Nome da Assembly
        /// </summary>
        public string NameAssembly => Assembly.GetExecutingAssembly().FullName;

        /// <summary>
        /// Metodo responsavel por criar a instancia de um objeto caso exista a implementação junto
        /// a assembly.
        /// </summary>
        /// <typeparam name="TConvert">Tipo a converter</typeparam>
        /// <param name="type">tipo da implementação instanciada</param>
        /// <param name="parameters">Parametro(s) esperado(s) durante a criação do construtor da classe implementada.</param>
        public TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class
        {
            // A null type yields null rather than an exception.
            if (type == null)
            {
                return default(TConvert);
            }

            // A null parameter array selects the parameterless constructor. A constructor that
            // cannot be found throws, while a type that is not TConvert returns null.
            if (parameters == null)
            {
                return Activator.CreateInstance(type) as TConvert;
            }
            else
            {
                return Activator.CreateInstance(type, parameters) as TConvert;
            }
        }

        /// <summary>
        /// Metodo responsavel por buscar a implementação da interface usada como base.
        /// </summary>
        /// <typeparam name="I">Interface referencia da implementação.</typeparam>
        /// <param name="specificClassName">Nome da implementação que deseja buscar dentro do Assembly.</param>
        public Type[] GetTypeImplemantation<I>(string specificClassName = "") where I : class
        {
            // An empty name returns every type assignable to I. Otherwise the match is by a
            // case-insensitive suffix of the full name, so "Service" also matches
            // "PessoaChavePixService".
            LoadTypesCurrentAssembly();

            var implementedTypes = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToArray();

            if (implementedTypes != null && implementedTypes.Length > 0 && !String.IsNullOrEmpty(specificClassName))
            {
                implementedTypes = implementedTypes.Where(x => x.FullName.ToLower().EndsWith(specificClassName.ToLower()))
                                                   .ToArray();
            }

            return implementedTypes;
        }

        /// <summary>
        /// Metodo responsavel por verificar a existencia da implementação na assembly.
        /// </summary>
        /// <typeparam name="I">Interface referencia da implementação.</typeparam>
        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
