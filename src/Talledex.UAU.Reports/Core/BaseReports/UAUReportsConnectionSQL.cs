using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Dal.Core.SqlServer.Connections;
using Talledex.UAU.Reports.Core.Contracts;

namespace Talledex.UAU.Reports.Core.BaseReports
{
    /// <summary>A report query parameter.</summary>
    internal class UAUReportsParameter : IUAUReportsParameter
    {
        public string Name { get; set; }
        public Type Type { get; set; }
        public object Value { get; set; }
    }

    /// <summary>
    /// Runs the report queries on the UAU database (the UAUConnection setting) with their
    /// parameters, one connection per query.
    /// </summary>
    internal class UAUReportsConnectionSQL : IUAUReportsConnection
    {
        public IUAUReportsParameter SQLAddParameter(string name, Type type, object value)
        {
            return new UAUReportsParameter { Name = name, Type = type, Value = value };
        }

        public DataTable SQLExecuteToDataTable(string sql, string tableName, params IUAUReportsParameter[] parameters)
        {
            var tabela = new DataTable(tableName);
            using (var conexao = new SqlConnection(UAUStringConnection.CreateUAUStringConnection().ConnectionString))
            using (var comando = new SqlCommand(sql, conexao))
            {
                foreach (var parametro in parameters ?? new IUAUReportsParameter[0])
                    comando.Parameters.AddWithValue(parametro.Name, parametro.Value ?? DBNull.Value);
                using (var adaptador = new SqlDataAdapter(comando))
                    adaptador.Fill(tabela);
            }
            return tabela;
        }

        /// <summary>Each row becomes a T whose writable properties take the columns of the same name.</summary>
        public IEnumerable<T> SQLExecuteToObject<T>(string sql, string tableName, params IUAUReportsParameter[] parameters) where T : new()
        {
            var tabela = SQLExecuteToDataTable(sql, tableName, parameters);
            var propriedades = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance)
                                        .Where(p => p.CanWrite && tabela.Columns.Contains(p.Name)).ToArray();
            var lista = new List<T>();
            foreach (DataRow linha in tabela.Rows)
            {
                var item = new T();
                foreach (var propriedade in propriedades)
                {
                    var valor = linha[propriedade.Name];
                    if (valor == DBNull.Value)
                        continue;
                    var tipo = Nullable.GetUnderlyingType(propriedade.PropertyType) ?? propriedade.PropertyType;
                    propriedade.SetValue(item, tipo.IsEnum ? Enum.ToObject(tipo, valor) : Convert.ChangeType(valor, tipo));
                }
                lista.Add(item);
            }
            return lista;
        }
    }
}
