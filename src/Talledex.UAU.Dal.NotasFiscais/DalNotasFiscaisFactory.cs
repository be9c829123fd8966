/*
 * Finds the concrete types in the executing assembly, caches them in a static array and answers
 * which of them can be assigned to a given interface, optionally narrowed by the end of the type's
 * full name. It also builds instances of a type through Activator. Both query methods call
 * LoadTypesCurrentAssembly first, so the cache fills on the first query and is reused after that.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Dal.NotasFiscais
{
  public class DalNotasFiscaisFactory : IFactoryMultipleImplementation
  {
    #region Carregamento dos tipos do assembly

    /// <summary>
    /// Shared by every instance of the factory; it stays null until the first query fills it.
    /// </summary>
    private static Type[] FactoryTypes { get; set; }

    private void LoadTypesCurrentAssembly()
    {
      // The scan runs only once per process, because later calls return as soon as the array is
      // set.
      if (FactoryTypes != null)
        return;

      FactoryTypes = new[] { Assembly.GetExecutingAssembly() }
        .Where(assembly => !assembly.IsDynamic)
        .SelectMany(
          assembly => assembly.GetTypes(),
          (assembly, type) => new { assembly, type })
        .Where(x => !x.type.IsAbstract)
        .Where(x => !x.type.IsGenericTypeDefinition)
        .Select(x => x.type)
        .ToArray();
    }

    #endregion Carregamento dos tipos do assembly

    #region Implementar IFactoryMultipleImplementation

    public string NameAssembly => Assembly.GetExecutingAssembly().FullName;

    public TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class
    {
      if (type == null)
        return default(TConvert);

      // Only an explicit null array takes this branch; a call with no extra arguments passes an
      // empty array and goes to the overload below.
      if (parameters == null)
        return Activator.CreateInstance(type) as TConvert;

      return Activator.CreateInstance(type, parameters) as TConvert;
    }

    public Type[] GetTypeImplemantation<I>(string specificClassName = "") where I : class
    {
      LoadTypesCurrentAssembly();

      var listTypesImplemented = FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToArray();
      // Compares suffixes case-insensitively: "notafiscalservice" matches
      // "Talledex.UAU.Dal.NotasFiscais.Services.SqlServer.ArquivoXMLNotaFiscalService" only if the
      // full name ends with those letters, so a partial class name or a namespace-qualified tail
      // both work.
      if (listTypesImplemented != null && listTypesImplemented.Length > 0 && !string.IsNullOrEmpty(specificClassName))
        listTypesImplemented = listTypesImplemented.Where(x => x.FullName.ToLower().EndsWith(specificClassName.ToLower())).ToArray();

      return listTypesImplemented;
    }

    public bool ImplementedInterface<I>()
    {
      LoadTypesCurrentAssembly();

      return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
    }

    #endregion Implementar IFactoryMultipleImplementation
  }
}
