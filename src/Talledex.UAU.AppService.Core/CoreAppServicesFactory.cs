namespace Talledex.UAU.AppService.Core
{
  using System;
  using System.Linq;
  using System.Reflection;
  using Talledex.UAU.Injector.Contracts;

  /// <summary>
  /// Fábrica que cria instâncias dos tipos concretos deste assembly.
  /// </summary>
  public class CoreAppServicesFactory : IFactoryImplementation
  {
    #region Propriedades

    /// <summary>
    /// Obtém ou define a lista de tipos deste assembly que implementa a interface / Subclasse do tipo informado.
    /// </summary>
    private static Type[] FactoryTypes { get; set; }

    #endregion

    /// <summary>
    /// Carregar assembly atual.
    /// </summary>
    private void LoadTypesCurrentAssembly()
    {
        // The type scan runs only once per process, because the array is static and shared by
        // every factory instance.
        if (FactoryTypes != null)
            return;

        // Only concrete, non-generic-definition types of this assembly are kept, so Activator is
        // never handed an abstract class or an open generic.
        FactoryTypes = new[] {
          Assembly.GetExecutingAssembly() }
          .Where(assembly => !assembly.IsDynamic)                      // Remove assemblys dinamico
          .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
          .Where(e => !e.type.IsAbstract)
          .Where(e => !e.type.IsGenericTypeDefinition)
          .Select(e => e.type)
          .ToArray();
    }

    #region Métodos

    /// <summary>
    /// Método para criação de instância a partir do tipo <typeparamref name="T"/> e injeção de parâmetros.
    /// </summary>
    /// <typeparam name="T">Tipo dos objetos que serão criados.</typeparam>
    /// <param name="parameters">Parâmetros para método construtor caso exista.</param>
    /// <returns>Instância de <typeparamref name="T"/>.</returns>
    public T CreateObjectInstance<T>(params object[] parameters) where T : class
    {
      LoadTypesCurrentAssembly();
      // The first assignable type wins. With several implementations of T, the choice follows the
      // order returned by GetTypes.
      var type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
      // A null parameter array calls the parameterless constructor. When no type matches T, the
      // result is null rather than an exception.
      return type != null 
        ? parameters != null 
          ? (T)Activator.CreateInstance(type, parameters) 
          :(T)Activator.CreateInstance(type) 
        : default(T);
    }

    /// <summary>
    /// Verifica se é possível carregar o objecto com a interface passsada por parâmetro.
    /// </summary>
    /// <typeparam name="I">Interface.</typeparam>
    /// <returns>Verdadeiro caso possível false caso o contrário.</returns>
    public Boolean ImplementedInterface<I>()
    {
      LoadTypesCurrentAssembly();
      // True when at least one concrete type of this assembly can be assigned to I.
      return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
    }

    #endregion
  }
}
