namespace Talledex.UAU.AppService.Core.Extensions
{
  using System;
  using System.Collections.Generic;
  using System.ComponentModel.DataAnnotations.Schema;
  using System.Data;
  using System.Dynamic;
  using System.Linq;
  using System.Reflection;

  public static class DataTableExtensions
  {
        /// <summary>
        /// Per-type cache of property maps keyed by column name. Each map is built on first use and
        /// never refreshed.
        /// </summary>
        private static Dictionary<Type, Dictionary<String, PropertyInfo>> types = new Dictionary<Type, Dictionary<String, PropertyInfo>>();

        /// <summary>
        /// Converte um DataTable em uma Lista com o tipo escolhido.
        /// Se o model possuir o atributo Column então será realizado um de-para entre estes atributos.
        /// </summary>
        /// <typeparam name="T">Classe que será utilizada para converter a lista.</typeparam>
        /// <param name="dataTable">DataTable que será convertida em uma lista.</param>
        /// <returns>Lista com o tipo selecionado.</returns>
        public static List<T> ToList<T>(this DataTable dataTable) where T : class
                {
                    Dictionary<String, PropertyInfo> mapa;
                    lock (types)
                    {
                    if (!types.ContainsKey(typeof(T)))
                    {
                        // The key is the Column attribute name when present, otherwise the
                        // property name. Two properties resolving to the same key make
                        // ToDictionary throw ArgumentException.
                        types.Add(typeof(T), typeof(T).GetProperties().ToDictionary(x =>
                        {
                            var column = x.GetCustomAttribute(typeof(ColumnAttribute)) as ColumnAttribute;
                            if (column != null && column.Name != null)
                            {
        return column.Name;
                }

                return x.Name;
            }, x => x));
        }

        mapa = types[typeof(T)];
        }

        var resultados = new List<T>();

        var colunas = dataTable.Columns.Cast<DataColumn>();

        // The join is an exact, case-sensitive match on column name. Unmatched columns and
        // unmatched properties are ignored.
        var propriedades = from prop in mapa
                           join column in colunas on prop.Key equals column.ColumnName
                           select new
                           {
                               PropertyInfo = prop.Value,
                               Column = column
                           };

        foreach (DataRow row in dataTable.Rows)
        {
            T item = Activator.CreateInstance<T>();

            foreach (var o in propriedades)
            {
                var value = row[o.Column.ColumnName];

                // DBNull leaves the property at its default. Other values are assigned without
                // conversion, so the column type must be assignable to the property type or
                // SetValue throws ArgumentException.
                if (value != DBNull.Value)
                {
                    o.PropertyInfo.SetValue(item, value);
                }
            }

            resultados.Add(item);
        }

        return resultados;
    }

    /// <summary>
    /// Converte um DataTable em uma Lista de DynamicObject.
    /// Colunas ocultas são ignoradas e o Caption da coluna, quando informado, é utilizado como nome.
    /// </summary>
    /// <param name="dataTable">DataTable que será convertida em uma lista.</param>
    /// <returns>Lista de DynamicObject com o conteúdo da DataTable.</returns>
    public static List<dynamic> ToList(this DataTable dataTable)
    {
      var resultados = new List<dynamic>();

      var colunas = dataTable.Columns.Cast<DataColumn>();

      foreach (DataRow row in dataTable.Rows)
      {
        IDictionary<string, object> expandoObject = new ExpandoObject();

        foreach (var column in colunas)
        {
          // Hidden columns are left out of the dynamic object.
          if(column.ColumnMapping != MappingType.Hidden)
          {
                        var value = row[column.ColumnName];

                        // The Caption is used as the key when it is set. Two columns with the same
                        // key make Add throw ArgumentException.
                        expandoObject.Add(string.IsNullOrEmpty(column.Caption) ? column.ColumnName : column.Caption,
                                          value != DBNull.Value ? value : null);
                    }
        }

        resultados.Add(expandoObject);
      }

      return resultados;
    }
  }
}
