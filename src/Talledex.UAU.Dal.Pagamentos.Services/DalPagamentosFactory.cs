using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Dal.Pagamentos.Services
{
    /// <summary>
    /// Lets the injector create the classes of this assembly, so a unit of work finds the SQL
    /// Server services here when they are asked for by their interfaces.
    /// </summary>
    public class DalPagamentosFactory : IFactoryMultipleImplementation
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

        public string NameAssembly { get { return Assembly.GetExecutingAssembly().FullName; } }

        public TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class
        {
            if (type == null)
                return default(TConvert);

            if (parameters == null)
                return Activator.CreateInstance(type) as TConvert;
            else
                return Activator.CreateInstance(type, parameters) as TConvert;
        }

        public Type[] GetTypeImplemantation<I>(string specificClassName = "") where I : class
        {
            LoadTypesCurrentAssembly();

            var types = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToArray();

            if (types.Any() && !string.IsNullOrEmpty(specificClassName))
                types = types.Where(x => x.FullName.ToLower().EndsWith(specificClassName.ToLower())).ToArray();

            return types;
        }

        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes.Any(x => typeof(I).IsAssignableFrom(x));
        }
    }
}
