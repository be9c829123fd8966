using System;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Reports
{
    /// <summary>
    /// Lets the injector create the classes of this assembly by the interface their callers ask for: the
    /// report context (IServiceReportsContext) that the reports service builds each report through.
    /// </summary>
    public class ReportsFactory : IFactoryImplementation
    {
        private static Type Implementacao<T>() =>
            Assembly.GetExecutingAssembly().GetTypes().FirstOrDefault(x => !x.IsAbstract && !x.IsGenericTypeDefinition && typeof(T).IsAssignableFrom(x));

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            var tipo = Implementacao<T>();
            return tipo == null ? null : (T)Activator.CreateInstance(tipo, parameters);
        }

        public bool ImplementedInterface<I>() => Implementacao<I>() != null;
    }
}
