/*
 * Builds the UAU environment for applications hosted in IIS from the appSettings of the
 * configuration file. The constructor first checks that the required keys exist and that
 * connStringUtilizar holds one of four accepted codes. It then follows the chosen connection mode
 * to build a UAUEstruturaDesktop, either from a connection string or from the folder of UauBD.ini
 * or UauSvr.ini, and exposes it as BaseDeConexaoApi. Any failure while building that object is
 * rethrown as NotSupportedException carrying the inner message.
 */
using Talledex.UAU.GerenciadorArquivos.IOFiles;
using Talledex.UAU.Helpers.Extensoes;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.Linq;
using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo(
    "UAU.AmbienteApi, PublicKey=" +
    "002400000480000094000000060200000024000052534131000400000100010089b9b50cfc9fc172d5fdc130aa8033e8a6b2f40a7dcef071ab19c2f681b80d8573d677c047312db03fd29fe598712dbf870d9a5c6929608634fc2c2cd65f3c5a49ac6578af0996f99b95f17e67ecb519bb35d57088a5dbbbc14a0197b9f52f47c42d5b4c7365c8b1a0c8c2d7c817c57a3ce2ada61c52e3d95c7bbffca4010")]

namespace Talledex.UAU.Ambiente.Estrutura
{
    internal class UAUEstruturaApi : UAUEstruturaBase
    {
        /// <summary>
        /// These are appSettings key names. The logo folder and connection string keys are required
        /// only when configValidationBasic is false.
        /// </summary>
        private const string LocalLogmarcas = "CaminhoPastaLogotipos";
        private const string FormaConexao = "connStringUtilizar";
        private const string CaminhoArquivo = "UauBDPath";
        private const string StringConection = "UAUConnection";
        private NameValueCollection valueSettings;

