namespace Talledex.UAU.Webhook
{
  using System;
  using System.Linq;
  using System.Reflection;
  using Talledex.UAU.Injector.Contracts;

  /// <summary>
  /// Fabrica de classes do Microservico de Webhook
  /// </summary>
  public class WebhookFactory : IFactoryImplementation
  {
    /// <summary>
    /// Array de tipos referente aos tipos da fabrica atual
    /// </summary>
    private static Type[] FactoryTypes
    {
      get;
      set;
    }

    /// <summary>
    /// Retorna os tipos da fabrica atual e coloca na lista.
    /// </summary>
    private void LoadTypesCurrentAssembly()
    {
      // Types are scanned once and cached in a static property shared by every instance. The check
      // is not synchronized, so threads arriving at the same time may each scan once, with the
      // same result.
      if (FactoryTypes != null) return;

      FactoryTypes = (new[] { Assembly.GetExecutingAssembly() }).Where(assembly => !assembly.IsDynamic)
                                                                .SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type })
                                                                .Where(x => !x.type.IsAbstract)
                                                                .Where(x => !x.type.IsGenericTypeDefinition)
                                                                .Select(x => x.type)
                                                                .ToArray();
    }

    /// <summary>
    /// Cria a instância do objeto
    /// </summary>
    public T CreateObjectInstance<T>(params object[] parameters) where T : class
    {
      LoadTypesCurrentAssembly();

      // The first non-abstract, non-generic-definition type that can be assigned to T wins. If
      // several types implement T, the one chosen depends on the order GetTypes returns them in.
      Type type = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
      if (type != null)
      {
        // A null parameters array selects the parameterless constructor. Otherwise the constructor
        // must match the arguments given, or Activator throws.
        if (parameters == null)
          return (T)Activator.CreateInstance(type);
        else
          return (T)Activator.CreateInstance(type, parameters);
      }

      // Returns null when no type in this assembly implements T.
      return default(T);
    }

    /// <summary>
    /// Identifica se uma determinada interface está implementada ou não.
    /// </summary>
    public bool ImplementedInterface<I>()
    {
      LoadTypesCurrentAssembly();

      return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
    }
  }
}
