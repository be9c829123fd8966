/*
 * Maps each DataRow to an object by matching column names to public property names, with case
 * counting, and converting each non-null value with Convert.ChangeType to the property's type,
 * using the inner type for Nullable properties. The two list methods differ only in how each
 * instance is made: Activator for a concrete T, FabricaServicos for a T that may be an interface.
 * Within one row, columns are handled through Parallel.For, so properties are set in no fixed
 * order.
 */
namespace Talledex.UAU.AppService.Core.AppInicialize
{
  using System;
  using System.Collections.Generic;
  using System.Data;
  using System.Threading.Tasks;
  using Talledex.UAU.Injector.Clientes;

  /// <summary>
  /// Conversão das linhas de um <see cref="DataTable"/> em objetos.
  /// </summary>
  public static class SequentialConvertTable
  {
    #region Métodos

    public static List<T> ConvertDataTable<T>(DataTable dt)
    {
      var table = new List<T>();

      foreach (DataRow row in dt.Rows)
        table.Add(row.ToObject<T>());

      return table;
    }

    public static List<T> ConvertDataTableInterface<T>(DataTable dt) where T : class
    {
      var table = new List<T>();

      foreach (DataRow row in dt.Rows)
        table.Add(row.ToObjectInterface<T>());

      return table;
    }

    public static T ToObject<T>(this DataRow dataRow)
    {
      T obj = Activator.CreateInstance<T>();
      var lista = dataRow.Table.Columns;

      Parallel.For(0, lista.Count, index =>
      {
        var prop = obj.GetType().GetProperty(lista[index].ColumnName);

        // A column with no matching property, or holding DBNull, is skipped, so that property
        // keeps the value the new instance started with.
        if (prop != null && dataRow[lista[index]] != DBNull.Value)
        {
          // Example: an Int32 value 5 in a column matched to a long? property gives the inner type
          // long, and ChangeType returns 5L.
          object value = Convert.ChangeType(dataRow[lista[index]], Nullable.GetUnderlyingType(prop.PropertyType) ?? prop.PropertyType);
          prop.SetValue(obj, value, null);
        }
      });

      return obj;
    }

    public static T ToObjectInterface<T>(this DataRow dataRow) where T : class
    {
      // The property lookup below uses obj.GetType(), so it finds the members of the concrete type
      // the factory returned, not only those of T.
      T obj = FabricaServicos.CriarInstanciaObjeto<T>();
      var lista = dataRow.Table.Columns;

      Parallel.For(0, lista.Count, index =>
      {
        var prop = obj.GetType().GetProperty(lista[index].ColumnName);

        if (prop != null && dataRow[lista[index]] != DBNull.Value)
        {
          object value = Convert.ChangeType(dataRow[lista[index]], Nullable.GetUnderlyingType(prop.PropertyType) ?? prop.PropertyType);
          prop.SetValue(obj, value, null);
        }
      });

      return obj;
    }

    #endregion
  }
}
