using Talledex.UAU.ChavePix.Interfaces;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.ChavePix
{
    /// <summary>
    /// Classe Fabrica
    /// </summary>
    /// <remarks>Esta classe será chamada pelo nosso framework para que possamos carregar os tipos implementados por interfaces 
    /// para cada uma usamos um metodo, desta Fabrica
    /// 
    /// Este arquivo <see cref="ChavePixFactory.cs"/> implementa a <see cref="Talledex.UAU.Injector.Contracts.IFactoryImplementation"/> 
    /// para que desta forma possa ser descoberto em tempo de execucao. Abaixo esta um exemplo:
    /// 
    /// Para criar uma nova instancia do tipo conectar direto passando qual a interface que esta esperando como retorno:
    /// 
    /// var calculadoraImplementation = factoryInstance.CreateObjectInstance<Interfaces.IChavePixService>();
    /// 
    /// ou desejassemos verificar se uma determinada interface esta implementada pela Fabrica e porantanto pertence a esta Fabrica
    /// 
    /// var implementaInterface = factory.ImplementedInterface<IChavePixService>();
    /// 
    /// </remarks>
    public class ChavePixFactory : Injector.Contracts.IFactoryImplementation
    {
        /// <summary>
        /// Type cache shared by every factory instance for the process lifetime; null means not
        /// loaded yet. Filled once by LoadTypesCurrentAssembly and never refreshed.
        /// </summary>
        static Type[] FactoryTypes { get; set; }

        /// <summary>
        /// Scans only the assembly holding this factory, so interfaces implemented elsewhere are
        /// never found. The null check is not locked, so two first callers may both scan; the last
        /// assignment wins with the same result.
        /// </summary>
        void LoadTypesCurrentAssembly()
        {
            if (FactoryTypes != null) //caso ja tenhamos carregado ele segue direto
                return;

            FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
                .Where(assembly => !assembly.IsDynamic) //ignoramos assemblies dinamicos
                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly = assembly, type = type }) //todos os assemblys e todos os types deles
                .Where(x => !x.type.IsAbstract) //temos que reternar todos os types que nao sao abstratos
                .Where(x => !x.type.IsGenericTypeDefinition) //temos que reternar todos os types que nao sao definicoes  genericas
                .Select(x => x.type) // so retornamos os tipos
                .ToArray();//e formamos um array de Tipos
        }

        public T CreateObjectInstance<T>(params object[] parameters) where T : class
        {
            LoadTypesCurrentAssembly();//sempre chamamos o metodo para carregar os Tipos do assembly
            // Picks the first concrete type assignable to T in reflection order; if two classes
            // implement the same interface, which one is returned is not fixed by this code.
            var type = FactoryTypes//pegamos os tipos
                .Where(x => typeof(T).IsAssignableFrom(x))//Aonde implementas o T (interface)
                .FirstOrDefault(); //e pegamos o primeiro

            if (type != null)
            {
                // Passing no arguments gives an empty array, not null, so that call still reaches
                // the second branch; Activator then resolves the parameterless constructor from
                // the empty array.
                if (parameters == null)//caso nao tenha parametros
                    return (T)Activator.CreateInstance(type);//chamamos construtores vazios
                else//caso tenha parametros
                    return (T)Activator.CreateInstance(type, parameters);//chamamos os construtores que tem parametros

            }else
            return null;
        }

        /// <summary>
        /// True when at least one concrete, non-generic-definition type in this assembly is
        /// assignable to I.
        /// </summary>
        public bool ImplementedInterface<I>()
        {
            LoadTypesCurrentAssembly();
            return FactoryTypes
               .Where(x => typeof(I).IsAssignableFrom(x))//Aonde implementas o T (interface)
               .ToList().Count > 0;
        }
    }
}
