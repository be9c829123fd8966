using System;
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.IOFiles
{
    /// <summary>
    /// Reads and writes keys of an INI file; the section defaults to the file name.
    /// </summary>
    public interface IUAUFileIni
    {
        FileInfo IniFilePath { get; set; }

        void DeleteKey(String key, String section = null);
        void DeleteSection(String section = null);
        Boolean KeyExists(String key, String section = null);
        String Read(String key, String section = null);
        void Write(String key, String value, String section = null);
    }
}
