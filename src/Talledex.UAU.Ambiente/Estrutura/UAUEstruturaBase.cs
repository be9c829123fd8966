/*
 * Shared base for UAU environment objects: it holds the fixed INI file names, the SQL user name
 * and the UauSvr folder, and derives folders and full paths from that folder and from the UauBD
 * folder that subclasses supply. The two protected Definir methods each create an INI reader
 * through FabricaServicos once, and subclasses then use that reader to read and write entries.
 * Subclasses must call the matching Definir method before touching fileUauSvr or fileUauBd.
 */
using Talledex.UAU.GerenciadorArquivos.IOFiles;
using Talledex.UAU.Injector.Clientes;
using System.IO;
using System.Reflection;

namespace Talledex.UAU.Ambiente.Estrutura
{
    internal abstract class UAUEstruturaBase
    {
        /// <summary>
        /// Marker folder meaning "no INI file here": the Definir methods compare against it and
        /// then create no reader.
        /// </summary>
        protected const string KEY_PATH_CaminhoInvalido = "..";
        /// <summary>
        /// Section and key names inside the INI files: the [SQL Server] section of UauBD.ini, and
        /// the DBPath key in the UauPath section of UauSvr.ini.
        /// </summary>
        protected const string KEY_SEC_UauBDSqlServer = "SQL Server";
        protected const string KEY_SQL_Provider = "Provider";
        protected const string KEY_SQL_DataSource = "Data Source";
        protected const string KEY_SQL_Catalog = "Catalog";
        protected const string KEY_SQL_PassWord = "Usr";
        protected const string KEY_SQL_OleDB = "ole db services";
        protected const string KEY_SEC_UauSvrPathBD = "UauPath";
        protected const string KEY_UAU_BDPath = "DBPath";

        /// <summary>
        /// Created lazily by the Definir methods and null until then; a subclass may reset one to
        /// null to force a new reader.
        /// </summary>
        protected IUAUFileIni fileUauSvr;
        protected IUAUFileIni fileUauBd;

        private string PastaArquivoUAUSVRValue;

        public string NomeArquivoUAUSVR
        {
            get
            {
                return "UauSvr.ini";
            }
        }

        public string NomeArquivoUAUBD
        {
            get
            {
                return "UauBD.ini";
            }
        }

        public abstract string PastaArquivoUAUBD { get; set; }

        public string SQLUser
        {
            get
            {
                return "UsrUau";
            }
        }

        /// <summary>
        /// The derived subfolders are empty while no UauBD folder is known, and reading
        /// PastaArquivoUAUBD may run subclass logic with side effects.
        /// </summary>
        public virtual string PastaLayouts
        {
            get
            {
                if (!string.IsNullOrEmpty(PastaArquivoUAUBD))
                {
                    return Path.Combine(PastaArquivoUAUBD, "Layouts");
                }
                return string.Empty;
            }
        }

        public virtual string PastaModulos
        {
            get
            {
                if (!string.IsNullOrEmpty(PastaArquivoUAUBD))
                {
                    return Path.Combine(PastaArquivoUAUBD, "Modulos");
                }
                return string.Empty;
            }
        }

        public virtual string PastaArquivosTemp
        {
            get
            {
                if (!string.IsNullOrEmpty(PastaArquivoUAUBD))
                {
                    return Path.Combine(PastaArquivoUAUBD, "TempUau");
                }
                return string.Empty;
            }
        }

        public virtual string CaminhoCompletoUAUSVR
        {
            get
            {
                if (!string.IsNullOrEmpty(PastaArquivoUAUSVR))
                {
                    return Path.Combine(PastaArquivoUAUSVR, NomeArquivoUAUSVR);
                }
                return string.Empty;
            }
        }

        public virtual string CaminhoCompletoUAUBD
        {
            get
            {
                if (!string.IsNullOrEmpty(PastaArquivoUAUBD))
                {
                    return Path.Combine(PastaArquivoUAUBD, NomeArquivoUAUBD);
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// When the stored value is empty, the getter replaces it with the executing assembly's
        /// folder and keeps it, so setting it to empty restores that default on the next read.
        /// </summary>
        public virtual string PastaArquivoUAUSVR
        {
            get
            {
                if (string.IsNullOrEmpty(PastaArquivoUAUSVRValue))
                {
                    PastaArquivoUAUSVRValue = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                }
                return PastaArquivoUAUSVRValue;
            }
            protected set
            {
                PastaArquivoUAUSVRValue = value;
            }
        }

        public UAUEstruturaBase()
        {
            PastaArquivoUAUSVRValue = string.Empty;
        }

        /// <summary>
        /// Creates the UauSvr.ini reader only if none exists yet and the folder is not the ".."
        /// marker, passing the full file path as the constructor argument.
        /// </summary>
        protected virtual void DefinirArquivoUAUSVR()
        {
            if (fileUauSvr == null && PastaArquivoUAUSVR != KEY_PATH_CaminhoInvalido)
            {
                this.fileUauSvr = FabricaServicos.CriarInstanciaObjeto<IUAUFileIni>(new object[] { System.IO.Path.Combine(PastaArquivoUAUSVR, NomeArquivoUAUSVR) });
            }
        }
        /// <summary>
        /// Follows the same rule for UauBD.ini, based on PastaArquivoUAUBD.
        /// </summary>
        protected virtual void DefinirArquivoUAUBD()
        {
            if (fileUauBd == null && PastaArquivoUAUBD != KEY_PATH_CaminhoInvalido)
            {
                this.fileUauBd = FabricaServicos.CriarInstanciaObjeto<IUAUFileIni>(new object[] { System.IO.Path.Combine(PastaArquivoUAUBD, NomeArquivoUAUBD) });
            }
        }
    }
}
