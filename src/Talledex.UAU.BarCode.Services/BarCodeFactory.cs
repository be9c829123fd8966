using Talledex.UAU.BarCode.Services.Interfaces;
using Talledex.UAU.GerenciadorArquivos.PDFs;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;
using ZXing;
using ZXing.Common;

namespace Talledex.UAU.BarCode.Services
{
    /// <summary>
    /// Factory Class  subject implementation that implements the IFactoryImplementation interface
    /// </summary>
    public class BarCodeFactory : IFactoryImplementation
    {
        /// <summary>
        /// Type of services available in the interface library
        /// </summary>
        static Type[] FactoryTypes { get; set; }

        /// <summary>
        /// Scans this assembly once and caches every concrete, non-generic-definition type in a
        /// static array shared by all factory instances.
        /// </summary>
        private void LoadTypesCurrentAssembly()
        {
            // The null check is not synchronized, so two threads arriving first may both scan; the
            // result is the same array content either way.
            if (FactoryTypes == null)
            {
                FactoryTypes = (from assembly in (from interfaces in new[] { Assembly.GetExecutingAssembly() }
                                                  where !interfaces.IsDynamic
                                                  select interfaces)
                                from type in assembly.GetTypes()
                                where !type.IsAbstract
                                where !type.IsGenericTypeDefinition
                                select type).ToArray();
            }
        }

        /// <summary>
        /// Create an instance of an object in memory from a generic type
        /// </summary>
        /// <typeparam name="T">Type T (must be a class)</typeparam>
        /// <param name="parameters">Parameters that will be sent in datas to constructor object</param>
        /// <returns>Return instance object</returns>
        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            this.LoadTypesCurrentAssembly();

            // Takes the first concrete type assignable to T in reflection order; if several types
            // implement T, which one is created depends on that order.
            var service = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (service != null)
            {
                // A null array calls the parameterless constructor; otherwise a constructor
                // matching the given arguments must exist or Activator throws.
                if (parameters == null)
                    return (T)Activator.CreateInstance(service);
                else
                    return (T)Activator.CreateInstance(service, parameters);
            }

            // No implementing type found yields null, since T is constrained to a class.
            return default(T);
        }

        /// <summary>
        /// Implements the IFactoryImplementation interface of the factory
        /// </summary>
        /// <typeparam name="I">Interface Type</typeparam>
        /// <returns>Return true or false if implements the interface</returns>
        public bool ImplementedInterface<I>()
        {
            this.LoadTypesCurrentAssembly();

            // True when at least one concrete type in this assembly is assignable to I.
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
