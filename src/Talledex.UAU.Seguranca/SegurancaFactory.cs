using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Seguranca
{
    public class SegurancaFactory : IFactoryImplementation
    {
        /// <summary>
        /// Listagem com todos os tipos que implementa alguma interface do sistema
        /// </summary>
        private static Type[] FactoryTypes { get; set; }

        /// <summary>
        /// Carrega a propriedade CurrentAssembly filtrando todos os tipos que implementa alguma interface do sistema
        /// </summary>
        private void LoadTypesCurrentAssembly()
        {
            //Se já foi executado uma vez esse método, não executa novamente, pois é uma operação muito dispensiosa
            if (FactoryTypes != null)
            {
                return;
            }

            // The list is cached in a static property, so it is built once per AppDomain and
            // shared by every instance. Only the executing assembly is scanned.
            FactoryTypes = new Assembly[] { Assembly.GetExecutingAssembly() }.Where(assembly => !assembly.IsDynamic)
                                              .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                                              .Where(c => !c.type.IsAbstract)
                                              .Where(c => !c.type.IsGenericTypeDefinition).Select(c => c.type).ToArray();
        }

        /// <summary>
        /// Cria instância de tipo que implementa a interface T
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="parameters"></param>
        /// <returns></returns>
        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();

            // Interfaces and abstract types were filtered out, so only concrete classes match. If
            // several types implement T, the first one returned by GetTypes wins, and that order
            // is not guaranteed.
            var type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();

            if (type != null)
            {
                // Null only arrives when the caller passes null explicitly. An empty array takes
                // the next call, which also resolves to the parameterless constructor.
                if (parameters == null)
                    return (T)Activator.CreateInstance(type);

                return (T)Activator.CreateInstance(type, parameters);
            }

            // Null means no concrete type in this assembly implements T, so callers must check for
            // it.
            return null;
        }

        /// <summary>
        /// Verifica se o tipo atual da classe implementa alguma interface I
        /// </summary>
        /// <typeparam name="I"></typeparam>
        /// <returns></returns>
        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();

            // Uses the same type filter as CreateObjectInstance, so true here means
            // CreateObjectInstance<I> would find a type.
            return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
        }
    }
}