        /// <summary>
        /// When configValidationBasic is true, only connStringUtilizar and UauBDPath are required,
        /// and the logo folder is left empty, so the built object later falls back to its UauBD
        /// folder.
        /// </summary>
        public UAUEstruturaApi(bool configValidationBasic)
        {
            valueSettings = ConfigurationManager.AppSettings;

            #region Validacao

            if (valueSettings == null)
            {
                throw new ArgumentNullException("Não foi localizado dentro do Arquivo de configuração WebConfig as informações do AppSetting. Essa tag é obrigatória para uso do UAU com aplicações no IIS.");
            }

            var keysAppSetting = valueSettings.AllKeys;

            // Missing keys are collected so that one exception lists all of them, for example
            // "connStringUtilizar, UauBDPath."
            var erroKeysAppSetting = new List<string>();

            if (!configValidationBasic && !keysAppSetting.Contains(LocalLogmarcas))
            {
                erroKeysAppSetting.Add(LocalLogmarcas);
            }

            if (!keysAppSetting.Contains(FormaConexao))
            {
                erroKeysAppSetting.Add(FormaConexao);
            }

            if (!keysAppSetting.Contains(CaminhoArquivo))
            {
                erroKeysAppSetting.Add(CaminhoArquivo);
            }

            if (!configValidationBasic && !keysAppSetting.Contains(StringConection))
            {
                erroKeysAppSetting.Add(StringConection);
            }

            if (erroKeysAppSetting.Count > 0)
            {
                throw new ArgumentNullException("Não foi localizado dentro da TAG: AppSetting do arquivo de configuração WebConfig as seguintes informações obrigatórias: " + string.Join(", ", erroKeysAppSetting.ToArray()) + ".");
            }

            // The key was confirmed to exist above, so the indexer yields a string here; an empty
            // value is still rejected just below.
            var formaConexao = valueSettings[FormaConexao].ToString();
            var resultadosEnumConexao = new string[] { "0", "1", "2", "3" };

            if (string.IsNullOrEmpty(formaConexao) || !resultadosEnumConexao.Contains(formaConexao))
            {
                throw new ArgumentException("O valor do AppSetting da configuração connStringUtilizar é inválido ou está fora do valor aceito entre: " + string.Join(", ", resultadosEnumConexao) + ".");
            }
            #endregion

            // Only the texts "0" to "3" reach this conversion.
            FormaConexaoUau = formaConexao.EnumConvert<FormaConexaoUau>();
            string LogmarcasValue = string.Empty;

            if (!configValidationBasic)
            {
                LogmarcasValue = valueSettings[LocalLogmarcas].ToString();
            }

            // Exceptions thrown inside this block, including the FileNotFoundException cases
            // below, are wrapped; the validation errors above are not.
            try
            {
                UAUEstruturaDesktop baseDeConexaoLocalizada = null;

                switch (FormaConexaoUau)
                {
                    // Only data source, initial catalog and password are taken from the connection
                    // string; the user stays the fixed SQLUser and the provider is set to
                    // sqloledb.
                    case FormaConexaoUau.String:
                        var connectionString = valueSettings[StringConection].ToString();
                        // Provider and OLE DB services segments are removed first because
                        // SqlConnectionStringBuilder rejects keywords it does not support.
                        connectionString = ValidarStringConexao(connectionString);

                        var properties = new System.Data.SqlClient.SqlConnectionStringBuilder(connectionString);

                        // Looks for UauSvr.ini in this object's own UauSvr folder, which defaults
                        // to the executing assembly's folder. If the file is absent, both folders
                        // are marked "..", so the new object never opens either INI file and works
                        // only from the values given to SetConexao.
                        if (!System.IO.File.Exists(base.CaminhoCompletoUAUSVR))
                        {
                            baseDeConexaoLocalizada = new UAUEstruturaDesktop(KEY_PATH_CaminhoInvalido, KEY_PATH_CaminhoInvalido);
                        }
                        else
                        {
                            baseDeConexaoLocalizada = new UAUEstruturaDesktop(string.Empty, PastaArquivoUAUSVR);
                        }

                        // SetConexao fills the caches directly, so the getters return these values
                        // without reading UauBD.ini.
                        baseDeConexaoLocalizada.SetConexao(properties.DataSource, properties.InitialCatalog, properties.Password, "sqloledb");
                        break;
                    // In this mode UauBDPath names the folder of UauBD.ini, and UauSvr.ini is
                    // marked absent with "..".
                    case FormaConexaoUau.ArquivosIni:
                        var pathBD = valueSettings[CaminhoArquivo].ToString();

                        if (string.IsNullOrEmpty(pathBD) ||
  !System.IO.Directory.Exists(pathBD) ||
     !System.IO.File.Exists(System.IO.Path.Combine(pathBD, NomeArquivoUAUBD)))
                        {
                            throw new System.IO.FileNotFoundException("Não foi encontrado o arquivo UAUBD.INI no caminho informado na configuração do WebConfig em AppSetting no parametro UauBDPath.");
                        }

                        baseDeConexaoLocalizada = new UAUEstruturaDesktop(pathBD, KEY_PATH_CaminhoInvalido);
                        break;
                    // Any other mode treats UauBDPath as the folder of UauSvr.ini and leaves the
                    // UauBD folder empty, so it is read from the DBPath entry of UauSvr.ini on
                    // first use.
                    default:

                        var pathSVR = valueSettings[CaminhoArquivo].ToString();

                        if (string.IsNullOrEmpty(pathSVR) ||
                                        !System.IO.Directory.Exists(pathSVR) ||
                                           !System.IO.File.Exists(System.IO.Path.Combine(pathSVR, NomeArquivoUAUSVR)))
                        {
                            throw new System.IO.FileNotFoundException("Não foi encontrado o arquivo UAUSVR.INI no caminho informado na configuração do WebConfig em AppSetting no parametro UauBDPath.");
                        }

                        baseDeConexaoLocalizada = new UAUEstruturaDesktop(string.Empty, pathSVR);

                        break;
                }
                // An empty value here makes PastaLogomarcas fall back to the UauBD folder on its
                // first read.
                baseDeConexaoLocalizada.PastaLogomarcas = LogmarcasValue;

                this.BaseDeConexaoApi = baseDeConexaoLocalizada;
            }
            catch (Exception erro)
            {
                throw new NotSupportedException("Ocorreu um erro ao tentar ler as informações de AppSetting ou UAUBD.INI ou UAUSVR.INI. verifique as configurações.\n" + erro.Message, erro);
            }
        }

        /// <summary>
        /// Drops every ";"-separated segment whose lower-cased text contains "provider" or "ole db
        /// services" and joins the rest back with ";". For example, "Provider=SQLOLEDB;Data
        /// Source=srv;Initial Catalog=db" becomes "Data Source=srv;Initial Catalog=db".
        /// </summary>
        private string ValidarStringConexao(string value)
        {
            var props = value.Split(new char[] { ';' });
            var propsFind = new string[] { KEY_SQL_Provider.ToLower(), KEY_SQL_OleDB.ToLower() };
            var propsList = new List<string>();

            foreach (string prop in props)
            {
                bool next = false;

                foreach (string propFilter in propsFind)
                {
                    next = prop.ToLower().IndexOf(propFilter) > -1;

                    if (next)
                    {
                        break;
                    }
                }

                if (!next)
                {
                    propsList.Add(prop);
                }
            }
            return string.Join(";", propsList.ToArray());
        }

        /// <summary>
        /// Holds the built environment. It is set only by the constructor, where every branch
        /// either assigns it or throws, so it is non-null once construction succeeds.
        /// </summary>
        public IUAUEstruturaBase BaseDeConexaoApi { get; private set; }

        public FormaConexaoUau FormaConexaoUau { get; set; }

        public string SQLDataSource { get; set; }

        public string SQLCatalogo { get; set; }

        public string SQLPassWord { get; set; }

        public string SQLProvider { get; set; }
        /// <summary>
        /// Satisfies the abstract base member as a plain stored value.
        /// </summary>
        public override string PastaArquivoUAUBD { get; set; }
    }
}
