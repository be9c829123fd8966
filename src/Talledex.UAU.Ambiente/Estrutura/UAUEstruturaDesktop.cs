/*
 * Provides UAU environment settings backed by UauSvr.ini and UauBD.ini, reading each value lazily
 * and caching it. The UauBD folder comes from the constructor or from the DBPath entry of
 * UauSvr.ini; the SQL values come from the [SQL Server] section of UauBD.ini or from SetConexao.
 * Getters first ensure the needed INI reader through the base Definir methods and then fill the
 * cache only when it is empty. Setters ignore empty input; otherwise they store the value and
 * write it back to the INI file, and changing the UauBD folder clears the SQL caches and the UauBD
 * reader so they follow the new file.
 */
using Talledex.UAU.GerenciadorArquivos.IOFiles;
using Talledex.UAU.Injector.Clientes;
using System;
using System.IO;

namespace Talledex.UAU.Ambiente.Estrutura
{
    internal class UAUEstruturaDesktop : UAUEstruturaBase, IUAUEstruturaBase
    {
        /// <summary>
        /// When false, the stored UauBD folder is returned as is, without checking for UauBD.ini or
        /// reading UauSvr.ini.
        /// </summary>
        private bool ValidarCaminho;
        private string PastaArquivoUAUBDValue;
        private string SQLDataSourceValue;
        private string SQLCatalogoValue;
        private string SQLPassWordValue;
        private string SQLProviderValue;
        /// <summary>
        /// Not set by either constructor, so it stays null until assigned or first read.
        /// </summary>
        private string PastaLogomarcasValue;
        /// <summary>
        /// Requires UauSvr.ini in the default UauSvr folder, the executing assembly's folder, and
        /// throws otherwise. The UauBD folder starts empty, so it is taken from UauSvr.ini on first
        /// read.
        /// </summary>
        public UAUEstruturaDesktop()
        {
            this.PastaArquivoUAUBDValue = string.Empty;
            this.SQLDataSourceValue = string.Empty;
            this.SQLCatalogoValue = string.Empty;
            this.SQLPassWordValue = string.Empty;
            this.SQLProviderValue = string.Empty;

            this.fileUauSvr = null;
            this.fileUauBd = null;
            this.ValidarCaminho = true;

            if (string.IsNullOrEmpty(base.CaminhoCompletoUAUSVR) ||
                !System.IO.File.Exists(base.CaminhoCompletoUAUSVR))
            {
                throw new System.IO.FileNotFoundException("Não foi encontrado o arquivo UAUSVR.INI na pasta raiz de execução do sistema, esse arquivo é de uso obrigatório do UAU.");
            }
        }

        /// <summary>
        /// Performs no file checks. ".." marks a folder without an INI file, and an empty UauSvr
        /// folder falls back to the assembly folder in the base getter.
        /// </summary>
        internal UAUEstruturaDesktop(string pPastaArquivoUAUBDValue, string pPastaArquivoUAUSVRValue)
        {
            base.PastaArquivoUAUSVR =pPastaArquivoUAUSVRValue;

            this.PastaArquivoUAUBDValue = pPastaArquivoUAUBDValue;
            this.SQLDataSourceValue = string.Empty;
            this.SQLCatalogoValue = string.Empty;
            this.SQLPassWordValue = string.Empty;
            this.SQLProviderValue = string.Empty;

            this.fileUauSvr = null;
            this.fileUauBd = null;
            this.ValidarCaminho = true;
        }


        /// <summary>
        /// Fills the caches only, without writing UauBD.ini. Because the Definir methods read the
        /// file only when a cache is empty, the getters return these values afterwards.
        /// </summary>
        internal void SetConexao(string pSQLDataSourceValue, string pSQLCatalogoValue, string pSQLPassWordValue, string pSQLProviderValue)
        {
            this.SQLDataSourceValue = pSQLDataSourceValue;
            this.SQLCatalogoValue = pSQLCatalogoValue;
            this.SQLPassWordValue = pSQLPassWordValue;
            this.SQLProviderValue = pSQLProviderValue;
        }

