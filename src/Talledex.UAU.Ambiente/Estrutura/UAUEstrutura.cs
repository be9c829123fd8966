/*
 * Picks a backing connection structure when constructed and then forwards every path and SQL
 * property to it. It chooses between an API-built structure and a local desktop one from the
 * current module and the application settings. After that it writes a trace of the resolved
 * folders and SQL target. The folder and SQL setters write straight into the backing structure, so
 * nothing is cached in this class.
 */
using System.Collections.Generic;
using System.Configuration;
using System.IO;

using Talledex.UAU.Ambiente.Logger;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Contracts;

namespace Talledex.UAU.Ambiente.Estrutura
{
    internal class UAUEstrutura : IUAUEstrutura
    {
        private const string LOGGER_KEY = "UAUBD INFORMAÇÃO";
        /// <summary>
        /// This is the backing structure that every property reads and writes. Each constructor
        /// path assigns it before the trace below reads it.
        /// </summary>
        private IUAUEstruturaBase valueEstruturaBase;

        public UAUEstrutura()
        {
            // The API module skips basic validation. Other modules use the API structure only when
            // the application config has at least one app setting. With no app settings they fall
            // back to the desktop structure and mark the connection form as Local.
            if (UAUInfra.ContextoSeguranca.ModuloUau == "UAUAPI")
            {
                this.CreateConnectForApi(basicValidation: false);
            }
            else
            {
                var appSettings = ConfigurationManager.AppSettings;
                if (appSettings != null && appSettings.Keys.Count > 0)
                {
                    this.CreateConnectForApi(basicValidation: true);
                }
                else
                {
                    valueEstruturaBase = new UAUEstruturaDesktop();
                    FormaConexaoUau = FormaConexaoUau.Local;
                }
            }

            // The empty catch swallows any exception from reading the backing properties or
            // writing the trace, so construction still completes.
            try
            {
                // The password entry is a fixed mask, so the real value is never written to the
                // log.
                UAUInfra.UAULogger.LogTrace("Acesso do tipo: " + FormaConexaoUau.ToString(), LOGGER_KEY, new Dictionary<string, object> {
                    { "Local UAUSVR", valueEstruturaBase.CaminhoCompletoUAUSVR },
                    { "Local UAUBD",valueEstruturaBase.CaminhoCompletoUAUBD },
                    { "Servidor", valueEstruturaBase.SQLDataSource },
                    { "Catalago", valueEstruturaBase.SQLCatalogo },
                    { "PassWord", "******" },
                    { "Local Layouts", valueEstruturaBase.PastaLayouts },
                    { "Local Temp UAU", valueEstruturaBase.PastaArquivosTemp },
                    { "Local Logamarcas", valueEstruturaBase.PastaLogomarcas }
                });
            }
            catch { } //conxão pode falhar antes do log
        }

        /// <summary>
        /// Copies the connection form and base structure from UAUEstruturaApi. In the Desktop case
        /// the base must be a UAUEstruturaDesktop or the cast below throws, and its UAUBD path is
        /// then forced to the application folder.
        /// </summary>
        private void CreateConnectForApi(bool basicValidation)
        {
            var estrutura = new UAUEstruturaApi(basicValidation);

            this.FormaConexaoUau = estrutura.FormaConexaoUau;
            this.valueEstruturaBase = estrutura.BaseDeConexaoApi;

            if (this.FormaConexaoUau == FormaConexaoUau.Desktop)
            {
                string eBaseDirectory = System.AppDomain.CurrentDomain.BaseDirectory;
                // Example: the base directory C:\App\bin\ trims to C:\App\bin, which ends with
                // \bin, so C:\App is used. Any other folder is passed as given, trailing separator
                // included. The check is case-sensitive and only looks for a backslash.
                string eTrimmedDirectory = eBaseDirectory.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
                if (eTrimmedDirectory.EndsWith("\\bin"))
                    eBaseDirectory = Directory.GetParent(eTrimmedDirectory).FullName;

                //cria um preditor de acesso local de desktop
               ((UAUEstruturaDesktop)this.valueEstruturaBase).SetForcePathUauBd(eBaseDirectory);
            }
        }

        public string NomeArquivoUAUSVR
        {
            get { return valueEstruturaBase.NomeArquivoUAUSVR; }
        }

        public string NomeArquivoUAUBD
        {
            get { return valueEstruturaBase.NomeArquivoUAUBD; }
        }

        public string PastaArquivoUAUSVR
        {
            get { return valueEstruturaBase.PastaArquivoUAUSVR; }
        }

        public string PastaArquivoUAUBD
        {
            get { return valueEstruturaBase.PastaArquivoUAUBD; }
            // The setter writes into the backing structure, so the value is changed there for
            // every reader.
            set { valueEstruturaBase.PastaArquivoUAUBD=value; }
        }

        public string PastaLayouts
        {
            get { return valueEstruturaBase.PastaLayouts; }
        }

        public string PastaLogomarcas
        {
            get { return valueEstruturaBase.PastaLogomarcas; }
        }

        public string PastaModulos
        {
            get { return valueEstruturaBase.PastaModulos; }
        }

        public string PastaArquivosTemp
        {
            get { return valueEstruturaBase.PastaArquivosTemp; }
        }

        public string SQLDataSource
        {
            get { return valueEstruturaBase.SQLDataSource; }
            set { valueEstruturaBase.SQLDataSource=value; }
        }

        public string SQLCatalogo
        {
            get { return valueEstruturaBase.SQLCatalogo; }
            set { valueEstruturaBase.SQLCatalogo=value; }
        }

        public string SQLUser
        {
            get { return valueEstruturaBase.SQLUser; }
        }

        public string SQLPassWord
        {
            get { return valueEstruturaBase.SQLPassWord; }
            set { valueEstruturaBase.SQLPassWord=value; }
        }

        public string SQLProvider
        {
            get { return valueEstruturaBase.SQLProvider; }
            set { valueEstruturaBase.SQLProvider=value; }
        }

        public string CaminhoCompletoUAUSVR
        {
            get { return valueEstruturaBase.CaminhoCompletoUAUSVR; }
        }

        public string CaminhoCompletoUAUBD
        {
            get { return valueEstruturaBase.CaminhoCompletoUAUBD; }
        }

        /// <summary>
        /// Set only by the constructor paths above.
        /// </summary>
        public FormaConexaoUau FormaConexaoUau { get; private set; }
    }
}
