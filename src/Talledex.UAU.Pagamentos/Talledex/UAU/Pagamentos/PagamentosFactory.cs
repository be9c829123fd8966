/*
 * Finds and instantiates concrete types from this assembly that satisfy a requested type. The
 * first call to either public method scans the executing assembly once and caches its
 * non-abstract, non-generic-definition types in a static array shared by all instances, and later
 * calls reuse that array.
 */
using Talledex.UAU.Injector.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Pagamentos
{
	public class PagamentosFactory : IFactoryImplementation
	{
		#region Métodos Privados
		private static Type[] FactoryTypes { get; set; }
		private void LoadTypesCurrentAssembly()
		{
			if (FactoryTypes != null)
			{
				return;
			}
			// Carrega os tipos concretos do assembly atual
			var loadedTypes = new[] { Assembly.GetExecutingAssembly() }.Where(assembly => !assembly.IsDynamic).SelectMany(assembly => assembly.GetTypes(), (assembly, type) => new { assembly, type }).Where(x => !x.type.IsAbstract && !x.type.IsGenericTypeDefinition).Select(x => x.type).ToArray(); ;
			FactoryTypes = loadedTypes;
		}
		#endregion
		#region Implmentação IFactoryImplmentation
		public T CreateObjectInstance<T>(params object[] parameters)
		where T : class
		{
			LoadTypesCurrentAssembly();

			// When several types match, the first one in the order GetTypes returned wins; no
			// match gives null rather than an exception.
			Type innerType = FactoryTypes.Where(x => typeof(T).IsAssignableFrom(x)).FirstOrDefault();
			if (innerType != null)
			{
				// Null parameters selects the parameterless constructor; otherwise a constructor
				// matching the given arguments is used.
				if (parameters == null)
				{
					return (T)Activator.CreateInstance(innerType);
				}
				else
				{
					return (T)Activator.CreateInstance(innerType, parameters);
				}
			}
			return (T)(object)null;
		}

		public bool ImplementedInterface<I>()
		{
			LoadTypesCurrentAssembly();
			return FactoryTypes.Where(x => typeof(I).IsAssignableFrom(x)).ToList().Count > 0;
		}
		#endregion
	}
}