        /// <summary>
        /// Fixes the UauBD folder and turns off its validation, so later reads return exactly this
        /// value.
        /// </summary>
        internal void SetForcePathUauBd(string value)
        {
            this.PastaArquivoUAUBDValue = value;
            this.ValidarCaminho = false;
        }

        /// <summary>
        /// Each read resolves the folder again through DefinirPastaArquivoUAUBD, which needs the
        /// UauSvr.ini reader to be created first.
        /// </summary>
        public override string PastaArquivoUAUBD
        {
            get
            {
                base.DefinirArquivoUAUSVR();
                DefinirPastaArquivoUAUBD();

                return this.PastaArquivoUAUBDValue;
            }
            set
            {
                // Empty input is ignored, and a folder without UauBD.ini throws before anything is
                // changed.
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }

                if (!System.IO.File.Exists(System.IO.Path.Combine(value, base.NomeArquivoUAUBD)))
                {
                    throw new System.IO.FileNotFoundException("Não foi encontrado o arquivo de configuração " + base.NomeArquivoUAUBD + " no caminho informado: " + value);
                }

                // The UauSvr.ini reader must exist before DBPath can be written to it.
                base.DefinirArquivoUAUSVR();
                // The DBPath entry in UauSvr.ini and the cached folder are both updated; the
                // UauBD.ini reader and the SQL values read from the old file are dropped, so they
                // are read again from the new folder.
                base.fileUauSvr.Write(KEY_UAU_BDPath, value, KEY_SEC_UauSvrPathBD);
                this.PastaArquivoUAUBDValue = value;
                this.fileUauBd = null;
                this.SQLDataSourceValue = string.Empty;
                this.SQLCatalogoValue = string.Empty;
                this.SQLPassWordValue = string.Empty;
                this.SQLProviderValue = string.Empty;
            }
        }

        /// <summary>
        /// Each SQL getter creates the UauBD.ini reader if needed and reads its key once; an empty
        /// result is read again on the next call.
        /// </summary>
        public string SQLDataSource
        {
            get
            {
                base.DefinirArquivoUAUBD();
                DefinirSQLDataSource();

                return this.SQLDataSourceValue;
            }
            // Empty values are ignored, so a setting cannot be cleared through this setter;
            // otherwise the cache is updated and the value is written to the [SQL Server] section.
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }

                base.DefinirArquivoUAUBD();

                this.SQLDataSourceValue = value;

