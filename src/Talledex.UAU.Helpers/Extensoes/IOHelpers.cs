using System;
using System.IO;
using System.Linq;

namespace Talledex.UAU.Helpers.Extensoes
{
    /// <summary>
    /// Extensão com metotos de auxilio para manipulação de IO.
    /// </summary>
    public static class IOHelpers
    {
        public const string ExtensionUauGZip = ".gz";

        /// <summary>
        /// Tries the UAU\Temp folder under APPDATA, then Documents, then the Desktop. It returns
        /// the first one that accepts a test write, or an empty string when none does.
        /// </summary>
        public static string FolderTempUserAd()
        {
            var pasta = Environment.ExpandEnvironmentVariables(@"%APPDATA%\UAU\Temp");

            // A failed create is ignored; the write test below decides whether the folder is
            // usable.
            try
            {
                if (Directory.Exists(pasta) == false)
                {
                    Directory.CreateDirectory(pasta);
                }
            }
            catch
            {
            }

            if (!IsFileWriter(pasta))
            {
                pasta = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            }
            else
            {
                return pasta;
            }

            if (!IsFileWriter(pasta))
            {
                pasta = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory);
            }
            else
            {
                return pasta;
            }

            if (!IsFileWriter(pasta))
            {
                return string.Empty;
            }

            return pasta;
        }

        /// <summary>
        /// Informar se o determinado arquivo ainda esta aberto ou bloqueado.
        /// </summary>
        /// <param name="fileInfo">Informar o arquivo para validar se ainda esta bloqueado.</param>
        /// <returns></returns>
        public static bool IsFileLocked(string caminhoCompleto)
        {
            return IsFileLocked(new FileInfo(caminhoCompleto));
        }

        /// <summary>
        /// Informar se o determinado arquivo ainda esta aberto ou bloqueado.
        /// </summary>
        /// <param name="fileInfo">Informar o arquivo para validar se ainda esta bloqueado.</param>
        /// <returns></returns>
        public static bool IsFileLocked(this FileInfo arquivo)
        {
            try
            {
                // Opening with FileShare.None fails with IOException while any other handle is
                // open. A missing file also raises an IOException subtype, so it is reported as
                // locked.
                using (FileStream stream = arquivo.Open(FileMode.Open, FileAccess.Read, FileShare.None))
                {
                    stream.Close();
                }
                return false;
            }
            catch (IOException)
            {
                return true;
            }
        }

