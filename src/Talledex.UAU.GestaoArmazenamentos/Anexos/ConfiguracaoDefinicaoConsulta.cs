/*
 * Models a SQL query definition for attachments: the query text, its parameter pairs and its
 * column names. ConfiguracaoDefinicaoParametros maps a query parameter to an attachment parameter,
 * and both of its properties are data-contract serialized.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    class ConfiguracaoDefinicaoConsulta : Interfaces.Anexos.IConfiguracaoDefinicaoConsulta
    {
        string[] ColunasSqlValue;

        /// <summary>
        /// Starts both arrays empty, so readers get zero-length arrays rather than null until a
        /// setter replaces them.
        /// </summary>
        public ConfiguracaoDefinicaoConsulta()
        {
            ParametrosSql = new ConfiguracaoDefinicaoParametros[0] { };
            ColunasSqlValue = new string[0];
        }

        /// <summary>
        /// Returns a fresh parameter object that is not added to ParametrosSql; the caller must put
        /// it in the array.
        /// </summary>
        public Interfaces.Anexos.IConfiguracaoDefinicaoParametros ParametrosSqlCreateNew()
        {
            return new ConfiguracaoDefinicaoParametros();
        }

        public string ConsultaSql { get; set; }

        public Interfaces.Anexos.IConfiguracaoDefinicaoParametros[] ParametrosSql { get; set; }

        public string[] GetColunasSql()
        {
            return ColunasSqlValue;
        }

        public void SetColunasSql(string[] value)
        {
            ColunasSqlValue = value;
        }
    }

    [DataContract]
    class ConfiguracaoDefinicaoParametros : Interfaces.Anexos.IConfiguracaoDefinicaoParametros
    {
        [DataMember]
        public string ParametroConsulta { get; set; }
        [DataMember]
        public string ParametroAnexo { get; set; }
    }
}
