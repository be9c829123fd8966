using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Core.Common
{
    /// <summary>
    /// Static helpers for test environments: read a whole table, read the highest identity value
    /// and reseed it, each on its own short-lived connection.
    /// </summary>
    public class Persistence
    {
        #region Atributos

        private const int _commandTimeout = 180;

        /// <summary>
        /// Resolved once in the static constructor and shared by every call, so a change of
        /// connection settings needs a restart of the process.
        /// </summary>
        private static readonly string _connectionString;

        #endregion

        #region Construtor

        static Persistence()
        {
            _connectionString = SqlServer.Connections.UAUStringConnection.CreateUAUStringConnection().ConnectionString;
        }

        #endregion

        #region Metodos Publicos

        /// <summary>
        /// Metodo para busca dos dados a serem inicializados,
        /// apenas para ambientes de teste
        /// </summary>
        /// <param name="nomeTabela">Nome da tabela que sera inicializada</param>
        /// <returns>Dados do tipo T</returns>
        public static IEnumerable<T> InicializarDados<T>(string nomeTabela)
        {
            // Checked first so an unknown name fails with a clear message before any table name is
            // spliced into SQL text.
            if (!Persistence.ExisteTabela(nomeTabela))
                throw new Exception("Tabela " + nomeTabela + ", não existe.");

            using (SqlConnection con = new SqlConnection(_connectionString))
            {
                con.Open();
                // SET DATEFORMAT MDY is sent with the query so dates read as text follow
                // month/day/year, whatever language the login uses.
                using (SqlCommand com = new SqlCommand(string.Format("SET DATEFORMAT MDY; SELECT * FROM {0}", DelimitarNome(nomeTabela)), con) { CommandTimeout = _commandTimeout })
                using (SqlDataReader rdr = com.ExecuteReader())
                {
                    // Rows are yielded lazily: the connection stays open until the caller finishes
                    // or disposes the enumeration, and nothing runs before the first MoveNext.
                    while (rdr.Read())
                        yield return (T)Activator.CreateInstance(typeof(T), new object[] { rdr });
                }
            }
        }

        /// <summary>
        /// Método utilizado para busca do útimo valido da coluna de identity
        /// presente na tabela informada como parametro
        /// 
        /// Apenas para usuario em ambiente de teste
        /// </summary>
        /// <param name="nomeTabela">Nome da tabela que sera inicializada</param>
        /// <param name="nomeColunaId">Nome da Coluna que contem o identity</param>
        /// <returns>Ultimo valor do identity</returns>
        public static int BuscaUltimoIdentityValido(string nomeTabela, string nomeColunaId)
        {
            if (!Persistence.ExisteTabela(nomeTabela))
                throw new Exception("Tabela " + nomeTabela + ", não existe.");

            using (SqlConnection con = new SqlConnection(_connectionString))
            {
                con.Open();
                // MAX over an empty table returns DBNull, so a table with no rows gives 0.
                using (SqlCommand com = new SqlCommand(string.Format("SELECT MAX({0}) FROM {1}", DelimitarNome(nomeColunaId), DelimitarNome(nomeTabela)), con) { CommandTimeout = _commandTimeout })
                {
                    object ultimo = com.ExecuteScalar();
                    return (ultimo == null || ultimo == DBNull.Value) ? 0 : (int)ultimo;
                }
            }
        }

        /// <summary>
        /// Método utilizado para redefinir ultimo valor do identity da tabela 
        /// informada como parametro 
        /// 
        /// Apenas para usuario em ambiente de teste
        /// </summary>
        /// <param name="nomeTabela">Nome da tabela que sera inicializada</param>
        /// <param name="ultimoIdentityValido">Valor a ser utilizado como inicial para o identity</param>
        public static void RedefinirIdentityTabela(string nomeTabela, int ultimoIdentityValido)
        {
            if (!Persistence.ExisteTabela(nomeTabela))
                throw new Exception("Tabela " + nomeTabela + ", não existe.");

            using (SqlConnection con = new SqlConnection(_connectionString))
            {
                con.Open();
                // The bracketed name goes inside a quoted string, so single quotes are doubled
                // too; the new value is the last identity used, and the next insert gets one more
                // (reseed 10 gives 11).
                using (SqlCommand com = new SqlCommand(string.Format("DBCC CHECKIDENT('{0}', RESEED, {1})", DelimitarNome(nomeTabela).Replace("'", "''"), ultimoIdentityValido), con) { CommandTimeout = _commandTimeout })
                    com.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Método para verificar se uma tabela existe
        /// </summary>
        /// <param name="nomeTabela">Nome da tabela que sera inicializada</param>
        /// <returns>True tabela existe / False Tabela não existe</returns>
        public static bool ExisteTabela(string nomeTabela)
        {
            // Looks only in the dbo schema; QUOTENAME and a parameter keep the name out of the SQL
            // text. A null name gives 0.
            string Script = "IF OBJECT_ID('[dbo].' + QUOTENAME(@nomeTabela)) IS NOT NULL SELECT 1 ELSE SELECT 0;";
            using (SqlConnection con = new SqlConnection(_connectionString))
            {
                con.Open();
                using (SqlCommand com = new SqlCommand(Script, con) { CommandTimeout = _commandTimeout })
                {
                    com.Parameters.AddWithValue("@nomeTabela", (object)nomeTabela ?? DBNull.Value);
                    return (((int)com.ExecuteScalar()) == 1);
                }
            }
        }

        #endregion

        #region Metodos Privados

        /// <summary>
        /// Wraps a name in brackets and doubles any closing bracket, e.g. "a]b" becomes "[a]]b]";
        /// null becomes "[]".
        /// </summary>
        private static string DelimitarNome(string nome)
        {
            return "[" + (nome ?? string.Empty).Replace("]", "]]") + "]";
        }

        #endregion
    }
}