        /// <summary>
        /// Indica se o arquivo esta disponivel para abrir.
        /// </summary>
        /// <param name="caminhoCompleto">Caminho completo do arquivo.</param>
        /// <returns>Indica se o arquivo esta disponivel para abrir.</returns>
        public static bool IsFileLoad(string caminhoCompleto)
        {
            try
            {
                // FileMode.Open asks for read/write access, so a read-only file reports false here
                // while IsFileRead would return true.
                using (File.Open(caminhoCompleto, FileMode.Open))
                {
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static bool IsFileRead(string caminhoCompleto)
        {
            try
            {
                using (File.OpenRead(caminhoCompleto))
                {
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static long FileSize(string caminhoCompleto)
        {
            try
            {
                if (File.Exists(caminhoCompleto))
                {
                    using (FileStream arquivo = new FileStream(caminhoCompleto, FileMode.Open, FileAccess.Read))
                    {
                        return arquivo.Length;
                    }
                }
                // -1 stands for both a missing file and any error reading it.
                return -1;
            }
            catch
            {
                return -1;
            }
        }

        /// <summary>
        /// Values below 1024 return "0 Bytes". Example: 1536 bytes gives 1536 &gt;&gt; 0 = 1536,
        /// then 1536/1024 = 1.5, so "1.5 KB". Each higher unit is reached by shifting 10 more bits.
        /// </summary>
        public static string FileFormatLength(this long tamanhoArquivo)
        {
            string[] sizes = { " KB", " MB", " GB", " TB", " PB", " EB" };
            long[] sizesNumeric = { 1024, 1024 * 1024, 1024 * 1024 * 1024, 1099511627776, 1125899906842624, 1152921504606846976 };

            // The magnitude picks the unit, but the shift below works on the signed value, so a
            // negative size keeps its sign.
            long tamanhoArquivoAux = tamanhoArquivo < 0 ? -tamanhoArquivo : tamanhoArquivo;
            string suffix = string.Empty;
            double readable = 0;

            for (int i = 0; i < sizes.Length; i++)
            {
                if (tamanhoArquivoAux >= sizesNumeric[i])
                {
                    suffix = sizes[i];
                    // The shift is integer arithmetic, so precision below the previous unit is
                    // lost; for example 1,572,864 bytes gives 1536 >> 0... rather 1,572,864 >> 10
                    // = 1536, then /1024 = "1.5 MB".
                    readable = tamanhoArquivo >> (10 * i);
                }
            }

            if (readable == 0)
            {
                return "0 Bytes";
            }

            readable /= 1024;

            return readable.ToString("0.###") + suffix;
        }

        /// <summary>
        /// Validar se o usuário possui permissão de escrita na determinada pasta.
        /// </summary>
        /// <param name="caminhoPasta"></param>
        /// <returns></returns>
        public static bool IsFileWriter(string caminhoPasta)
        {
            try
            {
                var fileTestWrite = Path.Combine(caminhoPasta, Path.GetRandomFileName());
                // The file is deleted as soon as the handle closes, so the test leaves nothing
                // behind. Creating it proves write access.
                using (var fs = File.Create(fileTestWrite, 1, FileOptions.DeleteOnClose))
                {

                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static bool IsFolderRead(string path)
        {
            try
            {
                // EnumerateFiles is lazy; only the path and access checks done at the call are
                // tested, because no file is read.
                Directory.EnumerateFiles(path, "*.uau", SearchOption.TopDirectoryOnly);
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static string DirectoryParent(string path)
        {
            if (string.IsNullOrEmpty(path) || string.IsNullOrWhiteSpace(path))
                return null;

            // Splits only on the platform separator; the trailing separator of "C:\a\" is trimmed
            // first, so the last folder is the segment removed. A leading root or "\\" stays.
            var allPaths = path.TrimEnd(Path.DirectorySeparatorChar).Split(Path.DirectorySeparatorChar).ToList();

            // A path with no separator has no parent and gives null.
            if (allPaths.Count == 1)
                return null;

            allPaths.RemoveAt(allPaths.Count - 1);
            return string.Join(Path.DirectorySeparatorChar.ToString(), allPaths.ToArray());
        }

        /// <summary>
        /// Faz a leitura em bytes do arquivo.
        /// </summary>
        /// <param name="fullPath">Caminho do arquivo a ser lido</param>
        /// <param name="contents">Array de bytes que contém os bytes do arquivo</param>
        /// <returns></returns>
        public static bool ReadFileToByte(string fullPath, out byte[] contents)
        {
            return ReadFileToByte(new FileInfo(fullPath), out contents);
        }

        /// <summary>
        /// Faz a leitura em bytes do arquivo.
        /// </summary>
        /// <param name="fullPath">Caminho do arquivo a ser lido</param>
        /// <param name="contents">Array de bytes que contém os bytes do arquivo</param>
        /// <param name="occurrence">Caso ocorra um erro essa propriedade contem o mesmo.</param>
        /// <returns></returns>
        public static bool ReadFileToByte(string fullPath, out byte[] contents, out Exception occurrence)
        {
            return ReadFileToByte(new FileInfo(fullPath), out contents, out occurrence);
        }

        /// <summary>
        /// Faz a leitura em bytes do arquivo.
        /// </summary>
        /// <param name="fullPath">Caminho do arquivo a ser lido</param>
        /// <param name="contents">Array de bytes que contém os bytes do arquivo</param>
        /// <returns></returns>
        public static bool ReadFileToByte(this FileInfo arquivo, out byte[] contents)
        {
            try
            {
                contents = File.ReadAllBytes(arquivo.FullName);
                return true;
            }
            catch
            {
                contents = null;
                return false;
            }
        }

        /// <summary>
        /// Faz a leitura em bytes do arquivo.
        /// </summary>
        /// <param name="fullPath">Caminho do arquivo a ser lido</param>
        /// <param name="contents">Array de bytes que contém os bytes do arquivo</param>
        /// <param name="occurrence">Caso ocorra um erro essa propriedade contem o mesmo.</param>
        /// <returns></returns>
        public static bool ReadFileToByte(this FileInfo arquivo, out byte[] contents, out Exception occurrence)
        {
            try
            {
                contents = File.ReadAllBytes(arquivo.FullName);
                occurrence = null;
                return true;
            }
            catch (Exception ex)
            {
                occurrence = ex;
                contents = null;
                return false;
            }
        }

        #region FolderPath

        /// <summary>
        /// Never throws. On failure folders is an empty array and ex carries a message naming the
        /// folder. The recursive listing stops at the first inaccessible subfolder.
        /// </summary>
        public static bool TryDirectoriesList(this DirectoryInfo folderPath, out string[] folders, out Exception ex, bool allFolders = false)
        {
            try
            {
                ex = null;

                if (allFolders)
                {
                    folders = Directory.EnumerateDirectories(folderPath.FullName, "*", SearchOption.AllDirectories).ToArray();
                }
                else
                {
                    folders = Directory.EnumerateDirectories(folderPath.FullName, "*", SearchOption.TopDirectoryOnly).ToArray();
                }
                return true;
            }
            catch (DirectoryNotFoundException ex1)
            {
                folders = new string[0];
                ex = new Exception($"A pasta \"{folderPath.FullName}\" não foi encontrada ou não está acessível.\n{ex1.Message}", ex1);
            }
            catch (UnauthorizedAccessException ex1)
            {
                // The framework message quotes the denied path between apostrophes, so the second
                // segment, when present, is that path.
                var dadoAux = ex1.Message.Split('\'');
                folders = new string[0];

                if (dadoAux.Length > 1)
                {
                    ex = new Exception($"O usuário atual \"{SecurityHelpers.CurrencyUserAd}\" não tem acesso a pasta \"{dadoAux[1]}\".", ex1);
                }
                else
                {
                    ex = new Exception($"O usuário atual \"{SecurityHelpers.CurrencyUserAd}\" não tem acesso a pasta \"{folderPath.FullName}\".\n{ex1.Message}", ex1);

                }
            }
            catch (PathTooLongException ex1)
            {
                folders = new string[0];
                ex = new Exception($"As sub pastas existentes na pasta \"{folderPath.FullName}\", excedeu o limite máximo suportado pelo sitema.\n{ex1.Message}", ex1);
            }
            catch (Exception ex1)
            {
                folders = new string[0];
                ex = ex1;
            }
            return false;
        }

        /// <summary>
        /// Same contract as TryDirectoriesList: never throws, and on failure files is empty and ex
        /// holds the reason.
        /// </summary>
        public static bool TryFilesList(this DirectoryInfo folderPath, out string[] files, out Exception ex, bool allFolders = false)
        {
            try
            {
                ex = null;

                if (allFolders)
                {
                    files = Directory.EnumerateFiles(folderPath.FullName, "*.*", SearchOption.AllDirectories).ToArray();
                }
                else
                {
                    files = Directory.EnumerateFiles(folderPath.FullName, "*.*", SearchOption.TopDirectoryOnly).ToArray();
                }
                return true;
            }
            catch (DirectoryNotFoundException ex1)
            {
                files = new string[0];
                ex = new Exception($"A pasta \"{folderPath.FullName}\" não foi encontrada ou não está acessível.\n{ex1.Message}", ex1);
            }
            catch (UnauthorizedAccessException ex1)
            {
                var dadoAux = ex1.Message.Split('\'');
                files = new string[0];

                if (dadoAux.Length > 1)
                {
                    ex = new Exception($"O usuário atual \"{SecurityHelpers.CurrencyUserAd}\" não tem acesso a pasta \"{dadoAux[1]}\".", ex1);
                }
                else
                {
                    ex = new Exception($"O usuário atual \"{SecurityHelpers.CurrencyUserAd}\" não tem acesso a pasta \"{folderPath.FullName}\".\n{ex1.Message}", ex1);

                }
            }
            catch (PathTooLongException ex1)
            {
                files = new string[0];
                ex = new Exception($"As sub pastas existentes na pasta \"{folderPath.FullName}\", excedeu o limite máximo suportado pelo sitema.\n{ex1.Message}", ex1);
            }
            catch (Exception ex1)
            {
                files = new string[0];
                ex = ex1;
            }
            return false;
        }

        #endregion
    }
}
