namespace Talledex.UAU.AppService.Core.AppInicialize
{
  using System;
  using System.Collections.Generic;
  using System.Data;
  using System.Linq;
  using System.Threading.Tasks;
  using Talledex.UAU.AppService.Core.Helpers;
  using Talledex.UAU.Comp.Utilitarios.Validacao;

  /// <summary>
  /// Base Services
  /// </summary>
  public abstract class ServicesBase
  {
    /// <summary>
    /// Convert Datatable para lista
    /// </summary>
    /// <typeparam name="TEntity">Tipo da lista</typeparam>
    /// <param name="tabela">Datatable para Converter</param>
    /// <returns>Retorna uma lista do tipo objeto</returns>
    public List<TEntity> ConvertToList<TEntity>(DataTable tabela)
    {
      return SequentialConvertTable.ConvertDataTable<TEntity>(tabela);
    }

    /// <summary>
    /// Convert Datatable para lista
    /// </summary>
    /// <typeparam name="TEntity">Tipo da lista que é uma interface</typeparam>
    /// <param name="tabela">Datatable para Converter</param>
    /// <returns>Retorna uma lista do tipo objeto</returns>
    public List<TEntity> ConvertToListInterface<TEntity>(DataTable tabela) where TEntity : class
    {
      return SequentialConvertTable.ConvertDataTableInterface<TEntity>(tabela);
    }

    /// <summary>
    /// Método para converter um Model em um infomodel.
    /// </summary>
    /// <typeparam name="T">Info model</typeparam>
    /// <param name="infoModelType">Módel</param>
    public T ConverterModelParaInfo<T>(object infoModelType)
    {
      // Both converters are built from runtime types: the source from the argument's actual type,
      // the destination from T.
      var origem = ValidationObjectConvert.CreateInstance(infoModelType.GetType());
      var destino = ValidationObjectConvert.CreateInstance(typeof(T));
      origem.SetOrigem(infoModelType);

      return (T)origem.GetNewValue(destino);
    }

    /// <summary>
    /// Retorna um datatable de acordo com o tipo de um genérico
    /// </summary>
    /// <typeparam name="T">Tipo de List</typeparam>
    /// <param name="itens">Lista a ser convertida em um DataTable</param>
    /// <param name="tableName">Nome da tabela</param>
    /// <param name="removeFields">Campos a serem removidos do DataTable</param>
    public DataTable ToDataTable<T>(List<T> itens, string tableName = "Table1", string[] removeFields = null) where T : class
    {
      var propriedades = typeof(T).GetProperties();

      // null means no fields are removed.
      if (removeFields == null)
        removeFields = new string[] {};

      // Lower-casing both sides makes field removal case-insensitive.
      removeFields = removeFields.Select(x => x.ToLower()).ToArray();

      DataTable tabela = new DataTable(tableName);

      foreach (var prop in propriedades)
      {
        if (!removeFields.Contains(prop.Name.ToLower()))
        {
          // A Nullable property becomes a column of its underlying type. Null values are stored as
          // DBNull below.
          tabela.Columns.Add(prop.Name, Nullable.GetUnderlyingType(prop.PropertyType) ?? prop.PropertyType);
        }
      }

      foreach (var item in itens)
      {
        var row = tabela.NewRow();

        // The properties of one row are filled one after another. The row is added to the table only
        // after all of them have finished.
        foreach (var col in propriedades)
        {
          if (!removeFields.Contains(col.Name.ToLower()))
          {
            var value = col.GetValue(item);

            if (value == null)
            {
              row[col.Name] = DBNull.Value;
            }
            else
            {
              row[col.Name] = value;
            }
          }
        }
        
        tabela.Rows.Add(row);
      }

      return tabela;
    }
  }
}
