/*
 * Represents a ZIP archive as its compressed bytes and name plus a list of the files it contains,
 * and writes the archive, the contained files, or both into a folder.
 */
using System.Collections.Generic;
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    internal class UAUZipFile : UAUCompositFile, IUAUZipFile
    {
        /// <summary>
        /// The base class gets null for the single uncompressed bytes and name, because the
        /// contents are kept in UnzippedFiles instead.
        /// </summary>
        public UAUZipFile(byte[] pFileCompress, string pFileCompressName, UAUFile[] pFileUnzips)
            : base(pFileCompress, null, pFileCompressName, null)
        {
            UnzippedFiles = new List<IUAUFile>();
            UnzippedFiles.AddRange(pFileUnzips);
        }
        public List<IUAUFile> UnzippedFiles { get; }

        public void Save(string folderPath, UAUCompressGzSave option = UAUCompressGzSave.Ambos)
        {

            switch (option)
            {
                case UAUCompressGzSave.Compactado:
                    File.WriteAllBytes(Path.Combine(folderPath, CompressedFileName), CompressedFileBytes);
                    break;
                case UAUCompressGzSave.Unzip:
                    // Each contained file is written straight into folderPath under its own name,
                    // so when two entries share a name, the last one written is the one that
                    // stays.
                    foreach (IUAUFile unzipped in UnzippedFiles)
                    {
                        File.WriteAllBytes(Path.Combine(folderPath,
                            unzipped.UnzippedFileName), unzipped.UnzippedFileBytes);
                    }
                    break;
                default:
                    Save(folderPath, UAUCompressGzSave.Compactado);
                    Save(folderPath, UAUCompressGzSave.Unzip);
                    break;
            }
        }
    }
}