                base.fileUauBd.Write(KEY_SQL_DataSource, value, KEY_SEC_UauBDSqlServer);
            }
        }

        public string SQLCatalogo
        {
            get
            {
                base.DefinirArquivoUAUBD();
                DefinirSQLCatalogo();

                return this.SQLCatalogoValue;
            }
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }

                base.DefinirArquivoUAUBD();

                this.SQLCatalogoValue = value;

                base.fileUauBd.Write(KEY_SQL_Catalog, value, KEY_SEC_UauBDSqlServer);
            }
        }

        /// <summary>
        /// The password is stored in UauBD.ini under the key Usr.
        /// </summary>
        public string SQLPassWord
        {
            get
            {
                base.DefinirArquivoUAUBD();
                DefinirSQLPassWord();

                return this.SQLPassWordValue;
            }
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }

                base.DefinirArquivoUAUBD();

                this.SQLPassWordValue = value;

                base.fileUauBd.Write(KEY_SQL_PassWord, value, KEY_SEC_UauBDSqlServer);
            }
        }

        public string SQLProvider
        {
            get
            {
                base.DefinirArquivoUAUBD();
                DefinirSQLProvider();

                return this.SQLProviderValue;
            }
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }

                base.DefinirArquivoUAUBD();

                this.SQLProviderValue = value;

                base.fileUauBd.Write(KEY_SQL_Provider, value, KEY_SEC_UauBDSqlServer);
            }
        }

        /// <summary>
        /// With no value set, the UauBD folder is copied in on first read and kept, so a later
        /// change of the UauBD folder does not change it.
        /// </summary>
        public string PastaLogomarcas
        {
            get
            {
                if (string.IsNullOrEmpty(this.PastaLogomarcasValue))
                {
                    this.PastaLogomarcasValue = this.PastaArquivoUAUBD;
                }

                return this.PastaLogomarcasValue;
            }
            set
            {
                this.PastaLogomarcasValue = value;
            }
        }

        /// <summary>
        /// Keeps the stored folder when validation is off, when it is the ".." marker, or when it
        /// holds UauBD.ini. Otherwise it takes the trimmed DBPath entry of UauSvr.ini, or empty if
        /// there is none. For example, a stored "C:\old" without UauBD.ini and DBPath=" D:\Uau "
        /// gives "D:\Uau". The result is not checked, so a folder still lacking UauBD.ini is looked
        /// up again on every read.
        /// </summary>
        private void DefinirPastaArquivoUAUBD()
        {
            if (!this.ValidarCaminho ||
               (!string.IsNullOrEmpty(this.PastaArquivoUAUBDValue) &&
               (this.PastaArquivoUAUBDValue == KEY_PATH_CaminhoInvalido ||
               System.IO.File.Exists(System.IO.Path.Combine(this.PastaArquivoUAUBDValue, base.NomeArquivoUAUBD)))))
            {
                return;
            }

            if (base.fileUauSvr != null && base.fileUauSvr.KeyExists(KEY_UAU_BDPath, KEY_SEC_UauSvrPathBD))
            {
                this.PastaArquivoUAUBDValue = base.fileUauSvr.Read(KEY_UAU_BDPath, KEY_SEC_UauSvrPathBD).Trim();
                return;
            }

            this.PastaArquivoUAUBDValue = string.Empty;
        }

        /// <summary>
        /// Returns early on a cached value; otherwise it reads the trimmed Data Source entry or
        /// leaves the cache empty.
        /// </summary>
        private void DefinirSQLDataSource()
        {
            if (!string.IsNullOrEmpty(this.SQLDataSourceValue))
            {
                return;
            }

            if (base.fileUauBd.KeyExists(KEY_SQL_DataSource, KEY_SEC_UauBDSqlServer))
            {
                this.SQLDataSourceValue = base.fileUauBd.Read(KEY_SQL_DataSource, KEY_SEC_UauBDSqlServer).Trim();
                return;
            }

            this.SQLDataSourceValue = string.Empty;
        }

        /// <summary>
        /// Follows the same pattern for the Catalog key.
        /// </summary>
        private void DefinirSQLCatalogo()
        {
            if (!string.IsNullOrEmpty(this.SQLCatalogoValue))
            {
                return;
            }

            if (base.fileUauBd.KeyExists(KEY_SQL_Catalog, KEY_SEC_UauBDSqlServer))
            {
                this.SQLCatalogoValue = base.fileUauBd.Read(KEY_SQL_Catalog, KEY_SEC_UauBDSqlServer).Trim();
                return;
            }

            this.SQLCatalogoValue = string.Empty;
        }

        /// <summary>
        /// Follows the same pattern for the Usr key.
        /// </summary>
        private void DefinirSQLPassWord()
        {
            if (!string.IsNullOrEmpty(this.SQLPassWordValue))
            {
                return;
            }

            if (base.fileUauBd.KeyExists(KEY_SQL_PassWord, KEY_SEC_UauBDSqlServer))
            {
                this.SQLPassWordValue = base.fileUauBd.Read(KEY_SQL_PassWord, KEY_SEC_UauBDSqlServer).Trim();
                return;
            }

            this.SQLPassWordValue = string.Empty;
        }

        /// <summary>
        /// Follows the same pattern for the Provider key.
        /// </summary>
        private void DefinirSQLProvider()
        {
            if (!string.IsNullOrEmpty(this.SQLProviderValue))
            {
                return;
            }

            if (base.fileUauBd.KeyExists(KEY_SQL_Provider, KEY_SEC_UauBDSqlServer))
            {
                this.SQLProviderValue = base.fileUauBd.Read(KEY_SQL_Provider, KEY_SEC_UauBDSqlServer).Trim();
                return;
            }

            this.SQLProviderValue = string.Empty;
        }
    }
}
