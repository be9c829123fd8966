using System.Collections.Specialized;
using System.Data;
using Talledex.UAU.DAL;
using Talledex.UAU.GestaoArmazenamentos.Helpers;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.GestaoArmazenamentos.Repositorios
{
    /// <summary>
    /// Reads the general settings (ConfigGerais) and the permission program that the attachment
    /// screens check.
    /// </summary>
    internal class ConfigGeraisRepository
    {
        /// <summary>
        /// Returns null when no row has this item and setting.
        /// </summary>
        public ConfigGeraisInfo ConsultarConfigGerais(string item, string configuracao)
        {
            ConfigGerais config = new ConfigGerais();
            if (config.LoadByPrimaryKey(configuracao, item))
                return config.GetInfoData();
            else
                return null;
        }

        /// <summary>
        /// Returns the code of the GEARQUIVOS program, or null when it is not registered in
        /// Programas.
        /// </summary>
        public string ConsultarProgramasPermissaoArquivos()
        {
            ListDictionary parametros = new ListDictionary();
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cod_prg", SqlDbType.VarChar, 30), RegrasAnexos.PROGRAMA_PERMISSAO);

            SqlClientEntity programas = new SqlClientEntity();
            if (programas.LoadFromSql("SELECT Cod_prg FROM Programas WHERE Cod_prg = @Cod_prg", parametros))
                return programas.GetColumn("Cod_prg").ToString();
            else
                return null;
        }
    }
}
