/*
 * Reads and writes key/value pairs in a Windows .ini file through the kernel32 profile-string API.
 * The constructor checks the extension, makes sure the file exists and derives a default section
 * from the file name, used whenever no section is given. Deletions are writes with null arguments.
 * Each read or write first checks that a file was assigned.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace Talledex.UAU.GerenciadorArquivos.IOFiles
{
    internal class UAUFileIni : UAUFileBase, IUAUFileIni
    {
        #region Vars

        /// <summary>
        /// Set only through IniFilePath, together with padrao, so the file and default section
        /// always change together.
        /// </summary>
        private FileInfo IniFilePathValue;
        private String padrao;

        #endregion

        #region Dependencias API

        [DllImport("kernel32", CharSet = CharSet.Unicode)]
        private static extern long WritePrivateProfileString(String Section, String Key, String Value, String FilePath);

        [DllImport("kernel32", CharSet = CharSet.Unicode)]
        private static extern int GetPrivateProfileString(String Section, String Key, String Default, StringBuilder RetVal, int Size, String FilePath);

        #endregion

        #region Construtor

        /// <summary>
        /// base(false) leaves UserExists false. The network branches below therefore end in the
        /// direct call even if UseUserNetwork is later set to true.
        /// </summary>
        public UAUFileIni(String pNameFile) : base(false)
        {
            this.IniFilePath = new FileInfo(pNameFile);
            padrao = String.Empty;
        }

        #endregion

        #region Property

        public FileInfo IniFilePath
        {
            get { return IniFilePathValue; }
            // The extension check ignores case, so ".INI" passes. A null value throws on
            // value.Extension before anything is stored.
            set
            {
                if (value.Extension.ToLower() != ".ini")
                    throw new InvalidDataException("A extensão do arquivo informado não é um .ini válido.");
                else
                {
                    IniFilePathValue = value;
                    // Example: "C:\cfg\Sistema.ini" gives the default section "Sistema".
                    padrao = Path.GetFileNameWithoutExtension(value.Name);
                    CreateFileIni(value.FullName);
                }
            }
        }

        private void CreateFileIni(String fullName)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        CreateFileIniExecute(fullName);
                }
                else
                    CreateFileIniExecute(fullName);
            else
                CreateFileIniExecute(fullName);
        }

        private void CreateFileIniExecute(String fullName)
        {
            // An existing file is left untouched. A new one is written empty with
            // Encoding.Unicode, so it starts with a UTF-16 byte order mark.
            if (!File.Exists(fullName))
                File.WriteAllText(fullName, String.Empty, Encoding.Unicode);
        }

        #endregion

        #region Methods

        public void DeleteKey(String key, String section = null)
        {
            // A null value passed to WritePrivateProfileString removes the key from the section.
            Write(key, null, section ?? padrao);
        }

        public void DeleteSection(String section = null)
        {
            // A null key removes the whole section together with all its keys.
            Write(null, null, section ?? padrao);
        }

        public Boolean KeyExists(String key, String section = null)
        {
            // Depends on Read returning "" for a missing key, so a key present with an empty value
            // also reports false.
            return Read(key, section).Length > 0;
        }

        public String Read(String key, String section = null)
        {
            ValidarUtilizacao();

            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return ReadExecute(key, section);
                }
                else
                    return ReadExecute(key, section);
            return ReadExecute(key, section);
        }

        private String ReadExecute(String key, String section = null)
        {
            // The buffer holds at most 255 characters, so longer values come back truncated. The
            // "" default makes a missing key or section read as an empty string.
            StringBuilder temp = new StringBuilder(255);
            GetPrivateProfileString(section ?? padrao, key, "", temp, 255, IniFilePath.FullName);
            return temp.ToString();
        }

        public void Write(String key, String value, String section = null)
        {
            ValidarUtilizacao();

            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        WriteExecute(key, value, section);
                }
                else
                    WriteExecute(key, value, section);
            else
                WriteExecute(key, value, section);
        }

        private void WriteExecute(String key, String value, String section = null)
        {
            WritePrivateProfileString(section ?? padrao, key, value, this.IniFilePath.FullName);
        }

        #endregion

        #region Metodos Auxiliares

        private void ValidarUtilizacao()
        {
            if (IniFilePathValue == null)
                throw new FileLoadException("Não foi informado nenhum arquivo para utilização. Arquivo ini nulo ou inexistente.");
        }

        #endregion
    }
}
